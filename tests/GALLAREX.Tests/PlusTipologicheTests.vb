Imports Xunit

''' <summary>
''' Funzionalità Plus > Tipologiche (benefits) and the summary of the internal banks, from the main window of
''' the Enterprise edition (one start for the class).
''' </summary>
Public Class PlusTipologicheTests
    Implements IClassFixture(Of ProgrammaEnterprise)

    Private ReadOnly P As ProgrammaEnterprise

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
    End Sub

    ''' <summary>
    ''' A reason of benefit, refused without a name, then saved under a code of its own (after reasons 9 and 10);
    ''' its yearly amounts (2017: 20-120, contribution 60) and its requirements of 2016 (the equivalence scale
    ''' ticked) saved on their tabs, then found again as the tabs reload for the reason; the yearly amount,
    ''' saved with the percentage empty, then deleted.
    ''' </summary>
    <Fact>
    Public Sub AgevolazioniMotivazioni_NuovaMotivazione()
        Programma.Esegui("INSERT INTO ENT_AgevolazioniMotivazioni (IDAgevolazioneMotivazione, DescrizioneAgevolazioneMotivazione) VALUES (9, 'Bonus sociale')")
        Programma.Esegui("INSERT INTO ENT_AgevolazioniMotivazioni (IDAgevolazioneMotivazione, DescrizioneAgevolazioneMotivazione) VALUES (10, 'Bonus affitti')")
        Dim righe As New List(Of String)
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioniMotivazioni)(P.Principale.btnEnterpriseAgevolazioniMotivazioni,
            Sub(f)
                f.btnNuovoMotivazioni.PerformClick()
                f.btnSalvaMotivazioni.PerformClick()
                f.txtNomeMotivazione.Text = "Esenzione TARI nuclei ISEE bassi"
                f.btnSalvaMotivazioni.PerformClick()
                f.dgvMotivazione.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("DescrizioneAgevolazioneMotivazione").Value.ToString().StartsWith("Esenzione TARI")).Selected = True
                f.tabTributiAtti.SelectedTab = f.tabpImportiAnnui
                f.btnNuovoImportoAnnuo.PerformClick()
                f.txtAnno.Text = "2017"
                f.txtImportoMinimo.Text = "20"
                f.txtImporto.Text = "120"
                f.txtContributo.Text = "60"
                f.btnSalvaImportoAnnuo.PerformClick()
                f.tabTributiAtti.SelectedTab = f.tabpRequisitiControllare
                f.btnMotivReqAnnNuovo.PerformClick()
                f.txtMotivazioneRAAnno.Text = "2016"
                ' The list of requirements clicked (the year box left), the scale ticked.
                f.grdMotivazioneRADettaglio.Focus()
                CType(f.grdMotivazioneRADettaglio.DataSource, DataTable).Select("IDRequisitoAbilitato=14").Single()("Selezionato") = "S"
                f.btnMotivReqAnnSalva.PerformClick()
                ' Back to the reasons, then each tab opened again for the same reason.
                f.tabTributiAtti.SelectedTab = f.tabpMotivazioni
                f.tabTributiAtti.SelectedTab = f.tabpImportiAnnui
                righe.AddRange(f.dgvMotivazioneIA.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Concat(r.Cells("Anno").Value, " ", r.Cells("ImportoMin").Value, "-", r.Cells("Importo").Value, " ", r.Cells("Contributo").Value)))
                f.dgvMotivazioneIA.Rows(0).Selected = True
                f.btnEliminaImportoAnnuo.PerformClick()
                f.tabTributiAtti.SelectedTab = f.tabpRequisitiControllare
                righe.AddRange(f.grdMotivazioneRA.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Concat(r.Cells("Anno").Value, ": ", r.Cells("NumeroRequisitiAbilitati").Value)))
            End Sub)
        Assert.Equal({"Attenzione: Inserire il nome della motivazione", "Attenzione: Eliminare l'elemento selezionato?"}, P.Messaggi)
        Assert.Equal({"2017 20-120 60", "2016: 1"}, righe)
        Assert.Empty(Programma.Leggi("SELECT * FROM ENT_AgevolazioniMotivazioniImportoAnno WHERE Anno=2017"))
        Assert.Equal(0, CInt(Programma.Leggi("SELECT COUNT(*) - COUNT(DISTINCT IDAgevolazioneMotivazione) FROM ENT_AgevolazioniMotivazioni").Single()(0)))
    End Sub

    ''' <summary>An outcome of the requests, refused without a description, then saved.</summary>
    <Fact>
    Public Sub AgevolazioniEsiti_NuovoEsito()
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioniEsiti)(P.Principale.btnEnterpriseAgevolazioniEsiti,
            Sub(f)
                f.btnNuovo.PerformClick()
                f.btnSalva.PerformClick()
                f.txtDescrizione.Text = "Accolta"
                f.btnSalva.PerformClick()
            End Sub)
        Assert.Equal({"Attenzione: Inserire la descrizione per il settore"}, P.Messaggi)
        Assert.Single(Programma.Leggi("SELECT IDAgevolazioneEsito FROM ENT_AgevolazioniEsiti WHERE DescrizioneAgevolazioneEsito='Accolta'"))
    End Sub

    ''' <summary>The control parameters of a year and reason, refused without the year, then saved.</summary>
    <Fact>
    Public Sub AgevolazioniParametri_NuoviParametri()
        Programma.Esegui("INSERT INTO ENT_AgevolazioniMotivazioni (IDAgevolazioneMotivazione, DescrizioneAgevolazioneMotivazione) VALUES (50, 'Bonus idrico')")
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioniParametriControlloRequisiti)(P.Principale.btnEnterpriseAgevolazioniParametriControllo,
            Sub(f)
                f.btnNuovo.PerformClick()
                f.btnSalva.PerformClick()
                f.txtAnnoRiferimento.Text = "2016"
                f.cmbMotivazione.SelectedIndex = f.cmbMotivazione.FindStringExact("Bonus idrico")
                f.txtAnnoVerificaNucleoFamiliare.Text = "2015"
                f.txtAnnoAnagrafeResidentiConfront.Text = "2014"
                f.txtAnnoVerificaDichiarazioniRedditi.Text = "2015"
                f.txtDetrMaxLocaz.Text = "7000"
                f.btnSalva.PerformClick()
            End Sub)
        Assert.Equal({"Attenzione: Inserire l'anno di riferimento"}, P.Messaggi)
        Dim parametri = Programma.Leggi("SELECT AnnoVerificaNucleoFamiliare, DetrazioneMassimaLocazioni FROM ENT_AgevolazioniParametriControlloRequisiti WHERE AnnoRiferimento=2016 AND fIDAgevolazioneMotivazione=50").Single()
        Assert.Equal(2015, CInt(parametri(0)))
        Assert.Equal(7000, CDbl(parametri(1)))
    End Sub

    ''' <summary>A reason of benefit associated with a profile by ticking it.</summary>
    <Fact>
    Public Sub AgevolazioniProfiliMotivazioni_AssociazioneSalvata()
        Programma.Esegui("INSERT INTO ENT_AgevolazioniMotivazioni (IDAgevolazioneMotivazione, DescrizioneAgevolazioneMotivazione) VALUES (51, 'Bonus gas')")
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioniProfiliMotivazioni)(P.Principale.mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni,
            Sub(f)
                f.grdProfili.Rows(0).Selected = True
                Dim riga = f.grdMotivazioniProfilo.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("IDAgevolazioneMotivazione").Value.ToString() = "51")
                riga.Cells("Selezionato").Value = "S"
            End Sub)
        Assert.Equal(0, CInt(Programma.Leggi("SELECT fIDProfilo FROM AgevolazioniProfiliMotivazioni WHERE fIDMotivazione=51").Single()(0)))
    End Sub

    ''' <summary>The internal banks counted per year; the management data of the TARSU deleted after a confirmation.</summary>
    <Fact>
    Public Sub RiepilogoBancheDatiInterne_EliminaDatiTarsu()
        Programma.Esegui("INSERT INTO ENT_TARSUDenunce (NumeroDenuncia, AnnoDenuncia, CodiceContribuenteTARSU) VALUES (10, 2015, 1)")
        P.Apri(Of GALLAREX.frmEnterpriseRiepilogoFlussiBancheDatiInterne)(P.Principale.RiepilogoFlussiBancheDatiInterneToolStripMenuItem,
            Sub(f)
                P.Risposta = "No"
                f.btnEliminaDatiGestionaleTarsu.PerformClick()
                Assert.Single(Programma.Leggi("SELECT NumeroDenuncia FROM ENT_TARSUDenunce"))
                P.Risposta = "Yes"
                f.btnEliminaDatiGestionaleTarsu.PerformClick()
            End Sub)
        Assert.Empty(Programma.Leggi("SELECT NumeroDenuncia FROM ENT_TARSUDenunce"))
    End Sub

End Class
