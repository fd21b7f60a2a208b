''' <summary>Report layout: hours of activity per month for one user (histogram), shown through frmStatistiche.</summary>
Public Class rptDistribuzioneOraAttivitaIstogrammaSingolo
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptDistribuzioneOraAttivitaIstogrammaSingolo.rpt"
        End Get
        Set
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "GALLAREX.rptDistribuzioneOraAttivitaIstogrammaSingolo.rpt"
        End Get
        Set
        End Set
    End Property
End Class
