' Data of rptRiepilogoAttivitaAnnualiUtente: one row per activity type, with the hours, the monthly
' flag and the monthly average of each month for one user (filled by Attivita.ReportAttivitaAnnualeUtenti).
Public Class dsRiepilogoAttivitaAnnualiUtente
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsRiepilogoAttivitaAnnualiUtente"
        Me.Tables.Add(New AttivitaAnnualiDataTable())
    End Sub

    Public Class AttivitaAnnualiDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("AttivitaAnnuali")
            For Each nome As String In New String() {"DescrizioneAttivita", "GenOre", "GenM", "GenOreM", "FebOre", "FebM", "FebOreM", "MarOre", "MarM", "MarOreM", "AprOre", "AprM", "AprOreM", "MagOre", "MagM", "MagOreM", "GiuOre", "GiuM", "GiuOreM", "LugOre", "LugM", "LugOreM", "AgoOre", "AgoM", "AgoOreM", "SetOre", "SetM", "SetOreM", "OttOre", "OttM", "OttOreM", "NovOre", "NovM", "NovOreM", "DicOre", "DicM", "DicOreM"}
                Me.Columns.Add(nome, GetType(String))
            Next
        End Sub
    End Class
End Class
