''' <summary>
''' CSV export of the successions found: the search passes the deceased found (iddefunto); each
''' line of the file is one heir of a deceased, with the data of the deceased and of the heir.
''' </summary>
Public Class frmSuccessioniEsportCSV
    Inherits frmEsportCSV

    Protected Overrides Function TabellaDaEsportare() As DataTable
        Dim risultato As New DataTable
        For Each defunto As DataRow In MyBase.TabellaDaEsportare().Rows
            Dim id As String = defunto("iddefunto").ToString
            Dim dati As DataTable = Successioni.DettaglioDefunto(id)
            Dim eredi As DataTable = Successioni.DettaglioEredi(id)
            Dim rigaDefunto As DataRow = If(dati.Rows.Count > 0, dati.Rows(0), defunto)
            ' A deceased without heirs still gives one line.
            Dim righeEredi As IEnumerable(Of DataRow) = If(eredi.Rows.Count > 0, eredi.Rows.Cast(Of DataRow)(), {CType(Nothing, DataRow)})
            For Each erede As DataRow In righeEredi
                Dim riga As DataRow = risultato.NewRow()
                CopiaColonne(risultato, riga, rigaDefunto, "")
                CopiaColonne(risultato, riga, erede, "Erede ")
                risultato.Rows.Add(riga)
            Next
        Next
        Return risultato
    End Function
End Class
