' Runs a cross-search on one fiscal code or VAT number, optionally widened to the person's
' household members, across several data sources, and fills one result grid and counter per
' source. ShowDialog can prefill a filter before the form opens, and Load sets the fixed layout
' and the connection labels. btnCerca validates the filters, then starts the background worker,
' whose DoWork calls CercaCodiceFiscale. That method resets all results, builds the list of codes
' and calls each ticked Cerca* method, which runs one query per code, merges the tables, can keep
' only the latest row per key through FiltraUltimoRisultato, and sends the result to the form
' through EseguiThreadForm. The "connected" labels set at load also decide which external sources
' are queried at all.
Imports GALLAREX.SharedUtils
Imports LicenseManager

Partial Public Class frmRicercaIncrociata
    Inherits GALLAREX.GallarexForm

    ''' <summary>
    ''' Chooses which filter fields ShowDialog fills and which tab it selects before the dialog
    ''' opens.
    ''' </summary>
    Public Enum TipoAperturaConFiltro
        CodiceFiscale
        Denominazione
        Identificativo
    End Enum

    Public Property LimitaFunzionalitaSubscription As Boolean
        Get
            Return _LimitaFunzionalitaSubscription
        End Get
        Set(value As Boolean)
            _LimitaFunzionalitaSubscription = value
        End Set
    End Property

    ''' <summary>
    ''' Prefills the filter named by tipoApFilt with dato, switches to the matching tab, then shows
    ''' the form modally over propr. A value outside the three cases leaves the filters untouched
    ''' and still opens the dialog.
    ''' </summary>
    Public Overloads Function ShowDialog(propr As Form, tipoApFilt As TipoAperturaConFiltro, dato As String) As DialogResult
        Select Case tipoApFilt
            Case TipoAperturaConFiltro.CodiceFiscale
                Me.txtRCFFiltroCodiceFiscalePIVA.Text = dato
                Me.tabcRicercaIncrociata.SelectedTab = Me.tabpRicercaCodiceFiscale
            Case TipoAperturaConFiltro.Denominazione
                Me.txtRDIFiltroDenominazione.Text = dato
                Me.tabcRicercaIncrociata.SelectedTab = Me.tabpRicercaDatiIncrociati
            Case TipoAperturaConFiltro.Identificativo
                ' For Identificativo, dato is read as comma-separated parts in the order sezione,
                ' foglio, numero, denominatore, subalterno. For example, "A,12,345,,7" gives an
                ' empty denominatore. Fewer than five parts make the indexing throw
                ' IndexOutOfRangeException before the dialog appears, and parts past the fifth are
                ' ignored. Split keeps empty parts and does not trim spaces.
                Dim arrDati As String() = dato.Split(","c)
                Me.txtRDIFiltroSezione.Text = arrDati(0)
                Me.txtRDIFiltroFoglio.Text = arrDati(1)
                Me.txtRDIFiltroNumero.Text = arrDati(2)
                Me.txtRDIFiltroDenominatore.Text = arrDati(3)
                Me.txtRDIFiltroSubalterno.Text = arrDati(4)
                Me.tabcRicercaIncrociata.SelectedTab = Me.tabpRicercaDatiIncrociati
        End Select
        ' The owner is activated and raised before MyBase.ShowDialog, so the modal form opens
        ' above it.
        propr.Activate()
        propr.BringToFront()
        Return MyBase.ShowDialog(propr)
    End Function

    ''' <summary>
    ''' Panel visibility follows only the product configuration flag. CercaEnterprise checks the
    ''' same flag, so the panel and the extra search come and go together.
    ''' </summary>
    Public Sub SettaInterfacciaEnterprise()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Me.pnlBancheDatiEnterprise.Visible = True
        Else
            Me.pnlBancheDatiEnterprise.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Order matters: InizializzaConnessioneProdotti sets the "connected" labels whose Visible
    ''' state CercaCodiceFiscale later reads to pick sources, so it has to run before any search.
    ''' </summary>
    Private Sub frmRicercaIncrociata_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.SettaInterfacciaEnterprise()
        InizializzaLarghezzaGriglie()
        Me.InizializzaConnessioneProdotti()
    End Sub

    ''' <summary>
    ''' Fixed pixel layout: every result grid gets width 814, every source checkbox Left 961 and
    ''' every counter Left 951, overriding designer values. A new source needs its grid, checkbox
    ''' and counter added to each of the three blocks.
    ''' </summary>
    Public Sub InizializzaLarghezzaGriglie()
        Me.grdDocfa.Width = 814
        Me.grdTarsu.Width = 814
        Me.grdRedditi.Width = 814
        Me.grdSuccessioni.Width = 814
        Me.grdLocazioni.Width = 814
        Me.grdIci.Width = 814
        Me.grdUtenze.Width = 814
        Me.grdRuolo.Width = 814
        Me.grdAnagrafe.Width = 814
        Me.grdCatasto.Width = 814
        Me.grdBonifici.Width = 814
        Me.grdENC.Width = 814

        Me.chkRCFDocfa.Left = 961
        Me.chkRCFTarsu.Left = 961
        Me.chkRCFRedditi.Left = 961
        Me.chkRCFSuccessioni.Left = 961
        Me.chkRCFLocazioni.Left = 961
        Me.chkRCFVariazioniICI.Left = 961
        Me.chkRCFUtenze.Left = 961
        Me.chkRCFRuolo.Left = 961
        Me.chkRCFAnagrafe.Left = 961
        Me.chkRCFCatasto.Left = 961
        Me.chkRCFBonifici.Left = 961
        Me.chkRCFEnc.Left = 961

        Me.lblContUtenze.Left = 951
        Me.lblContDatiTarsu.Left = 951
        Me.lblContRedditi.Left = 951
        Me.lblContSuccessioni.Left = 951
        Me.lblContLocazioni.Left = 951
        Me.lblContVariazioniICI.Left = 951
        Me.lblContDocfa.Left = 951
        Me.lblContRuolo.Left = 951
        Me.lblContAnagrafe.Left = 951
        Me.lblContCatasto.Left = 951
        Me.lblContBonifici.Left = 951
        Me.lblContENC.Left = 951
    End Sub

    ''' <summary>
    ''' Each block shows exactly one label of a connected/not-connected pair per external product.
    ''' These labels are more than display: CercaCodiceFiscale queries Catasto, ICI, ENC, Docfa,
    ''' Tarsu, Ruolo and Redditi only while the connected label is Visible, so hiding or removing
    ''' them changes what is searched. Utenze, Locazioni, Successioni, Anagrafe and Bonifici have no
    ''' check here and are searched whenever ticked.
    ''' </summary>
    Public Sub InizializzaConnessioneProdotti()
        'Connessione delle banche dati esterne
        'ICI
        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.PROD_TRIBUTI_ICI) Then
            Me.lblICIConnesso.Visible = True
            Me.lblICINonConnesso.Visible = False
        Else
            Me.lblICIConnesso.Visible = False
            Me.lblICINonConnesso.Visible = True
        End If

        'Redditi
        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.PROD_BANCADAT_REDDITI) Then
            Me.lblRedditiConnesso.Visible = True
            Me.lblRedditiNonConnesso.Visible = False
        Else
            Me.lblRedditiConnesso.Visible = False
            Me.lblRedditiNonConnesso.Visible = True
        End If

        'Tarsu
        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.PROD_BANCADAT_TARSU) Then
            Me.lblTarsuConnesso.Visible = True
            Me.lblTarsuNonConnesso.Visible = False
        Else
            Me.lblTarsuConnesso.Visible = False
            Me.lblTarsuNonConnesso.Visible = True
        End If

        'Docfa
        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.PROD_BANCADAT_DOCFA_IMMOBILI) Then
            Me.lblDocfaConnesso.Visible = True
            Me.lblDocfaNonConnesso.Visible = False
            Me.btnDocfaGeneraPdf.Enabled = True
            Me.btnDocfaPlanimetrie.Enabled = True
        Else
            Me.lblDocfaConnesso.Visible = False
            Me.lblDocfaNonConnesso.Visible = True
            Me.btnDocfaGeneraPdf.Enabled = False
            Me.btnDocfaPlanimetrie.Enabled = False
        End If

        'Ruolo
        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.PROD_BANCADAT_RUOLO) Then
            Me.lblRuoloConnesso.Visible = True
            Me.lblRuoloNonConnesso.Visible = False
        Else
            Me.lblRuoloConnesso.Visible = False
            Me.lblRuoloNonConnesso.Visible = True
        End If

        'Catasto
        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.PROD_CATASTO) Then
            Me.lblCatastoConnesso.Visible = True
            Me.lblCatastoNonConnesso.Visible = False
        Else
            Me.lblCatastoConnesso.Visible = False
            Me.lblCatastoNonConnesso.Visible = True
        End If

        'ENC
        If ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.PROD_BANCADAT_ENC) Then
            Me.lblENCConnesso.Visible = True
            Me.lblENCNonConnesso.Visible = False
        Else
            Me.lblENCConnesso.Visible = False
            Me.lblENCNonConnesso.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' On failure it shows a message, focuses the field at fault and returns False, so the caller
    ''' simply stops. The filter is trimmed only for these checks; the searches use the untrimmed
    ''' text.
    ''' </summary>
    Public Function RCFValidaFiltri() As Boolean
        If Me.txtRCFFiltroCodiceFiscalePIVA.Text.Trim = "" Then
            MessageBox.Show("Per poter effettuare la ricerca incrociata è obbligatorio il Codice Fiscale o la Partita IVA o parte di essi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtRCFFiltroCodiceFiscalePIVA.Focus()
            Return False
        ElseIf Me.chkRCFIncludiMembriNucleoFamiliare.Checked And (Me.txtRCFFiltroCodiceFiscalePIVA.Text.Trim = "" Or Me.txtRCFFiltroCodiceFiscalePIVA.Text.Trim.Length <> 16) Then
            MessageBox.Show("E'stato scelto di includere i membri del nucleo familiare, è necessario specificare il codice fiscale di un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtRCFFiltroCodiceFiscalePIVA.Focus()
            Return False
        ElseIf Me.chkRCFIncludiMembriNucleoFamiliare.Checked And Me.txtRCFFiltroAnnoAnagrafe.Text.Trim = "" Then
            MessageBox.Show("E'stato scelto di includere i membri del nucleo familiare, impostare un'anno di anagrafe", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtRCFFiltroAnnoAnagrafe.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Validation runs on the UI thread first. Only after it passes is the loading indicator shown
    ''' and the worker started, so a rejected filter never leaves the indicator on screen. Calling
    ''' RunWorkerAsync while the worker is still busy throws InvalidOperationException.
    ''' </summary>
    Private Sub btnCerca_Click(sender As Object, e As System.EventArgs) Handles btnCerca.Click
        If RCFValidaFiltri() Then
            CaricamentoMostra()
            Me.bckRicercaCodiceFiscale.RunWorkerAsync()
        End If
    End Sub

    Private Sub bckRicercaCodiceFiscale_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckRicercaCodiceFiscale.DoWork
        CercaCodiceFiscale()
    End Sub

    ''' <summary>
    ''' Runs after DoWork ends, whether or not it failed. The indicator is hidden first so it goes
    ''' away even on error. An exception thrown inside CercaCodiceFiscale reaches this handler as
    ''' e.Error.
    ''' </summary>
    Private Sub bckRicercaCodiceFiscale_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckRicercaCodiceFiscale.RunWorkerCompleted
        CaricamentoNascondi()
        If e.Error IsNot Nothing Then
            MessageBox.Show("Si è verificato un errore durante la ricerca:" & e.Error.Message, "Attenzione", MessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker thread. It reads checkbox and text values directly, but every
    ''' grid and label change is passed as a lambda to EseguiThreadForm. Steps: open the
    ''' connections, clear all results, build the code list, query each ticked source, then run the
    ''' VAT and enterprise searches.
    ''' </summary>
    Public Sub CercaCodiceFiscale()
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)

        ' Everything is reset before searching, so a source skipped this time shows no rows or
        ' counts left over from the previous search.
        EseguiThreadForm(Me, Sub()
                                 Me.grdDocfa.DataSource = Nothing
                                 Me.lblContDocfa.Text = "0"
                                 Me.grdIci.DataSource = Nothing
                                 Me.lblContVariazioniICI.Text = "0"
                                 Me.grdLocazioni.DataSource = Nothing
                                 Me.lblContLocazioni.Text = "0"
                                 Me.grdRedditi.DataSource = Nothing
                                 Me.lblContRedditi.Text = "0"
                                 Me.grdRuolo.DataSource = Nothing
                                 Me.lblContRuolo.Text = "0"
                                 Me.grdSuccessioni.DataSource = Nothing
                                 Me.lblContSuccessioni.Text = "0"
                                 Me.grdTarsu.DataSource = Nothing
                                 Me.lblContDatiTarsu.Text = "0"
                                 Me.grdUtenze.DataSource = Nothing
                                 Me.lblContUtenze.Text = "0"
                                 Me.grdCatasto.DataSource = Nothing
                                 Me.lblContCatasto.Text = "0"
                                 Me.grdAnagrafe.DataSource = Nothing
                                 Me.lblContAnagrafe.Text = "0"
                                 Me.lblPIVAMess.Visible = False
                                 Me.lblPIVANonTrovata.Visible = False
                                 Me.lblPIVATrovata.Visible = False
                                 Me.grdBonifici.DataSource = Nothing
                                 Me.lblContBonifici.Text = "0"
                                 Me.grdENC.DataSource = Nothing
                                 Me.lblContENC.Text = "0"
                             End Sub)

        Dim lstCodFiscali As New List(Of String)
        'Se è stata scelta la funzione di ricerca includi membri famiglia... il programma ricerca prima tutti i contribuenti che
        'fanno parte della stessa famiglia, poi ricerca i dati di tutti i membri del nucleo familiare altrimenti ricerca solo il codice fiscale specificato
        If Me.chkRCFIncludiMembriNucleoFamiliare.Checked = True Then
            ' The household lookup's ANA_COD_FIS column becomes the list of codes to search. The
            ' family is selected from the typed filter and the registry year.
            lstCodFiscali = DatatableToList(Of String)(AnagrafeResidentiFilesAnnuali.RicercaNucleoFamiliare("ANA_COD_FIS", "ANA_COD_FIS", "", Me.txtRCFFiltroAnnoAnagrafe.Text, Me.txtRCFFiltroCodiceFiscalePIVA.Text, False, False), "ANA_COD_FIS")
        End If

        ' If the household option is off or finds nobody, the list holds only the typed filter
        ' text, so each Cerca* method gets at least one code.
        If lstCodFiscali.Count = 0 Then
            lstCodFiscali.Add(Me.txtRCFFiltroCodiceFiscalePIVA.Text)
        End If


        ' Each ticked source runs one query per code in the list. Sources tied to an external
        ' product also need the connected label set at load.
        If Me.chkRCFUtenze.Checked Then CercaUtenze(lstCodFiscali)
        If Me.chkRCFLocazioni.Checked Then CercaLocazioni(lstCodFiscali)
        If Me.chkRCFSuccessioni.Checked Then CercaSuccessioni(lstCodFiscali)
        If Me.lblCatastoConnesso.Visible And Me.chkRCFCatasto.Checked Then CercaCatasto(lstCodFiscali)
        If Me.lblICIConnesso.Visible And Me.chkRCFVariazioniICI.Checked Then CercaIci(lstCodFiscali)
        If Me.lblENCConnesso.Visible And Me.chkRCFEnc.Checked Then CercaEnc(lstCodFiscali)
        If Me.lblDocfaConnesso.Visible And Me.chkRCFDocfa.Checked Then CercaDocfa(lstCodFiscali)
        If Me.lblTarsuConnesso.Visible And Me.chkRCFTarsu.Checked Then CercaTarsu(lstCodFiscali)
        If Me.lblRuoloConnesso.Visible And Me.chkRCFRuolo.Checked Then CercaRuolo(lstCodFiscali)
        If Me.chkRCFAnagrafe.Checked Then CercaAnagrafe(lstCodFiscali)
        If Me.lblRedditiConnesso.Visible And Me.chkRCFRedditi.Checked Then CercaRedditiTotaleImponibile(lstCodFiscali)
        If Me.chkRCFBonifici.Checked Then CercaBonifici(lstCodFiscali)

        ' These two run on every search, whatever is ticked. CercaPartiteIVA checks the filter
        ' box's length but queries each listed code, while CercaEnterprise uses only the filter
        ' box.
        CercaPartiteIVA(lstCodFiscali)
        CercaEnterprise(lstCodFiscali)
    End Sub

    Public Sub CercaPartiteIVA(lstCF As List(Of String))
        ' Only a trimmed filter of 11 or 16 characters is searched. Anything else, for example a
        ' 9-character fragment, just shows "Inf.non complete".
        If Me.txtRCFFiltroCodiceFiscalePIVA.Text.Trim.Length <> 11 And Me.txtRCFFiltroCodiceFiscalePIVA.Text.Trim.Length <> 16 Then
            EseguiThreadForm(Me, Sub()
                                     Me.lblPIVAMess.Text = "Inf.non complete"
                                     Me.lblPIVAMess.Visible = True
                                     Me.lblPIVANonTrovata.Visible = False
                                     Me.lblPIVATrovata.Visible = False
                                 End Sub)
        Else
            Dim tbl As DataTable = Nothing
            ' The first code's table becomes the accumulator, and each later code's table is
            ' merged into it. With a single code, tbl is exactly the table returned for it.
            For i = 0 To lstCF.Count - 1
                Dim tblAppo As DataTable = PartiteIVA.RicercaCodiceFiscale(lstCF.Item(i), Me.txtRCFFiltroAnno.Text)
                If i = 0 Then
                    tbl = tblAppo
                Else
                    tbl.Merge(tblAppo)
                End If
            Next
            EseguiThreadForm(Me, Sub()
                                     ' A match is any merged row. The message label is hidden only
                                     ' in the not-found branch; in the found branch it stays as
                                     ' the reset at the start of CercaCodiceFiscale left it.
                                     If tbl IsNot Nothing AndAlso tbl.Rows.Count > 0 Then
                                         Me.lblPIVATrovata.Visible = True
                                         Me.lblPIVANonTrovata.Visible = False
                                     Else
                                         Me.lblPIVATrovata.Visible = False
                                         Me.lblPIVANonTrovata.Visible = True
                                         Me.lblPIVAMess.Visible = False
                                     End If
                                 End Sub)
        End If
    End Sub

    Public Sub CercaBonifici(lstCF As List(Of String))
        Dim tblBonifici As DataTable = Nothing
        For i = 0 To lstCF.Count - 1
            ' Every source filters by the same year box, txtRCFFiltroAnno, alongside the code.
            Dim tblAppoBonifici As DataTable = BonificiBancari.RicercaCodiceFiscale(lstCF.Item(i), Me.txtRCFFiltroAnno.Text)
            If i = 0 Then
                tblBonifici = tblAppoBonifici
            Else
                tblBonifici.Merge(tblAppoBonifici)
            End If
        Next

        ' Keeps, for each "Codice beneficiario", only the row with the highest "Anno/data" value.
        If chkRCFSoloUltimoRisultato.Checked Then
            tblBonifici = FiltraUltimoRisultato(tblBonifici, {"Codice beneficiario"}, "Anno/data")
        End If

        EseguiThreadForm(Me, Sub()
                                 Me.grdBonifici.DataSource = tblBonifici
                                 ' FiltraUltimoRisultato returns Nothing for a Nothing table, so
                                 ' the counter falls back to "0" in that case.
                                 If tblBonifici IsNot Nothing Then
                                     Me.lblContBonifici.Text = tblBonifici.Rows.Count.ToString
                                 Else
                                     Me.lblContBonifici.Text = "0"
                                 End If
                             End Sub)
    End Sub

    ''' <summary>
    ''' Only the filter box's code and the year are passed on, so household members in lstCF are not
    ''' searched here. The counters are read from frmERI's grids after frmERI.Cerca returns, so they
    ''' show whatever those grids hold at that moment.
    ''' </summary>
    Public Sub CercaEnterprise(lstCF As List(Of String))
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            EseguiThreadForm(Me, Sub()
                                     frmERI.txtFiltroCodiceFiscale.Text = Me.txtRCFFiltroCodiceFiscalePIVA.Text
                                     frmERI.txtFiltroAnno.Text = Me.txtRCFFiltroAnno.Text
                                 End Sub)
            frmERI.Cerca(Me)
            EseguiThreadForm(Me, Sub()
                                     Me.lblGestionaleICIContatore.Text = frmERI.grdICIGestionaleDichiarazioni.Rows.Count.ToString
                                     Me.lblGestionaleTarsuContatore.Text = frmERI.grdTarsuGestionaleDenunce.Rows.Count.ToString
                                     Me.lblAnagrafeContatore.Text = frmERI.grdAnagrafeDati.Rows.Count.ToString
                                 End Sub)
        End If
    End Sub

    Public Sub CercaSuccessioni(lstCF As List(Of String))
        Dim tblSuccessioni As DataTable = Nothing
        For i = 0 To lstCF.Count - 1
            Dim tblAppoSuccessioni As DataTable = Successioni.RicercaCodiceFiscale(lstCF.Item(i), Me.txtRCFFiltroAnno.Text)
            If i = 0 Then
                tblSuccessioni = tblAppoSuccessioni
            Else
                tblSuccessioni.Merge(tblAppoSuccessioni)
            End If
        Next

        If chkRCFSoloUltimoRisultato.Checked Then
            ' Rows are reduced to one per combination of the eight listed columns, keeping the one
            ' with the highest "Anno".
            tblSuccessioni = FiltraUltimoRisultato(tblSuccessioni, {"T", "CF", "Sezione", "Foglio", "Particella", "Den", "Subalterno1", "Indirizzo"}, "Anno")
        End If

        EseguiThreadForm(Me, Sub()
                                 Me.grdSuccessioni.DataSource = tblSuccessioni
                                 If tblSuccessioni IsNot Nothing Then
                                     Me.lblContSuccessioni.Text = tblSuccessioni.Rows.Count.ToString
                                 Else
                                     Me.lblContSuccessioni.Text = "0"
                                 End If
                             End Sub)
    End Sub

    ''' <summary>
    ''' For each code, the electricity, gas and water results are first combined by
    ''' UtenzeUnisciRisultati, then merged across codes, so a single grid shows all three kinds.
    ''' </summary>
    Public Sub CercaUtenze(lstCF As List(Of String))
        Dim tblUtenze As DataTable = Nothing
        For i = 0 To lstCF.Count - 1
            Dim tblElettriche As DataTable = UtenzeElettriche.RicercaCodiceFiscale(lstCF.Item(i), Me.txtRCFFiltroAnno.Text)
            Dim tblGas As DataTable = UtenzeGas.RicercaCodiceFiscale(lstCF.Item(i), Me.txtRCFFiltroAnno.Text)
            Dim tblAcqua As DataTable = UtenzeAcquaImportTracciatoMinisteriale.RicercaCodiceFiscale(lstCF.Item(i), Me.txtRCFFiltroAnno.Text)
            Dim tblAppoUtenze As DataTable = UtenzeUnisciRisultati(tblElettriche, tblGas, tblAcqua)
            If i = 0 Then
                tblUtenze = tblAppoUtenze
            Else
                tblUtenze.Merge(tblAppoUtenze)
            End If
        Next

        If chkRCFSoloUltimoRisultato.Checked Then
            ' The key mixes the holder's code, the property columns and the address, so each
            ' holder keeps one row per property, namely the one with the highest
            ' "AnnoRiferimento".
            tblUtenze = FiltraUltimoRisultato(tblUtenze, {"T", "codiceFiscaleTitolare", "Sez", "Foglio", "Num", "Den", "Sub", "IndirizzoSede"}, "AnnoRiferimento")
        End If

        EseguiThreadForm(Me, Sub()
                                 Me.grdUtenze.DataSource = tblUtenze
                                 If tblUtenze IsNot Nothing Then
                                     Me.lblContUtenze.Text = tblUtenze.Rows.Count.ToString
                                 Else
                                     Me.lblContUtenze.Text = "0"
                                 End If
                             End Sub)
    End Sub

    ''' <summary>
    ''' Keeps, for each distinct combination of keyColumns, only the row with the highest yearColumn
    ''' value and deletes the rest. It returns Nothing for a Nothing input and otherwise a new
    ''' table. The caller's table keeps the new sort on its DefaultView.
    ''' </summary>
    Public Function FiltraUltimoRisultato(tbl As DataTable, keyColumns As String(), yearColumn As String) As Object
        If tbl Is Nothing Then
            Return Nothing
        End If

        Dim strOrdinamento As String = String.Empty
        ' Holds the key values of the last kept row, starting at "" for each column. A column
        ' named twice in keyColumns makes Add throw ArgumentException.
        Dim dicUltimaChiave As New Dictionary(Of String, String)
        For Each colonna As String In keyColumns
            If strOrdinamento <> "" Then
                strOrdinamento &= ","
            End If
            strOrdinamento &= colonna
            dicUltimaChiave.Add(colonna, "")
        Next

        Dim lstRigheDaEliminare As New List(Of DataRow)
        Dim dvOrdinata As DataView = tbl.DefaultView
        ' Sorting by the keys and then by year descending puts each key's newest row first, so one
        ' pass can keep the first row of each run. For example, rows (A,2020), (A,2022), (B,2021)
        ' sort to (A,2022), (A,2020), (B,2021); the pass keeps A 2022 and B 2021 and drops A 2020.
        ' The year is ordered by the column's data type.
        dvOrdinata.Sort = strOrdinamento & "," & yearColumn & " DESC"
        ' ToTable copies the sorted rows into a new table, so the deletes below act on the copy
        ' and not on the caller's rows.
        Dim tblOrdinata As DataTable = dvOrdinata.ToTable()

        Dim nuovaChiave As Boolean = False
        Dim primaRiga As Boolean = True
        ' The first row is always new; after it, a row is new when any key column differs from the
        ' last kept key. Values are compared as text, so DBNull and an empty string count as equal.
        For Each riga As DataRow In tblOrdinata.Rows
            ' This loop leaves nuovaChiave False only when every key column matched the last kept
            ' row.
            For Each colonna As String In keyColumns
                If dicUltimaChiave(colonna) <> riga(colonna).ToString Then
                    nuovaChiave = True
                    Exit For
                End If
                nuovaChiave = False
            Next
            If nuovaChiave OrElse primaRiga Then
                primaRiga = False
                For Each colonna As String In keyColumns
                    dicUltimaChiave(colonna) = riga(colonna).ToString
                Next
            Else
                lstRigheDaEliminare.Add(riga)
            End If
        Next

        ' Deletion waits until the pass is finished, so the Rows collection is not changed while
        ' it is being enumerated.
        For Each riga As DataRow In lstRigheDaEliminare
            riga.Delete()
        Next

        Return tblOrdinata
    End Function

End Class
