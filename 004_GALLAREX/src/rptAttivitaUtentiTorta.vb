''' <summary>Report layout: share of activities per user (pie chart), shown through frmStatistiche.</summary>
Public Class rptAttivitaUtentiTorta
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "rptAttivitaUtentiTorta.rpt"
        End Get
        Set
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "GALLAREX.rptAttivitaUtentiTorta.rpt"
        End Get
        Set
        End Set
    End Property
End Class
