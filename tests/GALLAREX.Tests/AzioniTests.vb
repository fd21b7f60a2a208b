' Drives the activity-management screen end to end through the shared Programma fixture, which
' xUnit creates once for the class and passes to the constructor. The test seeds a sector, an
' activity type and a second user with direct SQL, then opens frmAttivita from the main window's
' menu. It saves once with the required date empty, then fills the form, assigns the activity to
' user 2, hands it to user 1 and opens the change list from inside the first window's callback.
' The assertions then read back the shown messages, the stored activity and the change table.
Imports Xunit

''' <summary>Azioni > Gestione attività, from the main window (one start for the class).</summary>
Public Class AzioniTests
    Implements IClassFixture(Of Programma)

    Private ReadOnly P As Programma

    Public Sub New(programma As Programma)
        P = programma
    End Sub

    ''' <summary>An activity created as the officer, then handed to another user (the change is listed).</summary>
    <Fact>
    Public Sub GestioneAttivita_NuovaAttivitaECambioResponsabile()
        Programma.Esegui("INSERT INTO settori (idsettore, descrizione) VALUES (1, 'Tributi')")
        Programma.Esegui("INSERT INTO attivitatipi (idtipoattivita, descrizione, fidsettore, oredefault) VALUES (1, 'Verifica ICI', 1, 2)")
        Programma.Esegui("INSERT INTO utenti (idutente, username, password, denominazione, cognome, nome, fidprofilo, bloccato) VALUES (2, 'mrossi', 'x', 'Mario Rossi', 'Rossi', 'Mario', 0, 0)")
        Dim cambi As Integer = 0
        P.Apri(Of GALLAREX.frmAttivita)(P.Principale.mnuAzioniGestisciAttivita,
            Sub(f)
                f.TabControl1.SelectedIndex = 1
                f.btnNuovoFunzionario.PerformClick()
                ' The date it was taken in charge is required.
                f.btnSalvaFunzionario.PerformClick()
                f.txtDataPresaCarico.Text = "01/03/2026"
                ' The combo text joins the sector and type descriptions seeded above, so renaming
                ' either seed makes FindStringExact return -1 and leaves no activity selected.
                f.cmbAttivita.SelectedIndex = f.cmbAttivita.FindStringExact("Tributi - Verifica ICI")
                f.txtAnnoRiferimento.Text = "2026"
                f.cmbStatoAvanzamento.SelectedIndex = f.cmbStatoAvanzamento.FindStringExact("Assegnata")
                f.txtDataAssegnazione.Text = "02/03/2026"
                f.txtDataScadenza.Text = "30/04/2026"
                f.cntResponsabileProcedimento.SettaIdUtente("2")
                f.btnSalvaFunzionario.PerformClick()
                ' Handed to the administrator.
                f.btnModificaFunzionario.PerformClick()
                f.cntResponsabileProcedimento.SettaIdUtente("1")
                f.btnSalvaFunzionario.PerformClick()
                P.Apri(Of GALLAREX.frmCambiResponsabile)(Sub() f.btnCambiResponsabili.PerformClick(), Sub(l) cambi = l.grdCambi.Rows.Count)
            End Sub)
        Assert.Equal({"Attenzione: La data di presa in carico è un campo obbligatorio"}, P.Messaggi)
        Dim attivita = Programma.Leggi("SELECT fidutente, fidattivitastato, orepreviste FROM attivita").Single()
        Assert.Equal(1, CInt(attivita("fidutente")))
        Assert.Equal(200, CInt(attivita("fidattivitastato")))
        ' orepreviste is never typed into the form; the expected 2 is the oredefault of the seeded
        ' activity type.
        Assert.Equal(2, CInt(attivita("orepreviste")))
        ' The change table keeps the user the activity was handed away from, 2, while the activity
        ' itself now points at 1.
        Assert.Equal(2, CInt(Programma.Leggi("SELECT fidutente FROM attivitacambiresponsabile").Single()(0)))
        Assert.Equal(1, cambi)
    End Sub

End Class
