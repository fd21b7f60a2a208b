Imports System.IO
Imports Xunit

''' <summary>
''' The search and export screens of the banks, behind the licence check (the start-up of AvvioTests),
''' on rows written here.
''' </summary>
Public Class RicercaTests
    Implements IDisposable

    Private ReadOnly Avvio As New AvvioTests()
    Private ReadOnly FileCsv As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".csv")

    Public Sub New()
        ' What frmMain_Load runs: the release steps create the banks' tables (bonificibancari, ...).
        GALLAREX.AggiornamentiVersione.Applica()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Avvio.Dispose()
        ' The products' connections a test named are those of its program folder only.
        LicenseManager.ProductSettings.Ricarica()
        If File.Exists(FileCsv) Then File.Delete(FileCsv)
    End Sub

    Private Shared Sub Esegui(sql As String)
        Assert.Equal(1, GALLAREX.Dichiarazioni.DB.ExecQry(sql))
    End Sub

    <Fact>
    Public Sub BonificiBancari_RicercaDalCodiceFiscalePassatoEDettaglio()
        Esegui("INSERT INTO bonificibancari (IDBonificoBancario,fIDImport,AnnoRiferimento,CodiceCatastaleBenificiario,CodiceFiscaleBeneficiario,CodiceFiscaleOrdinante,CodiceFiscaleAmministratore,Valuta,ImportoBonifico,NumeroBonifico,DataBonifico) " &
               "VALUES (1,1,2013,'A001','RSSMRA80A01H501U','VRDLGU70B02F205X','','E',123456,'BON1','2013-05-02')")
        Esegui("INSERT INTO bonificibancari (IDBonificoBancario,fIDImport,AnnoRiferimento,CodiceFiscaleBeneficiario,CodiceFiscaleOrdinante,Valuta,ImportoBonifico) VALUES (2,1,2013,'BNCGNN60C03L219Y','VRDLGU70B02F205X','E',500)")

        ' As the cross search opens it: the code in the payer filter, the search runs on opening.
        Dim frm As New GALLAREX.frmBonificiBancariRicerca
        frm.txtFiltroCodiceFiscaleOrdinante.Text = "VRDLGU70B02F205X"
        frm.Show()
        Application.DoEvents()
        Assert.Equal(2, frm.grdBonifici.Rows.Count)

        ' Beneficiary filter and amount range (stored in hundredths): only the first transfer.
        frm.txtFiltroCodiceFiscaleBeneficiario.Text = "RSSMRA"
        frm.txtFiltroImportoDa.Text = "1000"
        frm.btnRicerca.PerformClick()
        Assert.Equal(1, frm.grdBonifici.Rows.Count)
        frm.TabControl1.SelectedIndex = 1
        Assert.Equal("Abano Terme", frm.txtDettaglioComune.Text)
        Assert.Equal("VRDLGU70B02F205X", frm.txtDettaglioCodiceFiscaleOrdinante.Text)
        Assert.Equal(1234.56, CDbl(frm.txtDettaglioImporto.Text), 2)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Successioni_EsportazioneUnaRigaPerErede()
        Esegui("INSERT INTO successionidefunti (IDDefunto,Anno,CFDefunto,CognomeDefunto,NomeDefunto) VALUES (5,'2014','RSSMRA30A01H501U','ROSSI','MARIO')")
        Esegui("INSERT INTO successionieredi (IDErede,fIDDefunto,CFErede,Denominazione) VALUES (1,5,'RSSLGI60A01H501U','ROSSI LUIGI')")
        Esegui("INSERT INTO successionieredi (IDErede,fIDDefunto,CFErede,Denominazione) VALUES (2,5,'RSSANN62A41H501U','ROSSI ANNA')")

        ' The search passes the deceased found, in the columns of Successioni.RicercaIDDefunto.
        Dim defunti As DataTable = Nothing
        GALLAREX.Dichiarazioni.DB.ExecQry("SELECT IDDefunto AS iddefunto, Anno, CognomeDefunto, NomeDefunto FROM successionidefunti", defunti)
        Dim frm As New GALLAREX.frmSuccessioniEsportCSV With {.DatiExport = defunti}
        Assert.Equal(2, frm.EsportaDati(FileCsv))
        Dim righe = File.ReadAllLines(FileCsv)
        Assert.Contains("""CFDefunto""", righe(0))
        Assert.Contains("""Erede CFErede""", righe(0))
        Assert.Contains("""RSSLGI60A01H501U""", righe(1) & righe(2))
        Assert.All(righe.Skip(1), Sub(r) Assert.Contains("""RSSMRA30A01H501U""", r))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub EsportCSV_SenzaDatiNonScriveIlFile()
        ' The cross search passes its grid's source, Nothing before any search.
        Dim chiusi As New List(Of String)
        Dim frm As New GALLAREX.frmRicercaIncrociataEsportCSV With {.DatiExport = Nothing}
        frm.Show()
        frm.txtNomeFile.Text = FileCsv
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f IsNot frm Then chiusi.Add(f.Text) : f.Close()
                               Next
                           End Sub
        t.Start()
        frm.btnEsporta.PerformClick()
        t.Stop()
        Assert.Equal({"Attenzione"}, chiusi)
        Assert.False(File.Exists(FileCsv))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub RiepilogoAttivitaAnnualiUtente_ReportNellaFinestraReport()
        ' An activity of the administrator in March: its type gets a row of the per-user report.
        Esegui("INSERT INTO attivitatipi (idtipoattivita,descrizione,mnemonico) VALUES (90,'Verifica ICI','VICI')")
        Esegui("INSERT INTO attivita (idattivita,fidattivitatipo,fidutente,dataassegnazione,datascadenza,orepreviste,flagattivitamensile) " &
               "SELECT 900,90,idutente,'" & Date.Now.Year & "-03-02','" & Date.Now.Year & "-03-20',12,0 FROM utenti WHERE username='admin'")
        ' The offices' culture: the screen writes and reads its dates as dd/MM/yyyy.
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Dim frm As New GALLAREX.frmStatisticheRiepilogoAttivitaAnnuali
        frm.Show()
        frm.rdbCrystalReport.Checked = True
        frm.cmbAnno.Text = Date.Now.Year.ToString
        frm.cmbMeseInizio.SelectedIndex = 0
        frm.cmbMeseFine.SelectedIndex = 11
        frm.cbxSoloLavorate.Checked = True
        ' The only user, after the empty entry.
        frm.cmbFiltroUtente.SelectedIndex = 1
        ' frmReport is modal: a timer reads what it shows and closes it (and any message box).
        Dim dati As DataTable = Nothing
        Dim rpt As Object = Nothing
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f Is frm Then Continue For
                                   If TypeOf f Is GALLAREX.frmReport Then
                                       rpt = CType(f, GALLAREX.frmReport).Visualizzatore.ReportSource
                                       dati = CType(rpt, CrystalDecisions.CrystalReports.Engine.ReportDocument).Tables(0)
                                   End If
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        frm.btnSalva.PerformClick()
        t.Stop()
        Assert.IsType(Of GALLAREX.rptRiepilogoAttivitaAnnualiUtente)(rpt)
        Dim riga = dati.Rows.Cast(Of DataRow).Single()
        Assert.Contains("Verifica ICI", riga("DescrizioneAttivita").ToString)
        Assert.Equal(12, CDbl(riga("MarOre")))
        frm.Dispose()
        Threading.Thread.CurrentThread.CurrentCulture = cultura
    End Sub

    <Fact>
    Public Sub Locazioni_EsportazioneUnaRigaPerSoggetto()
        Esegui("INSERT INTO locazionicontrattitelematicidati (IDDati,Ufficio,Anno,Numero,ImportoCanone) VALUES (3,'T1A',2014,77,480000)")
        Esegui("INSERT INTO locazionicontrattitelematicisoggetti (IDSoggetto,fIDDati,ProgressivoSoggetto,TipoSoggetto,CodiceFiscale) VALUES (1,3,1,'A','RSSMRA80A01H501U')")
        Esegui("INSERT INTO locazionicontrattitelematicisoggetti (IDSoggetto,fIDDati,ProgressivoSoggetto,TipoSoggetto,CodiceFiscale) VALUES (2,3,2,'B','VRDLGU70B02F205X')")

        ' The search passes one row per contract: flow kind and IDDati (a telematic contract here).
        Dim contratti As New DataTable
        contratti.Columns.Add("DescFlusso") : contratti.Columns.Add("TipoFlusso") : contratti.Columns.Add("IDDati")
        contratti.Rows.Add("LT", "1", "3")
        Dim frm As New GALLAREX.frmLocazioniEsportCSV With {.DatiExport = contratti}
        Assert.Equal(2, frm.EsportaDati(FileCsv))
        Dim righe = File.ReadAllLines(FileCsv)
        Assert.StartsWith("""Flusso"";""Ufficio""", righe(0))
        Assert.Contains("""Soggetto CodiceFiscale""", righe(0))
        Assert.All(righe.Skip(1), Sub(r) Assert.StartsWith("""LT"";""T1A""", r))
        Assert.Contains("""VRDLGU70B02F205X""", righe(2))
        frm.Dispose()
    End Sub

    ''' <summary>The cross search of a tax code as the user runs it (with a registry year, including the household members); the message boxes it shows are closed and their titles kept.</summary>
    Friend Shared Function RicercaIncrociata(cf As String, messaggi As List(Of String), Optional annoAnagrafe As String = "") As GALLAREX.frmRicercaIncrociata
        Dim frm As New GALLAREX.frmRicercaIncrociata
        frm.Show()
        frm.txtRCFFiltroCodiceFiscalePIVA.Text = cf
        frm.chkRCFIncludiMembriNucleoFamiliare.Checked = annoAnagrafe <> ""
        frm.txtRCFFiltroAnnoAnagrafe.Text = annoAnagrafe
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f IsNot frm Then messaggi.Add(f.Text) : f.Close()
                               Next
                           End Sub
        t.Start()
        frm.btnCerca.PerformClick()
        Programma.Attendi(Function() Not frm.bckRicercaCodiceFiscale.IsBusy)
        Application.DoEvents()
        t.Stop()
        Return frm
    End Function

    ''' <summary>An electricity supply and a water supply whose spending is blank (as the water imports keep it) are both listed.</summary>
    <Fact>
    Public Sub RicercaIncrociata_UtenzaElettricaEIdricaSenzaSpesa()
        Esegui("INSERT INTO utenzeelettriche (IDUtenzaElettrica,fIDUtenzaElettricaImport,AnnoRiferimento,CodiceFiscaleTitolare,SpesaConsumo,KWhFatturati) VALUES (1,1,2015,'CNTFNC55E05F205W',123.5,2500)")
        Esegui("INSERT INTO utenzeacqua (IDUtenzaAcqua,fIDImport,AnnoRiferimento,CodiceFiscaleTitolare) VALUES (1,1,2016,'CNTFNC55E05F205W')")
        Dim messaggi As New List(Of String)
        Dim frm = RicercaIncrociata("CNTFNC55E05F205W", messaggi)
        Assert.Empty(messaggi)
        Assert.Equal({"I", "E"}, frm.grdUtenze.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("T").Value.ToString()))
        Assert.Equal("2", frm.lblContUtenze.Text)
        frm.Dispose()
    End Sub

    ''' <summary>The household option: the taxpayer's lease is listed beside the registry rows of a member who has no lease.</summary>
    <Fact>
    Public Sub RicercaIncrociata_NucleoFamiliareConLocazioneDelContribuente()
        Esegui("INSERT INTO locazioniimport (IDImport,fIDLocazioniTipoImport) VALUES (1,1)")
        Esegui("INSERT INTO locazionicontrattitelematicidati (IDDati,fIDImport,Anno,Numero,ImportoCanone) VALUES (3,1,2014,77,480000)")
        Esegui("INSERT INTO locazionicontrattitelematicisoggetti (IDSoggetto,fIDDati,ProgressivoSoggetto,TipoSoggetto,CodiceFiscale) VALUES (1,3,1,'A','CNTFNC55E05F205W')")
        Esegui("INSERT INTO ENT_AnagrafeResidenti (ANA_ANNO_ANAGRAFICA,ANA_NUM_FAM,ANA_COD_FIS,ANA_COGNOME,ANA_NOME) VALUES (2014,40,'CNTFNC55E05F205W','CONTI','FRANCO')")
        Esegui("INSERT INTO ENT_AnagrafeResidenti (ANA_ANNO_ANAGRAFICA,ANA_NUM_FAM,ANA_COD_FIS,ANA_COGNOME,ANA_NOME) VALUES (2014,40,'CNTMRA60A41F205X','CONTI','MARIA')")
        Dim messaggi As New List(Of String)
        Dim frm = RicercaIncrociata("CNTFNC55E05F205W", messaggi, "2014")
        Assert.Empty(messaggi)
        Assert.Equal(4800.0, CDbl(frm.grdLocazioni.Rows.Cast(Of DataGridViewRow).Single().Cells("ImpCanone").Value))
        Assert.Equal({"CNTFNC55E05F205W", "CNTMRA60A41F205X"}, frm.grdAnagrafe.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ANA_COD_FIS").Value.ToString()).OrderBy(Function(c) c))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' A taxpayer with an ICI variation (a building bought, 10/200/3) in Leggi ICI's database as its template makes it,
    ''' named in the products' connections: the cross search lists the ICI row and the registry section searched after
    ''' it; "Ricerca dati incrociati" by the cadastral identifier finds the ICI row too.
    ''' </summary>
    <Fact>
    Public Sub RicercaIncrociata_VariazioneICINelDatabaseDiLeggiICI()
        CreaDatabaseDiLeggiICI({"INSERT INTO DatiGenerali VALUES (1,'H501','01012012','31122012','','')",
                                "INSERT INTO Nota VALUES (1,1,'T','1001','1','2012-03-15','15032012','15032012','15032012','R1001','1')",
                                "INSERT INTO trascrizione VALUES (1,1,'','',1)", "INSERT INTO Rogante VALUES (1,1,'BNCGPP50A01H501A','BIANCHI GIUSEPPE','H501')",
                                "INSERT INTO variazione VALUES (1,1,1)", "INSERT INTO Soggetti VALUES (1,1,1)", "INSERT INTO Soggetto VALUES (1,1,1)",
                                "INSERT INTO PersonaFisica VALUES (1,1,'CNTFNC55E05F205W','CONTI','FRANCO','1','05051955','F205')",
                                "INSERT INTO datiTitolarita VALUES (1,1,1)", "INSERT INTO Titolarita VALUES (1,1,'1',1)",
                                "INSERT INTO Acquisizione VALUES (1,1,'1','1000','1','P')", "INSERT INTO immobili VALUES (1,1,1)",
                                "INSERT INTO Fabbricato VALUES (1,1,'1','','1','','',1)",
                                "INSERT INTO Classamento (IDImport,Categoria,RenditaEuro,Fabbricato_Id) VALUES (1,'A02','52000',1)",
                                "INSERT INTO identificativi VALUES (1,1,1)",
                                "INSERT INTO IdentificativoDefinitivo (IDImport,identificativi_Id,Foglio,Numero,denominatore,Subalterno) VALUES (1,1,'10','200','0','3')",
                                "INSERT INTO UbicazioneCatasto (IDImport,Fabbricato_Id,toponimo,indirizzo,civico1) VALUES (1,1,'1','APPIA','5')"})
        Esegui("INSERT INTO ENT_AnagrafeResidenti (ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME) VALUES (2014,'CNTFNC55E05F205W','CONTI','FRANCO')")

        Dim messaggi As New List(Of String)
        Dim frm = RicercaIncrociata("CNTFNC55E05F205W", messaggi)
        Assert.Empty(messaggi)
        Dim riga = frm.grdIci.Rows.Cast(Of DataGridViewRow).Single()
        Assert.Equal({"10", "200", "3", "CONTI FRANCO"}, {"Foglio", "Numero", "Subalterno", "Denominazione"}.Select(Function(c) riga.Cells(c).Value.ToString()))
        Assert.Equal({"1", "1"}, {frm.lblContVariazioniICI.Text, frm.lblContAnagrafe.Text})

        frm.tabcRicercaIncrociata.SelectedTab = frm.tabpRicercaDatiIncrociati
        frm.txtRDIFiltroFoglio.Text = "10"
        frm.txtRDIFiltroNumero.Text = "200"
        frm.btnCercaIncrociata.PerformClick()
        Programma.Attendi(Function() frm.btnCercaIncrociata.Enabled)
        Dim incrocio = frm.grdRisultati.Rows.Cast(Of DataGridViewRow).Single()
        Assert.Equal({"CNTFNC55E05F205W", "1"}, {incrocio.Cells("CFPIVA").Value.ToString(), incrocio.Cells("NumeroICI").Value.ToString()})
        frm.Dispose()
    End Sub

    ''' <summary>Leggi ICI's database made from its template with these rows, named in the products' connections.</summary>
    Private Shared Sub CreaDatabaseDiLeggiICI(righe As String())
        Dim cartella = LicenseManager.Percorsi.CartellaProgramma
        Dim ici = Programma.CreaDaModello(Path.Combine(cartella, "Database", "ICI.db"), "ICI.sql")
        For Each istruzione In righe
            Assert.Equal(1, ici.ExecQry(istruzione))
        Next
        File.WriteAllText(Path.Combine(cartella, "Prodotti.ini"), "ICI.Database=" & ici.DatabaseName)
        LicenseManager.ProductSettings.Ricarica()
    End Sub

    ''' <summary>
    ''' A building in sezione urbana B, 7/89, kept in Leggi ICI's database as its flow import keeps a building's
    ''' section (IdentificativoDefinitivo.sezioneUrbana): "Ricerca dati incrociati" with Sezione B, Foglio 7, Numero 89 lists its ICI row.
    ''' </summary>
    <Fact>
    Public Sub RicercaIncrociata_SezioneUrbanaDiUnFabbricatoDiLeggiICI()
        CreaDatabaseDiLeggiICI({"INSERT INTO variazione VALUES (1,1,1)", "INSERT INTO Soggetti VALUES (1,1,1)", "INSERT INTO Soggetto VALUES (1,1,1)",
                                "INSERT INTO PersonaFisica VALUES (1,1,'CNTFNC55E05F205W','CONTI','FRANCO','1','05051955','F205')",
                                "INSERT INTO immobili VALUES (1,1,1)", "INSERT INTO Fabbricato VALUES (1,1,'1','','1','','',1)", "INSERT INTO identificativi VALUES (1,1,1)",
                                "INSERT INTO IdentificativoDefinitivo (IDImport,identificativi_Id,sezioneUrbana,Foglio,Numero,Subalterno) VALUES (1,1,'B','7','89','4')",
                                "INSERT INTO UbicazioneCatasto (IDImport,Fabbricato_Id,toponimo,indirizzo,civico1) VALUES (1,1,'1','APPIA','5')"})
        Dim frm As New GALLAREX.frmRicercaIncrociata
        frm.Show()
        frm.tabcRicercaIncrociata.SelectedTab = frm.tabpRicercaDatiIncrociati
        frm.txtRDIFiltroSezione.Text = "B"
        frm.txtRDIFiltroFoglio.Text = "7"
        frm.txtRDIFiltroNumero.Text = "89"
        frm.btnCercaIncrociata.PerformClick()
        Programma.Attendi(Function() frm.btnCercaIncrociata.Enabled)
        Dim incrocio = frm.grdRisultati.Rows.Cast(Of DataGridViewRow).Single()
        Assert.Equal({"B", "CNTFNC55E05F205W", "1"}, {"Sezione", "CFPIVA", "NumeroICI"}.Select(Function(c) incrocio.Cells(c).Value.ToString()))
        frm.Dispose()
    End Sub

    ''' <summary>Each section's counter gives the rows it lists (a lease and a registry entry here).</summary>
    <Fact>
    Public Sub RicercaIncrociata_ContatoriDelleSezioni()
        Esegui("INSERT INTO locazioniimport (IDImport,fIDLocazioniTipoImport) VALUES (1,1)")
        Esegui("INSERT INTO locazionicontrattitelematicidati (IDDati,fIDImport,Anno,Numero,ImportoCanone) VALUES (3,1,2014,77,480000)")
        Esegui("INSERT INTO locazionicontrattitelematicisoggetti (IDSoggetto,fIDDati,ProgressivoSoggetto,TipoSoggetto,CodiceFiscale) VALUES (1,3,1,'A','CNTFNC55E05F205W')")
        Esegui("INSERT INTO ENT_AnagrafeResidenti (ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME) VALUES (2014,'CNTFNC55E05F205W','CONTI','FRANCO')")
        Dim frm = RicercaIncrociata("CNTFNC55E05F205W", New List(Of String))
        Assert.Equal({"1", "1"}, {frm.lblContLocazioni.Text, frm.lblContAnagrafe.Text})
        frm.Dispose()
    End Sub

    ''' <summary>After a search on "Ricerca dati incrociati" the first tab keeps its sections, and ICI and Redditi scroll into its visible area.</summary>
    <Fact>
    Public Sub RicercaIncrociata_SezioniVisibiliDopoLaRicercaDatiIncrociati()
        Esegui("INSERT INTO ENT_AnagrafeResidenti (ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_COGNOME,ANA_NOME) VALUES (2014,'CNTFNC55E05F205W','CONTI','FRANCO')")
        Dim frm = RicercaIncrociata("CNTFNC55E05F205W", New List(Of String))
        frm.tabcRicercaIncrociata.SelectedTab = frm.tabpRicercaDatiIncrociati
        frm.txtRDIFiltroDenominazione.Text = "CONTI"
        frm.btnCercaIncrociata.PerformClick()
        Programma.Attendi(Function() frm.btnCercaIncrociata.Enabled)
        Assert.Equal(1, frm.grdRisultati.Rows.Count)
        frm.tabcRicercaIncrociata.SelectedTab = frm.tabpRicercaCodiceFiscale
        Dim pagina = frm.tabpRicercaCodiceFiscale
        For Each sezione In {frm.grdIci, frm.grdRedditi}
            frm.pnlIncrocioBancheDati.ScrollControlIntoView(sezione)
            Assert.True(sezione.Visible, sezione.Name)
            Assert.True(pagina.ClientRectangle.Contains(pagina.RectangleToClient(sezione.RectangleToScreen(sezione.ClientRectangle))), sezione.Name)
        Next
        frm.Dispose()
    End Sub

    ''' <summary>"Ricerca dati incrociati" with three filters filled (name, address, cadastral data): refused, as one filter at a time is allowed.</summary>
    <Fact>
    Public Sub RicercaIncrociata_TreFiltriDatiIncrociatiRifiutati()
        Dim frm As New GALLAREX.frmRicercaIncrociata
        frm.Show()
        frm.tabcRicercaIncrociata.SelectedTab = frm.tabpRicercaDatiIncrociati
        frm.txtRDIFiltroDenominazione.Text = "CONTI"
        frm.txtRDIFiltroIndirizzo.Text = "APPIA"
        frm.txtRDIFiltroFoglio.Text = "10"
        Dim messaggi As New List(Of String)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f IsNot frm Then messaggi.Add(f.Text) : f.Close()
                               Next
                           End Sub
        t.Start()
        frm.btnCercaIncrociata.PerformClick()
        Programma.Attendi(Function() frm.btnCercaIncrociata.Enabled)
        t.Stop()
        Assert.Equal({"Attenzione"}, messaggi)
        Assert.Null(frm.grdRisultati.DataSource)
        frm.Dispose()
    End Sub

    ''' <summary>The income summary of the returns keeps the 730 total-income row (PL014001) with the other income codes.</summary>
    <Fact>
    Public Sub RedditiSintetiche_RiepilogoTieneIlRedditoComplessivo730()
        Dim tbl As New DataTable
        tbl.Columns.Add("Anno")
        tbl.Columns.Add("CodiceQuadro")
        tbl.Rows.Add("2014", "PL014001")
        tbl.Rows.Add("2010", "PL014001")
        tbl.Rows.Add("2014", "XX000000")
        GALLAREX.DichiarazioniRedditiSintetiche.FiltroRedditiPerRiepilogo(tbl)
        Assert.Equal({"2010", "2014"}, tbl.Rows.Cast(Of DataRow).Select(Function(r) r("Anno").ToString()).ToArray())
    End Sub

    ''' <summary>Two returns of one declarant with a withholding-agent code padded with spaces: only the latest is kept.</summary>
    <Fact>
    Public Sub RedditiSintetiche_UltimaDichiarazioneConSostitutoConSpazi()
        Dim tbl As New DataTable
        For Each colonna In {"CodiceFiscaleDichiarante", "CodiceFiscaleSostituto", "IdentificativoTelematico"}
            tbl.Columns.Add(colonna)
        Next
        tbl.Rows.Add("RSSMRA80A01H501U", "01234567890  ", "A1")
        tbl.Rows.Add("RSSMRA80A01H501U", "01234567890  ", "A2")
        GALLAREX.DichiarazioniRedditiSintetiche.OttieniRedditiUltimeDichiarazioni(tbl, False)
        Assert.Equal({"A2"}, tbl.Rows.Cast(Of DataRow).Select(Function(r) r("IdentificativoTelematico").ToString()).ToArray())
    End Sub

End Class
