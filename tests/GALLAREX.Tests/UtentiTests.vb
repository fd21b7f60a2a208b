' Each test drives one window of the Utenti menu on a shared ProgrammaEnterprise fixture, then
' checks the utenti, profili and log data it left behind. Warnings are gathered in P.Messaggi and
' cleared per test. P.Risposta chooses the answer to confirmation boxes. The password test checks
' its result through GALLAREX.Sicurezza.Accedi, the same check a login uses. Rows added by one
' test stay in the database for the tests that run after it.
Imports Xunit

''' <summary>
''' The Utenti menu, from the main window of the Enterprise edition (one start for the class): its windows
''' work on the Enterprise database, where the login reads the users.
''' </summary>
Public Class UtentiTests
    Implements IClassFixture(Of ProgrammaEnterprise)

    Private ReadOnly P As ProgrammaEnterprise

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        ' Cleared so that each test's warning check covers only its own steps.
        P.Messaggi.Clear()
    End Sub

    ''' <summary>A new user, refused without a role, then saved.</summary>
    <Fact>
    Public Sub GestioneUtenti_NuovoUtente()
        P.Apri(Of GALLAREX.frmUtente)(P.Principale.mnuUtentiGestioneUtenti,
            Sub(f)
                f.crud.btnNuovo.PerformClick()
                f.txtDenominazione.Text = "Luigi Bianchi"
                f.txtCognome.Text = "Bianchi"
                f.txtNome.Text = "Luigi"
                f.rdbInterno.Checked = True
                f.txtUsername.Text = "lbianchi"
                f.txtPassword.Text = "pw1"
                f.txtConfermaPassword.Text = "pw1"
                ' Saved before a profile is chosen, which produces the one expected warning; the
                ' profile is set and the form saved again.
                f.crud.btnSalva.PerformClick()
                f.cmbProfilo.SelectedIndex = f.cmbProfilo.FindStringExact("Amministratore")
                f.crud.btnSalva.PerformClick()
            End Sub)
        Assert.Equal({"Attenzione: Selezionare un ruolo per l'utente"}, P.Messaggi)
        ' The column is read directly, so this holds only while the password is stored exactly as
        ' it was typed.
        Assert.Equal("pw1", Programma.Leggi("SELECT password FROM utenti WHERE username='lbianchi'").Single()(0))
    End Sub

    ''' <summary>A new user's municipality from the picker, its name search narrowed to the province of Varese.</summary>
    <Fact>
    Public Sub GestioneUtenti_ComuneSceltoPerProvincia()
        ' The counters start at 0 and the list starts empty, so if the picker never opens, the
        ' assertions below fail instead of passing on leftover values.
        Dim province = 0, tutti = 0, comuni As New List(Of String)
        P.Apri(Of GALLAREX.frmUtente)(P.Principale.mnuUtentiGestioneUtenti,
            Sub(f)
                f.crud.btnNuovo.PerformClick()
                ' The picker is opened by the nested Apri from the Sfoglia button and handled
                ' inside the outer steps, so the municipality is chosen before the user's other
                ' fields are filled.
                P.Apri(Of GALLAREX.frmComuni)(Sub() f.cntComune.btnSfoglia.PerformClick(),
                    Sub(c)
                        province = c.cmbProvincia.Items.Count
                        c.txtNomeComune.Text = "gall"
                        ' The row count is taken after the name filter but before the province
                        ' narrows it; this gives 26.
                        tutti = c.dgvComuni.Rows.Count
                        c.cmbProvincia.SelectedIndex = c.cmbProvincia.FindStringExact("Varese")
                        ' Cells 1 and 2 are joined to give the name and the province code, for
                        ' example "Gallarate VA".
                        comuni.AddRange(c.dgvComuni.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value.ToString() & " " & r.Cells(2).Value.ToString()))
                        c.btnSeleziona.PerformClick()
                    End Sub)
                f.txtDenominazione.Text = "Anna Neri"
                f.txtCognome.Text = "Neri"
                f.txtNome.Text = "Anna"
                f.rdbInterno.Checked = True
                f.txtUsername.Text = "aneri"
                f.txtPassword.Text = "pw2"
                f.txtConfermaPassword.Text = "pw2"
                f.cmbProfilo.SelectedIndex = f.cmbProfilo.FindStringExact("Amministratore")
                f.crud.btnSalva.PerformClick()
            End Sub)
        ' The blank choice and the 107 provinces; 26 municipalities named so, two of them in Varese's.
        Assert.Equal({108, 26}, {province, tutti})
        Assert.Equal({"Gallarate VA", "Galliate Lombardo VA"}, comuni)
        ' The code is compared as a string, so its leading zeros must be kept by the save.
        Assert.Equal("012070", Programma.Leggi("SELECT fcodice_istat FROM utenti WHERE username='aneri'").Single()(0))
    End Sub

    ''' <summary>A profile with one function enabled.</summary>
    <Fact>
    Public Sub Profili_NuovoProfiloConUnaFunzione()
        P.Apri(Of GALLAREX.frmProfili)(P.Principale.mnuUtentiProfili,
            Sub(f)
                f.btnNuovo.PerformClick()
                f.txtDescrizione.Text = "Operatore"
                ' The function is moved from the disabled list to the enabled one before the save.
                f.lstFunzioniDisabilitate.SelectedIndex = f.lstFunzioniDisabilitate.FindStringExact("Statistiche")
                f.btnAbilita.PerformClick()
                f.btnSalva.PerformClick()
            End Sub)
        Dim profilo = Programma.Leggi("SELECT idprofilo FROM profili WHERE descrizione='Operatore'").Single()(0)
        ' The rows are mapped to their descriptions, so the check fails if any function other than
        ' Statistiche is linked to the profile.
        Assert.Equal({"Statistiche"}, Programma.Leggi("SELECT f.descrizione FROM profilifunzioni pf INNER JOIN funzioni f ON pf.fidfunzione=f.idfunzione WHERE pf.fidprofilo=" & profilo).Select(Function(r) r(0).ToString()))
    End Sub

    ''' <summary>The password changed where the next login reads it (a wrong current password is refused).</summary>
    <Fact>
    Public Sub CambioPassword_LaNuovaPasswordValeAlLogin()
        P.Apri(Of GALLAREX.frmModificaPassword)(P.Principale.CambioPasswordToolStripMenuItem,
            Sub(f)
                ' The first confirm, with a wrong current password, gives the refusal. The second,
                ' with "admin", gives the success message, in that order.
                f.txtPasswordAttuale.Text = "sbagliata"
                f.txtNuovaPassword.Text = "nuova1"
                f.txtConfermaPassword.Text = "nuova1"
                f.btnConferma.PerformClick()
                f.txtPasswordAttuale.Text = "admin"
                f.btnConferma.PerformClick()
            End Sub)
        Assert.Equal({"Attenzione: La password attuale non è corretta", "Cambio password: Password modificata"}, P.Messaggi)
        Assert.Equal(GALLAREX.Sicurezza.EsitoAccesso.Effettuato, GALLAREX.Sicurezza.Accedi("admin", "nuova1"))
        ' This runs after the asserts, which must see "nuova1". The fixture outlives the test, so
        ' later logins as admin depend on what this call leaves.
        GALLAREX.Sicurezza.ModificaPassword("admin")
    End Sub

    ''' <summary>A user's password set back to the username (after a first "No").</summary>
    <Fact>
    Public Sub ResetPassword_PasswordUgualeAllUsername()
        Programma.Esegui("INSERT INTO utenti (idutente, username, password, denominazione, cognome, nome, fidprofilo, bloccato) VALUES (7, 'mverdi', 'dimenticata', 'Maria Verdi', 'Verdi', 'Maria', 0, 0)")
        P.Apri(Of GALLAREX.frmResetPassword)(P.Principale.ResetPasswordUtenteToolStripMenuItem,
            Sub(f)
                f.txtCercaCognome.Text = "Verdi"
                f.btnCerca.PerformClick()
                f.dgvAnagrafiche.Rows(0).Selected = True
                ' Risposta is set before each click because it decides the answer to the
                ' confirmation. The check inside the steps proves that "No" left the row unchanged
                ' before "Yes" is tried.
                P.Risposta = "No"
                f.btnResetPassword.PerformClick()
                Assert.Equal("dimenticata", Programma.Leggi("SELECT password FROM utenti WHERE idutente=7").Single()(0))
                P.Risposta = "Yes"
                f.btnResetPassword.PerformClick()
            End Sub)
        Assert.Equal("mverdi", Programma.Leggi("SELECT password FROM utenti WHERE idutente=7").Single()(0))
    End Sub

    ''' <summary>The log of a user's operations, by user and operation (a wrong date is refused).</summary>
    <Fact>
    Public Sub LogUtenti_OperazioniDellUtente()
        ' The log row is written directly so that the search has a known operation text, which "di
        ' prova" matches in part.
        GALLAREX.Log.Registra("Visualizzate statistiche di prova", "", "")
        ' Starting at -1 makes the count check fail if the steps never ran.
        Dim righe As Integer = -1
        P.Apri(Of GALLAREX.frmLogModifiche)(P.Principale.mnuUtentiLogUtenti,
            Sub(f)
                ' 31 February is not a valid date, so this search only produces the warning; the
                ' field is then emptied for the real search.
                f.txtDal.Text = "31/02/2026"
                f.btnCerca.PerformClick()
                f.txtDal.Text = ""
                f.txtUtente.Text = "Amministratore"
                f.txtOperazione.Text = "di prova"
                f.btnCerca.PerformClick()
                righe = f.grdLog.Rows.Count
                Assert.Equal("Visualizzate statistiche di prova", f.grdLog.Rows(0).Cells(2).Value.ToString())
            End Sub)
        Assert.Equal({"Attenzione: La data Dal non è valida"}, P.Messaggi)
        Assert.Equal(1, righe)
    End Sub

End Class
