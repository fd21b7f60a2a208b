' Runs cross-referenced searches on people and properties across several archives and shows each
' result set in its own grid. The per-archive searches (waste tax, ICI, ENC) all work the same
' way: they query once per tax code, merge the tables, optionally apply the latest-result filter,
' and then fill a grid and its counter through EseguiThreadForm. The summary tab validates that
' exactly one filter group is filled and starts bckRicerca. Its DoWork runs CercaDatiIncrociati
' off the UI thread, which reads the controls through Invoke, and RunWorkerCompleted fills
' grdRisultati and lays it out. The SettaGriglia* methods look up columns by name, so they must
' run after a grid's data source holds those columns; tab changes are refused while either worker
' is busy.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports Anagrafe.ModuloAnagrafe
Imports AccertaTu.Data
Imports LicenseManager
Imports Orm
Imports Orm.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports SmartETL
Imports Redditi.ModuloRedditi
Imports SharedUtils
Imports ICSharpCode.SharpZipLib

Partial Public Class frmRicercaIncrociata
    Inherits GallarexForm

    ''' <summary>
    ''' Lays out the income grid. Every column named here without a Nothing check must exist in the
    ''' bound data, because the string indexer returns Nothing for an unknown name and the property
    ''' access would then throw.
    ''' </summary>
    Public Sub SettaGrigliaRedditi()
        grdRedditi.Columns("IDDichiarazione").Visible = False
        grdRedditi.Columns("Campo").Visible = False
        grdRedditi.Columns("Modello").HeaderText = "T"
        grdRedditi.Columns("Modello").Width = 75
        grdRedditi.Columns("Anno").HeaderText = "Anno/data"
        grdRedditi.Columns("Anno").Width = 65
        grdRedditi.Columns("CodiceFiscaleDichiarante").HeaderText = "Cod. Fisc."
        grdRedditi.Columns("CodiceFiscaleDichiarante").Width = 120
        grdRedditi.Columns("Denominazione").HeaderText = "Denominazione"
        grdRedditi.Columns("Denominazione").Width = 170
        grdRedditi.Columns("CodiceQuadro").HeaderText = "Codice"
        grdRedditi.Columns("CodiceQuadro").Width = 70
        grdRedditi.Columns("DescrizioneQuadro").HeaderText = "Nome quadro"
        grdRedditi.Columns("DescrizioneQuadro").Width = 135
        grdRedditi.Columns("Descrizione").HeaderText = "Descrizione"
        grdRedditi.Columns("Descrizione").Width = 300
        grdRedditi.Columns("ValoreContabile").HeaderText = "Valore"
        grdRedditi.Columns("ValoreContabile").Width = 65
        grdRedditi.Columns("ValoreContabile").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        'nascondo il codice del quadro del database
        If grdRedditi.Columns("CodiceQuadroDB") IsNot Nothing Then grdRedditi.Columns("CodiceQuadroDB").Visible = False

        ' This column appears only in some result sets, so it is configured only when present,
        ' just like CodiceQuadroDB above.
        If grdRedditi.Columns("DescrizioneNaturaReddito") IsNot Nothing Then
            grdRedditi.Columns("DescrizioneNaturaReddito").HeaderText = "Natura reddito"
            grdRedditi.Columns("DescrizioneNaturaReddito").Width = 200
        End If

    End Sub

    '-------------------------------------------------------------------------------------------------------------
    '                                             RICERCA INCROCIATA
    '-------------------------------------------------------------------------------------------------------------
#Region "RICERCA INCROCIATA"


    ''' <summary>
    ''' Queries the waste-tax archive once per tax code and fills grdTarsu. The first table becomes
    ''' the accumulator and later ones are merged into it. For example, codes returning 3 and 2 rows
    ''' give 5 rows when the tables have no primary key. With an empty list no query runs, dt stays
    ''' Nothing and the counter shows 0.
    ''' </summary>
    Public Sub CercaTarsu(ByVal lstCF As List(Of String))
        Dim dt As DataTable = Nothing
        For I = 0 To lstCF.Count - 1
            ' The year filter is passed as the raw textbox text, so an empty box applies whatever
            ' Tarsu.Ricerca does with an empty year.
            Dim _dt As DataTable = Tarsu.Ricerca(lstCF(I), txtRCFFiltroAnno.Text)
            If I = 0 Then
                dt = _dt
            Else
                dt.Merge(_dt)
            End If
        Next

        'FILTRO SOLO ULTIMO RISULTATO
        If chkRCFSoloUltimoRisultato.Checked Then
            ' These key columns identify one property entry and "Anno" is the ordering column;
            ' FiltraUltimoRisultato decides which rows survive for each key.
            dt = FiltraUltimoRisultato(dt, New String() {"T", "CF", "SezUrb", "Foglio", "Numero", "Denominatore", "Sub", "IndirizzoFabbricato"}, "Anno")
        End If
        ' The grid fill and the counter update go to EseguiThreadForm as one delegate, so they are
        ' applied together; the counter falls back to 0 when no table was built.
        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdTarsu, dt)
                                 lblContDatiTarsu.Text = If(dt IsNot Nothing, dt.Rows.Count.ToString, "0")
                             End Sub)
    End Sub

    ''' <summary>
    ''' Lays out grdTarsu after it is filled. Uiu_Id and the two search-name columns are hidden
    ''' rather than removed.
    ''' </summary>
    Public Sub SettaGrigliaTarsu()
        With grdTarsu

            'Nascondo alcune colonne
            .Columns("Uiu_Id").Visible = False

            .Columns("T").Width = 22

            .Columns("Anno").HeaderText = "Anno/data"
            .Columns("Anno").Width = 65

            .Columns("CF").HeaderText = "Cod Fisc"
            .Columns("CF").Width = 120

            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 170

            .Columns("Categoria").Width = 40
            .Columns("Categoria").HeaderText = "Cat"
            .Columns("DescrizioneCategoria").Width = 200
            .Columns("DescrizioneCategoria").HeaderText = "Descrizione Cat."
            .Columns("SezUrb").Width = 40
            .Columns("SezUrb").HeaderText = "Sez"
            .Columns("Foglio").Width = 40
            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Numero").Width = 40
            .Columns("Numero").HeaderText = "Num"
            .Columns("Denominatore").HeaderText = "Den"
            .Columns("Denominatore").Width = 40
            .Columns("Sub").Width = 40
            .Columns("Sub").HeaderText = "Sub"
            .Columns("REND").HeaderText = "Rend"
            .Columns("REND").Width = 50
            .Columns("Superficie").Width = 40
            .Columns("Superficie").HeaderText = "Sup Cat"

            .Columns("IndirizzoFabbricato").Width = 125
            .Columns("IndirizzoFabbricato").HeaderText = "Indirizzo"
            .Columns("Localita").Width = 90
            .Columns("Localita").HeaderText = "Localita'"
            .Columns("Piano").Width = 50
            .Columns("Piano").HeaderText = "Piano"
            .Columns("Interno").Width = 50
            .Columns("Interno").HeaderText = "Interno"
            .Columns("Scala").Width = 45
            .Columns("Scala").HeaderText = "Scala"

            ' These hidden cells are still read by ctxTarsuSoggetto_ItemClicked when a lookup by
            ' name is sent, so they must stay in the data source.
            .Columns("CognomeRicerca").Visible = False
            .Columns("NomeRicerca").Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Same merge-then-filter flow as CercaTarsu, but with a new ICI object per code and the year
    ''' filter from the shared year textbox.
    ''' </summary>
    Public Sub CercaIci(ByVal lstCF As List(Of String))
        Dim dt As DataTable = Nothing
        For I = 0 To lstCF.Count - 1
            Dim objICI As New ICI
            Dim _dt = objICI.RicercaIncrociataCodiceFiscale(lstCF(I), txtRCFFiltroAnno.Text)
            If I = 0 Then
                dt = _dt
            Else
                dt.Merge(_dt)
            End If
        Next
        'filtro solo ultimo risultato
        If chkRCFSoloUltimoRisultato.Checked Then
            ' The ICI result names its property keys differently (Sezione, Subalterno, Indirizzo),
            ' so the key list must match this table and not the waste-tax one.
            dt = FiltraUltimoRisultato(dt, New String() {"T", "CF", "Sezione", "Foglio", "Numero", "Denominatore", "Subalterno", "Indirizzo"}, "Anno")
        End If
        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdIci, dt)
                                 lblContVariazioniICI.Text = If(dt IsNot Nothing, dt.Rows.Count.ToString, "0")
                             End Sub)
    End Sub

    ''' <summary>
    ''' Lays out grdIci; the column names follow the ICI result set, which is why "Sup Cat" is
    ''' looked up with its space here, while the waste-tax grid relabels Superficie instead.
    ''' </summary>
    Public Sub SettaGrigliaIci()
        With grdIci
            .Columns("T").Width = 22
            .Columns("Anno").HeaderText = "Anno/data"
            .Columns("Anno").Width = 65
            .Columns("CF").HeaderText = "Cod Fisc"
            .Columns("CF").Width = 120
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 170
            .Columns("Titolarita").HeaderText = "Titolarita"
            .Columns("Titolarita").Width = 95
            .Columns("Nota").HeaderText = "Nota"
            .Columns("Nota").Width = 65
            .Columns("Possesso").HeaderText = "Possesso"
            .Columns("Possesso").Width = 80
            .Columns("Sezione").HeaderText = "Sez"
            .Columns("Sezione").Width = 40
            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 40
            .Columns("Numero").HeaderText = "Num"
            .Columns("Numero").Width = 40
            .Columns("Denominatore").HeaderText = "Den"
            .Columns("Denominatore").Width = 40
            .Columns("Subalterno").HeaderText = "Sub"
            .Columns("Subalterno").Width = 40

            .Columns("REND").HeaderText = "Rend"
            .Columns("REND").Width = 50
            .Columns("CAT").HeaderText = "Cat"
            .Columns("CAT").Width = 40
            .Columns("Sup Cat").Width = 40

            ' Hidden search-name columns, kept in the row that ctxICISoggetto stores in its Tag.
            .Columns("CognomeRicerca").Visible = False
            .Columns("NomeRicerca").Visible = False

        End With
    End Sub

    ''' <summary>
    ''' Same per-code merge pattern for the ENC archive, filling grdENC and lblContENC.
    ''' </summary>
    Public Sub CercaEnc(ByVal lstCF As List(Of String))
        Dim dt As DataTable = Nothing
        For I = 0 To lstCF.Count - 1
            Dim objEnc As New Enc
            Dim _dt = objEnc.RicercaIncrociataCodiceFiscale(lstCF(I), txtRCFFiltroAnno.Text)
            If I = 0 Then
                dt = _dt
            Else
                dt.Merge(_dt)
            End If
        Next

        'filtro solo ultimo risultato
        If chkRCFSoloUltimoRisultato.Checked Then
            ' ENC rows have no type column, so the key starts at CodiceFiscale, and the ordering
            ' column is AnnoDichiarazione instead of Anno.
            dt = FiltraUltimoRisultato(dt, New String() {"CodiceFiscale", "Sez", "Fog", "Num", "Sub", "ImmIndirizzo"}, "AnnoDichiarazione")
        End If

        EseguiThreadForm(Me, Sub()
                                 GrigliaRiempi(grdENC, dt)
                                 lblContENC.Text = If(dt IsNot Nothing, dt.Rows.Count.ToString, "0")
                             End Sub)
    End Sub

    ''' <summary>
    ''' Lays out grdENC, including the representative's columns that only this archive provides.
    ''' </summary>
    Public Sub SettaGrigliaEnc()
        With grdENC
            .Columns("AnnoDichiarazione").HeaderText = "AnnoDich."
            .Columns("AnnoDichiarazione").Width = 55
            .Columns("PeriodoImposta").HeaderText = "PeriodoImp."
            .Columns("PeriodoImposta").Width = 55
            .Columns("CodiceFiscale").HeaderText = "Cod.Fiscale"
            .Columns("CodiceFiscale").Width = 109
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 150
            .Columns("Sez").HeaderText = "Sez"
            .Columns("Sez").Width = 40
            .Columns("Fog").HeaderText = "Fog"
            .Columns("Fog").Width = 40
            .Columns("Num").HeaderText = "Num"
            .Columns("Num").Width = 40
            .Columns("Sub").HeaderText = "Sub"
            .Columns("Sub").Width = 40
            .Columns("ImmIndirizzo").HeaderText = "Indirizzo"
            .Columns("ImmIndirizzo").Width = 120
            .Columns("Cat").HeaderText = "Cat"
            .Columns("Cat").Width = 40
            .Columns("Classe").HeaderText = "Classe"
            .Columns("Classe").Width = 50
            .Columns("CodiceFiscaleRappresentante").HeaderText = "Rappresent.Cod.Fisc."
            .Columns("CodiceFiscaleRappresentante").Width = 109
            .Columns("CognomeRappresentante").HeaderText = "Rappresent.Cognome"
            .Columns("CognomeRappresentante").Width = 110
            .Columns("NomeRappresentante").HeaderText = "Rappresent.Nome"
            .Columns("NomeRappresentante").Width = 105
        End With
    End Sub

    ''' <summary>
    ''' Refresh forces an immediate repaint and Update flushes any pending paint, so the loading
    ''' panel is on screen before the caller starts work that keeps the UI thread busy. btnCerca is
    ''' disabled until CaricamentoNascondi runs.
    ''' </summary>
    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
        btnCerca.Enabled = False
    End Sub

    ''' <summary>
    ''' Counterpart of CaricamentoMostra; it must be called on every exit path, or btnCerca stays
    ''' disabled.
    ''' </summary>
    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
        btnCerca.Enabled = True
    End Sub

