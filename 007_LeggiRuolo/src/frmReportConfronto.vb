' Builds a comparison report between the Ruolo subjects of the roll chosen in cmbFiltroRuolo and
' the Tarsu subjects and their buildings, written either as semicolon-separated CSV or as
' landscape A4 PDF tables. The CSV and PDF buttons check the inputs, lock the form and pass seven
' strings to the bckPreparaReport worker, whose DoWork calls PreparaReport; that picks one of
' eight export methods from the data filter, the first letter of the roll value and the produciPdf
' flag. Each export method loads its subject table once, walks it row by row, filters each row by
' tax code against the other data set, writes that subject's block and reports progress through
' AggiornaTestoProgress, which moves to the UI thread. The worker checks the annullaExport flag,
' set by the cancel button, before each subject. A failing subject only raises an error count,
' while a failure outside the loop closes the output and reaches RunWorkerCompleted.
Imports System.IO
Imports LicenseManager
Imports iTextSharp.text
Imports iTextSharp.text.pdf
''' <summary>
''' Only one export runs at a time: both export buttons are hidden while the worker runs, and
''' RunWorkerAsync on a busy BackgroundWorker would throw. Each export method keeps its counters as
''' locals, so the only state shared with the worker is the two flags below and the form's controls.
''' </summary>
Public Class frmReportConfronto
    ''' <summary>
    ''' Line budget of one CSV file. The split check runs only after a whole subject, so a file can
    ''' go past this by the lines of one subject: with 61,998 lines written and a subject of 5
    ''' lines, the file ends at 62,003 and the next subject opens the next file.
    ''' </summary>
    Const maxRecordExcel As Int32 = 62000


    ''' <summary>
    ''' Data filter of an export. PreparaReport receives the SelectedIndex of cmbFiltroDati, so
    ''' items 1 to 4 of that combo map to these values, and ControllaScelta refuses item 0. Values
    ''' 1, 2 and 4 go to the exports driven by Ruolo subjects, and every other value goes to those
    ''' driven by Tarsu subjects.
    ''' </summary>
    Enum TipoExport As Integer
        Tutto = 1
        EsistentiSoloSuLeggiRuolo = 2
        EsistentiSoloSuLeggiTarsu = 3
        EsistentiLeggiRuoloLeggiTarsu = 4
    End Enum
    ''' <summary>
    ''' Chosen output. Each export button sets it before ControllaScelta, and the worker reads it in
    ''' PreparaReport. Both buttons are hidden while the worker runs, so it cannot change during a
    ''' run.
    ''' </summary>
    Dim produciPdf As Boolean = False
    ''' <summary>
    ''' Cancel request shared by two threads: the UI thread sets it from btnAnnullaExport, and the
    ''' worker reads it at the top of each subject. DoWork clears it before a run, and
    ''' RunWorkerCompleted clears it after showing the cancel message.
    ''' </summary>
    Dim annullaExport As Boolean = False

    ''' <summary>
    ''' The first character of the selected roll value is the layout letter that PreparaReport
    ''' tests: "L" selects the L290 exports, "P" the Postel ones, and any other letter makes the run
    ''' write nothing. An empty value makes Substring throw.
    ''' </summary>
    Public Function OttieniTipoRuolo() As String
        Return ComboOttieniValore(cmbFiltroRuolo).ToString.Substring(0, 1)
    End Function

    ''' <summary>
    ''' Only stores the chosen path. The CSV file is created when the export starts, and the first
    ''' file of a split keeps exactly this name.
    ''' </summary>
    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNomeCSV.Click
        If dlgSalvaFileCSV.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFileCSV.Text = dlgSalvaFileCSV.FileName
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The flag takes effect only at the worker's next subject check, so the subject in progress is
    ''' finished first. It is set before AggiornaTestoProgress so that this call skips the
    ''' percentage: 0 of 0 would give NaN.
    ''' </summary>
    Private Sub btnAnnullaExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnullaExport.Click
        annullaExport = True
        ' The label text is replaced, but the worker's next progress call overwrites it with the
        ' subject it is handling. The bar is reset to 0 of 0 until then.
        AggiornaTestoProgress(0, 0, "Annullamento in corso...")
    End Sub

    ''' <summary>
    ''' Closing is refused while the worker is busy, because the worker still writes the file and
    ''' updates this form's controls through Invoke.
    ''' </summary>
    Private Sub frmEsportCSV_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckPreparaReport.IsBusy Then
            e.Cancel = True
            MessageBox.Show("Impossibile chiudere, terminare l'attività di export", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Starts a CSV export. produciPdf must be set before ControllaScelta, because that check asks
    ''' only for the file name of the chosen output.
    ''' </summary>
    Private Sub btnFileCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileCSV.Click
        produciPdf = False
        If ControllaScelta() Then
            btnAnnullaExport.Visible = True
            btnFileCSV.Visible = False
            btnFilePDF.Visible = False
            pnlPercorsoFileCsv.Visible = False
            pnlPercorsoFilePDF.Visible = False
            pbxCSV.Visible = False
            pbxPDF.Visible = False

            ' The filter panel is disabled so that the data filter, roll and category cannot be
            ' changed while their values are in use.
            pnlStep1.Enabled = False

            ' After its first character, the roll value holds two parts split by 'ç'. For a value
            ' "L123ç4" this gives tipoRuolo "123" and progMinuta "4". The value must contain a
            ' 'ç', or index (1) on the next line throws on the UI thread before the worker starts.
            Dim tipoRuolo As String = ComboOttieniValore(cmbFiltroRuolo).ToString.Substring(1).Split("ç"c)(0).ToString
            Dim progMinuta As String = ComboOttieniValore(cmbFiltroRuolo).ToString.Substring(1).Split("ç"c)(1).ToString

            ' The argument order must match the parameters of PreparaReport: filter index, the
            ' roll part (received as filtroRuolo), category filter, CSV name, layout letter
            ' (received as tipoRuolo), PDF name, progMinuta. Both file names are sent, although
            ' only one is used. The index travels as a string and becomes a TipoExport through
            ' late-bound conversion when PreparaReport is called.
            bckPreparaReport.RunWorkerAsync(New Object() {cmbFiltroDati.SelectedIndex.ToString, tipoRuolo, txtFiltroCategoriaDatiMetriciTARSU.Text, txtNomeFileCSV.Text, OttieniTipoRuolo(), txtNomeFilePDF.Text, progMinuta})
        End If
    End Sub

    Private Sub bckPreparaReport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckPreparaReport.DoWork
        ' Every run starts uncancelled, so a flag left from an earlier cancel cannot stop the new
        ' run at its first subject.
        annullaExport = False
        ' Runs on the worker thread. An exception that leaves PreparaReport lands in e.Error of
        ' RunWorkerCompleted instead of escaping the form.
        PreparaReport(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6))
    End Sub

    Private Sub bckPreparaReport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckPreparaReport.RunWorkerCompleted
        ' Runs on the UI thread after the worker ends, however it ended, and restores every
        ' control that the export buttons hid or disabled.
        btnAnnullaExport.Visible = False
        btnFileCSV.Visible = True
        btnFilePDF.Visible = True
        pnlPercorsoFileCsv.Visible = True
        pnlPercorsoFilePDF.Visible = True
        pbxCSV.Visible = True
        pbxPDF.Visible = True
        pnlStep1.Enabled = True
        ' Both file names are cleared, so each new export needs a fresh choice in the save dialogs
        ' before ControllaScelta lets it start.
        txtNomeFileCSV.Clear()
        lblStatoExport.Text = ""
        lblPercentuale.Text = ""
        txtNomeFileCSV.Text = ""
        txtNomeFilePDF.Text = ""
        ' Only a cancelled or failed run gets a message here. CSV exports show their own completion message
        ' from the worker, and PDF exports show none.
        If e.Error IsNot Nothing Then
            MessageBox.Show("Errore durante l'esportazione: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' This is checked apart from e.Error, so a run that was cancelled and also raised an error
        ' shows both messages.
        If annullaExport Then
            MessageBox.Show("Esportazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            annullaExport = False
        End If
    End Sub

    ''' <summary>
    ''' Returns False and shows a message for the first missing input: first the data filter (index
    ''' 0 counts as no choice), then the file name of the output that produciPdf selects. A name
    ''' made only of spaces counts as missing. The name of the other format is never required.
    ''' </summary>
    Function ControllaScelta() As Boolean

        If cmbFiltroDati.SelectedIndex < 1 Then
            MessageBox.Show("Selezionare i dati da esportare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If txtNomeFileCSV.Text.Trim = "" And Not produciPdf Then
            MessageBox.Show("Selezionare il nome da dare al file CSV", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        If txtNomeFilePDF.Text.Trim = "" And produciPdf Then
            MessageBox.Show("Selezionare il nome da dare al file PDF", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes one PDF section for each L290 Ruolo subject that the filter keeps: a nine-column
    ''' personal data table, a six-column accounting table and, for Tutto or
    ''' EsistentiLeggiRuoloLeggiTarsu with a valid Tarsu connection, an 18-column building table.
    ''' PreparaReport only sends filtroTipoDati 1, 2 or 4 here.
    ''' </summary>
    Public Sub PdfRuoloL290(ByVal filtroTipoDati As TipoExport, ByVal filtroRuolo As String, ByVal filtroProgMinuta As String, ByVal filtroCatDMTarsu As String, ByVal nomeFile As String)
        Dim conta_errori As Integer = 0
        Dim Ruolo As New RuoloEsplora
        Dim Tarsu As New Tarsu
        Dim testo As String


        Dim tb_anagrafica As DataTable
        Dim tb_dati_contabili As DataTable
        Dim tb_fabbricati As DataTable
        Dim tb_soggetti_leggituto As DataTable = Nothing
        Dim CF_PIVASoggettoTrovato As Boolean
        Dim i As Integer
        Dim contaRecord As Integer = 1


        ' Rotated A4 gives a landscape page, with a 10-point margin on each side.
        Dim myDocument As New Document()
        myDocument.SetMargins(10, 10, 10, 10)
        myDocument.SetPageSize(PageSize.A4.Rotate)
        ' FileMode.Create overwrites an existing file of the same name. The stream is opened
        ' before the Try, so a failure to open it goes straight to the worker's error handler with
        ' nothing to close.
        Dim fsPdf As New FileStream(nomeFile, FileMode.Create)
        ' The writer binds the document to the stream and must exist before Open, so every later
        ' Add goes to nomeFile.
        PdfWriter.GetInstance(myDocument, fsPdf)
        Try
        myDocument.Open()
        ' Background of the title cells of the personal data table.
        Dim grigio As New iTextSharp.text.Color(System.Drawing.Color.LightGray)

        ' The Tarsu tax codes are loaded once, and only for the two filters that compare against
        ' them. For Tutto the table stays Nothing and the comparison loops below are never
        ' entered.
        If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
            tb_soggetti_leggituto = Tarsu.SoggettiOttieniCodiceFiscalePIVA
        End If


        ' The subjects are loaded once, before the loop, and the progress bar counts the rows of
        ' this table.
        tb_anagrafica = Ruolo.IntestatarioRicercaL290("", "", "", "", "", "", "", "", "", "", "", filtroRuolo, filtroProgMinuta, "", filtroCatDMTarsu)

        'Esportiamo le informazioni contabili
        For i = 0 To tb_anagrafica.Rows.Count - 1
            ' Per-subject Try: any exception raises conta_errori and moves on to the next subject,
            ' and the tables already added for the failed subject stay in the PDF.
            Try

                ' Cancelling closes the document with the subjects written so far and returns
                ' without going through the outer Catch, so the partial PDF stays on disk.
                If annullaExport Then
                    myDocument.Close()
                    Exit Sub
                End If

                ' The default is to print the subject; only the two filters below can change that.
                CF_PIVASoggettoTrovato = True

                ' conta_errori counts the failures before this subject. Example: the 5th of 120
                ' rows after 2 failures reads "Analisi soggetto 5 di 120 con 2 errori : " followed
                ' by the Denominazione.
                testo = "Analisi soggetto " & (i + 1).ToString & " di " & tb_anagrafica.Rows.Count & " con " & conta_errori & " errori : " & tb_anagrafica.Rows(i)("Denominazione").ToString

                AggiornaTestoProgress(i + 1, tb_anagrafica.Rows.Count, testo)

                ' Filter 2 keeps a subject only when its tax code matches no Tarsu code. The match
                ' trims both sides, ignores case and skips blank codes on either side, so a
                ' subject with a blank code is always kept. Each subject scans the whole Tarsu
                ' list, so the work grows with the product of the two row counts.
                If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Then
                    'la stampa produce solo i conguagli, cioè quelli già presenti su Ruolo e 
                    'che bisogna modificare con leggi Tarsu
                    For ii As Integer = 0 To tb_soggetti_leggituto.Rows.Count - 1
                        If UCase(tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString.Trim) = UCase(tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim) And tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString.Trim <> "" And tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim <> "" Then
                            CF_PIVASoggettoTrovato = False
                            Exit For
                        End If
                    Next
                ElseIf filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
                    'Verifichiamo che il soggetto sia presente anche su Letturisti
                    CF_PIVASoggettoTrovato = False
                    ' Filter 4 is the reverse: a subject is kept only when a non-blank Tarsu code
                    ' equals its own, so a blank code is never kept.
                    For ii As Integer = 0 To tb_soggetti_leggituto.Rows.Count - 1
                        If UCase(tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString.Trim) = UCase(tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim) And tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString.Trim <> "" And tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim <> "" Then
                            CF_PIVASoggettoTrovato = True
                            Exit For
                        End If
                    Next
                End If

                ' Only kept subjects get tables; the others add nothing to the document.
                If CF_PIVASoggettoTrovato Then

                    'Creiamo la tabella dell'anagrafica
                    Dim DatiTableAnagrafica As New Table(9)
                    ' Cells fill the nine columns left to right and wrap, so the nine titles make
                    ' the first row and the nine values the second. The two lists must keep the
                    ' same order and the same length, or every later cell shifts.
                    With DatiTableAnagrafica
                        .WidthPercentage = 100
                        .Cellspacing = 0
                        .Cellpadding = 2
                        .BorderWidth = 0.5
                    End With


                    DatiTableAnagrafica.AddCell(NewCell("COD.FISCALE/P.IVA", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("DENOMINAZIONE", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("DATA NASCITA", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("LUOGO NASCITA", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("SESSO", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("INDIRIZZO", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("CIVICO", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("CAP", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("COMUNE", 7, True, grigio, 0, 4))


                    ' Values are passed alignment -1, except the birth place, which passes 0 as
                    ' the titles do.
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("Denominazione").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("DataNascita").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("ComuneNascita").ToString, 7, False, Nothing, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("Sesso").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("Indirizzo").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("Civico").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CAP").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("RecapitoComune").ToString, 7, False, Nothing, -1, 4))

                    ' The personal data table is added before the accounting rows are looked up,
                    ' so it stays in the PDF even if that lookup fails.
                    myDocument.Add(DatiTableAnagrafica)

                    'Creiamo la tabella del dati contabili                   
                    tb_dati_contabili = Ruolo.DatiContabiliRicercaL290(tb_anagrafica.Rows(i)("fIDImport").ToString, tb_anagrafica.Rows(i)("codicePartita").ToString)
                    ' The accounting rows are looked up by the subject's fIDImport and
                    ' codicePartita. Widths are relative: 10+50+10+10+10+10 = 100, so the
                    ' "Informazioni cartella" column gets half the page width.
                    Dim tabella = New Table(6)
                    With tabella
                        .WidthPercentage = 100
                        .Cellspacing = 0
                        .Cellpadding = 2
                        .BorderWidth = 0.5
                        .SetWidths(New Integer() {10, 50, 10, 10, 10, 10})
                        .AddCell(NewCell("Anno", 6, True, Nothing))
                        .AddCell(NewCell("Informazioni cartella", 6, True, Nothing))
                        ' Both amount columns pass alignment 2 to NewCell, in the title row and in
                        ' the value rows.
                        .AddCell(NewCell("Imponibile", 6, True, Nothing, 2))
                        .AddCell(NewCell("Imposta", 6, True, Nothing, 2))
                        .AddCell(NewCell("Cod.Tributo", 6, True, Nothing))
                        .AddCell(NewCell("Descrizione tributo", 6, True, Nothing))
                    End With

                    ' Each accounting record adds one row of six cells. A subject with no records
                    ' gets only the title row.
                    For ii As Integer = 0 To tb_dati_contabili.Rows.Count - 1
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("AnnoRiferimento").ToString, 6, False, Nothing))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("InformazioniCartella").ToString, 6, False, Nothing))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("Imponibile").ToString, 6, False, Nothing, 2))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("Imposta").ToString, 6, False, Nothing, 2))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("CodiceTributo").ToString, 6, False, Nothing))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("DescrizioneTributo").ToString, 6, False, Nothing))
                    Next
                    'aggiungiamo la tabella dei dati contabili nel documento
                    myDocument.Add(tabella)


                    ' Buildings are added only for Tutto and EsistentiLeggiRuoloLeggiTarsu, and
                    ' only when the Tarsu product connection is valid. And does not short-circuit,
                    ' so the connection check runs for every kept subject whatever the filter.
                    If (filtroTipoDati = TipoExport.Tutto Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu) And ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Tarsu) Then

                        'Aggiungiamo la tabella con gli immobili
                        tb_fabbricati = Tarsu.SoggettiFabbricatiRicerca(tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString)

                        'Creiamo la tabella dei fabbricati
                        Dim table2 = New Table(18)
                        ' The building lookup uses the Ruolo tax code alone. SetWidths must list
                        ' exactly 18 values for the 18 columns. They sum to 81, so Indirizzo, at
                        ' 13, takes about 16% of the width.
                        With table2
                            .WidthPercentage = 100
                            .Cellspacing = 0
                            .Cellpadding = 2
                            .BorderWidth = 0.5
                            .SetWidths(New Integer() {3, 10, 4, 4, 4, 4, 4, 4, 4, 3, 3, 3, 3, 6, 13, 3, 3, 3})
                            .AddCell(NewCell("Cat.", 6, True, Nothing))
                            .AddCell(NewCell("Descrizione categoria", 6, True, Nothing))
                            .AddCell(NewCell("Sup.Cat", 6, True, Nothing))
                            .AddCell(NewCell("Sup.Amb", 6, True, Nothing))
                            .AddCell(NewCell("Sez.", 6, True, Nothing))
                            .AddCell(NewCell("Foglio", 6, True, Nothing))
                            .AddCell(NewCell("Num.", 6, True, Nothing))
                            .AddCell(NewCell("Denom.", 6, True, Nothing))
                            .AddCell(NewCell("Sub.", 6, True, Nothing))
                            .AddCell(NewCell("Tot.A", 6, True, Nothing))
                            .AddCell(NewCell("Tot.B", 6, True, Nothing))
                            .AddCell(NewCell("Tot.C", 6, True, Nothing))
                            .AddCell(NewCell("Tot.H", 6, True, Nothing))
                            .AddCell(NewCell("Località", 6, True, Nothing))
                            .AddCell(NewCell("Indirizzo", 6, True, Nothing))
                            .AddCell(NewCell("Piano", 6, True, Nothing))
                            .AddCell(NewCell("Interno", 6, True, Nothing))
                            .AddCell(NewCell("Scala", 6, True, Nothing))
                        End With


                        ' When no building matches the code, one bold cell spanning all 18 columns
                        ' says so, and it takes the place of the data rows.
                        If tb_fabbricati.Rows.Count = 0 Then
                            table2.AddCell(NewCell("-Nessun incrocio per codice fiscale trovato", 6, True, Nothing, 0, 4, 18))
                        End If
                        ' Each building fills exactly one 18-cell row, in the order of the titles
                        ' above.
                        For Each dbfabbricato As DataRow In tb_fabbricati.Rows
                            table2.AddCell(NewCell(dbfabbricato.Item("Categoria").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("DescrizioneCategoria").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Superficie").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotAmb").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("SezUrb").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Foglio").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Numero").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Denominatore").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Sub").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotA").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotB").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotC").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotH").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Localita").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("IndirizzoFabbricato").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Piano").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Interno").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Scala").ToString, 6, False, Nothing))
                        Next
                        myDocument.Add(table2)
                    End If

                    contaRecord += 1

                End If

            Catch ex As Exception
                ' The count only shows in the progress text of later subjects, because the PDF
                ' exports show no completion message.
                conta_errori += 1
            End Try
        Next

        ' Normal end: closing the document writes the PDF to the file.
        myDocument.Close()
        Catch
            ' Any failure outside the per-subject Try, Close included, releases the file and
            ' rethrows, so RunWorkerCompleted shows the error.
            ChiudiPdfInterrotto(myDocument, fsPdf)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one PDF section for each Tarsu subject whose tax code is absent from the L290 holders
    ''' of the chosen roll and progMinuta: a five-column personal data table and an 18-column
    ''' building table, with no accounting data.
    ''' </summary>
    Public Sub PdfTarsuL290(ByVal filtroRuolo As String, ByVal filtroProgrMinuta As String, ByVal filtroCatDMTarsu As String, ByVal nomeFile As String)
        Dim conta_errori As Integer = 0

        Dim CF_PIVASoggettoTrovato As Boolean
        Dim i As Integer
        Dim contaRecord As Integer = 1
        Dim Tarsu As New Tarsu
        Dim Ruolo As New RuoloEsplora
        Dim tb_anagrafica As DataTable
        Dim tb_soggetti_ruolo As DataTable
        Dim tb_fabbricati As DataTable
        Dim testo As String

        Dim myDocument As New Document()
        myDocument.SetMargins(10, 10, 10, 10)
        myDocument.SetPageSize(PageSize.A4.Rotate)
        Dim fsPdf As New FileStream(nomeFile, FileMode.Create)
        PdfWriter.GetInstance(myDocument, fsPdf)
        Try
        myDocument.Open()
        Dim grigio As New iTextSharp.text.Color(System.Drawing.Color.LightGray)

        ' All Tarsu subjects are loaded with every search field blank. The roll filters only
        ' narrow the Ruolo list used for the comparison.
        tb_anagrafica = Tarsu.SoggettiRicerca("", "", "", "", "", "", "")
        ' This list serves only for the tax code comparison and is read once for the whole run.
        tb_soggetti_ruolo = Ruolo.IntestatarioRicercaL290("", "", "", "", "", "", "", "", "", "", "", filtroRuolo, filtroProgrMinuta, "", filtroCatDMTarsu)

        'Esportiamo le informazioni contabili
        For i = 0 To tb_anagrafica.Rows.Count - 1
            Try


                If annullaExport Then
                    myDocument.Close()
                    Exit Sub
                End If

                ' A Tarsu subject is printed unless its CF matches a Ruolo holder's code. The
                ' match trims both sides, ignores case and skips blank codes, so a subject with a
                ' blank CF is always printed.
                CF_PIVASoggettoTrovato = True

                ' Unlike the Ruolo exports, the progress name joins Denominazione and Nome, so an
                ' empty Nome leaves a trailing space.
                testo = "Analisi soggetto " & (i + 1).ToString & " di " & tb_anagrafica.Rows.Count & " con " & conta_errori & " errori : " & tb_anagrafica.Rows(i)("Denominazione").ToString & " " & tb_anagrafica.Rows(i)("Nome")
                AggiornaTestoProgress(i + 1, tb_anagrafica.Rows.Count, testo)


                'la stampa produce solo i conguagli, cioè quelli già presenti su Tarsu e 
                'che bisogna modificare con i nuovi dati ruolo
                For ii As Integer = 0 To tb_soggetti_ruolo.Rows.Count - 1
                    If UCase(tb_anagrafica.Rows(i)("CF").ToString.Trim) = UCase(tb_soggetti_ruolo.Rows(ii)("CFIntestatarioRuolo").ToString.Trim) And tb_anagrafica.Rows(i)("CF").ToString.Trim <> "" And tb_soggetti_ruolo.Rows(ii)("CFIntestatarioRuolo").ToString.Trim <> "" Then
                        CF_PIVASoggettoTrovato = False
                        Exit For
                    End If
                Next


                If CF_PIVASoggettoTrovato Then

                    'Creiamo la tabella dell'anagrafica
                    Dim DatiTableAnagrafica As New Table(5)
                    ' Five columns with relative widths 25, 45, 5, 10 and 15, which total 100.
                    ' Titles use size 8 and values size 7.
                    With DatiTableAnagrafica
                        .WidthPercentage = 100
                        .Cellspacing = 0
                        .Cellpadding = 2
                        .BorderWidth = 0.5
                        .SetWidths(New Integer() {25, 45, 5, 10, 15})
                        .AddCell(NewCell("COD.FISCALE/P.IVA", 8, True, grigio, 0, 4))
                        .AddCell(NewCell("DENOMINAZIONE", 8, True, grigio, 0, 4))
                        .AddCell(NewCell("SESSO", 8, True, grigio, 0, 4))
                        .AddCell(NewCell("DATA NASCITA", 8, True, grigio, 0, 4))
                        .AddCell(NewCell("LUOGO NASCITA", 8, True, grigio, 0, 4))
                    End With

                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CF").ToString, 7, False, Nothing, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("Denominazione").ToString & " " & tb_anagrafica.Rows(i)("Nome").ToString, 7, False, Nothing, 0, 4))
                    ' CodiceSesso "2" prints F, and any other value, blank included, prints M.
                    DatiTableAnagrafica.AddCell(NewCell(IIf(tb_anagrafica.Rows(i)("CodiceSesso").ToString = "2", "F", "M"), 7, False, Nothing, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("DataNascita").ToString, 7, False, Nothing, 0, 4))
                    ' The LUOGO NASCITA column shows the CodiceComune value as stored.
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CodiceComune").ToString, 7, False, Nothing, 0, 4))

                    myDocument.Add(DatiTableAnagrafica)


                    ' Here the building lookup receives the full personal data, with FlagGiuridica
                    ' "1" turned into True and any other value into False, where the Ruolo exports
                    ' pass the tax code alone.
                    tb_fabbricati = Tarsu.SoggettiFabbricatiRicerca(IIf(tb_anagrafica.Rows(i)("FlagGiuridica").ToString = "1", True, False), tb_anagrafica.Rows(i)("CF").ToString, tb_anagrafica.Rows(i)("Denominazione").ToString, tb_anagrafica.Rows(i)("Nome").ToString, tb_anagrafica.Rows(i)("CodiceSesso").ToString, tb_anagrafica.Rows(i)("DataNascita").ToString, tb_anagrafica.Rows(i)("CodiceComune").ToString, False)

                    'Creiamo la tabella dei fabbricati
                    Dim table2 = New Table(18)
                    ' Same 18 columns and widths as the Ruolo building table, at size 7. No
                    ' placeholder row is added, so a subject without buildings gets only the title
                    ' row.
                    With table2
                        .WidthPercentage = 100
                        .Cellspacing = 0
                        .Cellpadding = 2
                        .BorderWidth = 0.5
                        .SetWidths(New Integer() {3, 10, 4, 4, 4, 4, 4, 4, 4, 3, 3, 3, 3, 6, 13, 3, 3, 3})
                        .AddCell(NewCell("Cat.", 7, True, Nothing))
                        .AddCell(NewCell("Descrizione categoria", 7, True, Nothing))
                        .AddCell(NewCell("Sup.Cat", 7, True, Nothing))
                        .AddCell(NewCell("Sup.Amb", 7, True, Nothing))
                        .AddCell(NewCell("Sez.", 7, True, Nothing))
                        .AddCell(NewCell("Foglio", 7, True, Nothing))
                        .AddCell(NewCell("Num.", 7, True, Nothing))
                        .AddCell(NewCell("Denom.", 7, True, Nothing))
                        .AddCell(NewCell("Sub.", 7, True, Nothing))
                        .AddCell(NewCell("Tot.A", 7, True, Nothing))
                        .AddCell(NewCell("Tot.B", 7, True, Nothing))
                        .AddCell(NewCell("Tot.C", 7, True, Nothing))
                        .AddCell(NewCell("Tot.H", 7, True, Nothing))
                        .AddCell(NewCell("Località", 7, True, Nothing))
                        .AddCell(NewCell("Indirizzo", 7, True, Nothing))
                        .AddCell(NewCell("Piano", 7, True, Nothing))
                        .AddCell(NewCell("Interno", 7, True, Nothing))
                        .AddCell(NewCell("Scala", 7, True, Nothing))
                    End With

                    For Each dbfabbricato As DataRow In tb_fabbricati.Rows
                        table2.AddCell(NewCell(dbfabbricato.Item("Categoria").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("DescrizioneCategoria").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Superficie").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotAmb").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("SezUrb").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Foglio").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Numero").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Denominatore").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Sub").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotA").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotB").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotC").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotH").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Localita").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("IndirizzoFabbricato").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Piano").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Interno").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Scala").ToString, 7, False, Nothing))
                    Next
                    ' The building table always follows the personal data table, even when it
                    ' holds only titles.
                    myDocument.Add(table2)

                    contaRecord += 1

                End If

            Catch ex As Exception
                ' A failure here can leave the personal data table in the PDF without its building
                ' table.
                conta_errori += 1
            End Try
        Next

        ' Normal end; any failure up to here goes through the outer Catch, which releases the
        ' file.
        myDocument.Close()
        Catch
            ChiudiPdfInterrotto(myDocument, fsPdf)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Postel counterpart of PdfRuoloL290, with the same filters and building section. Personal
    ''' data come from CODFISC, NOME1 and the address columns, and the accounting rows come from
    ''' DatiContabiliRicercaPostel, keyed by fIDImport and IDRigaPoste. No progMinuta is used.
    ''' </summary>
    Public Sub PdfRuoloPostel(ByVal filtroTipoDati As TipoExport, ByVal filtroRuolo As String, ByVal filtroCatDMTarsu As String, ByVal nomeFile As String)
        Dim conta_errori As Integer = 0
        Dim Ruolo As New RuoloEsplora
        Dim Tarsu As New Tarsu
        Dim testo As String


        Dim tb_anagrafica As DataTable
        Dim tb_dati_contabili As DataTable
        Dim tb_fabbricati As DataTable
        Dim tb_soggetti_leggituto As DataTable = Nothing
        Dim CF_PIVASoggettoTrovato As Boolean
        Dim i As Integer
        Dim contaRecord As Integer = 1

        Dim myDocument As New Document()
        myDocument.SetPageSize(PageSize.A4.Rotate)
        myDocument.SetMargins(10, 10, 10, 10)
        Dim fsPdf As New FileStream(nomeFile, FileMode.Create)
        PdfWriter.GetInstance(myDocument, fsPdf)
        Try
        myDocument.Open()
        Dim grigio As New iTextSharp.text.Color(System.Drawing.Color.LightGray)

        ' The Tarsu codes are loaded only for filters 2 and 4, as in the L290 export, and stay
        ' Nothing for Tutto.
        If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
            tb_soggetti_leggituto = Tarsu.SoggettiOttieniCodiceFiscalePIVA
        End If


        ' Postel holders of the chosen roll, filtered by category and loaded once.
        tb_anagrafica = Ruolo.IntestatarioRicercaPostel("", "", "", "", "", "", filtroRuolo, "", filtroCatDMTarsu)

        'Esportiamo le informazioni contabili
        For i = 0 To tb_anagrafica.Rows.Count - 1
            Try

                If annullaExport Then
                    myDocument.Close()
                    Exit Sub
                End If

                CF_PIVASoggettoTrovato = True

                ' The progress line names the subject by NOME1.
                testo = "Analisi soggetto " & (i + 1).ToString & " di " & tb_anagrafica.Rows.Count & " con " & conta_errori & " errori : " & tb_anagrafica.Rows(i)("NOME1").ToString

                AggiornaTestoProgress(i + 1, tb_anagrafica.Rows.Count, testo)

                ' Same two filters as the L290 export, applied to the CODFISC column. Filter 2
                ' keeps subjects whose code matches no Tarsu code, so blank codes are always kept,
                ' and filter 4 keeps only those with a match.
                If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Then
                    'la stampa produce solo i conguagli, cioè quelli già presenti su Ruolo e 
                    'che bisogna modificare con leggi Tarsu
                    For ii As Integer = 0 To tb_soggetti_leggituto.Rows.Count - 1
                        If UCase(tb_anagrafica.Rows(i)("CODFISC").ToString.Trim) = UCase(tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim) And tb_anagrafica.Rows(i)("CODFISC").ToString.Trim <> "" And tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim <> "" Then
                            CF_PIVASoggettoTrovato = False
                            Exit For
                        End If
                    Next
                ElseIf filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
                    'Verifichiamo che il soggetto sia presente anche su Letturisti
                    CF_PIVASoggettoTrovato = False
                    For ii As Integer = 0 To tb_soggetti_leggituto.Rows.Count - 1
                        If UCase(tb_anagrafica.Rows(i)("CODFISC").ToString.Trim) = UCase(tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim) And tb_anagrafica.Rows(i)("CODFISC").ToString.Trim <> "" And tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim <> "" Then
                            CF_PIVASoggettoTrovato = True
                            Exit For
                        End If
                    Next
                End If

                If CF_PIVASoggettoTrovato Then

                    'Creiamo la tabella dell'anagrafica
                    Dim DatiTableAnagrafica As New Table(6)
                    ' Six columns with no SetWidths, so they share the width evenly. The six
                    ' titles and the six values form two rows.
                    With DatiTableAnagrafica
                        .WidthPercentage = 100
                        .Cellspacing = 0
                        .Cellpadding = 2
                        .BorderWidth = 0.5
                    End With


                    DatiTableAnagrafica.AddCell(NewCell("COD.FISCALE/P.IVA", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("DENOMINAZIONE", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("INDIRIZZO", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("CIVICO", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("CAP", 7, True, grigio, 0, 4))
                    DatiTableAnagrafica.AddCell(NewCell("COMUNE", 7, True, grigio, 0, 4))

                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CODFISC").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("NOME1").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("IndirizzoDenominazione").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("IndirizzoCivico").ToString, 7, False, Nothing, -1, 4))
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CAP").ToString, 7, False, Nothing, -1, 4))
                    ' The town cell appends the trimmed PROV in brackets when it is not blank:
                    ' DEST "ABC" with PROV " XY " gives "ABC(XY)", and with a blank PROV gives
                    ' just "ABC". DEST itself is not trimmed.
                    DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("DEST").ToString & IIf(tb_anagrafica.Rows(i)("PROV").ToString.Trim <> "", "(" & tb_anagrafica.Rows(i)("PROV").ToString.Trim & ")", ""), 7, False, Nothing, -1, 4))

                    myDocument.Add(DatiTableAnagrafica)

                    'Creiamo la tabella della tares o tarsu
                    tb_dati_contabili = Ruolo.DatiContabiliRicercaPostel(tb_anagrafica.Rows(i)("fIDImport").ToString, tb_anagrafica.Rows(i)("IDRigaPoste").ToString)
                    ' Widths 5, 30, 25, 10, 5 and 25 total 100. Importo passes no alignment, so it
                    ' takes NewCell's default.
                    Dim tabella = New Table(6)
                    With tabella
                        .WidthPercentage = 100
                        .Cellspacing = 0
                        .Cellpadding = 2
                        .BorderWidth = 0.5
                        .SetWidths(New Integer() {5, 30, 25, 10, 5, 25})
                        .AddCell(NewCell("Anno", 6, True, Nothing))
                        .AddCell(NewCell("Causale", 6, True, Nothing))
                        .AddCell(NewCell("Ubicazione", 6, True, Nothing))
                        .AddCell(NewCell("Importo", 6, True, Nothing))
                        .AddCell(NewCell("MQ", 6, True, Nothing))
                        .AddCell(NewCell("Cat", 6, True, Nothing))
                    End With

                    ' One six-cell row per accounting record, in the title order.
                    For ii As Integer = 0 To tb_dati_contabili.Rows.Count - 1
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("Anno").ToString, 6, False, Nothing))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("CAUSALE").ToString, 6, False, Nothing))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("UBIC").ToString, 6, False, Nothing))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("Importo").ToString, 6, False, Nothing))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("MQ").ToString, 6, False, Nothing))
                        tabella.AddCell(NewCell(tb_dati_contabili.Rows(ii)("CAT").ToString, 6, False, Nothing))
                    Next
                    'aggiungiamo la tabella della tares o tarsu nel documento
                    myDocument.Add(tabella)

                    ' Same building section as the L290 export, looked up by CODFISC, with the
                    ' spanning placeholder row when nothing matches.
                    If (filtroTipoDati = TipoExport.Tutto Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu) And ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Tarsu) Then

                        'Aggiungiamo la tabella con gli immobili
                        tb_fabbricati = Tarsu.SoggettiFabbricatiRicerca(tb_anagrafica.Rows(i)("CODFISC").ToString)

                        'Creiamo la tabella dei fabbricati
                        Dim table2 = New Table(18)
                        With table2
                            .WidthPercentage = 100
                            .Cellspacing = 0
                            .Cellpadding = 2
                            .BorderWidth = 0.5
                            .SetWidths(New Integer() {3, 10, 4, 4, 4, 4, 4, 4, 4, 3, 3, 3, 3, 6, 13, 3, 3, 3})
                            .AddCell(NewCell("Cat.", 6, True, Nothing))
                            .AddCell(NewCell("Descrizione categoria", 6, True, Nothing))
                            .AddCell(NewCell("Sup.Cat", 6, True, Nothing))
                            .AddCell(NewCell("Sup.Amb", 6, True, Nothing))
                            .AddCell(NewCell("Sez.", 6, True, Nothing))
                            .AddCell(NewCell("Foglio", 6, True, Nothing))
                            .AddCell(NewCell("Num.", 6, True, Nothing))
                            .AddCell(NewCell("Denom.", 6, True, Nothing))
                            .AddCell(NewCell("Sub.", 6, True, Nothing))
                            .AddCell(NewCell("Tot.A", 6, True, Nothing))
                            .AddCell(NewCell("Tot.B", 6, True, Nothing))
                            .AddCell(NewCell("Tot.C", 6, True, Nothing))
                            .AddCell(NewCell("Tot.H", 6, True, Nothing))
                            .AddCell(NewCell("Località", 6, True, Nothing))
                            .AddCell(NewCell("Indirizzo", 6, True, Nothing))
                            .AddCell(NewCell("Piano", 6, True, Nothing))
                            .AddCell(NewCell("Interno", 6, True, Nothing))
                            .AddCell(NewCell("Scala", 6, True, Nothing))
                        End With


                        ' Bold spanning cell across all 18 columns, shown in place of data rows.
                        If tb_fabbricati.Rows.Count = 0 Then
                            table2.AddCell(NewCell("-Nessun incrocio per codice fiscale trovato", 6, True, Nothing, 0, 4, 18))
                        End If
                        For Each dbfabbricato As DataRow In tb_fabbricati.Rows
                            table2.AddCell(NewCell(dbfabbricato.Item("Categoria").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("DescrizioneCategoria").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Superficie").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotAmb").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("SezUrb").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Foglio").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Numero").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Denominatore").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Sub").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotA").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotB").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotC").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("TotH").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Localita").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("IndirizzoFabbricato").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Piano").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Interno").ToString, 6, False, Nothing))
                            table2.AddCell(NewCell(dbfabbricato.Item("Scala").ToString, 6, False, Nothing))
                        Next
                        myDocument.Add(table2)
                    End If

                    contaRecord += 1

                End If

            Catch ex As Exception
                ' The failed subject keeps whatever tables were already added to the document.
                conta_errori += 1
            End Try
        Next

        ' Reached only when the loop ends without cancelling. Cancelling closes the document
        ' inside the loop.
        myDocument.Close()
        Catch
            ChiudiPdfInterrotto(myDocument, fsPdf)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same output as PdfTarsuL290, except that the comparison list is the Postel holders of the
    ''' roll, compared on CODFISC, and the sex column shows CodiceSesso as stored.
    ''' </summary>
    Public Sub PdfTarsuPostel(ByVal filtroRuolo As String, ByVal filtroCatDMTarsu As String, ByVal nomeFile As String)
        Dim conta_errori As Integer = 0

        Dim CF_PIVASoggettoTrovato As Boolean
        Dim i As Integer
        Dim contaRecord As Integer = 1
        Dim Tarsu As New Tarsu
        Dim Ruolo As New RuoloEsplora
        Dim tb_anagrafica As DataTable
        Dim tb_soggetti_ruolo As DataTable
        Dim tb_fabbricati As DataTable
        Dim testo As String

        Dim myDocument As New Document()
        myDocument.SetMargins(10, 10, 10, 10)
        myDocument.SetPageSize(PageSize.A4.Rotate)
        Dim fsPdf As New FileStream(nomeFile, FileMode.Create)
        PdfWriter.GetInstance(myDocument, fsPdf)
        Try
        myDocument.Open()
        Dim grigio As New iTextSharp.text.Color(System.Drawing.Color.LightGray)

        ' Every Tarsu subject is loaded. The roll and category filters reach only the Postel list
        ' below.
        tb_anagrafica = Tarsu.SoggettiRicerca("", "", "", "", "", "", "")
        tb_soggetti_ruolo = Ruolo.IntestatarioRicercaPostel("", "", "", "", "", "", filtroRuolo, "", filtroCatDMTarsu)

        'Esportiamo le informazioni contabili
        For i = 0 To tb_anagrafica.Rows.Count - 1
            Try

                If annullaExport Then
                    myDocument.Close()
                    Exit Sub
                End If

                ' Printed unless a trimmed, case-insensitive, non-blank match of its CF appears
                ' among the Postel CODFISC values, so blank codes are always printed.
                CF_PIVASoggettoTrovato = True

                testo = "Analisi soggetto " & (i + 1).ToString & " di " & tb_anagrafica.Rows.Count & " con " & conta_errori & " errori : " & tb_anagrafica.Rows(i)("Denominazione").ToString & " " & tb_anagrafica.Rows(i)("Nome")
                AggiornaTestoProgress(i + 1, tb_anagrafica.Rows.Count, testo)

                'la stampa produce solo i conguagli, cioè quelli già presenti su Tarsu e 
                'che bisogna modificare con i nuovi dati ruolo
                For ii As Integer = 0 To tb_soggetti_ruolo.Rows.Count - 1
                    If UCase(tb_anagrafica.Rows(i)("CF").ToString.Trim) = UCase(tb_soggetti_ruolo.Rows(ii)("CODFISC").ToString.Trim) And tb_anagrafica.Rows(i)("CF").ToString.Trim <> "" And tb_soggetti_ruolo.Rows(ii)("CODFISC").ToString.Trim <> "" Then
                        CF_PIVASoggettoTrovato = False
                        Exit For
                    End If
                Next


                If CF_PIVASoggettoTrovato Then

                    'Creiamo la tabella dell'anagrafica
                    Dim DatiTableAnagrafica As New Table(5)
                    ' Titles and values are added in one With block. With no SetWidths the five
                    ' columns are equal, and the five titles and five values make two rows.
                    With DatiTableAnagrafica
                        .WidthPercentage = 100
                        .Cellspacing = 0
                        .Cellpadding = 2
                        .BorderWidth = 0.5
                        .AddCell(NewCell("COD.FISCALE/P.IVA", 8, True, grigio, 0, 4))
                        .AddCell(NewCell("DENOMINAZIONE", 8, True, grigio, 0, 4))
                        .AddCell(NewCell("SESSO", 8, True, grigio, 0, 4))
                        .AddCell(NewCell("DATA NASCITA", 8, True, grigio, 0, 4))
                        .AddCell(NewCell("LUOGO NASCITA", 8, True, grigio, 0, 4))
                        DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CF").ToString, 7, False, Nothing, 0, 4))
                        DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("Denominazione").ToString & " " & tb_anagrafica.Rows(i)("Nome").ToString, 7, False, Nothing, 0, 4))
                        ' CodiceSesso is printed as stored, not turned into M or F.
                        DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CodiceSesso").ToString, 7, False, Nothing, 0, 4))
                        DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("DataNascita").ToString, 7, False, Nothing, 0, 4))
                        DatiTableAnagrafica.AddCell(NewCell(tb_anagrafica.Rows(i)("CodiceComune").ToString, 7, False, Nothing, 0, 4))
                    End With


                    myDocument.Add(DatiTableAnagrafica)


                    ' Same full-data building lookup as PdfTarsuL290, with FlagGiuridica "1"
                    ' giving True.
                    tb_fabbricati = Tarsu.SoggettiFabbricatiRicerca(IIf(tb_anagrafica.Rows(i)("FlagGiuridica").ToString = "1", True, False), tb_anagrafica.Rows(i)("CF").ToString, tb_anagrafica.Rows(i)("Denominazione").ToString, tb_anagrafica.Rows(i)("Nome").ToString, tb_anagrafica.Rows(i)("CodiceSesso").ToString, tb_anagrafica.Rows(i)("DataNascita").ToString, tb_anagrafica.Rows(i)("CodiceComune").ToString, False)

                    'Creiamo la tabella dei fabbricati
                    Dim table2 = New Table(18)
                    ' Size 7 building table with no placeholder row, as in PdfTarsuL290.
                    With table2
                        .WidthPercentage = 100
                        .Cellspacing = 0
                        .Cellpadding = 2
                        .BorderWidth = 0.5
                        .SetWidths(New Integer() {3, 10, 4, 4, 4, 4, 4, 4, 4, 3, 3, 3, 3, 6, 13, 3, 3, 3})
                        .AddCell(NewCell("Cat.", 7, True, Nothing))
                        .AddCell(NewCell("Descrizione categoria", 7, True, Nothing))
                        .AddCell(NewCell("Sup.Cat", 7, True, Nothing))
                        .AddCell(NewCell("Sup.Amb", 7, True, Nothing))
                        .AddCell(NewCell("Sez.", 7, True, Nothing))
                        .AddCell(NewCell("Foglio", 7, True, Nothing))
                        .AddCell(NewCell("Num.", 7, True, Nothing))
                        .AddCell(NewCell("Denom.", 7, True, Nothing))
                        .AddCell(NewCell("Sub.", 7, True, Nothing))
                        .AddCell(NewCell("Tot.A", 7, True, Nothing))
                        .AddCell(NewCell("Tot.B", 7, True, Nothing))
                        .AddCell(NewCell("Tot.C", 7, True, Nothing))
                        .AddCell(NewCell("Tot.H", 7, True, Nothing))
                        .AddCell(NewCell("Località", 7, True, Nothing))
                        .AddCell(NewCell("Indirizzo", 7, True, Nothing))
                        .AddCell(NewCell("Piano", 7, True, Nothing))
                        .AddCell(NewCell("Interno", 7, True, Nothing))
                        .AddCell(NewCell("Scala", 7, True, Nothing))
                    End With

                    For Each dbfabbricato As DataRow In tb_fabbricati.Rows
                        table2.AddCell(NewCell(dbfabbricato.Item("Categoria").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("DescrizioneCategoria").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Superficie").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotAmb").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("SezUrb").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Foglio").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Numero").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Denominatore").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Sub").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotA").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotB").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotC").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("TotH").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Localita").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("IndirizzoFabbricato").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Piano").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Interno").ToString, 7, False, Nothing))
                        table2.AddCell(NewCell(dbfabbricato.Item("Scala").ToString, 7, False, Nothing))
                    Next
                    myDocument.Add(table2)

                    contaRecord += 1

                End If

            Catch ex As Exception
                ' Errors only raise the count; this export shows no completion message.
                conta_errori += 1
            End Try
        Next

        myDocument.Close()
        Catch
            ChiudiPdfInterrotto(myDocument, fsPdf)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Routes one run to one export method. Filters 1, 2 and 4 start from Ruolo subjects, and every
    ''' other value starts from Tarsu subjects, whose methods do not take the filter. produciPdf
    ''' then picks PDF or CSV, and tipoRuolo picks L290 ("L") or Postel ("P"). Any other letter
    ''' calls nothing, so the worker ends with no file and no message. Only the L290 methods receive
    ''' progMinuta.
    ''' </summary>
    Sub PreparaReport(ByVal filtroTipoDati As TipoExport, ByVal filtroRuolo As String, ByVal filtroCatDMTarsu As String, ByVal nomeFileCSV As String, ByVal tipoRuolo As String, ByVal nomeFilePDF As String, ByVal progMinuta As String)

        If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Or filtroTipoDati = TipoExport.Tutto Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
            If Not produciPdf Then
                If tipoRuolo = "L" Then
                    CsvRuoloL290(filtroTipoDati, filtroRuolo, progMinuta, filtroCatDMTarsu, nomeFileCSV)
                ElseIf tipoRuolo = "P" Then
                    CsvRuoloPostel(filtroTipoDati, filtroRuolo, filtroCatDMTarsu, nomeFileCSV)
                End If
            Else
                If tipoRuolo = "L" Then
                    PdfRuoloL290(filtroTipoDati, filtroRuolo, progMinuta, filtroCatDMTarsu, nomeFilePDF)
                ElseIf tipoRuolo = "P" Then
                    PdfRuoloPostel(filtroTipoDati, filtroRuolo, filtroCatDMTarsu, nomeFilePDF)
                End If

            End If


        Else
            If Not produciPdf Then
                If tipoRuolo = "L" Then
                    CsvTarsuL290(filtroRuolo, progMinuta, filtroCatDMTarsu, nomeFileCSV)
                ElseIf tipoRuolo = "P" Then
                    CsvTarsuPostel(filtroRuolo, filtroCatDMTarsu, nomeFileCSV)
                End If
            Else
                If tipoRuolo = "L" Then
                    PdfTarsuL290(filtroRuolo, progMinuta, filtroCatDMTarsu, nomeFilePDF)
                ElseIf tipoRuolo = "P" Then
                    PdfTarsuPostel(filtroRuolo, filtroCatDMTarsu, nomeFilePDF)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes CSV blocks for the Tarsu subjects whose code is absent from the Postel holders of the
    ''' roll. Each kept subject gets an A title line and an A value line, then, if it has buildings,
    ''' a B title line and one B line per building. Every line starts with the quoted subject
    ''' number, then the record letter and D or I, then the quoted building count.
    ''' </summary>
    Public Sub CsvTarsuPostel(ByVal filtroRuolo As String, ByVal filtroCatDMTarsu As String, ByVal nomeFile As String)
        Dim conta_errori As Integer = 0

        ' Created before the Try, so an invalid path fails straight into the worker's error
        ' handler. Encoding.UTF8 makes StreamWriter write a byte order mark at the start of each
        ' new file.
        Dim Writer As StreamWriter = New StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)
        Try

        Dim CF_PIVASoggettoTrovato As Boolean
        Dim i As Int32
        ' Lines in the current file. It starts at 0 and returns to 0 at each split.
        Dim contaRecord As Integer
        ' Number written at the start of every line of a subject. It is not reset at a split, so
        ' numbering continues across files. It advances only after a subject is fully written, so
        ' a subject that fails halfway leaves its lines under a number that the next subject
        ' reuses.
        Dim fileCounter As Integer = 1
        ' Number of the file being written; the first split opens file 2.
        Dim contaFile As Integer = 1
        Dim Tarsu As New Tarsu
        Dim Ruolo As New RuoloEsplora
        ' Both tables are loaded before the loop. A failure here closes the writer and reaches
        ' RunWorkerCompleted as an error.
        Dim tb_anagrafica As DataTable = Tarsu.SoggettiRicerca("", "", "", "", "", "", "")
        Dim tb_soggetti_ruolo As DataTable = Ruolo.IntestatarioRicercaPostel("", "", "", "", "", "", filtroRuolo, "", filtroCatDMTarsu)

        Dim testo As String
        Dim interoneRiga1 As String
        Dim tabella_fabbricati As DataTable
        Dim numero_fabbricati As Integer
        'Esportiamo le informazioni contabili
        For i = 0 To tb_anagrafica.Rows.Count - 1
            Try

                ' On cancel the writer is closed and the method returns before
                ' MostraEsportazioneCompletata, so only the cancel message appears. The lines
                ' already written stay in the file.
                If annullaExport Then
                    Writer.Close()
                    Exit Sub
                End If

                ' Kept unless a trimmed, case-insensitive, non-blank match of its CF is found
                ' among the Postel CODFISC values, so a blank CF is always kept.
                CF_PIVASoggettoTrovato = True

                testo = "Analisi soggetto " & (i + 1).ToString & " di " & tb_anagrafica.Rows.Count & " con " & conta_errori & " errori : " & tb_anagrafica.Rows(i)("Denominazione").ToString & " " & tb_anagrafica.Rows(i)("Nome")
                AggiornaTestoProgress(i + 1, tb_anagrafica.Rows.Count, testo)

                'la stampa produce solo i conguagli, cioè quelli già presenti su Tarsu e 
                'che bisogna modificare con i nuovi dati ruolo
                For ii As Integer = 0 To tb_soggetti_ruolo.Rows.Count - 1
                    If UCase(tb_anagrafica.Rows(i)("CF").ToString.Trim) = UCase(tb_soggetti_ruolo.Rows(ii)("CODFISC").ToString.Trim) And tb_anagrafica.Rows(i)("CF").ToString.Trim <> "" And tb_soggetti_ruolo.Rows(ii)("CODFISC").ToString.Trim <> "" Then
                        CF_PIVASoggettoTrovato = False
                        Exit For
                    End If
                Next

                If CF_PIVASoggettoTrovato Then
                    tabella_fabbricati = Tarsu.SoggettiFabbricatiRicerca(IIf(tb_anagrafica.Rows(i)("FlagGiuridica").ToString = "1", True, False), tb_anagrafica.Rows(i)("CF").ToString, tb_anagrafica.Rows(i)("Denominazione").ToString, tb_anagrafica.Rows(i)("Nome").ToString, tb_anagrafica.Rows(i)("CodiceSesso").ToString, tb_anagrafica.Rows(i)("DataNascita").ToString, tb_anagrafica.Rows(i)("CodiceComune").ToString, False)

                    numero_fabbricati = tabella_fabbricati.Rows.Count
                    ' The building count becomes the fourth field of every line of this subject,
                    ' title lines included.
                    interoneRiga1 = numero_fabbricati.ToString
                    ' Titles are plain text, while every value goes through FormattaValoreCsv and
                    ' is quoted. fileCounter is an Integer turned into a string by the call.
                    testo = FormattaValoreCsv(fileCounter) & ";A;D;" & FormattaValoreCsv(interoneRiga1) & ";Cod.Fisc;Cognome/Denominazione e Nome;Data nasc.;Luogo nasc./ Sede;Sesso;"
                    Writer.WriteLine(testo)
                    contaRecord += 1

                    testo = FormattaValoreCsv(fileCounter) & ";A;I;"
                    testo &= FormattaValoreCsv(interoneRiga1) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("CF").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("Denominazione").ToString & " " & tb_anagrafica.Rows(i)("Nome").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("DataNascita").ToString) & ";"
                    ' Birth place and sex are read from the comune and Sesso columns of the Tarsu
                    ' subject.
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("comune").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("Sesso").ToString) & ";"
                    Writer.WriteLine(testo)
                    contaRecord += 1

                    ' The B title line is written only when there is at least one building, so a
                    ' subject without buildings has just its two A lines.
                    If tabella_fabbricati.Rows.Count > 0 Then
                        testo = FormattaValoreCsv(fileCounter) & ";B;D;" & FormattaValoreCsv(interoneRiga1) & ";CAT.;DESC. CAT.;SEZIONE;FOGLIO;NUMERO;SUBALTERNO;SUPERFICIE CATASTALE;TOTALE AMBIENTI;TOTALE A;TOTALE B;TOTALE C;TOTALE H;INDIRIZZO;LOCALITA;PIANO;INTERNO;SCALA"
                        Writer.WriteLine(testo)
                        contaRecord += 1
                    End If

                    For Each dbrow As DataRow In tabella_fabbricati.Rows
                        ' Values follow the B title line field by field, with IndirizzoFabbricato
                        ' under INDIRIZZO and Localita under LOCALITA. The last field has no
                        ' trailing semicolon.
                        testo = FormattaValoreCsv(fileCounter) & ";" & "B" & ";" & "I" & ";" & FormattaValoreCsv(interoneRiga1) & ";" & FormattaValoreCsv(dbrow.Item("Categoria").ToString) & ";" & FormattaValoreCsv(dbrow.Item("DescrizioneCategoria").ToString) & ";" & FormattaValoreCsv(dbrow.Item("SezUrb").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Foglio").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Numero").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Sub").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Superficie").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotAmb").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotA").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotB").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotC").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotH").ToString) & ";" & FormattaValoreCsv(dbrow.Item("IndirizzoFabbricato").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Localita").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Piano").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Interno").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Scala").ToString)
                        Writer.WriteLine(testo)
                        contaRecord += 1
                    Next


                    ' Advanced only after all of the subject's lines are written.
                    fileCounter += 1
                End If

            Catch ex As Exception
                conta_errori += 1
            End Try
            ' The split check sits after the per-subject Try, so a subject is never divided
            ' between two files, and a subject that failed halfway still counts toward the lines.
            If contaRecord > maxRecordExcel Then
                contaRecord = 0
                contaFile += 1
                Writer.Close()
                ' The next name inserts "_" and the file number before the last four characters of
                ' the chosen name. So "C:\out\report.csv" becomes "C:\out\report_2.csv", then "_3"
                ' and so on, while the first file keeps the plain name. This needs a
                ' four-character extension such as the ".csv" the dialog adds. The name comes from
                ' nomeFile.
                Writer = New StreamWriter(nomeFile.Insert(nomeFile.Length - 4, "_" & contaFile), False, System.Text.Encoding.UTF8)
            End If
        Next

        ' Normal end. The last file may hold far fewer lines than the budget.
        Writer.Close()
        Catch
            ' The writer is closed before the error is rethrown to the worker, so the file is
            ' released.
            Writer.Close()
            Throw
        End Try

        ' Reached only after a complete run, because cancelling returns earlier and errors are
        ' rethrown.
        MostraEsportazioneCompletata(conta_errori)

    End Sub
    ''' <summary>
    ''' Same layout and counters as CsvTarsuPostel. The comparison list is the L290 holders of the
    ''' roll and progMinuta, compared on CFIntestatarioRuolo.
    ''' </summary>
    Public Sub CsvTarsuL290(ByVal filtroRuolo As String, ByVal filtroProgMinuta As String, ByVal filtroCatDMTarsu As String, ByVal nomeFile As String)
        Dim conta_errori As Integer = 0
        Dim Writer As StreamWriter = New StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)
        Try
        Dim CF_PIVASoggettoTrovato As Boolean
        Dim i As Int32
        Dim contaRecord As Integer
        Dim fileCounter As Integer = 1
        Dim contaFile As Integer = 1
        Dim Tarsu As New Tarsu
        Dim Ruolo As New RuoloEsplora
        Dim tb_anagrafica As DataTable = Tarsu.SoggettiRicerca("", "", "", "", "", "", "")
        ' Read once for the comparison. Only its CFIntestatarioRuolo column is used.
        Dim tb_soggetti_ruolo As DataTable = Ruolo.IntestatarioRicercaL290("", "", "", "", "", "", "", "", "", "", "", filtroRuolo, filtroProgMinuta, "", filtroCatDMTarsu)

        Dim testo As String
        Dim interoneRiga1 As String
        Dim tabella_fabbricati As DataTable
        Dim numero_fabbricati As Integer
        'Esportiamo le informazioni contabili
        For i = 0 To tb_anagrafica.Rows.Count - 1
            Try

                ' Cancelling closes the current file and skips the completion message. Files
                ' already split off stay as written.
                If annullaExport Then
                    Writer.Close()
                    Exit Sub
                End If

                CF_PIVASoggettoTrovato = True

                testo = "Analisi soggetto " & (i + 1).ToString & " di " & tb_anagrafica.Rows.Count & " con " & conta_errori & " errori : " & tb_anagrafica.Rows(i)("Denominazione").ToString & " " & tb_anagrafica.Rows(i)("Nome")
                AggiornaTestoProgress(i + 1, tb_anagrafica.Rows.Count, testo)


                'la stampa produce solo i conguagli, cioè quelli già presenti su Tarsu e 
                'che bisogna modificare con i nuovi dati ruolo
                For ii As Integer = 0 To tb_soggetti_ruolo.Rows.Count - 1
                    ' A blank code on either side never matches, so a Tarsu subject with a blank
                    ' CF is always exported.
                    If UCase(tb_anagrafica.Rows(i)("CF").ToString.Trim) = UCase(tb_soggetti_ruolo.Rows(ii)("CFIntestatarioRuolo").ToString.Trim) And tb_anagrafica.Rows(i)("CF").ToString.Trim <> "" And tb_soggetti_ruolo.Rows(ii)("CFIntestatarioRuolo").ToString.Trim <> "" Then
                        CF_PIVASoggettoTrovato = False
                        Exit For
                    End If
                Next

                If CF_PIVASoggettoTrovato Then
                    ' FlagGiuridica "1" gives True and any other value False, alongside the
                    ' subject's personal data.
                    tabella_fabbricati = Tarsu.SoggettiFabbricatiRicerca(IIf(tb_anagrafica.Rows(i)("FlagGiuridica").ToString = "1", True, False), tb_anagrafica.Rows(i)("CF").ToString, tb_anagrafica.Rows(i)("Denominazione").ToString, tb_anagrafica.Rows(i)("Nome").ToString, tb_anagrafica.Rows(i)("CodiceSesso").ToString, tb_anagrafica.Rows(i)("DataNascita").ToString, tb_anagrafica.Rows(i)("CodiceComune").ToString, False)

                    numero_fabbricati = tabella_fabbricati.Rows.Count
                    interoneRiga1 = numero_fabbricati.ToString
                    ' Same A title line as CsvTarsuPostel, so files from both layouts share their
                    ' columns.
                    testo = FormattaValoreCsv(fileCounter) & ";A;D;" & FormattaValoreCsv(interoneRiga1) & ";Cod.Fisc;Cognome/Denominazione e Nome;Data nasc.;Luogo nasc./ Sede;Sesso;"
                    Writer.WriteLine(testo)
                    contaRecord += 1

                    testo = FormattaValoreCsv(fileCounter) & ";A;I;"
                    testo &= FormattaValoreCsv(interoneRiga1) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("CF").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("Denominazione").ToString & " " & tb_anagrafica.Rows(i)("Nome").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("DataNascita").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("comune").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("Sesso").ToString) & ";"
                    Writer.WriteLine(testo)
                    contaRecord += 1

                    ' B lines here are buildings. The title line is written only when there is at
                    ' least one.
                    If tabella_fabbricati.Rows.Count > 0 Then
                        testo = FormattaValoreCsv(fileCounter) & ";B;D;" & FormattaValoreCsv(interoneRiga1) & ";CAT.;DESC. CAT.;SEZIONE;FOGLIO;NUMERO;SUBALTERNO;SUPERFICIE CATASTALE;TOTALE AMBIENTI;TOTALE A;TOTALE B;TOTALE C;TOTALE H;INDIRIZZO;LOCALITA;PIANO;INTERNO;SCALA"
                        Writer.WriteLine(testo)
                        contaRecord += 1
                    End If

                    For Each dbrow As DataRow In tabella_fabbricati.Rows
                        testo = FormattaValoreCsv(fileCounter) & ";" & "B" & ";" & "I" & ";" & FormattaValoreCsv(interoneRiga1) & ";" & FormattaValoreCsv(dbrow.Item("Categoria").ToString) & ";" & FormattaValoreCsv(dbrow.Item("DescrizioneCategoria").ToString) & ";" & FormattaValoreCsv(dbrow.Item("SezUrb").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Foglio").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Numero").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Sub").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Superficie").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotAmb").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotA").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotB").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotC").ToString) & ";" & FormattaValoreCsv(dbrow.Item("TotH").ToString) & ";" & FormattaValoreCsv(dbrow.Item("IndirizzoFabbricato").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Localita").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Piano").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Interno").ToString) & ";" & FormattaValoreCsv(dbrow.Item("Scala").ToString)

                        Writer.WriteLine(testo)
                        contaRecord += 1
                    Next

                    ' Advanced only when the whole subject was written without an exception.
                    fileCounter += 1
                End If

            Catch ex As Exception
                conta_errori += 1
            End Try
            ' Same split rule as the other CSV exports: after more than maxRecordExcel lines, the
            ' next subject goes to a file with "_" and the file number before the extension.
            If contaRecord > maxRecordExcel Then
                contaRecord = 0
                contaFile += 1
                Writer.Close()
                Writer = New StreamWriter(nomeFile.Insert(nomeFile.Length - 4, "_" & contaFile), False, System.Text.Encoding.UTF8)
            End If
        Next

        Writer.Close()
        Catch
            Writer.Close()
            ' The partial file is released before the rethrow, so RunWorkerCompleted reports the
            ' error.
            Throw
        End Try

        MostraEsportazioneCompletata(conta_errori)

    End Sub

    ''' <summary>
    ''' CSV blocks for Postel holders: A lines with code, name and address, then B lines with the
    ''' accounting rows from DatiContabiliRicercaPostel, then, for filters 1 and 4 with a valid
    ''' Tarsu connection, D lines with the buildings found by CODFISC. Filters 2 and 4 compare
    ''' against Tarsu codes as PdfRuoloPostel does.
    ''' </summary>
    Public Sub CsvRuoloPostel(ByVal filtroTipoDati As TipoExport, ByVal filtroRuolo As String, ByVal filtroCatDMTarsu As String, ByVal nomeFile As String)
        Dim conta_errori As Integer = 0

        Dim Writer As StreamWriter = New StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)
        Try


        Dim Ruolo As New RuoloEsplora
        Dim Tarsu As New Tarsu
        Dim testo As String

        Dim tb_anagrafica As DataTable
        Dim tb_dati_contabili As DataTable
        Dim tb_fabbricati As DataTable
        Dim tb_soggetti_leggituto As DataTable = Nothing
        Dim CF_PIVASoggettoTrovato As Boolean
        Dim i As Int32
        Dim contaRecord As Integer
        Dim contaFile As Integer = 1
        Dim fileCounter As Integer = 1
        Dim interoneRiga1 As String

        ' Loaded only for the filters that compare codes. Under Tutto it stays Nothing and is
        ' never read.
        If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
            tb_soggetti_leggituto = Tarsu.SoggettiOttieniCodiceFiscalePIVA
        End If


        tb_anagrafica = Ruolo.IntestatarioRicercaPostel("", "", "", "", "", "", filtroRuolo, "", filtroCatDMTarsu)

        'Esportiamo le informazioni contabili
        For i = 0 To tb_anagrafica.Rows.Count - 1
            Try

                ' Cancelling closes the file and leaves before the completion message; the
                ' subjects already written stay.
                If annullaExport Then
                    Writer.Close()
                    Exit Sub
                End If

                CF_PIVASoggettoTrovato = True

                testo = "Analisi soggetto " & (i + 1).ToString & " di " & tb_anagrafica.Rows.Count & " con " & conta_errori & " errori : " & tb_anagrafica.Rows(i)("NOME1").ToString

                AggiornaTestoProgress(i + 1, tb_anagrafica.Rows.Count, testo)

                ' Filter 2 keeps a subject with no matching Tarsu code, blank codes included, and
                ' filter 4 keeps only subjects with a non-blank match.
                If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Then
                    'la stampa produce solo i conguagli, cioè quelli già presenti su Ruolo e 
                    'che bisogna modificare con leggi Tarsu
                    For ii As Integer = 0 To tb_soggetti_leggituto.Rows.Count - 1
                        If UCase(tb_anagrafica.Rows(i)("CODFISC").ToString.Trim) = UCase(tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim) And tb_anagrafica.Rows(i)("CODFISC").ToString.Trim <> "" And tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim <> "" Then
                            CF_PIVASoggettoTrovato = False
                            Exit For
                        End If
                    Next
                ElseIf filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
                    'Verifichiamo che il soggetto sia presente anche su Letturisti
                    CF_PIVASoggettoTrovato = False
                    For ii As Integer = 0 To tb_soggetti_leggituto.Rows.Count - 1
                        If UCase(tb_anagrafica.Rows(i)("CODFISC").ToString.Trim) = UCase(tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim) And tb_anagrafica.Rows(i)("CODFISC").ToString.Trim <> "" And tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim <> "" Then
                            CF_PIVASoggettoTrovato = True
                            Exit For
                        End If
                    Next
                End If

                If CF_PIVASoggettoTrovato Then

                    'Creiamo la tabella dell'anagrafica

                    tb_fabbricati = Tarsu.SoggettiFabbricatiRicerca(tb_anagrafica.Rows(i)("CODFISC").ToString)

                    ' Buildings are fetched for every kept subject, even under filter 2 where no D
                    ' lines are written, because their count fills the fourth field of every line.
                    interoneRiga1 = tb_fabbricati.Rows.Count.ToString

                    ' The A title line lists the six address fields that the value line fills in
                    ' the same order.
                    testo = FormattaValoreCsv(fileCounter) & ";A;D;" & FormattaValoreCsv(interoneRiga1) & ";Cod.Fisc;Cognome/Denominazione e Nome;Indirizzo;Civico;Cap;Comune;"
                    Writer.WriteLine(testo)
                    contaRecord += 1

                    testo = FormattaValoreCsv(fileCounter) & ";A;I;"
                    testo &= FormattaValoreCsv(interoneRiga1) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("CODFISC").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("NOME1").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("IndirizzoDenominazione").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("IndirizzoCivico").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("CAP").ToString) & ";"
                    ' IIf returns an Object, hence the ToString. DEST "ABC" with PROV " XY " gives
                    ' "ABC(XY)", and a blank PROV adds nothing.
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("DEST").ToString & IIf(tb_anagrafica.Rows(i)("PROV").ToString.Trim <> "", "(" & tb_anagrafica.Rows(i)("PROV").ToString.Trim & ")", "").ToString) & ";"

                    Writer.WriteLine(testo)
                    contaRecord += 1


                    'Creiamo la tabella della tares o tarsu
                    tb_dati_contabili = Ruolo.DatiContabiliRicercaPostel(tb_anagrafica.Rows(i)("fIDImport").ToString, tb_anagrafica.Rows(i)("IDRigaPoste").ToString)

                    ' The B title line is written only when accounting rows exist, so a subject
                    ' without them goes straight to its buildings.
                    If tb_dati_contabili.Rows.Count > 0 Then
                        testo = FormattaValoreCsv(fileCounter) & ";B;D;" & FormattaValoreCsv(interoneRiga1) & ";"
                        testo &= "Anno" & ";"
                        testo &= "Causale" & ";"
                        testo &= "Ubic." & ";"
                        testo &= "Importo" & ";"
                        testo &= "MQ" & ";"
                        testo &= "Cat." & ";"
                        Writer.WriteLine(testo)
                        contaRecord += 1
                    End If

                    ' One B value line per accounting record, in the order of the title line, each
                    ' ending with a semicolon.
                    For ii As Integer = 0 To tb_dati_contabili.Rows.Count - 1
                        testo = FormattaValoreCsv(fileCounter) & ";B;I;"
                        testo &= FormattaValoreCsv(interoneRiga1) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("Anno").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("CAUSALE").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("UBIC").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("Importo").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("MQ").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("CAT").ToString) & ";"
                        Writer.WriteLine(testo)
                        contaRecord += 1
                    Next


                    ' D lines need filter 1 or 4 and a valid Tarsu connection. Under filter 2 the
                    ' subject ends after its B lines, but the building count still appears in
                    ' every line.
                    If (filtroTipoDati = TipoExport.Tutto Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu) And ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Tarsu) Then

                        'Creiamo la tabella dei fabbricati
                        If tb_fabbricati.Rows.Count > 0 Then
                            'D;D;000001;11111103206383420;Cat.;Descrizione Cat.;Sup.Catastale;Sup.Ambiente;Sezione;Foglio;Numero;Denominatore;Subalterno;Tot.A;Tot.B;Tot.C;Tot.H;Località;Indirizzo;Piano;Interno;Scala;
                            testo = FormattaValoreCsv(fileCounter) & ";D;D;" & FormattaValoreCsv(interoneRiga1) & ";"
                            testo &= "Cat." & ";"
                            testo &= "Descrizione Cat." & ";"
                            testo &= "Sup.Catastale" & ";"
                            testo &= "Sup.Ambiente" & ";"
                            testo &= "Sezione" & ";"
                            testo &= "Foglio" & ";"
                            testo &= "Numero" & ";"
                            testo &= "Denominatore" & ";"
                            testo &= "Subalterno" & ";"
                            testo &= "Tot.A" & ";"
                            testo &= "Tot.B" & ";"
                            testo &= "Tot.C" & ";"
                            testo &= "Tot.H" & ";"
                            testo &= "Località" & ";"
                            testo &= "Indirizzo" & ";"
                            testo &= "Piano" & ";"
                            testo &= "Interno" & ";"
                            testo &= "Scala" & ";"
                            Writer.WriteLine(testo)
                            contaRecord += 1
                        End If

                        ' One D value line per building, with the building's fields in the order
                        ' of the D title line.
                        For ii As Integer = 0 To tb_fabbricati.Rows.Count - 1
                            'D;I;000001;11111103206383420;I02;ABITAZIONI CIVILI;102;1;363;25;42;;;2;2;3;8;; ;52;0;0;0;;; ; ; ; ; ; ;
                            testo = FormattaValoreCsv(fileCounter) & ";D;I;"
                            testo &= FormattaValoreCsv(interoneRiga1) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Categoria").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("DescrizioneCategoria").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Superficie").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotAmb").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("SezUrb").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Foglio").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Numero").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Denominatore").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Sub").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotA").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotB").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotC").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotH").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Localita").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("IndirizzoFabbricato").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Piano").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Interno").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Scala").ToString) & ";"
                            Writer.WriteLine(testo)
                            contaRecord += 1
                        Next
                    End If
                    ' The subject number advances even when no D lines were written.
                    fileCounter += 1

                End If

            Catch ex As Exception
                conta_errori += 1
            End Try
            ' Split between subjects once the current file holds more than maxRecordExcel lines.
            ' Numbering in the first field carries on into the new file.
            If contaRecord > maxRecordExcel Then
                contaRecord = 0
                contaFile += 1
                Writer.Close()
                Writer = New StreamWriter(nomeFile.Insert(nomeFile.Length - 4, "_" & contaFile), False, System.Text.Encoding.UTF8)
            End If
        Next

        Writer.Close()
        Catch
            Writer.Close()
            Throw
        End Try

        ' Shown on the worker thread, which waits for the box to close before RunWorkerCompleted
        ' restores the form.
        MostraEsportazioneCompletata(conta_errori)

    End Sub

    ''' <summary>
    ''' CSV blocks for the L290 holders of the roll and progMinuta: A lines with personal data and
    ''' address, B lines with accounting rows, C lines with co-holders when there are any, then D
    ''' building lines under filters 1 and 4 with a valid Tarsu connection. Filters 2 and 4 compare
    ''' against Tarsu codes as PdfRuoloL290 does.
    ''' </summary>
    Public Sub CsvRuoloL290(ByVal filtroTipoDati As TipoExport, ByVal filtroRuolo As String, ByVal filtroProgMinuta As String, ByVal filtroCatDMTarsu As String, ByVal nomeFile As String)
        Dim conta_errori As Integer = 0

        Dim Writer As StreamWriter = New StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)
        Try


        Dim Ruolo As New RuoloEsplora
        Dim Tarsu As New Tarsu
        Dim testo As String


        Dim tb_anagrafica As DataTable
        Dim tb_dati_contabili As DataTable
        Dim tb_fabbricati As DataTable
        Dim tb_soggetti_leggituto As DataTable = Nothing
        Dim tb_cointestatari As DataTable
        Dim CF_PIVASoggettoTrovato As Boolean
        Dim i As Int32
        Dim contaRecord As Integer
        Dim contaFile As Integer = 1
        Dim fileCounter As Integer = 1
        Dim interoneRiga1 As String

        ' Tarsu codes are needed only by filters 2 and 4 and stay Nothing under Tutto.
        If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
            tb_soggetti_leggituto = Tarsu.SoggettiOttieniCodiceFiscalePIVA
        End If


        tb_anagrafica = Ruolo.IntestatarioRicercaL290("", "", "", "", "", "", "", "", "", "", "", filtroRuolo, filtroProgMinuta, "", filtroCatDMTarsu)

        'Esportiamo le informazioni contabili
        For i = 0 To tb_anagrafica.Rows.Count - 1
            Try

                ' Cancelling closes the current file and returns before the completion message.
                If annullaExport Then
                    Writer.Close()
                    Exit Sub
                End If

                CF_PIVASoggettoTrovato = True

                testo = "Analisi soggetto " & (i + 1).ToString & " di " & tb_anagrafica.Rows.Count & " con " & conta_errori & " errori : " & tb_anagrafica.Rows(i)("Denominazione").ToString


                AggiornaTestoProgress(i + 1, tb_anagrafica.Rows.Count, testo)

                ' Filter 2 keeps holders whose code matches no Tarsu code, so blank codes are
                ' always kept. Filter 4 keeps only holders with a non-blank match.
                If filtroTipoDati = TipoExport.EsistentiSoloSuLeggiRuolo Then
                    'la stampa produce solo i conguagli, cioè quelli già presenti su Ruolo e 
                    'che bisogna modificare con leggi Tarsu
                    For ii As Integer = 0 To tb_soggetti_leggituto.Rows.Count - 1
                        If UCase(tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString.Trim) = UCase(tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim) And tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString.Trim <> "" And tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim <> "" Then
                            CF_PIVASoggettoTrovato = False
                            Exit For
                        End If
                    Next
                ElseIf filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu Then
                    'Verifichiamo che il soggetto sia presente anche su Letturisti
                    CF_PIVASoggettoTrovato = False
                    For ii As Integer = 0 To tb_soggetti_leggituto.Rows.Count - 1
                        If UCase(tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString.Trim) = UCase(tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim) And tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString.Trim <> "" And tb_soggetti_leggituto.Rows(ii)("CF").ToString.Trim <> "" Then
                            CF_PIVASoggettoTrovato = True
                            Exit For
                        End If
                    Next
                End If

                If CF_PIVASoggettoTrovato Then

                    'Creiamo la tabella dell'anagrafica

                    tb_fabbricati = Tarsu.SoggettiFabbricatiRicerca(tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString)

                    ' The building count is read before any line is written, because it fills the
                    ' fourth field of every line, including the B and C lines.
                    interoneRiga1 = tb_fabbricati.Rows.Count.ToString

                    ' Ten semicolons after Sesso leave fields 10 to 18 empty and push Indirizzo,
                    ' Civico, Cap and Comune to fields 19 to 22. The value line uses the same
                    ' padding, so each value stays under its title.
                    testo = FormattaValoreCsv(fileCounter) & ";A;D;" & FormattaValoreCsv(interoneRiga1) & ";Cod.Fisc;Cognome/Denominazione e Nome;Data nasc.;Luogo nasc.;Sesso;;;;;;;;;;Indirizzo;Civico;Cap;Comune;"
                    Writer.WriteLine(testo)
                    contaRecord += 1

                    testo = FormattaValoreCsv(fileCounter) & ";A;I;"
                    testo &= FormattaValoreCsv(interoneRiga1) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("CFIntestatarioRuolo").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("Denominazione").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("DataNascita").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("ComuneNascita").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("Sesso").ToString) & ";;;;;;;;;;"

                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("Indirizzo").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("Civico").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("CAP").ToString) & ";"
                    testo &= FormattaValoreCsv(tb_anagrafica.Rows(i)("RecapitoComune").ToString) & ";"
                    Writer.WriteLine(testo)
                    contaRecord += 1


                    'Creiamo la tabella della tares o tarsu
                    tb_dati_contabili = Ruolo.DatiContabiliRicercaL290(tb_anagrafica.Rows(i)("fIDImport").ToString, tb_anagrafica.Rows(i)("codicePartita").ToString)

                    ' Accounting rows are keyed by fIDImport and codicePartita. In both B lines
                    ' Imposta ends field 8 and ten semicolons follow, so Cod.Tributo falls in
                    ' field 18 of the title line and of the value lines.
                    If tb_dati_contabili.Rows.Count > 0 Then
                        'B;D;000001;11111103206383420;Anno;Info Cartella;Imponibile;Imposta;;;;;;;;;;Cod.Tributo;Descrizione tributo;;;;
                        testo = FormattaValoreCsv(fileCounter) & ";B;D;" & FormattaValoreCsv(interoneRiga1) & ";"
                        testo &= "Anno" & ";"
                        testo &= "Info Cartella" & ";"
                        testo &= "Imponibile" & ";"
                        testo &= "Imposta"
                        testo &= ";;;;;;;;;;"
                        testo &= "Cod.Tributo" & ";"
                        testo &= "Descrizione tributo" & ";;;;"

                        Writer.WriteLine(testo)
                        contaRecord += 1
                    End If

                    ' The value lines repeat the title line's padding exactly. Changing one
                    ' without the other shifts the tributo fields.
                    For ii As Integer = 0 To tb_dati_contabili.Rows.Count - 1
                        testo = FormattaValoreCsv(fileCounter) & ";B;I;"
                        testo &= FormattaValoreCsv(interoneRiga1) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("AnnoRiferimento").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("InformazioniCartella").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("Imponibile").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("Imposta").ToString) & ";;;;;;;;;;"

                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("CodiceTributo").ToString) & ";"
                        testo &= FormattaValoreCsv(tb_dati_contabili.Rows(ii)("DescrizioneTributo").ToString) & ";;;;"
                        Writer.WriteLine(testo)
                        contaRecord += 1
                    Next

                    'Carichiamo il tracciato C dei cointestatari se presenti
                    tb_cointestatari = Ruolo.CointestatariRicercaL290(tb_anagrafica.Rows(i)("fIDImport").ToString, tb_anagrafica.Rows(i)("codicePartita").ToString)
                    ' Co-holders use the same two keys. Their C lines reuse the A layout, with
                    ' CodiceFiscaleDebitore as the code and Cognome and Nome joined by a space. No
                    ' C title line is written when there are none.
                    If tb_cointestatari.Rows.Count > 0 Then
                        testo = FormattaValoreCsv(fileCounter) & ";C;D;" & FormattaValoreCsv(interoneRiga1) & ";Cod.Fisc;Cognome/Denominazione e Nome;Data nasc.;Luogo nasc.;Sesso;;;;;;;;;;Indirizzo;Civico;Cap;Comune;"
                        Writer.WriteLine(testo)
                        contaRecord += 1
                        For ii As Integer = 0 To tb_cointestatari.Rows.Count - 1
                            testo = FormattaValoreCsv(fileCounter) & ";C;I;"
                            testo &= FormattaValoreCsv(interoneRiga1) & ";"
                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("CodiceFiscaleDebitore").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("Cognome").ToString & " " & tb_cointestatari.Rows(ii)("Nome").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("DataNascita").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("ComuneNascita").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("Sesso").ToString) & ";;;;;;;;;;"

                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("Indirizzo").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("Civico").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("CAP").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_cointestatari.Rows(ii)("RecapitoComune").ToString) & ";"
                            Writer.WriteLine(testo)
                            contaRecord += 1
                        Next

                    End If


                    ' The building section comes last, so a failure in it leaves the A, B and C
                    ' lines already written.
                    If (filtroTipoDati = TipoExport.Tutto Or filtroTipoDati = TipoExport.EsistentiLeggiRuoloLeggiTarsu) And ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Tarsu) Then

                        'Creiamo la tabella dei fabbricati
                        If tb_fabbricati.Rows.Count > 0 Then
                            'D;D;000001;11111103206383420;Cat.;Descrizione Cat.;Sup.Catastale;Sup.Ambiente;Sezione;Foglio;Numero;Denominatore;Subalterno;Tot.A;Tot.B;Tot.C;Tot.H;Località;Indirizzo;Piano;Interno;Scala;
                            testo = FormattaValoreCsv(fileCounter) & ";D;D;" & FormattaValoreCsv(interoneRiga1) & ";"
                            testo &= "Cat." & ";"
                            testo &= "Descrizione Cat." & ";"
                            testo &= "Sup.Catastale" & ";"
                            testo &= "Sup.Ambiente" & ";"
                            testo &= "Sezione" & ";"
                            testo &= "Foglio" & ";"
                            testo &= "Numero" & ";"
                            testo &= "Denominatore" & ";"
                            testo &= "Subalterno" & ";"
                            testo &= "Tot.A" & ";"
                            testo &= "Tot.B" & ";"
                            testo &= "Tot.C" & ";"
                            testo &= "Tot.H" & ";"
                            testo &= "Località" & ";"
                            testo &= "Indirizzo" & ";"
                            testo &= "Piano" & ";"
                            testo &= "Interno" & ";"
                            testo &= "Scala" & ";"
                            Writer.WriteLine(testo)
                            contaRecord += 1
                        End If

                        ' One D value line per building, in the order of the D title line.
                        For ii As Integer = 0 To tb_fabbricati.Rows.Count - 1
                            'D;I;000001;11111103206383420;I02;ABITAZIONI CIVILI;102;1;363;25;42;;;2;2;3;8;; ;52;0;0;0;;; ; ; ; ; ; ;
                            testo = FormattaValoreCsv(fileCounter) & ";D;I;"
                            testo &= FormattaValoreCsv(interoneRiga1) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Categoria").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("DescrizioneCategoria").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Superficie").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotAmb").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("SezUrb").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Foglio").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Numero").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Denominatore").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Sub").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotA").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotB").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotC").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("TotH").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Localita").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("IndirizzoFabbricato").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Piano").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Interno").ToString) & ";"
                            testo &= FormattaValoreCsv(tb_fabbricati.Rows(ii)("Scala").ToString) & ";"
                            Writer.WriteLine(testo)
                            contaRecord += 1
                        Next
                    End If
                    ' Advanced whether or not D lines were written, but only when no exception
                    ' came earlier for this subject.
                    fileCounter += 1

                End If

            Catch ex As Exception
                conta_errori += 1
            End Try
            ' Split between subjects, so the A, B, C and D lines of one holder always share a
            ' file.
            If contaRecord > maxRecordExcel Then
                contaRecord = 0
                contaFile += 1
                Writer.Close()
                Writer = New StreamWriter(nomeFile.Insert(nomeFile.Length - 4, "_" & contaFile), False, System.Text.Encoding.UTF8)
            End If
        Next

        Writer.Close()
        Catch
            Writer.Close()
            Throw
        End Try

        MostraEsportazioneCompletata(conta_errori)
    End Sub
    ''' <summary>
    ''' Wraps a value in double quotes and doubles any quote inside, so semicolons and quotes in the
    ''' data stay within one field: ab"c becomes "ab""c". Nothing gives an empty field with no
    ''' quotes.
    ''' </summary>
    Function FormattaValoreCsv(ByVal valore As String) As String
        If valore Is Nothing Then
            Return ""
        Else
            Return """" & valore.Replace("""", """""") & """"
        End If
    End Function

    ''' <summary>
    ''' Releases the file of a PDF export that failed: the document is closed if it can be, then its
    ''' stream.
    ''' </summary>
    Private Shared Sub ChiudiPdfInterrotto(myDocument As Document, fsPdf As FileStream)
        ' Close may itself throw on a half-built document. That error is swallowed so the stream
        ' is still closed, and the exception the caller rethrows is the one reported.
        Try
            myDocument.Close()
        Catch
        End Try
        fsPdf.Close()
    End Sub

    ''' <summary>The completion message of the CSV exports, with the count of the subjects that failed, if any.</summary>
    Private Sub MostraEsportazioneCompletata(conta_errori As Integer)
        ' Example: 3 failures give "Esportazione dati completata con 3 soggetti non esportati o
        ' incompleti", and zero failures give the first part alone. It is called from the worker,
        ' which waits for the box to close before RunWorkerCompleted runs.
        MessageBox.Show("Esportazione dati completata" & IIf(conta_errori > 0, " con " & conta_errori & " soggetti non esportati o incompleti", "").ToString, "Processo terminato", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Signature used to call AggiornaTestoProgress again on the UI thread.
    ''' </summary>
    Delegate Sub AggiornaTestoProgressDelegato(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)

    ''' <summary>
    ''' Called from the worker for each subject and once from the cancel button. Off the UI thread
    ''' it calls itself again through Invoke, which blocks the worker until the controls are
    ''' updated.
    ''' </summary>
    Sub AggiornaTestoProgress(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AggiornaTestoProgressDelegato(AddressOf AggiornaTestoProgress), valCorrente, totale, DescrizioneExpor)
        Else
            lblStatoExport.Text = DescrizioneExpor
            ' Maximum is set before Value, so Value never goes past it. The callers pass i + 1 of
            ' Rows.Count, which stays within range.
            pbxStatoExport.Maximum = totale
            pbxStatoExport.Value = valCorrente
            ' VB's / on Integers gives a Double: 3 of 8 gives 37.5, shown as 37.50% with the
            ' current culture's decimal separator. It is skipped once cancel is requested, which
            ' also keeps the cancel button's 0-of-0 call from showing NaN.
            If Not annullaExport Then lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((valCorrente / totale) * 100, 2))
        End If
    End Sub

    ''' <summary>
    ''' Fills the roll combo when the form loads, before any export can start.
    ''' </summary>
    Private Sub frmExportCSV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CaricaCombo()
    End Sub

    Sub CaricaCombo()

        ' Display text comes from DescrizioneRuolo and the value from CodiceFlussoRuolo. The
        ' export buttons expect that value to hold the layout letter followed by two parts
        ' separated by 'ç'.
        ComboRiempi(cmbFiltroRuolo, Tipologiche.OttieniRuoli, "DescrizioneRuolo", "CodiceFlussoRuolo", False, True)
        ' The first roll is preselected when there is one, so OttieniTipoRuolo and the export
        ' buttons have a value to read.
        If cmbFiltroRuolo.Items.Count > 0 Then cmbFiltroRuolo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' PDF counterpart of the CSV button: the same locking, value parsing and argument order, with
    ''' produciPdf set to True first.
    ''' </summary>
    Private Sub btnFilePDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilePDF.Click
        produciPdf = True
        If ControllaScelta() Then
            btnAnnullaExport.Visible = True
            btnFileCSV.Visible = False
            btnFilePDF.Visible = False
            pnlPercorsoFileCsv.Visible = False
            pnlPercorsoFilePDF.Visible = False
            pbxCSV.Visible = False
            pbxPDF.Visible = False
            pnlStep1.Enabled = False

            Dim tipoRuolo As String = ComboOttieniValore(cmbFiltroRuolo).ToString.Substring(1).Split("ç"c)(0).ToString
            Dim progMinuta As String = ComboOttieniValore(cmbFiltroRuolo).ToString.Substring(1).Split("ç"c)(1).ToString

            bckPreparaReport.RunWorkerAsync(New Object() {cmbFiltroDati.SelectedIndex.ToString, tipoRuolo, txtFiltroCategoriaDatiMetriciTARSU.Text, txtNomeFileCSV.Text, OttieniTipoRuolo(), txtNomeFilePDF.Text, progMinuta})
        End If
    End Sub

    ''' <summary>
    ''' Builds a table cell around a Helvetica phrase from MyFont, and the alignment values go
    ''' straight to the cell. Background is set only for a colour that is not Nothing, and colspan
    ''' and rowspan only when not 0. With bCell 0, the default, each side takes its own width, also
    ''' 0 by default, so a cell draws no border of its own unless asked.
    ''' </summary>
    Public Function NewCell(ByVal text As String, Optional ByVal size As Integer = 7, Optional ByVal bold As Boolean = False, Optional ByVal color As iTextSharp.text.Color = Nothing, Optional ByVal OrzAlign As Integer = 0, Optional ByVal VerAlign As Integer = 4, Optional ByVal colspan As Integer = 0, Optional ByVal rowspan As Integer = 0, Optional ByVal bCell As Integer = 0, Optional ByVal bTop As Integer = 0, Optional ByVal bLeft As Integer = 0, Optional ByVal bRight As Integer = 0, Optional ByVal bBottom As Integer = 0, Optional ByVal corsivo As Boolean = False, Optional ByVal borderColorBottom As Boolean = False) As Cell
        Dim cella As Cell = New Cell(MyFont(text, size, bold, corsivo))
        With cella
            .HorizontalAlignment = OrzAlign
            .VerticalAlignment = VerAlign
            If color IsNot Nothing Then .BackgroundColor = color
            If colspan <> 0 Then .Colspan = colspan
            If rowspan <> 0 Then .Rowspan = rowspan
            .BorderWidth = bCell
            If bCell = 0 Then
                .BorderWidthTop = bTop
                .BorderWidthLeft = bLeft
                .BorderWidthRight = bRight
                .BorderWidthBottom = bBottom
            End If
            ' When borderColorBottom is True, the cell's top border colour becomes red.
            If borderColorBottom Then .BorderColorTop = New iTextSharp.text.Color(System.Drawing.Color.Red)
        End With
        Return cella
    End Function

    ''' <summary>
    ''' The style value is the sum of the flags: bold 1, italic 2, both 3, neither 0. It is passed
    ''' with the size to FontFactory for Helvetica.
    ''' </summary>
    Private Function MyFont(ByVal text As String, ByVal size As Integer, Optional ByVal bold As Boolean = False, Optional ByVal corsivo As Boolean = False) As Phrase
        Dim tipo As Integer
        If bold Then
            If corsivo Then tipo = 3 Else tipo = 1
        Else
            If corsivo Then tipo = 2 Else tipo = 0
        End If
        Return New Phrase(text, FontFactory.GetFont("Helvetica", size, tipo))
    End Function

    ''' <summary>
    ''' Only stores the PDF path. The PDF export creates the file with FileMode.Create, replacing
    ''' any file of that name.
    ''' </summary>
    Private Sub btnSalvaNomePDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNomePDF.Click
        If dlgSalvaFilePDF.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFilePDF.Text = dlgSalvaFilePDF.FileName
        End If
    End Sub
End Class
