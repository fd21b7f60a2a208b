''' <summary>
''' Shows a summary grid of imported income-declaration flows and lets the user delete selected
''' flows. On load the form sets up the database connection, then CaricaRiepilogo fills
''' grdRiepilogoFlussi from DichiarazioniRedditiAnalitiche.RicercaRiepilogoFlussi, shows the row
''' count in a label and calls SettaGrigliaFlussi to caption, size and align the columns. The column
''' names passed in the select list must match the names SettaGrigliaFlussi looks up, without the
''' RDA_R0_Testa prefix. Deleting calls DichiarazioniRedditiAnalitiche.EliminaFlusso once per
''' selected row's IDImport and then runs CaricaRiepilogo again, so the grid, the count and the
''' column setup are all rebuilt from the database.
''' </summary>
Public Class frmEnterpriseDichiarazioniRedditiAnaliticheRiepilogoFussi

#Region " Form Events "

    ''' <summary>
    ''' Loading runs in a fixed order: the connection is initialised before the first query, so
    ''' CaricaRiepilogo can read from the database.
    ''' </summary>
    Private Sub frmEnterpriseDichiarazioniRedditiAnaliticheRiepilogoFussi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Automatica is passed with no further argument, so the connection mode is left to
        ' Dichiarazioni to choose.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        CaricaRiepilogo()
    End Sub

#End Region