#End Region

#Region "Ricerca incrociata"

    ''' <summary>
    ''' Builds a printable summary for the tax code entered on the per-code tab. It validates the
    ''' filters, opens the connections, refreshes income data only when that product is connected,
    ''' switches grdUtenze to its summary layout before the report reads the grids, and then
    ''' restores the normal layout.
    ''' </summary>
    Private Sub btnStampaRiepilogo_Click(sender As Object, e As EventArgs) Handles btnStampaRiepilogo.Click
        Try
            If Not RCFValidaFiltri() Then
                Exit Sub
            End If

            'Connessione
            Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
            ' Both connections are initialised here and again in CercaDatiIncrociati, so each
            ' entry point works regardless of which one ran first.
            Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Dim frmStampa As New frmStampaHtml
            'CERCO I REDDITI (SE L'UTENTE HA SELEZIONATO LA DITTA INDIVIDUALE NON TROVERà CMQ NIENTE)
            If lblRedditiConnesso.Visible Then
                CercaRedditi()
            End If
            ' The summary layout must be applied before Riepilogo reads grdUtenze;
            ' SettaGrigliaUtenze below puts the on-screen layout back afterwards.
            SettaGrigliaUtenzeRiepilogo()
            ' Riepilogo takes the title and all the result grids and returns the file name that
            ' frmStampaHtml then displays.
            frmStampa.NomeFile = RicercaIncrociata.Riepilogo("SOGGETTO CON CODICE FISCALE: " & txtRCFFiltroCodiceFiscalePIVA.Text.ToUpper, grdUtenze, grdLocazioni, grdSuccessioni, grdRedditi, grdIci, grdTarsu, grdDocfa, grdCatasto, grdBonifici, grdAnagrafe, grdRuolo)

            If lblRedditiConnesso.Visible Then
                ' After the report is built, the income lookup runs again for the entered code
                ' alone, with no family members.
                CercaRedditiTotaleImponibile(New List(Of String) From {txtRCFFiltroCodiceFiscalePIVA.Text})
            End If
            SettaGrigliaUtenze()
            frmStampa.VisualizzaDocumento()
            frmStampa.ShowDialog()
        Catch ex As Exception
            ' Any failure in the sequence only shows its message; the layout restore and the
            ' dialog are skipped in that case.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the summary-tab filters. There are four groups (code, name, address, cadastral
    ''' data), and the cadastral group counts as filled when any of its five fields has text.
    ''' Exactly one group may be filled. Including family members also needs a 16-character code and
    ''' a registry year. Each rejection shows a message, and some also move focus to the field to
    ''' fix.
    ''' </summary>
    Public Function RDIValidaFiltri() As Boolean

        Dim check1 As Boolean = txtRDIFiltroCodiceFiscalePIVA.Text.Trim <> ""
        Dim check2 As Boolean = txtRDIFiltroDenominazione.Text.Trim <> ""
        Dim check3 As Boolean = txtRDIFiltroIndirizzo.Text.Trim <> ""
        Dim check4 As Boolean = (txtRDIFiltroSezione.Text.Trim <> "" Or txtRDIFiltroFoglio.Text.Trim <> "" Or txtRDIFiltroNumero.Text.Trim <> "" Or txtRDIFiltroDenominatore.Text.Trim <> "" Or txtRDIFiltroSubalterno.Text.Trim <> "")

        If Not check1 And Not check2 And Not check3 And Not check4 Then

            MessageBox.Show("Riempire un filtro a scelta tra:" & vbCrLf & "-Cod.Fiscale / P.Iva " & vbCrLf & "-Denominazione" & vbCrLf & "-Indirizzo" & vbCrLf & "-Dati catastali", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False

        ElseIf (If(check1, 1, 0) + If(check2, 1, 0) + If(check3, 1, 0) + If(check4, 1, 0)) <> 1 Then


            MessageBox.Show("E' possibile riempire esclusivamente un filtro alla volta tra:" & vbCrLf & "-Cod.Fiscale / P.Iva " & vbCrLf & "-Denominazione" & vbCrLf & "-Indirizzo" & vbCrLf & "-Dati catastali", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf (chkRDIIncludiMembriNucleoFamiliare.Checked And (txtRDIFiltroCodiceFiscalePIVA.Text.Trim = "" Or Not txtRDIFiltroCodiceFiscalePIVA.Text.Trim.Length = 16)) Then
            MessageBox.Show("E'stato scelto di includere i membri del nucleo familiare, è necessario specificare il codice fiscale di un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRDIFiltroCodiceFiscalePIVA.Focus()
            Return False
        ElseIf (chkRDIIncludiMembriNucleoFamiliare.Checked And txtRDIFiltroAnnoAnagrafe.Text.Trim = "") Then
            MessageBox.Show("E'stato scelto di includere i membri del nucleo familiare, impostare un'anno di anagrafe", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRDIFiltroAnnoAnagrafe.Focus()
            Return False
        Else
            Return True

        End If


    End Function

    ''' <summary>
    ''' The buttons are disabled before the worker starts and re-enabled in
    ''' bckRicerca_RunWorkerCompleted. RunWorkerAsync throws if the worker is already busy, and the
    ''' Catch reports that.
    ''' </summary>
    Private Sub btnCercaIncrociata_Click(sender As Object, e As EventArgs) Handles btnCercaIncrociata.Click
        If RDIValidaFiltri() Then
            Try
                pnlRicercaIncrociataRiepilogo.Visible = True
                btnCercaIncrociata.Enabled = False
                btnStampaIncrociata.Enabled = False
                btnEsportaCSV.Enabled = False
                bckRicerca.RunWorkerAsync()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If


    End Sub

    ''' <summary>
    ''' Runs on the background worker. It builds the list of codes to query, runs
    ''' RicercaIncrociataRiepilogo.Ricerca once per code with the same remaining filters, and merges
    ''' the results. The list always has at least one entry, so the result is the first query's
    ''' table plus any merged ones.
    ''' </summary>
    Public Function CercaDatiIncrociati() As DataTable
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim RicercaIncrociataRiepilogo2 As New RicercaIncrociataRiepilogo
        Dim lstCF As New List(Of String)
        Dim includiMembri As Boolean = False
        Dim cfPiva As String = "", annoAnagrafe As String = "", filtroDenominazione As String = "", filtroIndirizzo As String = ""
        Dim filtroSezione As String = "", filtroFoglio As String = "", filtroNumero As String = "", filtroDenominatore As String = "", filtroSubalterno As String = ""
        ' Controls may only be read on the UI thread. Invoke is synchronous, so every local is set
        ' before the search below uses it.
        Me.Invoke(New MethodInvoker(Sub()
                                        includiMembri = chkRDIIncludiMembriNucleoFamiliare.Checked
                                        cfPiva = txtRDIFiltroCodiceFiscalePIVA.Text
                                        annoAnagrafe = txtRDIFiltroAnnoAnagrafe.Text
                                        filtroDenominazione = txtRDIFiltroDenominazione.Text
                                        filtroIndirizzo = txtRDIFiltroIndirizzo.Text
                                        filtroSezione = txtRDIFiltroSezione.Text
                                        filtroFoglio = txtRDIFiltroFoglio.Text
                                        filtroNumero = txtRDIFiltroNumero.Text
                                        filtroDenominatore = txtRDIFiltroDenominatore.Text
                                        filtroSubalterno = txtRDIFiltroSubalterno.Text
                                    End Sub))
        'aggiungo eventuali membri del nucleo familiare
        If includiMembri Then
            ' Replaces the list with the ANA_COD_FIS values of the family found for the entered
            ' code in the chosen registry year.
            lstCF = Fn.DatatableToList(Of String)(AnagrafeResidentiFilesAnnuali.RicercaNucleoFamiliare("ANA_COD_FIS", "ANA_COD_FIS", "", annoAnagrafe, cfPiva, False, False, Nothing), "ANA_COD_FIS")
        End If

        ' When family search is off or finds nobody, the entered code is used alone; for name,
        ' address or cadastral searches this is the possibly empty code text.
        If lstCF.Count = 0 Then
            lstCF.Add(cfPiva)
        End If
        Dim dt As DataTable = Nothing
        For I = 0 To lstCF.Count - 1
            Dim _dt As DataTable = RicercaIncrociataRiepilogo2.Ricerca(lstCF(I), filtroDenominazione, filtroIndirizzo, filtroSezione, filtroFoglio, filtroNumero, filtroDenominatore, filtroSubalterno)
            If I = 0 Then
                dt = _dt
            Else
                dt.Merge(_dt)
            End If
        Next
        Return (dt)

    End Function

    ''' <summary>
    ''' Lays out grdRisultati, with one narrow counter column per archive next to the identifying
    ''' columns; it must run after the grid is bound.
    ''' </summary>
    Public Sub SettaGriglia()
        With grdRisultati
            .Columns("Sezione").Width = 33
            .Columns("Sezione").HeaderText = "Sez."
            .Columns("Foglio").Width = 33
            .Columns("Foglio").HeaderText = "Fogl."
            .Columns("Numero").Width = 33
            .Columns("Numero").HeaderText = "Num."
            .Columns("Denominatore").Width = 33
            .Columns("Denominatore").HeaderText = "Den."
            .Columns("Subalterno").Width = 33
            .Columns("Subalterno").HeaderText = "Sub."

            .Columns("CFPIVA").Width = 109
            .Columns("CFPIVA").HeaderText = "Cod.Fisc."
            .Columns("Denominazione").Width = 132
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("IndirizzoIncrocio").Width = 100
            .Columns("IndirizzoIncrocio").HeaderText = "Indirizzo"

            .Columns("NumeroTarsu").Width = 39
            .Columns("NumeroTarsu").HeaderText = "Tarsu"
            .Columns("NumeroGas").Width = 32
            .Columns("NumeroGas").HeaderText = "Gas"
            .Columns("NumeroAcqua").Width = 39
            .Columns("NumeroAcqua").HeaderText = "Idric"
            .Columns("NumeroElettriche").Width = 39
            .Columns("NumeroElettriche").HeaderText = "Elettr."
            .Columns("NumeroLocazioni").Width = 39
            .Columns("NumeroLocazioni").HeaderText = "Locaz."
            .Columns("NumeroSuccessioni").Width = 39
            .Columns("NumeroSuccessioni").HeaderText = "Succes."
            .Columns("NumeroRedditi").Width = 39
            .Columns("NumeroRedditi").HeaderText = "Redd."
            .Columns("NumeroICI").Width = 27
            .Columns("NumeroICI").HeaderText = "ICI"
            .Columns("NumeroDocfa").Width = 39
            .Columns("NumeroDocfa").HeaderText = "Docfa"
            .Columns("NumeroRuolo").Width = 39
            .Columns("NumeroRuolo").HeaderText = "Ruolo"
            .Columns("NumeroCatasto").Width = 41
            .Columns("NumeroCatasto").HeaderText = "Catasto"
            .Columns("NumeroAnagrafe").Width = 40
            .Columns("NumeroAnagrafe").HeaderText = "Anagrafe"
        End With
    End Sub




    Private Sub bckRicerca_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckRicerca.DoWork
        ' The table reaches RunWorkerCompleted through e.Result; an exception thrown here arrives
        ' there as e.Error.
        e.Result = CercaDatiIncrociati()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The busy panel and buttons are restored first so they recover on both
    ''' success and failure.
    ''' </summary>
    Private Sub bckRicerca_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckRicerca.RunWorkerCompleted
        pnlRicercaIncrociataRiepilogo.Visible = False
        btnCercaIncrociata.Enabled = True
        btnStampaIncrociata.Enabled = True
        btnEsportaCSV.Enabled = True
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Reading e.Result when e.Error is set would throw, so the handler stops here.
            Exit Sub
        End If
        ' e.Result is an Object, and the Rows access below is late-bound on the DataTable that
        ' CercaDatiIncrociati returned.
        GrigliaRiempi(grdRisultati, e.Result)
        lblNumeroElementiVisualizzati.Text = e.Result.Rows.Count.ToString
        ' The layout is applied after binding because the named columns exist only once the data
        ' source is set.
        SettaGriglia()
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ' Setting DialogResult on a form shown modally closes it, and the caller receives Retry.
        Me.DialogResult = System.Windows.Forms.DialogResult.Retry

    End Sub


    Private Sub btnStampaIncrociata_Click(sender As Object, e As EventArgs) Handles btnStampaIncrociata.Click
        ' Exports the current results grid to an HTML file and shows that file in the
        ' print-preview form.
        Dim frmStampa As New frmStampaHtml With {.NomeFile = EsportaGrigliaHtml(grdRisultati, "stampaIncrocioRiepilogo.htm", "Ricerca incrociata", 10)}
        frmStampa.VisualizzaDocumento()
        frmStampa.ShowDialog()
    End Sub

    Private Sub grdRisultati_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRisultati.CellDoubleClick
        If e.RowIndex >= 0 Then
            ' Copies the tax code from the first selected row into the per-code filter and
            ' switches to the first tab, so that search can then run for that subject.
            txtRCFFiltroCodiceFiscalePIVA.Text = grdRisultati.SelectedRows.Item(0).Cells("CFPIVA").Value.ToString
            tabcRicercaIncrociata.SelectedIndex = 0
        End If
    End Sub

