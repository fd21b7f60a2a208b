''' <summary>Report layout: hours of activity per month for all users (histogram), shown through frmStatistiche.</summary>
Public Class rptDistribuzioneOraAttivitaIstogramma
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptDistribuzioneOraAttivitaIstogramma.rpt"
        End Get
        Set
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "GALLAREX.rptDistribuzioneOraAttivitaIstogramma.rpt"
        End Get
        Set
        End Set
    End Property
End Class
