''' <summary>
''' CSV export of the rental contracts found: the search passes one row per contract (DescFlusso
''' LT/LTI = telematic contract, AL = manual lease deed; IDDati); each line of the file is one
''' party of a contract, with the data of the contract and of the party.
''' </summary>
Public Class frmLocazioniEsportCSV
    Inherits frmEsportCSV

    Protected Overrides Function TabellaDaEsportare() As DataTable
        Dim risultato As New DataTable
        risultato.Columns.Add("Flusso", GetType(String))
        For Each contratto As DataRow In MyBase.TabellaDaEsportare().Rows
            Dim idDati As String = contratto("IDDati").ToString
            Dim dati, soggetti As DataTable
            If contratto("DescFlusso").ToString = "AL" Then
                dati = Locazioni.AttiLocazioneDettaglio(idDati)
                soggetti = Locazioni.AttiLocazioneSoggetto(idDati)
            Else
                dati = Locazioni.LocazioneTelematicaDettaglio(idDati)
                soggetti = Locazioni.LocazioneTelematicaDettaglioSoggetto(idDati)
            End If
            Dim rigaDati As DataRow = If(dati.Rows.Count > 0, dati.Rows(0), Nothing)
            ' A contract without parties still gives one line.
            Dim righeSoggetti As IEnumerable(Of DataRow) = If(soggetti.Rows.Count > 0, soggetti.Rows.Cast(Of DataRow)(), {CType(Nothing, DataRow)})
            For Each soggetto As DataRow In righeSoggetti
                Dim riga As DataRow = risultato.NewRow()
                riga("Flusso") = contratto("DescFlusso").ToString
                CopiaColonne(risultato, riga, rigaDati, "")
                CopiaColonne(risultato, riga, soggetto, "Soggetto ")
                risultato.Rows.Add(riga)
            Next
        Next
        Return risultato
    End Function
End Class