#End Region

    Private Sub btnEsportaCSV_Click(sender As Object, e As EventArgs) Handles btnEsportaCSV.Click
        ' Hands the bound data source, the table from the last summary search, to the CSV export
        ' dialog.
        Dim frmExport As New frmRicercaIncrociataEsportCSV() With {.DatiExport = grdRisultati.DataSource}
        frmExport.ShowDialog()
    End Sub

    Private Sub TabControl1_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabcRicercaIncrociata.Selecting
        ' Blocks tab changes while either background search is running, so the form state cannot
        ' change under a worker.
        If bckRicerca.IsBusy Or bckRicercaCodiceFiscale.IsBusy Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Opens the floor-plan viewer for the selected DOCFA row; it needs the DOCFA connection and a
    ''' selected row.
    ''' </summary>
    Private Sub btnDocfaPlanimetrie_Click(sender As Object, e As EventArgs) Handles btnDocfaPlanimetrie.Click
        If lblDocfaNonConnesso.Visible Then
            MessageBox.Show("Non è presente nessuna connessione con il prodotto Leggi Docfa", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If grdDocfa.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare la riga del DOCFA per cui visualizzare le planimetrie", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'apro il visualizzatore delle planimetrie  e carico la/le planimetrie del docfa appena selezionato
        Dim frmPlanimetriaDocfa As New frmDocfaPlanimetrie()
        ' The viewer is loaded with the row's import id and DOCFA id, both read as strings.
        frmPlanimetriaDocfa.Carica(grdDocfa.SelectedRows(0).Cells.Item("fIDImportIDDocfa").Value.ToString, grdDocfa.SelectedRows(0).Cells.Item("fIDDocfa").Value.ToString)
        frmPlanimetriaDocfa.ShowDialog()

    End Sub

    ''' <summary>
    ''' One-shot timer that re-enables btnDocfaGeneraPdf; the Tick handler stops it on the first
    ''' tick.
    ''' </summary>
    Private WithEvents tmrRiabilitaDocfaGeneraPdf As New System.Windows.Forms.Timer

    Private Sub tmrRiabilitaDocfaGeneraPdf_Tick(sender As Object, e As EventArgs) Handles tmrRiabilitaDocfaGeneraPdf.Tick
        tmrRiabilitaDocfaGeneraPdf.Stop()
        btnDocfaGeneraPdf.Enabled = True
    End Sub

    Private Sub btnDocfaGeneraPdf_Click(sender As Object, e As EventArgs) Handles btnDocfaGeneraPdf.Click
        If grdDocfa.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga corrispondente al DOCFA da visualizzare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The clicked button is disabled through sender, so this handler assumes it is wired only
        ' to a Button.
        DirectCast(sender, Button).Enabled = False
        Try
            Dim Docfa As New Docfa
            ' Errors from the PDF call are shown, and the timer below still starts, so the button
            ' comes back on both paths.
            Docfa.MostraPDFDocfa(grdDocfa.SelectedRows(0).Cells.Item("fIDImport").Value.ToString, grdDocfa.SelectedRows(0).Cells.Item("fIDDocfa").Value.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The button stays disabled for two seconds after the PDF call returns, without blocking
        ' the UI thread.
        tmrRiabilitaDocfaGeneraPdf.Interval = 2000
        tmrRiabilitaDocfaGeneraPdf.Start()
    End Sub

#Region "Menu"

    ''' <summary>
    ''' Converts the screen mouse position to grid coordinates and hit-tests it. Headers and empty
    ''' space give an index of -1, and the menu is cancelled there. Otherwise the clicked row is
    ''' stored in the menu's Tag for ItemClicked.
    ''' </summary>
    Private Sub ctxTarsuSoggetto_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxTarsuSoggetto.Opening
        Dim ClientCoords As Point = grdTarsu.PointToClient(MousePosition)

        Dim hit = grdTarsu.HitTest(ClientCoords.X, ClientCoords.Y)

        If hit.ColumnIndex = -1 Or hit.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
        ctxTarsuSoggetto.Tag = grdTarsu.Rows(hit.RowIndex)
    End Sub

    ''' <summary>
    ''' Sends a lookup of the clicked subject to the UrbanPlus product, but only when the
    ''' subscription check returns False. Tag is read late-bound as a DataGridViewRow.
    ''' </summary>
    Private Sub ctxTarsuSoggetto_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxTarsuSoggetto.ItemClicked


        If Not LicenseManager.License.ShowSubscriptionNotAvailableFunction(LimitaFunzionalitaSubscription) Then

            Try
                Dim az As New LicenseManager.ProductLink.Azione()
                Select Case e.ClickedItem.Name
                    ' The lookup by code sends one parameter (CF), and the lookup by name sends
                    ' surname and first name from the hidden search columns.
                    Case tlsmnuRicercaSoggettoTarsuCF.Name
                        az.Comando = "EsploraDati_CF"
                        az.Parametri.Add(ctxTarsuSoggetto.Tag.Cells("CF").Value.ToString)
                    Case tlsmnuRicercaSoggettoTarsuDenominazione.Name
                        az.Comando = "EsploraDati_DEN"
                        az.Parametri.Add(ctxTarsuSoggetto.Tag.Cells("CognomeRicerca").Value.ToString)
                        az.Parametri.Add(ctxTarsuSoggetto.Tag.Cells("NomeRicerca").Value.ToString)
                End Select
                ' The action is sent with the current user's credentials.
                ProductLink.SendAction(ProductInfo.ProductType.UrbanPlus, az, Sicurezza.Username, Sicurezza.Password)
            Catch ex As Exception
                ' The menu is closed before the message so that it does not stay open behind the
                ' dialog.
                ctxTarsuSoggetto.Hide()
                MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same hit-test and Tag logic as ctxTarsuSoggetto_Opening, applied to grdIci.
    ''' </summary>
    Private Sub ctxICISoggetto_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxICISoggetto.Opening
        Dim ClientCoords As Point = grdIci.PointToClient(MousePosition)

        Dim hit = grdIci.HitTest(ClientCoords.X, ClientCoords.Y)

        If hit.ColumnIndex = -1 Or hit.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
        ctxICISoggetto.Tag = grdIci.Rows(hit.RowIndex)
    End Sub


#End Region

End Class
