Imports GALLAREX.Model

''' <summary>
''' This is a maintenance screen for three street registers on separate tabs. Catasto and Dati
''' Metrici share the same search, mapping, default-street and code-assignment flow. ICI rebuilds
''' its register in a BackgroundWorker and splits single addresses into their parts.
''' </summary>
Public Class frmEnterpriseStradarioBonifica

    ' Oggetto per la gestione della banca dati dello stradario
    Private WithEvents myStr As New Model.Enterprise.BancheDati.Stradario

#Region "Stradario Catasto Sister"

    ''' <summary>
    ''' Inizializza la connessione al database all'apertura della maschera
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseStradarioBonifica_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' This runs before any search can be clicked. Every myStr call on this form relies on this
        ' connection.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

    End Sub

    ''' <summary>
    ''' Intercetta il keydown generico ed a seconda del tab aperto esegue le azioni
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseStradarioBonifica_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Sulla base dela densibilità del tab individuare le azioni da svolgere
        Select Case tabcStradario.SelectedTab.Name

            ' The form has KeyPreview set, so it receives F2, F3 and F5 before the focused
            ' control. The active tab is matched by its Name.
            Case Me.tabStradarioCatasto.Name

                ' CATASTO SISTER
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.F2
                        ' MAPPA CON
                        Me.btnCatastoMappaCon_Click(Nothing, Nothing)
                    Case Windows.Forms.Keys.F3
                        'VISUALIZZA MAPPATURE
                        Me.btnCatastoVisualizzaMappature_Click(Nothing, Nothing)
                    Case Windows.Forms.Keys.F5
                        ' ELIMINA SOMIGLIANZE
                        Me.btnCatastoEliminaSomiglianze_Click(Nothing, Nothing)
                    ' F4 is matched but performs no action.
                    Case Windows.Forms.Keys.F4

                End Select

            ' The ICI tab has no function-key shortcuts.
            Case Me.tabStradarioICI.Name
                ' ICI


            Case Me.tabStradarioDatiMetrici.Name
                ' DICHIARAZIONI METRICHE
                Select Case e.KeyCode
                    ' These are the same keys as on the Catasto tab, routed to the Dati Metrici
                    ' handlers.
                    Case Windows.Forms.Keys.F2
                        ' MAPPA CON
                        Me.btnDatiMetriciMappaCon_Click(Nothing, Nothing)
                    Case Windows.Forms.Keys.F3
                        'VISUALIZZA MAPPATURE
                        Me.btnDatiMetriciVisualizzaMappature_Click(Nothing, Nothing)
                    Case Windows.Forms.Keys.F5
                        ' ELIMINA SOMIGLIANZE
                        Me.btnDatiMetriciEliminaSomiglianze_Click(Nothing, Nothing)
                    Case Windows.Forms.Keys.F4

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Restituisce lo stradario secondo i filtri passati
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCatastoMappaSomiglianzeRicerca_Click(sender As System.Object, e As System.EventArgs) Handles btnCatastoMappaSomiglianzeRicerca.Click

        Try

            ' Every filter box is passed as typed, and an empty box is sent as an empty string.
            ' The fifth and sixth arguments are always String.Empty and True from this screen.
            grdCatastoStradario.DataSource = myStr.CatastoSisterCercaStradario(txtCatastoFiltroSpecifica.Text, txtCatastoFiltroDenominazione.Text, chkCatastoStradeConSomiglianze.Checked, chkCatastoStradeMappature.Checked, String.Empty, True, txtCatastoFiltroSezione.Text, txtCatastoFiltroFoglio.Text, txtCatastoFiltroNumero.Text, txtCatastoFiltroCodStradaEnte.Text, Me.chkCatastoConCodStradaEnte.Checked)
            ' A column missing from the returned data makes CatastoSettaGriglia fail on that name.
            ' Because the call is inside this Try, the failure shows as the error box.
            CatastoSettaGriglia()
            ' AllowUserToAddRows is False, so Rows.Count holds only data rows with no blank
            ' new-row placeholder. For example, 37 rows returned shows 37.
            lblCatastoNumeroElementi.Text = grdCatastoStradario.Rows.Count.ToString

        Catch ex As Exception
            MessageBox.Show("Errore durante l'esecuzione: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Gestisce le propriteà delle colonne della grglia della mappatura delle somiglianze
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CatastoSettaGriglia()

        For Each Colonna As DataGridViewColumn In Me.grdCatastoStradario.Columns
            ' Every column is locked first and CodStradaEnte is reopened at the end. Reversing
            ' this order would leave the whole grid read-only.
            Colonna.ReadOnly = True
        Next

        With grdCatastoStradario

            .Columns("Priorita").Visible = False

            .Columns("IDStrada").HeaderText = "Cod.Strada"
            .Columns("IDStrada").Width = 95

            .Columns("Specifica").HeaderText = "Specifica"
            .Columns("Specifica").Width = 97

            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 300

            .Columns("NumeroSomiglianze").HeaderText = "N°Somiglianze"
            .Columns("NumeroSomiglianze").Width = 80

            .Columns("SomiglianzeAzzerateUtente").HeaderText = "Som.azz.utente"
            .Columns("SomiglianzeAzzerateUtente").Width = 85

            .Columns("Sugg_Sez").HeaderText = "Sezione"
            .Columns("Sugg_Sez").Width = 55

            .Columns("Sugg_Fog").HeaderText = "Foglio"
            .Columns("Sugg_Fog").Width = 55

            .Columns("Sugg_Num").HeaderText = "Numero"
            .Columns("Sugg_Num").Width = 55

            .Columns("Sugg_Occorrenze").Visible = False
            .Columns("StradaPredefinita").Visible = False

            .Columns("CodStradaEnte").HeaderText = "Cod.StradaEnte"
            .Columns("CodStradaEnte").Width = 85
            ' This is the only editable column, so CellEndEdit on this grid always concerns
            ' CodStradaEnte.
            .Columns("CodStradaEnte").ReadOnly = False

        End With

    End Sub

    ''' <summary>
    ''' Visualizza il Dialog con la mappatura nel caso in cui si trovi una strada valevole come somiglianza
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCatastoMappaCon_Click(sender As System.Object, e As System.EventArgs) Handles btnCatastoMappaCon.Click

        If grdCatastoStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim frm As New frmEnterpriseStradarioCatastoMappaCon
        ' MultiSelect is False, so SelectedRows(0) is the only selected row.
        frm.IDStrada = grdCatastoStradario.SelectedRows(0).Cells("IDStrada").Value.ToString
        frm.Specifica = grdCatastoStradario.SelectedRows(0).Cells("Specifica").Value.ToString
        frm.Denominazione = grdCatastoStradario.SelectedRows(0).Cells("Denominazione").Value.ToString
        ' Only the Mappa Con dialog receives CodStradaEnte. The Visualizza Mappature dialog gets
        ' just ID, Specifica and Denominazione.
        frm.CodStrada = grdCatastoStradario.SelectedRows(0).Cells("CodStradaEnte").Value.ToString
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Visualizza una maschera di dialogo nella quale si visualizzano tutte le strade mappate con la strada corrente
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCatastoVisualizzaMappature_Click(sender As System.Object, e As System.EventArgs) Handles btnCatastoVisualizzaMappature.Click

        If grdCatastoStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim frm As New frmEnterpriseStradarioCatastoVisualizzaMappature
        frm.IDStrada = grdCatastoStradario.SelectedRows(0).Cells("IDStrada").Value.ToString
        frm.Specifica = grdCatastoStradario.SelectedRows(0).Cells("Specifica").Value.ToString
        frm.Denominazione = grdCatastoStradario.SelectedRows(0).Cells("Denominazione").Value.ToString

        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Visualizza una maschera di dialogo in cui è possibile cancellare le somiglianze calcolate per una strada
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCatastoEliminaSomiglianze_Click(sender As System.Object, e As System.EventArgs) Handles btnCatastoEliminaSomiglianze.Click

        If grdCatastoStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        If MessageBox.Show("Eliminare le somiglianze calcolate per la strada selezionata?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The grid is not reloaded afterwards. The NumeroSomiglianze value shown stays as it was
        ' until the next search.
        myStr.CatastoSisterEliminaSomiglianzeStrada(grdCatastoStradario.SelectedRows(0).Cells("IDStrada").Value.ToString)

    End Sub

    ''' <summary>
    ''' Functione per l'esportazione csv
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCatastoEsportaCSV_Click(sender As System.Object, e As System.EventArgs) Handles btnCatastoEsportaCSV.Click

        ' The grid itself is handed over, so the export sees whatever the last search loaded.
        ' Before any search there are no rows to export.
        Dim FormEsportaCSV As New frmEsportCSV()

        ' Impostazione l'origine dei dati sul datagridview che contiene i risutlati della ricerca
        FormEsportaCSV.DatiExport = Me.grdCatastoStradario

        ' Avvio della maschera di esportazione
        FormEsportaCSV.ShowDialog()
        FormEsportaCSV.Dispose()

    End Sub

    ''' <summary>
    ''' Permette di cambiare lo stato della strada predefinita
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCatastoStradaPredefinita_Click(sender As System.Object, e As System.EventArgs) Handles btnCatastoStradaPredefinita.Click

        If grdCatastoStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' After the database change, the row's look is flipped from its current background rather
        ' than reloaded. The colours are compared with ToArgb because Color equality also compares
        ' the colour name. A named colour and FromArgb with the same components would not be
        ' equal.
        If MessageBox.Show("Cambiare lo stato di strada predefinita?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Cambio lo stato della strada predefinita
        myStr.CatastoSisterStradaPredefinitaCambia(grdCatastoStradario.SelectedRows(0).Cells("IDStrada").Value.ToString)

        ' Controllo se la riga mostra già il background della strada predefinita
        If grdCatastoStradario.SelectedRows(0).DefaultCellStyle.BackColor.ToArgb = Color.FromArgb(200, 254, 229).ToArgb Then

            ' Se lo mostra, allora rimuovo il background
            grdCatastoStradario.SelectedRows(0).DefaultCellStyle.BackColor = Color.White

            ' Elimino il simbolo che indica la strada predefinita nella colonna StradaPredefinita
            grdCatastoStradario.SelectedRows(0).Cells("StradaPredefinita").Value = ""

        Else

            ' Altrimenti bisogna colorare il background
            grdCatastoStradario.SelectedRows(0).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)

            ' Inserisco il simbolo che indica la strada predefinita nella colonna StradaPredefinita
            grdCatastoStradario.SelectedRows(0).Cells("StradaPredefinita").Value = "S"
        End If

    End Sub

    ''' <summary>
    ''' Colora le righe in base al fatto che siano o meno le strade predefinite
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdCatastoStradario_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grdCatastoStradario.RowPostPaint

        ' This test must use the same "S" marker and colour as btnCatastoStradaPredefinita_Click.
        ' The marker is what each repaint reads, so changing only the colour there would be undone
        ' on the next paint.
        If grdCatastoStradario.Rows(e.RowIndex).Cells("StradaPredefinita").Value.ToString = "S" Then
            grdCatastoStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)
        Else
            grdCatastoStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Inizializzazione dello stradario
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub InizializzaStradarioToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles InizializzaStradarioToolStripMenuItem.Click

        ' The dialog is modal, and the grid here is not refreshed when it closes.
        Dim frm As New frmEnterpriseStradarioCatastoInizializza
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Gestione degli errori in binding sulla griglia catasto
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdCatastoStradario_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdCatastoStradario.DataError

    End Sub

    ''' <summary>
    ''' Intercetta la modifica in cella per la modifica del codice univoco strada interna
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdCatastoStradario_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdCatastoStradario.CellBeginEdit

    End Sub

    ''' <summary>
    ''' Al termine delle modifiche al dato all'interno della cella assegna il codice univoco di strada
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdCatastoStradario_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCatastoStradario.CellEndEdit

        ' Associazione codice univoco strada interna
        myStr.CatastoAssociaCodiceStradaInterna(Me.grdCatastoStradario.Rows(e.RowIndex).Cells("IDStrada").Value.ToString, Me.grdCatastoStradario.Rows(e.RowIndex).Cells("CodStradaEnte").Value.ToString)

    End Sub


#End Region

#Region "Stradario ICI"

    ''' <summary>
    ''' Avvia la creazione dello stradario
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnICIAvviaGenerazione_Click(sender As System.Object, e As System.EventArgs) Handles btnICIAvviaGenerazione.Click

        ' Both prompts must be answered Yes. Per its message, generation deletes the current
        ' street register before rebuilding it.
        If MessageBox.Show("Avviando la generazione verrà completamente eliminato lo stradario corrente, si è sicuri di voler proseguire?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        If MessageBox.Show("Eliminare e rigenerare lo stradario?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' RunWorkerAsync throws InvalidOperationException if the worker is still busy from an
        ' earlier start.
        If bckICIGeneraStradario.IsBusy Then
            MessageBox.Show("Generazione dello stradario già in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        bckICIGeneraStradario.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Cerca single stradario secondo le specifiche dell'utente
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtICICerca_Click(sender As System.Object, e As System.EventArgs) Handles txtICICerca.Click

        Try

            ' The ICI grid is ReadOnly at design time, so ICISettaGriglia sets only headers and
            ' widths and has no per-column lock loop.
            grdICIBonificaStradario.DataSource = myStr.ICICercaStradario(txtICIFiltroIndirizzo.Text, chkICIDaBonificare.Checked)
            ICISettaGriglia()
            lblICINumeroElementi.Text = grdICIBonificaStradario.Rows.Count.ToString

        Catch ex As Exception
            MessageBox.Show("Errore durante l'esecuzione: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Cerca single stradario secondo le specifiche dell'utente
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ICISettaGriglia()

        With Me.grdICIBonificaStradario

            ' Each named column must exist in the data returned by ICICercaStradario, or this line
            ' fails inside the caller's Try.
            .Columns("IDStradaICI").HeaderText = "Cod.Strada"
            .Columns("IDStradaICI").Width = 75

            .Columns("Indirizzo").HeaderText = "Indirizzo"
            .Columns("Indirizzo").Width = 210

            .Columns("Civico").HeaderText = "Civico"
            .Columns("Civico").Width = 65

            .Columns("BON_Specifica").HeaderText = "BON.Specifica"
            .Columns("BON_Specifica").Width = 78

            .Columns("BON_Denominazione").HeaderText = "BON.Denominazione"
            .Columns("BON_Denominazione").Width = 145

            .Columns("BON_Civico").HeaderText = "BON.Civico"
            .Columns("BON_Civico").Width = 75

            .Columns("BON_Barra").HeaderText = "BON.Barra"
            .Columns("BON_Barra").Width = 60

            .Columns("BON_Scala").HeaderText = "BON.Scala"
            .Columns("BON_Scala").Width = 65

            .Columns("BON_Piano").HeaderText = "BON.Piano"
            .Columns("BON_Piano").Width = 65

            .Columns("BON_Interno").HeaderText = "BON.Interno"
            .Columns("BON_Interno").Width = 70

        End With

    End Sub

    ''' <summary>
    ''' Gestisce l'evento di scelta di una singola riga dalla griglia
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdICIBonificaStradario_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles grdICIBonificaStradario.SelectionChanged

        ' Svuotamento  dei testi 
        txtICIBonSpecifica.Text = ""
        ' The boxes are cleared before checking the selection. Losing the selection therefore
        ' leaves every box empty rather than showing the previous row.
        txtICIBonDenominazione.Text = ""
        txtICIBonCivico.Text = ""
        txtICIBonBarra.Text = ""
        txtICIBonScala.Text = ""
        txtICIBonPiano.Text = ""
        txtICIBonInterno.Text = ""

        ' Controllo se c'è una riga selezionata
        If Me.grdICIBonificaStradario.SelectedRows.Count = 0 Then
            ' A DataSource change also raises SelectionChanged, possibly with no row selected, so
            ' this exit is reached during searches.
            Exit Sub
        End If

        ' Indirizzo da bonificare
        Dim sIndirizzo As String = Me.grdICIBonificaStradario.SelectedRows(0).Cells("Indirizzo").Value.ToString & " " & Me.grdICIBonificaStradario.SelectedRows(0).Cells("Civico").Value.ToString

        ' ICISeparaComponentiIndirizzo receives the Text properties of the boxes. When a property
        ' is passed to a ByRef parameter, VB copies the value back into the property after the
        ' call. That is how the split parts can appear in the boxes. The boxes were cleared above,
        ' so any part the call leaves unset stays empty.
        myStr.ICISeparaComponentiIndirizzo(sIndirizzo, txtICIBonSpecifica.Text, txtICIBonDenominazione.Text, txtICIBonCivico.Text, txtICIBonBarra.Text, txtICIBonScala.Text, txtICIBonPiano.Text, txtICIBonInterno.Text)

    End Sub

    ''' <summary>
    ''' Controlla che siano valorizzate le informazioni principali: Specifica, Denominazione, Civico
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ICIBonificaIndirizzoValidaDati()

        ' The checks run in display order and stop at the first empty field, which receives focus.
        ' Trim makes a field of blanks count as empty. Barra, Scala, Piano and Interno may stay
        ' empty.
        If txtICIBonSpecifica.Text.Trim = "" Then
            MessageBox.Show("Inserire la specifica per l'indirizzo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtICIBonSpecifica.Focus()
            Return False
        End If

        If txtICIBonDenominazione.Text.Trim = "" Then
            MessageBox.Show("Inserire la denominazione per l'indirizzo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtICIBonDenominazione.Focus()
            Return False
        End If

        If txtICIBonCivico.Text.Trim = "" Then
            MessageBox.Show("Inserire il civico per l'indirizzo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtICIBonCivico.Focus()
            Return False
        End If

        ' True means the three required parts are present. Nothing else about their content is
        ' checked.
        Return True

    End Function

    ''' <summary>
    ''' Gestisce l'evento di bonifica effettuato manualmente su un singolo indirizzo
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnICIBonifica_Click(sender As System.Object, e As System.EventArgs) Handles btnICIBonifica.Click

        ' Controllo se esiste una riga selezionata
        If Me.grdICIBonificaStradario.SelectedRows.Count = 0 Then
            ' The order is: a selected row, then the Yes confirmation, then field validation. A
            ' user can confirm and still be stopped by a missing field.
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Cosferma ed avvio della bonifica
        If MessageBox.Show("Bonificare le informazioni selezionate?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Controllo validità dati
        If Not ICIBonificaIndirizzoValidaDati() Then
            Exit Sub
        End If

        ' The seven parts are sent exactly as typed, untrimmed, keyed by the IDStradaICI of the
        ' selected row.
        myStr.ICIBonificaIndirizzo(Me.grdICIBonificaStradario.SelectedRows(0).Cells("IDStradaICI").Value.ToString, txtICIBonSpecifica.Text, txtICIBonDenominazione.Text, txtICIBonCivico.Text, txtICIBonBarra.Text, txtICIBonScala.Text, txtICIBonPiano.Text, txtICIBonInterno.Text)

    End Sub

    ''' <summary>
    ''' Inizia la generazione dello stradario in background
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bckICIGeneraStradario_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckICIGeneraStradario.DoWork

        ' This runs on a worker thread, so it must not touch any control directly. Progress
        ' reaches the form only through the ICIGeneraStradario_Progresso handler.
        myStr.ICISisterGeneraStradario()

    End Sub

    ''' <summary>
    ''' A seguito del completamento della generazione del gestionale
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub bckICIGeneraStradario_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckICIGeneraStradario.RunWorkerCompleted

        ' RunWorkerCompleted is raised on the UI thread, so the message box can be shown directly.
        If e.Error IsNot Nothing Then
            MessageBox.Show("Errore durante l'esecuzione: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        MessageBox.Show("Operazione completata", "Completo", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Visualizza la progressione della generazione dello stradario
    ''' </summary>
    ''' <param name="corrente"></param>
    ''' <param name="numEle"></param>
    ''' <remarks></remarks>
    Public Sub myStr_ICIGeneraStradario_Progresso(corrente As Integer, numEle As Integer) Handles myStr.ICIGeneraStradario_Progresso

        ' When the event is raised from the DoWork thread, this handler runs off the UI thread.
        ' Controls may only be touched on the thread that created them, so the handler calls
        ' itself again through Invoke with the same two arguments.
        If Me.InvokeRequired Then

            Dim DelegoProgresso As New Model.Enterprise.BancheDati.Stradario.ICIGeneraStradario_Progresso_Delego(AddressOf myStr_ICIGeneraStradario_Progresso)

            ' Invoke blocks the worker until the UI thread has updated the bar, so progress values
            ' arrive in order.
            Me.Invoke(DelegoProgresso, New Object() {corrente, numEle})

        Else

            ' Maximum is set before Value because ProgressBar rejects a Value above the current
            ' Maximum. With the default Maximum of 100, assigning Value 250 of 1000 first would
            ' throw.
            Me.pbarICIGenerazioneStradario.Maximum = numEle
            Me.pbarICIGenerazioneStradario.Value = corrente

        End If

    End Sub

#End Region

#Region "Stradario Dati Metrici"

    ''' <summary>
    ''' Gestisce l'evento di ricerca all'apertura del tab e la pressione del tasto
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDatiMetriciMappaSomiglianzeRicerca_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciMappaSomiglianzeRicerca.Click

        Try

            ' This mirrors the Catasto search with the Dati Metrici filters. It uses the same
            ' fixed String.Empty and True arguments.
            grdDatiMetriciStradario.DataSource = myStr.DatiMetriciCercaStradario(txtDatiMetriciFiltroSpecifica.Text, txtDatiMetriciFiltroDenominazione.Text, chkDatiMetriciStradeConSomiglianze.Checked, chkDatiMetriciStradeMappature.Checked, String.Empty, True, txtDatiMetriciFiltroSezione.Text, txtDatiMetriciFiltroFoglio.Text, txtDatiMetriciFiltroNumero.Text, txtDatiMetriciFiltroCodStradaEnte.Text, Me.chkDatiMetriciConCodStradaEnte.Checked)
            DatiMetriciSettaGriglia()
            lblDatiMetriciNumeroElementi.Text = grdDatiMetriciStradario.Rows.Count.ToString

        Catch ex As Exception
            MessageBox.Show("Errore durante l'esecuzione: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Funzione per l'esportazione csv
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDatiMetriciEsportaCsv_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciEsportaCsv.Click

        ' The Dati Metrici grid is exported the same way, so it reflects the last Dati Metrici
        ' search.
        Dim FormEsportaCSV As New frmEsportCSV()

        ' Impostazione l'origine dei dati sul datagridview che contiene i risutlati della ricerca
        FormEsportaCSV.DatiExport = Me.grdDatiMetriciStradario

        ' Avvio della maschera di esportazione
        FormEsportaCSV.ShowDialog()
        FormEsportaCSV.Dispose()

    End Sub

    ''' <summary>
    ''' Gestisce l'evento di cambiamento del flag di strade predefinite
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDatiMetriciCambiaPredefinita_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciCambiaPredefinita.Click

        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' The row is toggled locally the same way as on the Catasto tab: ARGB comparison, then
        ' background and "S" marker together.
        If MessageBox.Show("Cambiare lo stato di strada predefinita?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Cambio lo stato della strada predefinita
        myStr.DatiMetriciStradaPredefinitaCambia(grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString)

        ' Controllo se la riga mostra già il background della strada predefinita
        If grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor.ToArgb = Color.FromArgb(200, 254, 229).ToArgb Then

            ' Se lo mostra, allora rimuovo il background
            grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor = Color.White

            ' Elimino il simbolo ce indica la strada predefinita nella colonna StradaPredefinita
            grdDatiMetriciStradario.SelectedRows(0).Cells("StradaPredefinita").Value = ""

        Else

            ' Altrimenti bisogna colorare il background
            grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)

            ' Inserisco il simbolo che indica la strada predefinita nella colonna StradaPredefinita
            grdDatiMetriciStradario.SelectedRows(0).Cells("StradaPredefinita").Value = "S"
        End If
    End Sub

    ''' <summary>
    ''' Gestisce l'evento di gestione della mappa con
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDatiMetriciMappaCon_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciMappaCon.Click

        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim frm As New frmEnterpriseStradarioDatiMetriciMappaCon
        ' MultiSelect is False, so SelectedRows(0) is the single selected row. This dialog also
        ' receives CodStradaEnte.
        frm.IDStrada = grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString
        frm.Specifica = grdDatiMetriciStradario.SelectedRows(0).Cells("Specifica").Value.ToString
        frm.Denominazione = grdDatiMetriciStradario.SelectedRows(0).Cells("Denominazione").Value.ToString
        frm.CodStrada = grdDatiMetriciStradario.SelectedRows(0).Cells("CodStradaEnte").Value.ToString
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Gestisce l'evento per la visualizzazione della mappatura
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDatiMetriciVisualizzaMappature_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciVisualizzaMappature.Click

        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim frm As New frmEnterpriseStradarioDatiMetriciVisualizzaMappature()
        frm.IDStrada = grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString
        frm.Specifica = grdDatiMetriciStradario.SelectedRows(0).Cells("Specifica").Value.ToString
        frm.Denominazione = grdDatiMetriciStradario.SelectedRows(0).Cells("Denominazione").Value.ToString

        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Gestisce la maschera di cancellazione della mappatura
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDatiMetriciEliminaSomiglianze_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciEliminaSomiglianze.Click

        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        If MessageBox.Show("Eliminare le somiglianze calcolate per la strada selezionata?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' As on the Catasto tab, the grid keeps showing the old counts until the search is run
        ' again.
        myStr.DatiMetriciEliminaSomiglianzeStrada(grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString)

    End Sub

    ''' <summary>
    ''' Gestisce l'evento di inizializzazione dello stradario
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tlsmnDatiMetriciInizializzaStradario_Click(sender As System.Object, e As System.EventArgs) Handles tlsmnDatiMetriciInizializzaStradario.Click

        ' The dialog is modal. Search again afterwards to see its effect in the grid.
        Dim frm As New frmEnterpriseStradarioDatiMetriciInizializza
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Gestisce la definizione di colonne visibili ed invisibili dei dati metrici 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DatiMetriciSettaGriglia()

        ' Same order as on the Catasto grid: lock every column, then reopen only CodStradaEnte.
        For Each Colonna As DataGridViewColumn In Me.grdDatiMetriciStradario.Columns
            Colonna.ReadOnly = True
        Next

        With Me.grdDatiMetriciStradario

            .Columns("Priorita").Visible = False

            .Columns("IDStrada").HeaderText = "Cod.Strada"
            .Columns("IDStrada").Width = 95

            .Columns("Specifica").HeaderText = "Specifica"
            .Columns("Specifica").Width = 97

            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 300

            .Columns("NumeroSomiglianze").HeaderText = "N°Somiglianze"
            .Columns("NumeroSomiglianze").Width = 80

            .Columns("SomiglianzeAzzerateUtente").HeaderText = "Som.azz.utente"
            .Columns("SomiglianzeAzzerateUtente").Width = 85

            .Columns("Sugg_Sez").HeaderText = "Sezione"
            .Columns("Sugg_Sez").Width = 55

            .Columns("Sugg_Fog").HeaderText = "Foglio"
            .Columns("Sugg_Fog").Width = 55

            .Columns("Sugg_Num").HeaderText = "Numero"
            .Columns("Sugg_Num").Width = 55

            .Columns("Sugg_Occorrenze").Visible = False
            .Columns("StradaPredefinita").Visible = False

            .Columns("CodStradaEnte").HeaderText = "Cod.StradaEnte"
            .Columns("CodStradaEnte").Width = 85
            ' This is the only editable column, so CellEndEdit here always concerns CodStradaEnte.
            .Columns("CodStradaEnte").ReadOnly = False

        End With

    End Sub

    ''' <summary>
    ''' Intercetta la modifica in cella per la modifica del codice univoco strada interna
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdDatiMetriciStradario_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdDatiMetriciStradario.CellBeginEdit

    End Sub

    ''' <summary>
    ''' Al termine delle modifiche al dato all'interno della cella assegna il codice univoco di strada
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdDatiMetriciStradario_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDatiMetriciStradario.CellEndEdit

        ' Associazione codice univoco strada interna
        myStr.DatiMetriciAssociaCodiceStradaInterna(Me.grdDatiMetriciStradario.Rows(e.RowIndex).Cells("IDStrada").Value.ToString, Me.grdDatiMetriciStradario.Rows(e.RowIndex).Cells("CodStradaEnte").Value.ToString)

    End Sub

    ''' <summary>
    ''' Gestione degli errori in binding sulla griglia dati metrici
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdDatiMetriciStradario_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdDatiMetriciStradario.DataError

    End Sub

    ''' <summary>
    ''' Colora le righe in base al fatto che siano o meno le strade predefinite
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdDatiMetriciStradario_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grdDatiMetriciStradario.RowPostPaint
        ' This must stay in step with btnDatiMetriciCambiaPredefinita_Click. The "S" marker
        ' decides the colour on every repaint.
        If Me.grdDatiMetriciStradario.Rows(e.RowIndex).Cells("StradaPredefinita").Value.ToString = "S" Then
            Me.grdDatiMetriciStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)
        Else
            Me.grdDatiMetriciStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Gestisce la finazizzazione dello stradario
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tlsmnDatiMetriciFinalizzaStradario_Click(sender As System.Object, e As System.EventArgs) Handles tlsmnDatiMetriciFinalizzaStradario.Click
        ' The dialog is modal, and the grid is not refreshed when it closes.
        Dim frm As New frmEnterpriseStradarioDatiMetriciFinalizza
        frm.ShowDialog()
    End Sub

#End Region

End Class
