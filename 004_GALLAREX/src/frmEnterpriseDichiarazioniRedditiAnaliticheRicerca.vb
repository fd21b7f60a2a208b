' A search window for analytic tax-return data in the Enterprise database. A Ricerca click, or
' opening the form with CodFisSoggetto set, runs Cerca. Cerca fills nine top-level grids, one per
' return model, from four text filters and puts each row count in its tab caption. Double-clicking
' a row in any of those grids loads that model's detail grids, keyed by the row's fIDImport and
' IdentificativoTelematicoDichiarazione (plus ProgressivoComunicazione for 770/S); changing the
' selection empties them again. Every database action runs between CaricamentoMostra and
' CaricamentoNascondi, and any exception is turned into a message box.
Option Explicit On

Imports System.Data

Public Class frmEnterpriseDichiarazioniRedditiAnaliticheRicerca

    ''' <summary>
    ''' Set by the caller before the form is shown, because Load reads it only once. Empty, the
    ''' default, means the form opens with no search run and no tab switched.
    ''' </summary>
    Private _CodFisSoggetto As String = String.Empty
    ''' <summary>
    ''' Il Codice Fiscale del soggetto selezionato nella form precedentemente
    ''' </summary>
    Public Property CodFisSoggetto() As String
        Get
            Return Me._CodFisSoggetto
        End Get
        Set(ByVal value As String)
            Me._CodFisSoggetto = value
        End Set
    End Property

    ''' <summary>
    ''' Load compares it against three exact model captions to pick the opening tab. Any other
    ''' value, including empty, leaves the tab selection as it was.
    ''' </summary>
    Private _ModelloSoggetto As String = String.Empty
    ''' <summary>
    ''' Il modello selezionato nella form precedentemente
    ''' </summary>
    Public Property ModelloSoggetto() As String
        Get
            Return Me._ModelloSoggetto
        End Get
        Set(ByVal value As String)
            Me._ModelloSoggetto = value
        End Set
    End Property

    ''' <summary>
    ''' Prepares the connection and hides both quadro labels. When a fiscal code was handed over, it
    ''' runs the search for that code and then moves to the tab of the incoming model. The search
    ''' goes through btnRicerca_Click, so it gets the same loading panel and error message box as a
    ''' user click.
    ''' </summary>
    Private Sub frmEnterpriseDichiarazioniRedditiAnaliticheRicerca_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim ormDb As Orm.Data.OrmDb = Nothing
        ' Runs before the conditional search below, so the Enterprise connection setup comes
        ' before any query this form issues from Load.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, ormDb)

        ' Both labels start hidden. At most one is shown again below, and only when the incoming
        ' model is the 730 or the Unico Persone Fisiche.
        lblQUADRORB.Visible = False
        lblQUADROB.Visible = False

        ' Only the fiscal-code filter box is filled from the property; the surname, name and
        ' denomination boxes are left as they are.
        If String.IsNullOrEmpty(CodFisSoggetto) = False Then
            'ok, carico solo i dati del soggetto in questione
            txtFiltroCodiceFiscale.Text = CodFisSoggetto
            ' Called directly with Load's sender and arguments, which the handler does not use. If
            ' the search throws, the message box appears during Load and the tab switch below
            ' still runs.
            btnRicerca_Click(sender, e)

            'ora vedo se il modello selezionato in precedenza aveva un quadro B e in caso selezionarlo
            Select Case ModelloSoggetto
                Case "Modello 730" 'Quadro B
                    Me.TabControl1.SelectedTab = tab3
                    lblQUADROB.Visible = True
                Case "Modello Unico Persone Fisiche" 'Quadro RB
                    Me.TabControl1.SelectedTab = tabU
                    lblQUADRORB.Visible = True
                Case "Modello 770 semplificato" 'Niente
                    Me.TabControl1.SelectedTab = tabS
                Case Else
                    'niente
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The Catch sits inside the panel calls, so the panel is hidden even when Cerca fails. A
    ''' failure part-way leaves the grids searched before it with new results and the later ones
    ''' with their previous results.
    ''' </summary>
    Private Sub btnRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        Me.CaricamentoMostra()
        Try
            'Procedo ed effettuo la ricerca
            Me.Cerca()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub
    ''' <summary>
    ''' Pulisce i campi della ricerca
    ''' </summary>
    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        'Svuoto i campi immessi per la ricerca
        Me.txtFiltroCodiceFiscale.Clear()
        ' Clearing the boxes does not rerun the search. The grids and tab counts keep the last
        ' results until Ricerca is pressed again.
        Me.txtFiltroCognome.Clear()
        Me.txtFiltroNome.Clear()
        Me.txtFiltroDenominazione.Clear()
    End Sub

    ''' <summary>
    ''' Runs the nine model searches one after another, all with the same four filter values, and
    ''' binds each result straight to its grid. The per-model order is bind, then caption, then
    ''' SettaGriglia. SettaGriglia looks its columns up by name, so it has to come after the binding
    ''' that supplies them.
    ''' </summary>
    Public Sub Cerca()
        ' One search object serves all nine queries. Each column list requests
        ' RDA_R0_Testa.AnnoImposta plus every column of the model's own table, and the UPF and 730
        ' double-click handlers later read AnnoImposta back from the selected row.
        Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

        'Lanciamo la ricerca
        Me.grdUPF.DataSource = DichiarazioniRedditiAnalitiche.CercaUPF("RDA_R0_Testa.AnnoImposta,RDA_RA_FrontespizioUnicoPF.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)

        ' DirectCast expects the search to return a DataTable. If it returns Nothing, .Rows
        ' throws, which stops Cerca and ends in the message box in btnRicerca_Click. Example: 3
        ' matching rows give the caption "Modello Unico PF(3)". The caption is rebuilt on every
        ' search, so counts never accumulate.
        Me.tabU.Text = "Modello Unico PF(" & DirectCast(grdUPF.DataSource, DataTable).Rows.Count.ToString & ")"

        Me.SettaGrigliaUPF()


        ' Each model pairs a grid, a tab and a SettaGriglia method. The tab names do not follow
        ' the models (tab5 for 750, tab6 for 760, tab3 for 730, tab8 for 760 Bis), so these
        ' pairings have to be kept by hand when editing.
        Me.grd750.DataSource = DichiarazioniRedditiAnalitiche.Cerca750("RDA_R0_Testa.AnnoImposta,RDA_RB_FrontespizioUnicoSP.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)
        Me.tab5.Text = "Modello 750(" & DirectCast(grd750.DataSource, DataTable).Rows.Count.ToString & ")"
        Me.SettaGriglia750()


        Me.grd760.DataSource = DichiarazioniRedditiAnalitiche.Cerca760("RDA_R0_Testa.AnnoImposta,RDA_RC_FrontespizioUnicoSC.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)
        Me.tab6.Text = "Modello 760(" & DirectCast(grd760.DataSource, DataTable).Rows.Count.ToString & ")"
        Me.SettaGriglia760()


        Me.grd730.DataSource = DichiarazioniRedditiAnalitiche.Cerca730("RDA_R0_Testa.AnnoImposta,RDA_RE_Frontespizio730.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)
        Me.tab3.Text = "Modello 730(" & DirectCast(grd730.DataSource, DataTable).Rows.Count.ToString & ")"
        Me.SettaGriglia730()


        Me.grdIVA.DataSource = DichiarazioniRedditiAnalitiche.CercaIVA("RDA_R0_Testa.AnnoImposta,RDA_RF_FrontespizioIVA.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)
        Me.tabI.Text = "Modello IVA(" & DirectCast(grdIVA.DataSource, DataTable).Rows.Count.ToString & ")"
        Me.SettaGrigliaIVA()


        Me.grd760B.DataSource = DichiarazioniRedditiAnalitiche.Cerca760B("RDA_R0_Testa.AnnoImposta,RDA_RD_Frontespizio760Bis.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)
        Me.tab8.Text = "Modello 760 Bis(" & DirectCast(grd760B.DataSource, DataTable).Rows.Count.ToString & ")"
        Me.SettaGriglia760B()


        ' The table is spelt RDA_RO_Frontespisizio770 here, and its key IDFrontespisizio770 in
        ' SettaGriglia770S. Both have to match the database spelling exactly, or the query or the
        ' column lookup fails.
        Me.grd770S.DataSource = DichiarazioniRedditiAnalitiche.Cerca770S("RDA_R0_Testa.AnnoImposta,RDA_RO_Frontespisizio770.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)
        Me.tabS.Text = "Modello 770/S(" & DirectCast(grd770S.DataSource, DataTable).Rows.Count.ToString & ")"
        Me.SettaGriglia770S()

        Me.grdCNM.DataSource = DichiarazioniRedditiAnalitiche.CercaCNM("RDA_R0_Testa.AnnoImposta,RDA_RI_FrontespizioCNM.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)
        Me.tab9.Text = "Modello consolidato nazionale e mondiale(" & DirectCast(grdCNM.DataSource, DataTable).Rows.Count.ToString & ")"
        Me.SettaGrigliaCNM()


        ' IRAP is the only search here that reads a detail table instead of a frontispiece table,
        ' so its grid key is IDDettagliContabiliIRAP.
        Me.grdIRAP.DataSource = DichiarazioniRedditiAnalitiche.CercaIRAP("RDA_R0_Testa.AnnoImposta,RDA_RQ_DettagliContabiliIRAP.*", String.Empty, Me.txtFiltroCodiceFiscale.Text, Me.txtFiltroCognome.Text, Me.txtFiltroNome.Text, Me.txtFiltroDenominazione.Text)
        Me.tabP.Text = "Modello IRAP(" & DirectCast(grdIRAP.DataSource, DataTable).Rows.Count.ToString & ")"
        Me.SettaGrigliaIRAP()

    End Sub
    ''' <summary>
    ''' Refresh and Update make the panel paint at once. The searches run on the UI thread and block
    ''' the message loop, so without these calls the panel would not appear before the work
    ''' finishes, and by then it is hidden again.
    ''' </summary>
    Public Sub CaricamentoMostra()
        'mostro il quadretto (panel) di caricamento
        Me.pnlCaricamento.Visible = True
        Me.pnlCaricamento.Refresh()
        Me.pnlCaricamento.Update()
    End Sub
    ''' <summary>
    ''' Each caller in this form calls it after its Try block, so the panel is hidden whether the
    ''' work succeeded or failed.
    ''' </summary>
    Public Sub CaricamentoNascondi()
        'nascondo il quadretto (panel) di caricamento
        Me.pnlCaricamento.Visible = False
    End Sub
    ''' <summary>
    ''' Sistema la griglia
    ''' </summary>
    Public Sub SettaGrigliaUPF()
        ' Hides the record key and the import key without removing them from the bound data; the
        ' double-click handler still reads fIDImport from the hidden cell. Columns(name) returns
        ' Nothing for an unknown name, so a renamed column makes .Visible throw and stops the rest
        ' of Cerca.
        Dim dgv As DataGridView = Me.grdUPF
        dgv.Columns("IDFrontespizioUnicoPF").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    ''' <summary>
    ''' The eight methods below repeat SettaGrigliaUPF for the other model grids. Only the key
    ''' column name changes, following each table's own ID column.
    ''' </summary>
    Public Sub SettaGriglia750()
        Dim dgv As DataGridView = Me.grd750
        dgv.Columns("IDFrontespizioUnicoSP").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGriglia760()
        Dim dgv As DataGridView = Me.grd760
        dgv.Columns("IDFrontespizioUnicoSC").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGriglia730()
        Dim dgv As DataGridView = Me.grd730
        dgv.Columns("IDFrontespizio730").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGrigliaIVA()
        Dim dgv As DataGridView = Me.grdIVA
        dgv.Columns("IDFrontespizioIVA").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGriglia760B()
        Dim dgv As DataGridView = Me.grd760B
        dgv.Columns("IDFrontespizio760Bis").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGriglia770S()
        Dim dgv As DataGridView = Me.grd770S
        dgv.Columns("IDFrontespisizio770").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGrigliaCNM()
        Dim dgv As DataGridView = Me.grdCNM
        dgv.Columns("IDFrontespizioCNM").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGrigliaIRAP()
        Dim dgv As DataGridView = Me.grdIRAP
        dgv.Columns("IDDettagliContabiliIRAP").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    ''' <summary>
    ''' Empties all three UPF detail grids and resets their labels, so details from a previously
    ''' double-clicked declaration are not left on screen once another row is selected. The grids
    ''' are filled again only by a double-click.
    ''' </summary>
    Private Sub grdUPF_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUPF.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI
        'UPF - DETTAGLI CONTABILI REDDITI
        Me.grdUPFDettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumeroUPFDettagliContabiliRedditi.Text = "Selezionare una riga"

        'UPF - QUADRO RB
        Me.grdUPFQuadroRB.DataSource = Nothing
        Me.lblNumeroUPFQuadroRB.Text = "Selezionare una riga"

        'UPF - DETTAGLI CONTABILI NORMALIZZATI
        Me.grdUPFDettagliContabiliRedditiNormalizzati.DataSource = Nothing
        Me.lblNumeroUPFDettagliNormalizzati.Text = "Selezionare una riga"
    End Sub

    ''' <summary>
    ''' Loads three views of the selected UPF declaration in order: its raw accounting details, the
    ''' quadro RB rows from OttieniNormalizzazioneImmobiliDettagliContabili, and the normalized
    ''' details. The row comes from SelectedRows(0), not e.RowIndex, so a double-click on a header
    ''' still acts on the current selection. With nothing selected, the index throws and the message
    ''' box reports it.
    ''' </summary>
    Private Sub grdUPF_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdUPF.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            ' Both keys are read as strings from the selected row. A DBNull cell becomes an empty
            ' string through ToString rather than failing here.
            dt = DichiarazioniRedditiAnalitiche.CercaDettagliContabiliRedditi(Me.grdUPF.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grdUPF.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString)

            'Setto la griglia DETTAGLI CONTABILI REDDITI
            Me.lblNumeroUPFDettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grdUPFDettagliContabiliRedditi.DataSource = dt

            ' Called after the binding because it looks the detail columns up by name.
            Me.SettaGrigliaUPFValoriContabili()


            ' OttieniDettagliContabili gets the model code "UPF" and an empty fourth argument. Its
            ' result goes straight into the RB normalization together with the row's AnnoImposta.
            ' When the result is Nothing, the label says the quadro is not filled in, and binding
            ' Nothing leaves the grid empty.
            dt = DichiarazioniRedditiAnalitiche.OttieniNormalizzazioneImmobiliDettagliContabili(DichiarazioniRedditiAnalitiche.OttieniDettagliContabili(Me.grdUPF.SelectedRows(0).Cells("fIDImport").Value.ToString, "UPF", Me.grdUPF.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString, String.Empty), "UPF", Me.grdUPF.SelectedRows(0).Cells("AnnoImposta").Value.ToString)
            'Setto la griglia QUADRO RB
            If dt Is Nothing Then
                Me.lblNumeroUPFQuadroRB.Text = "Quadro RB non compilato"
            Else
                Me.lblNumeroUPFQuadroRB.Text = dt.Rows.Count.ToString & " righe QUADRO RB visualizzate"
            End If
            Me.grdUPFQuadroRB.DataSource = dt

            ' Unlike the RB step, this step has no Nothing check, so a Nothing result here reaches
            ' the Catch through dt.Rows. The grids filled before that point keep their data.
            dt = DichiarazioniRedditiAnalitiche.OttieniNormalizzazioneDettagliContabili(DichiarazioniRedditiAnalitiche.OttieniDettagliContabili(Me.grdUPF.SelectedRows(0).Cells("fIDImport").Value.ToString, "UPF", Me.grdUPF.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString, String.Empty))
            'Setto la griglia DETTAGLI CONTABILI NORMALIZZATI
            Me.lblNumeroUPFDettagliNormalizzati.Text = dt.Rows.Count.ToString & " righe dettagli contabili visualizzati"
            Me.grdUPFDettagliContabiliRedditiNormalizzati.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub
    ''' <summary>
    ''' The 750, 760, IVA, 760 Bis, CNM and IRAP pages each have a single detail grid, so only that
    ''' grid and its label are reset.
    ''' </summary>
    Private Sub grd750_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd750.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI
        Me.grd750DettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumero750DettagliContabiliRedditi.Text = "Selezionare una riga"
    End Sub

    ''' <summary>
    ''' Same flow as the UPF handler but with only the raw detail query. The 760, 760 Bis and CNM
    ''' handlers use the same CercaDettagliContabiliRedditi call.
    ''' </summary>
    Private Sub grd750_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd750.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            dt = DichiarazioniRedditiAnalitiche.CercaDettagliContabiliRedditi(Me.grd750.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grd750.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString)
            Me.lblNumero750DettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grd750DettagliContabiliRedditi.DataSource = dt
            Me.SettaGriglia750ValoriContabili()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub

    Private Sub grd760_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd760.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI
        Me.grd760DettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumero760DettagliContabiliRedditi.Text = "Selezionare una riga"
    End Sub

    Private Sub grd760_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd760.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            dt = DichiarazioniRedditiAnalitiche.CercaDettagliContabiliRedditi(Me.grd760.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grd760.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString)
            Me.lblNumero760DettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grd760DettagliContabiliRedditi.DataSource = dt
            Me.SettaGriglia760ValoriContabili()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub

    ''' <summary>
    ''' The 730 page mirrors UPF with three detail grids, so all three are reset together.
    ''' </summary>
    Private Sub grd730_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd730.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI
        'MODELLO 730 - DETTAGLI 
        Me.grd730DettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumero730DettagliContabiliRedditi.Text = "Selezionare una riga"

        'MODELLO 730 - QUADRO RB
        Me.grd730QuadroRB.DataSource = Nothing
        Me.lblNumero730QuadroRB.Text = "Selezionare una riga"

        'MODELLO 730 - DETTAGLI CONTABILI NORMALIZZATI
        Me.grd730DettagliContabiliRedditiNormalizzati.DataSource = Nothing
        Me.lblNumero730DettagliNormalizzati.Text = "Selezionare una riga"
    End Sub

    ''' <summary>
    ''' Identical to the UPF handler except for its grids and the model code "730", which is passed
    ''' to both OttieniDettagliContabili calls and to the RB normalization.
    ''' </summary>
    Private Sub grd730_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd730.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            dt = DichiarazioniRedditiAnalitiche.CercaDettagliContabiliRedditi(Me.grd730.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grd730.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString)

            'Setto la griglia DETTAGLI CONTABILI REDDITI
            Me.lblNumero730DettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grd730DettagliContabiliRedditi.DataSource = dt
            Me.SettaGriglia730ValoriContabili()

            ' Example: for a selected 730 row, the RB step receives the details fetched with "730"
            ' and that row's AnnoImposta cell text. A Nothing result is reported as "Quadro RB non
            ' compilato".
            dt = DichiarazioniRedditiAnalitiche.OttieniNormalizzazioneImmobiliDettagliContabili(DichiarazioniRedditiAnalitiche.OttieniDettagliContabili(Me.grd730.SelectedRows(0).Cells("fIDImport").Value.ToString, "730", Me.grd730.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString, String.Empty), "730", Me.grd730.SelectedRows(0).Cells("AnnoImposta").Value.ToString)
            'Setto la griglia QUADRO RB
            If dt Is Nothing Then
                Me.lblNumero730QuadroRB.Text = "Quadro RB non compilato"
            Else
                Me.lblNumero730QuadroRB.Text = dt.Rows.Count.ToString & " righe QUADRO RB visualizzate"
            End If
            Me.grd730QuadroRB.DataSource = dt

            dt = DichiarazioniRedditiAnalitiche.OttieniNormalizzazioneDettagliContabili(DichiarazioniRedditiAnalitiche.OttieniDettagliContabili(Me.grd730.SelectedRows(0).Cells("fIDImport").Value.ToString, "730", Me.grd730.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString, String.Empty))
            'Setto la griglia DETTAGLI CONTABILI NORMALIZZATI
            Me.lblNumero730DettagliNormalizzati.Text = dt.Rows.Count.ToString & " righe dettagli contabili visualizzati"
            Me.grd730DettagliContabiliRedditiNormalizzati.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub

    Private Sub grdIVA_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIVA.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI
        'IVA - DETTAGLI CONTABILI IVA
        Me.grdIVADettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumeroIVADettagliContabiliRedditi.Text = "Selezionare una riga"
    End Sub

    ''' <summary>
    ''' IVA has its own detail query, CercaDettagliContabiliIVA, and its grid hides
    ''' fIDDettagliContabiliIVA instead of the income detail key.
    ''' </summary>
    Private Sub grdIVA_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdIVA.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            dt = DichiarazioniRedditiAnalitiche.CercaDettagliContabiliIVA(Me.grdIVA.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grdIVA.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString)

            Me.lblNumeroIVADettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grdIVADettagliContabiliRedditi.DataSource = dt
            Me.SettaGrigliaIVAValoriContabili()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub
    Private Sub grd760B_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd760B.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI - MODELLO 760/BIS - Dettagli contabili REDDITI
        Me.grd760BDettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumero760BDettagliContabiliRedditi.Text = "Selezionare una riga"
    End Sub

    Private Sub grd760B_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd760B.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            dt = DichiarazioniRedditiAnalitiche.CercaDettagliContabiliRedditi(Me.grd760B.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grd760B.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString)

            Me.lblNumero760BDettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grd760BDettagliContabiliRedditi.DataSource = dt
            Me.SettaGriglia760BValoriContabili()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub
    ''' <summary>
    ''' The 770/S page resets two grids, the raw details and the normalized ones; it has no quadro
    ''' RB grid.
    ''' </summary>
    Private Sub grd770S_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd770S.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI
        Me.grd770SDettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumero770SDettagliContabiliRedditi.Text = "Selezionare una riga"
        Me.grd770DettagliContabiliRedditiNormalizzati.DataSource = Nothing
        Me.lblNumero770DettagliNormalizzati.Text = "Selezionare una riga"
    End Sub

    ''' <summary>
    ''' 770/S rows need a third key, ProgressivoComunicazione. It is passed to CercaDettagli770 and
    ''' as the fourth argument of OttieniDettagliContabili, where the UPF and 730 handlers pass
    ''' String.Empty. Only the generic normalization runs for 770; the RB step does not.
    ''' </summary>
    Private Sub grd770S_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd770S.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            dt = DichiarazioniRedditiAnalitiche.CercaDettagli770(Me.grd770S.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grd770S.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString, Me.grd770S.SelectedRows(0).Cells("ProgressivoComunicazione").Value.ToString)

            'Setto la griglia DETTAGLI CONTABILI
            Me.lblNumero770SDettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grd770SDettagliContabiliRedditi.DataSource = dt
            Me.SettaGriglia770SValoriContabili()

            dt = DichiarazioniRedditiAnalitiche.OttieniNormalizzazioneDettagliContabili(DichiarazioniRedditiAnalitiche.OttieniDettagliContabili(Me.grd770S.SelectedRows(0).Cells("fIDImport").Value.ToString, "770", Me.grd770S.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString, Me.grd770S.SelectedRows(0).Cells("ProgressivoComunicazione").Value.ToString))

            'Setto la griglia DETTAGLI CONTABILI NORMALIZZATI
            Me.lblNumero770DettagliNormalizzati.Text = dt.Rows.Count.ToString & " righe dettagli contabili visualizzati"
            Me.grd770DettagliContabiliRedditiNormalizzati.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub
    Private Sub grdCNM_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCNM.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI
        Me.grdCNMDettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumeroCNMDettagliContabiliRedditi.Text = "Selezionare una riga"
    End Sub

    Private Sub grdCNM_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCNM.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            dt = DichiarazioniRedditiAnalitiche.CercaDettagliContabiliRedditi(Me.grdCNM.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grdCNM.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString)
            Me.lblNumeroCNMDettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grdCNMDettagliContabiliRedditi.DataSource = dt
            Me.SettaGrigliaCNMValoriContabili()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub
    Private Sub grdIRAP_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIRAP.SelectionChanged
        'PULIZIA TAB DI DETTAGLI CONTABILI
        Me.grdIRAPDettagliContabiliRedditi.DataSource = Nothing
        Me.lblNumeroIRAPDettagliContabiliRedditi.Text = "Selezionare una riga"
    End Sub

    ''' <summary>
    ''' IRAP details come from CercaDettagliIRAP and are bound to the grid named
    ''' DettagliContabiliRedditi even though it holds IRAP data. SettaGrigliaIRAPValoriContabili
    ''' therefore hides fIDDettagliContabiliIRAP.
    ''' </summary>
    Private Sub grdIRAP_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdIRAP.CellDoubleClick
        Me.CaricamentoMostra()
        Try
            Dim DichiarazioniRedditiAnalitiche As New DichiarazioniRedditiAnalitiche()

            Dim dt As New DataTable
            dt = DichiarazioniRedditiAnalitiche.CercaDettagliIRAP(Me.grdIRAP.SelectedRows(0).Cells("fIDImport").Value.ToString, Me.grdIRAP.SelectedRows(0).Cells("IdentificativoTelematicoDichiarazione").Value.ToString)

            Me.lblNumeroIRAPDettagliContabiliRedditi.Text = dt.Rows.Count.ToString & " dettagli contabili visualizzati"
            Me.grdIRAPDettagliContabiliRedditi.DataSource = dt
            Me.SettaGrigliaIRAPValoriContabili()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK)
        End Try
        Me.CaricamentoNascondi()
    End Sub
    ''' <summary>
    ''' Widths are in pixels. Only the UPF and 730 detail grids set them; the others keep the grid's
    ''' automatic sizing. A detail row has no key of its own here (NormalizzaQuadri copies the
    ''' records into the detail tables column by column): its parent's key and the import are hidden.
    ''' </summary>
    Public Sub SettaGrigliaUPFValoriContabili()
        Dim dgv As DataGridView = Me.grdUPFDettagliContabiliRedditi
        dgv.Columns("fIDDettagliContabiliRedditi").Visible = False
        dgv.Columns("fIDImport").Visible = False
        ' The six widths total 65+65+75+65+75+138 = 483 pixels, and the remaining visible columns
        ' keep their default sizing.
        dgv.Columns("Quadro").Width = 65
        dgv.Columns("Riga").Width = 65
        dgv.Columns("Colonna").Width = 75
        dgv.Columns("Modulo").Width = 65
        dgv.Columns("TipoDato").Width = 75
        dgv.Columns("ValoreContabile").Width = 138
    End Sub
    ''' <summary>
    ''' The plain detail methods only hide the two keys. If the query stops returning either column,
    ''' the lookup throws a NullReferenceException, which the calling double-click handler catches
    ''' and shows.
    ''' </summary>
    Public Sub SettaGriglia750ValoriContabili()
        Dim dgv As DataGridView = Me.grd750DettagliContabiliRedditi
        dgv.Columns("fIDDettagliContabiliRedditi").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGriglia760ValoriContabili()
        Dim dgv As DataGridView = Me.grd760DettagliContabiliRedditi
        dgv.Columns("fIDDettagliContabiliRedditi").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGriglia730ValoriContabili()
        Dim dgv As DataGridView = Me.grd730DettagliContabiliRedditi
        dgv.Columns("fIDDettagliContabiliRedditi").Visible = False
        dgv.Columns("fIDImport").Visible = False
        ' Same six widths as the UPF detail grid, 483 pixels in total, so a change to one should
        ' be made to both.
        dgv.Columns("Quadro").Width = 65
        dgv.Columns("Riga").Width = 65
        dgv.Columns("Colonna").Width = 75
        dgv.Columns("Modulo").Width = 65
        dgv.Columns("TipoDato").Width = 75
        dgv.Columns("ValoreContabile").Width = 138
    End Sub
    ''' <summary>
    ''' The IVA detail rows carry fIDDettagliContabiliIVA as their parent key, unlike the income
    ''' detail tables.
    ''' </summary>
    Public Sub SettaGrigliaIVAValoriContabili()
        Dim dgv As DataGridView = Me.grdIVADettagliContabiliRedditi
        dgv.Columns("fIDDettagliContabiliIVA").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGriglia760BValoriContabili()
        Dim dgv As DataGridView = Me.grd760BDettagliContabiliRedditi
        dgv.Columns("fIDDettagliContabiliRedditi").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGriglia770SValoriContabili()
        Dim dgv As DataGridView = Me.grd770SDettagliContabiliRedditi
        ' The 770 detail table names its parent key after the 770 record, unlike the income detail tables.
        dgv.Columns("fIDDati770").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    Public Sub SettaGrigliaCNMValoriContabili()
        Dim dgv As DataGridView = Me.grdCNMDettagliContabiliRedditi
        dgv.Columns("fIDDettagliContabiliRedditi").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
    ''' <summary>
    ''' IRAP detail rows are keyed by fIDDettagliContabiliIRAP, the key name in CercaDettagliIRAP's
    ''' result.
    ''' </summary>
    Public Sub SettaGrigliaIRAPValoriContabili()
        Dim dgv As DataGridView = Me.grdIRAPDettagliContabiliRedditi
        dgv.Columns("fIDDettagliContabiliIRAP").Visible = False
        dgv.Columns("fIDImport").Visible = False
    End Sub
End Class
