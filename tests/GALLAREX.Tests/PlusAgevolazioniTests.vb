Imports System.IO
Imports Xunit

''' <summary>
''' Funzionalità Plus > Agevolazioni/Esenzioni (benefit requests), from the main window of the Enterprise
''' edition (one start for the class).
''' </summary>
Public Class PlusAgevolazioniTests
    Implements IClassFixture(Of ProgrammaEnterprise)

    Private ReadOnly P As ProgrammaEnterprise

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
    End Sub

    ''' <summary>
    ''' A request refused without its protocol, then saved with the system's ISEE data (no CAF section):
    ''' ISR 18.000 + 20% of ISP 25.000 = ISE 23.000, over a scale of 1,57 = 14.649,68, on screen before SALVA
    ''' and as the saved request reloads; then its summary printed, with the household of the ISEE registry.
    ''' </summary>
    <Fact>
    Public Sub Richieste_NuovaDomandaEIseeCalcolato()
        Programma.Esegui("INSERT INTO ENT_AgevolazioniMotivazioni (IDAgevolazioneMotivazione, DescrizioneAgevolazioneMotivazione) VALUES (60, 'Bonus TARI')")
        ' The parameters of 2016 read the household in the ISEE registry, where the applicant is its head (101).
        Programma.Esegui("INSERT INTO ENT_AgevolazioniParametriControlloRequisiti (AnnoRiferimento, fIDAgevolazioneMotivazione, AnnoVerificaNucleoFamiliare, TipoAnagrafeResidenti) VALUES (2016, 60, 2016, 1)")
        Programma.Esegui("INSERT INTO ENT_AnagrafeISEE (ANA_ANNO_ANAGRAFICA, IdIndividuo, ANA_COD_FIS, ANA_COD_RELAZ_PAR) VALUES (2016, 1, 'RSSMRA80A01H501U', 101)")
        Dim isee As New List(Of String)
        Dim inizio = Date.Now
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioni)(P.Principale.mnuGallarexPlusAgevolazioni,
            Sub(f)
                f.CrudContainer1.btnNuovo.PerformClick()
                f.txtCodiceFiscale.Text = "RSSMRA80A01H501U"
                f.txtCognome.Text = "ROSSI"
                f.CrudContainer1.btnSalva.PerformClick()
                f.txtNumProtocollo.Text = "P-12"
                f.txtAnnoRiferimento.Text = "2016"
                f.cmbMotivazione.SelectedIndex = f.cmbMotivazione.FindStringExact("Bonus TARI")
                f.txtCSRedditi.Text = "18000"
                f.txtCSPatrMobil.Text = "25000"
                f.txtCSScalaEquivalenza.Text = "1,57"
                f.CalcolaCsISEE()
                isee.Add(f.txtCSISEE.Text)
                f.CrudContainer1.btnSalva.PerformClick()
                isee.Add(f.txtCSScalaEquivalenza.Text & " " & f.txtCSISEE.Text)
                f.btnStampa.PerformClick()
            End Sub)
        Assert.Equal("Attenzione: Digitare il numero di protocollo", P.Messaggi(0))
        Dim domanda = Programma.Leggi("SELECT Cognome, fIDAgevolazioneMotivazione FROM ENT_AgevolazioniRichieste WHERE CodiceFiscale='RSSMRA80A01H501U'").Single()
        Assert.Equal("ROSSI", domanda(0))
        Assert.Equal(60, CInt(domanda(1)))
        Assert.Equal({"14.649,68", "1,57 14.649,68"}, isee)
        ' The summary is written as a PDF in the temporary folder (then opened with the system's viewer, where there is one).
        Dim pdf = Directory.GetFiles(Path.GetTempPath(), "*.pdf").Where(Function(x) File.GetLastWriteTime(x) >= inizio).ToList()
        Assert.StartsWith("%PDF", File.ReadAllText(pdf.Single()))
    End Sub

End Class
