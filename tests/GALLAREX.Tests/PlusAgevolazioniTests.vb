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
    ''' 119: a request refused without its protocol, then saved; its ISEE computed from the declared values
    ''' (ISR 20.000 + 20% of ISP 10.000 = ISE 22.000, over a scale of 2 = 11.000).
    ''' </summary>
    <Fact>
    Public Sub Richieste_NuovaDomandaEIseeCalcolato()
        Programma.Esegui("INSERT INTO ENT_AgevolazioniMotivazioni (IDAgevolazioneMotivazione, DescrizioneAgevolazioneMotivazione) VALUES (60, 'Bonus TARI')")
        Dim isee As String = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioni)(P.Principale.mnuGallarexPlusAgevolazioni,
            Sub(f)
                f.CrudContainer1.btnNuovo.PerformClick()
                f.txtCodiceFiscale.Text = "RSSMRA80A01H501U"
                f.txtCognome.Text = "ROSSI"
                f.CrudContainer1.btnSalva.PerformClick()
                f.txtNumProtocollo.Text = "P-12"
                f.cmbMotivazione.SelectedIndex = f.cmbMotivazione.FindStringExact("Bonus TARI")
                f.CrudContainer1.btnSalva.PerformClick()
                f.txtCSRedditi.Text = "20000"
                f.txtCSPatrMobil.Text = "10000"
                f.txtCSScalaEquivalenza.Text = "2"
                f.CalcolaCsISEE()
                isee = f.txtCSISEE.Text
            End Sub)
        Assert.Equal({"Attenzione: Digitare il numero di protocollo"}, P.Messaggi)
        Dim domanda = Programma.Leggi("SELECT Cognome, fIDAgevolazioneMotivazione FROM ENT_AgevolazioniRichieste WHERE CodiceFiscale='RSSMRA80A01H501U'").Single()
        Assert.Equal("ROSSI", domanda(0))
        Assert.Equal(60, CInt(domanda(1)))
        Assert.Equal(11000, CDbl(isee.Replace(".", "")))
    End Sub

End Class