#Region " Form Methods "

    ''' <summary>
    ''' This is the single refresh path, used both at load and after a deletion, and it always ends
    ''' with the column setup.
    ''' </summary>
    Public Sub CaricaRiepilogo()
        'l'elenco dei campi è riportato nella loro sequenza: il campo IDImport è quello della testa e corrisponde al codice flusso
        Const strSelect1 As String = "IDImport,RDA_R0_Testa.AnnoImposta,RDA_R0_Testa.DataFornitura,RDA_R0_Testa.CodiceFornitura,RDA_R0_Testa.ProgressivoFornitura,RDA_R0_Testa.ProgressivoInternoFornitura,TotaleRecordForniti,TotaleRecordA,TotaleRecordB,TotaleRecordC,TotaleRecordD,TotaleRecordE,TotaleRecordF,TotaleRecordO,TotaleRecordH,TotaleRecordI,TotaleRecordP,TotaleRecordR,TotaleRecordT,TotaleRecordQ,TotaleRecordV,TotaleRecordU"
        ' Rows are sorted by tax year first and then by supply date, so the flows of one year stay
        ' together in date order.
        Const strOrderBy As String = "RDA_R0_Testa.AnnoImposta,RDA_R0_Testa.DataFornitura"
        ' The select list fixes the column order, and the grid columns get their names from it,
        ' which SettaGrigliaFlussi then looks up.
        Fn.GrigliaRiempi(grdRiepilogoFlussi, DichiarazioniRedditiAnalitiche.RicercaRiepilogoFlussi(strSelect1, strOrderBy))

        'inserisco il numero complessivo di flussi riportandoli nella griglia
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString()

        ' The column setup must come after filling, because it addresses columns by name and they
        ' only exist once the data is in the grid.
        SettaGrigliaFlussi()
    End Sub

    ''' <summary>
    ''' Each column is looked up by name. If a name is missing from the query result, Columns
    ''' returns Nothing and setting its properties throws, so this list must stay in step with
    ''' strSelect1 in CaricaRiepilogo.
    ''' </summary>
    Public Sub SettaGrigliaFlussi()
        ' IDImport comes from the header table and is shown as the flow code. It is also the value
        ' read back for deletion.
        grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Cod.flusso"
        grdRiepilogoFlussi.Columns("IDImport").Width = 58

        grdRiepilogoFlussi.Columns("AnnoImposta").HeaderText = "Anno"
        grdRiepilogoFlussi.Columns("AnnoImposta").Width = 48

        grdRiepilogoFlussi.Columns("DataFornitura").HeaderText = "Data"
        grdRiepilogoFlussi.Columns("DataFornitura").Width = 75

        grdRiepilogoFlussi.Columns("CodiceFornitura").HeaderText = "Cod.Fornitura"
        grdRiepilogoFlussi.Columns("CodiceFornitura").Width = 75

        grdRiepilogoFlussi.Columns("ProgressivoFornitura").HeaderText = "Prog.Fornitura"
        grdRiepilogoFlussi.Columns("ProgressivoFornitura").Width = 75

        grdRiepilogoFlussi.Columns("ProgressivoInternoFornitura").HeaderText = "Prog.Int.Fornitura"
        grdRiepilogoFlussi.Columns("ProgressivoInternoFornitura").Width = 75

        ' From here on, the total-record columns are right-aligned so their counts line up by
        ' digit. The per-type columns share one width of 59.
        grdRiepilogoFlussi.Columns("TotaleRecordForniti").HeaderText = "Tot.Record"
        grdRiepilogoFlussi.Columns("TotaleRecordForniti").Width = 62
        grdRiepilogoFlussi.Columns("TotaleRecordForniti").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordA").HeaderText = "Tot.Rec.A"
        grdRiepilogoFlussi.Columns("TotaleRecordA").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordB").HeaderText = "Tot.Rec.B"
        grdRiepilogoFlussi.Columns("TotaleRecordB").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordB").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordC").HeaderText = "Tot.Rec.C"
        grdRiepilogoFlussi.Columns("TotaleRecordC").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordD").HeaderText = "Tot.Rec.D"
        grdRiepilogoFlussi.Columns("TotaleRecordD").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordE").HeaderText = "Tot.Rec.E"
        grdRiepilogoFlussi.Columns("TotaleRecordE").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordF").HeaderText = "Tot.Rec.F"
        grdRiepilogoFlussi.Columns("TotaleRecordF").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordF").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordO").HeaderText = "Tot.Rec.O"
        grdRiepilogoFlussi.Columns("TotaleRecordO").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordH").HeaderText = "Tot.Rec.H"
        grdRiepilogoFlussi.Columns("TotaleRecordH").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordH").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordI").HeaderText = "Tot.Rec.I"
        grdRiepilogoFlussi.Columns("TotaleRecordI").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordI").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordP").HeaderText = "Tot.Rec.P"
        grdRiepilogoFlussi.Columns("TotaleRecordP").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordR").HeaderText = "Tot.Rec.R"
        grdRiepilogoFlussi.Columns("TotaleRecordR").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordR").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordT").HeaderText = "Tot.Rec.T"
        grdRiepilogoFlussi.Columns("TotaleRecordT").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordQ").HeaderText = "Tot.Rec.Q"
        grdRiepilogoFlussi.Columns("TotaleRecordQ").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordQ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordV").HeaderText = "Tot.Rec.V"
        grdRiepilogoFlussi.Columns("TotaleRecordV").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordV").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        grdRiepilogoFlussi.Columns("TotaleRecordU").HeaderText = "Tot.Rec.U"
        grdRiepilogoFlussi.Columns("TotaleRecordU").Width = 59
        grdRiepilogoFlussi.Columns("TotaleRecordU").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    ''' <summary>
    ''' Closing the form does not save anything, because deletions are already applied as soon as
    ''' they are confirmed.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        ' SelectedRows only holds fully selected rows, so if only single cells are selected this
        ' stays 0 and nothing is deleted.
        If grdRiepilogoFlussi.SelectedRows.Count > 0 Then
            'metto in sicurezza l'azione, perchè è pericolosa: eliminazione massiva
            If MessageBox.Show("Eliminare il flusso/i selezionato/i, l'operazione potrebbe durare alcuni minuti?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                'potrei eliminare un unico flusso oppure un gruppo di flussi selezionati
                For Each dgrwRigaSelezionata As DataGridViewRow In grdRiepilogoFlussi.SelectedRows
                    ' Only the database is changed inside the loop, so SelectedRows is not altered
                    ' while it is being enumerated. With three rows selected, EliminaFlusso runs
                    ' three times, then CaricaRiepilogo reloads once and the label drops by three.
                    DichiarazioniRedditiAnalitiche.EliminaFlusso(dgrwRigaSelezionata.Cells("IDImport").Value.ToString())
                Next dgrwRigaSelezionata

                'fatto ciò rileggo il database e ripropongo l'interfaccia aggiornata
                CaricaRiepilogo()
            End If
        End If
    End Sub
#End Region
End Class
