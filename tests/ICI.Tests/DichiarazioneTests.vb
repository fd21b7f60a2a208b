' Runs the 2012 declarations through the user interface. The constructor prepares a fresh
' temporary folder, imports the test flow, logs in as admin and keeps the main window in
' Principale, so every test starts from the flow's three holders. Dichiarazioni opens the
' declarations window and runs a test's steps on it, and Compila searches and compiles one tax
' code. DichiarazioneUtente stores a user declaration directly, without the window. The CSV and
' CNC exports run on background workers; AttendiMessaggio, or an inline loop, pumps messages until
' the closing message appears and the worker is idle.
Imports System.IO
Imports Xunit

''' <summary>
''' The ICI declarations of 2012 compiled from the flow of the tests (ROSSI MARIO buys half a flat,
''' with VERDI ANNA, and a parcel) and the user's own declarations: search, compile, save, delete,
''' validation and discard, print, PDF, CSV and the CNC layout, from the main window after login.
''' </summary>
Public Class DichiarazioneTests
    Implements IDisposable

    ''' <summary>
    ''' One random folder per test instance; the PDF, CSV and CNC outputs are written under it.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Set once in the constructor after login; tests that start from the main menu open their
    ''' windows through it.
    ''' </summary>
    Private ReadOnly Principale As ICI.frmMain

    Public Sub New()
        Ambiente.Prepara(Cartella)
        ' Importing before login gives each test the flow's declarations of 2012.
        ICI.ICIImport.EseguiImport(Ambiente.FlussoDiProva(Cartella))
        Ambiente.Accedi("admin")
        Principale = Ambiente.Principale()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Chiudi()
    End Sub

    ''' <summary>Dichiarazione ICI, then the user's steps on the declarations window.</summary>
    Private Sub Dichiarazioni(passi As Action(Of ICI.frmDichiarazioneICI))
        ' btnStampaDichiarazione on the main window opens frmDichiarazioneICI, and passi run on it
        ' while it is open.
        Ambiente.Apri(Of ICI.frmDichiarazioneICI)(Sub() Principale.btnStampaDichiarazione.PerformClick(), passi)
    End Sub

    ''' <summary>CERCA, then COMPILA on the declaration of the tax code.</summary>
    Private Shared Sub Compila(frm As ICI.frmDichiarazioneICI, codiceFiscale As String)
        ' The search uses whatever filters the window holds; the row is found through its
        ' CodiceFiscale column and selected before COMPILA loads that declaration into the wizard.
        Ambiente.Clic(frm.btnCercaIntestatario)
        Ambiente.Seleziona(frm.grdIntestatario, Ambiente.Riga(frm.grdIntestatario, "CodiceFiscale", codiceFiscale))
        Ambiente.Clic(frm.btnCompilaDichiarazione)
    End Sub

    ''' <summary>A user declaration of 2012 (BIANCHI MARIA, a flat she bought), as SALVA stores it.</summary>
    Private Shared Sub DichiarazioneUtente()
        ' The year is the string 2012, so the declaration shows up in searches of the year the
        ' window defaults to.
        Dim d As New ICI.Dichiarazione With {.AnnoDichiarazione = "2012"}
        With d.ContribuenteInfo
            .CodiceFiscale = "BNCMRA80M52D612Q"
            .Denominazione = "BIANCHI"
            .Nome = "MARIA"
            .DataNascita = "12/08/1980"
            .Sesso = "2"
            .PersonaFisica = True
        End With
        ' All values are passed as strings; the flags mark the flat as acquired and possessed.
        d.Immobili.Add(New ICI.Immobile With {.Lotto = "1", .FlagImmobile = "3", .Foglio = "5", .Particella = "99", .Subalterno = "2", .CategoriaQualita = "A02", .CategoriaQualitaCodice = "A02",
                                               .Valore = "50000", .Possesso = "100", .MesiPossesso = "12", .FlagAcquisto = True, .FlagPosseduto = True})
        ' Writes straight into the user declaration tables, bypassing the window, so the test
        ' starts with four declarations instead of three.
        d.InserisciDichiarazioneUtente()
    End Sub

    <Fact>
    Public Sub RicercaDelleDichiarazioniRipetuta()
        Dichiarazioni(Sub(frm)
                          Assert.Equal("2012", frm.cmbAnnoDichiarazione.Text)
                          Ambiente.Clic(frm.btnCercaIntestatario)
                          ' The unfiltered search lists the flow's three holders.
                          Assert.Equal(3, frm.grdIntestatario.Rows.Count)
                          ' A second search on the same window (with a filter).
                          frm.txtIntestatarioFiltroCognome.Text = "ROSSI"
                          Ambiente.Clic(frm.btnCercaIntestatario)
                          ' Repeating the search on the same window must replace the rows rather
                          ' than add to them, and must leave exactly one Validato column, not a
                          ' second copy.
                          Assert.Equal(1, frm.grdIntestatario.Rows.Count)
                          Assert.Equal(1, frm.grdIntestatario.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Name = "Validato"))
                          Assert.Equal("1 elementi visualizzati", frm.lblIntestatarioNumero.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub DichiarazioneUtenteSenzaFlagFraLeNonConvalidateENonScartate()
        DichiarazioneUtente()
        ' A declaration saved before its flags were filled in (a database of an earlier version): both are empty.
        ICI.Dichiarazioni.DB.ExecQry("UPDATE DichiarazioniUtente SET Convalidata=NULL, Scartata=NULL")
        Dichiarazioni(Sub(frm)
                          ' Index 2 in both filter combos lists declarations neither validated nor
                          ' discarded; the user's one is listed only if its NULL flags count as
                          ' not set, giving four rows.
                          frm.cmbFiltroConvalida.SelectedIndex = 2
                          frm.cmbFiltroScartato.SelectedIndex = 2
                          Ambiente.Clic(frm.btnCercaIntestatario)
                          ' The three originals and the user's declaration: none validated or discarded.
                          Assert.Equal(4, frm.grdIntestatario.Rows.Count)
                      End Sub)
    End Sub

    <Fact>
    Public Sub CompilaDallaNotaDelFlusso()
        Dichiarazioni(Sub(frm)
                          Compila(frm, "RSSMRA60C15H501X")
                          Assert.Equal("ROSSI", frm.txtCognome.Text)
                          Assert.Equal("15/03/1960", frm.txtDataNascita.Text)
                          ' The co-owner of the flat and the two properties of the note.
                          Assert.Equal("VRDNNA65D50F205Y", frm.grdContitolare.Rows.Cast(Of DataGridViewRow).Single().Cells("CodiceFiscale").Value.ToString)
                          Assert.Equal(2, frm.grdImmobili.Rows.Count)
                          ' Tab 1 holds the co-owners; the first row is selected before VISUALIZZA
                          ' opens its detail.
                          frm.tabcWizard.SelectedIndex = 1
                          Ambiente.Seleziona(frm.grdContitolare, 0)
                          Ambiente.Apri(Of ICI.frmDichiarazioneContitolari)(Sub() frm.btnVisualizza.PerformClick(),
                                                                            Sub(c) Assert.Equal("VERDI", c.txtCognome.Text))
                          frm.tabcWizard.SelectedIndex = 2
                          ' The flat is picked by Foglio 10 rather than by position; its value
                          ' works out as 520 × 1.05 = 546, then 546 × 160 = 87360, shown with a
                          ' comma and two decimals.
                          Ambiente.Seleziona(frm.grdImmobili, Ambiente.Riga(frm.grdImmobili, "Foglio", "10"))
                          ' Rendita 520 raised by 5% times 160 (A02, 2012).
                          Ambiente.Apri(Of ICI.frmDichiarazioneImmobili)(Sub() frm.btnVisualizzaImmobile.PerformClick(),
                                                                         Sub(i) Assert.Equal("87360,00", i.txtValore.Text))
                      End Sub)
    End Sub

    <Fact>
    Public Sub NuovaDichiarazioneUtenteSalvataERiletta()
        Dichiarazioni(Sub(frm)
                          ' A new declaration not copied from the selected subject.
                          Ambiente.RispostaSi = False
                          ' Answering No to the question NUOVA asks makes the new declaration
                          ' start empty; RispostaSi is set back to True for the rest of the steps.
                          Ambiente.Clic(frm.btnNuovaDichiarazione)
                          Ambiente.RispostaSi = True
                          frm.txtDichiarazioneAnno.Text = "2012"
                          ' Only eight characters, so the first save is refused on length.
                          frm.txtCodiceFiscale.Text = "BNCMRA80"
                          frm.txtCognome.Text = "BIANCHI"
                          frm.txtNome.Text = "MARIA"
                          frm.txtDataNascita.Text = "12/08/1980"
                          frm.rdbFemmina.Checked = True
                          frm.tabcWizard.SelectedIndex = 2
                          Ambiente.Apri(Of ICI.frmDichiarazioneImmobili)(Sub() frm.btnAggiungiImmobile.PerformClick(),
                                                                         Sub(i)
                                                                             i.txtLotto.Text = "1"
                                                                             i.cmbTipoImmobile.SelectedIndex = 2
                                                                             i.txtFoglio.Text = "5"
                                                                             i.txtParticella.Text = "99"
                                                                             i.txtCategoria.Text = "A02"
                                                                             i.txtPossesso.Text = "100"
                                                                             i.cbxAcquisto.Checked = True
                                                                             i.btnConferma.PerformClick()
                                                                         End Sub)
                          ' A tax code of the wrong length is refused; the right one is saved.
                          Ambiente.Clic(frm.btnSalvaDichiarazione)
                          ' The refusal must be the only message; with the full sixteen-character
                          ' code, the second save goes through.
                          Assert.Equal({"Lunghezza Codice Fiscale o Partita IVA non valida"}, Ambiente.Messaggi)
                          frm.txtCodiceFiscale.Text = "BNCMRA80M52D612Q"
                          Ambiente.Clic(frm.btnSalvaDichiarazione)

                          Compila(frm, "BNCMRA80M52D612Q")
                          ' COMPILA on the new code reads the saved declaration back from the
                          ' database: the date, the sex, and the particella in the Numero column.
                          Assert.Equal("12/08/1980", frm.txtDataNascita.Text)
                          Assert.True(frm.rdbFemmina.Checked)
                          Assert.Equal("99", frm.grdImmobili.Rows.Cast(Of DataGridViewRow).Single().Cells("Numero").Value.ToString)
                          ' A purchase stays a purchase (the flag reads back as it was written).
                          Assert.Equal("Favore", frm.grdImmobili.Rows.Cast(Of DataGridViewRow).Single().Cells("Titolarita").Value.ToString)
                      End Sub)
        ' The birth date is stored in the table as the same text typed into the window.
        Assert.Equal("12/08/1980", Ambiente.Righe("SELECT ContribuenteDataNascita FROM DichiarazioniUtente").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ContitolareDellaDichiarazioneUtenteRilettoColSuoDomicilio()
        ' BIANCHI MARIA's declaration with a co-owner born in Milan who lives in Rome, as SALVA stores it.
        Dim d As New ICI.Dichiarazione With {.AnnoDichiarazione = "2012"}
        ' The co-owner's birth municipality and fiscal domicile differ, so the check below shows
        ' the two are read back into separate boxes.
        With d.ContribuenteInfo
            .CodiceFiscale = "BNCMRA80M52D612Q"
            .Denominazione = "BIANCHI"
            .Nome = "MARIA"
            .PersonaFisica = True
        End With
        d.Contitolari.Add(New ICI.Contitolare With {.Lotto = "1", .CodiceFiscale = "VRDNNA65D50F205Y", .Cognome = "VERDI", .Nome = "ANNA", .Sesso = "F",
                                                     .ComuneNascita = "MILANO", .ProvinciaNascita = "MI", .DataNascita = "10/04/1965",
                                                     .DomicilioFiscale = "VIA APPIA 5", .CAP = "00100", .Comune = "ROMA", .Provincia = "RM", .Possesso = "50", .MesiPossesso = "12"})
        d.InserisciDichiarazioneUtente()
        Dichiarazioni(Sub(frm)
                          Compila(frm, "BNCMRA80M52D612Q")
                          frm.tabcWizard.SelectedIndex = 1
                          Ambiente.Seleziona(frm.grdContitolare, 0)
                          Ambiente.Apri(Of ICI.frmDichiarazioneContitolari)(Sub() frm.btnVisualizza.PerformClick(),
                                                                            Sub(c)
                                                                                Assert.Equal("ROMA", c.txtComuneDomicilio.Text)
                                                                                Assert.Equal("MILANO", c.txtComuneNascita.Text)
                                                                            End Sub)
                      End Sub)
    End Sub

    <Fact>
    Public Sub EliminaLaDichiarazioneUtente()
        DichiarazioneUtente()
        Dichiarazioni(Sub(frm)
                          Compila(frm, "BNCMRA80M52D612Q")
                          ' DELETE must be offered once a user declaration is compiled.
                          Assert.True(frm.btnEliminaDichiarazione.Visible)
                          Ambiente.Clic(frm.btnEliminaDichiarazione)
                      End Sub)
        ' Deleting removes both the declaration and its properties; COUNT is read as Long, and
        ' both tables must end empty.
        Assert.Equal(0L, CLng(Ambiente.Righe("SELECT COUNT(*) FROM DichiarazioniUtente").Rows(0)(0)))
        Assert.Equal(0L, CLng(Ambiente.Righe("SELECT COUNT(*) FROM DichiarazioniUtenteImmobili").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ConvalidaEScartoDellaDichiarazione()
        Dichiarazioni(Sub(frm)
                          Compila(frm, "RSSMRA60C15H501X")
                          ' ClicCasella ticks the boxes as a user would; INDIETRO goes back to the
                          ' list, and compiling the same code again must show both marks restored.
                          Ambiente.ClicCasella(frm.cbxVisionata)
                          Ambiente.ClicCasella(frm.cbxScartata)
                          Ambiente.Clic(frm.btnIndietro)
                          ' The list marks the declaration, and COMPILA reads the marks back.
                          Compila(frm, "RSSMRA60C15H501X")
                          Assert.True(frm.cbxVisionata.Checked)
                          Assert.True(frm.cbxScartata.Checked)
                      End Sub)
        ' The marks are saved as rows for the tax code and year in both Dichiarazioni and Scarti.
        Assert.Equal("RSSMRA60C15H501X", Ambiente.Righe("SELECT CodiceFiscale FROM Dichiarazioni WHERE AnnoDichiarazione='2012'").Rows(0)(0))
        Assert.Equal("RSSMRA60C15H501X", Ambiente.Righe("SELECT CodiceFiscale FROM Scarti WHERE AnnoDichiarazione='2012'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub StampaEdEsportazioneInPdf()
        Dim pdf = Path.Combine(Cartella, "pdf")
        Directory.CreateDirectory(pdf)
        Dichiarazioni(Sub(frm)
                          Compila(frm, "RSSMRA60C15H501X")
                          Ambiente.Apri(Of ICI.frmStampaDichiarazione)(Sub() frm.btnStampaDichiarazione.PerformClick(),
                                                                       Sub(s)
                                                                           ' The forms' data: the taxpayer, the co-owner (padded to pairs) and the properties (padded to threes).
                                                                           Dim dati = CType(s.DataSetDichiarazione, ICI.dsDichiarazione)
                                                                           ' The single co-owner fills a pair with one blank
                                                                           ' row, and the two properties fill a triple with one
                                                                           ' blank row.
                                                                           Assert.Equal("ROSSI", dati.Contribuente(0).Cognome)
                                                                           Assert.Equal(2, dati.Contitolari.Count)
                                                                           Assert.Equal(3, dati.Immobili.Count)
                                                                           ' The folder dialog is answered with the pdf folder;
                                                                           ' t is stopped once the export returns.
                                                                           Dim t = Ambiente.RispondiAlDialogo(pdf)
                                                                           s.btnEsportaPdf.PerformClick()
                                                                           t.Stop()
                                                                       End Sub)
                      End Sub)
        ' Two files, one for the co-owners' form and one for the properties', named year_surname
        ' name_tax code_part; sorting makes the check independent of directory order.
        Assert.Equal({"2012_ROSSI MARIO_RSSMRA60C15H501X_Contitolari.pdf", "2012_ROSSI MARIO_RSSMRA60C15H501X_Immobili.pdf"},
                     Directory.GetFiles(pdf).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub

    <Fact>
    Public Sub EsportaTuttoInPdfConLaDichiarazioneUtente()
        ' The mass PDF export is switched on through the property on ProductConfiguration.Current,
        ' so that the button checked below is shown.
        GetType(LicenseManager.ProductConfiguration).GetProperty("EsportazioneMassivaPDFAbilitata").SetValue(LicenseManager.ProductConfiguration.Current, True)
        DichiarazioneUtente()
        Dim pdf = Path.Combine(Cartella, "pdf")
        Directory.CreateDirectory(pdf)
        Dichiarazioni(Sub(frm)
                          Assert.True(frm.btnEsportazionePDFAvvia.Visible)
                          Ambiente.Clic(frm.btnCercaIntestatario)
                          Assert.Equal(4, frm.grdIntestatario.Rows.Count)
                          Dim t = Ambiente.RispondiAlDialogo(pdf)
                          Ambiente.Clic(frm.btnEsportazionePDFAvvia)
                          t.Stop()
                      End Sub)
        ' One PDF a declaration, the user's too; no error logged.
        Assert.Equal(4, Directory.GetFiles(pdf, "2012_*.pdf").Length)
        ' Four files, three from the flow plus the user's, and the user's has no part suffix; the
        ' single log in the folder must be empty.
        Assert.True(File.Exists(Path.Combine(pdf, "2012_BIANCHI MARIA_BNCMRA80M52D612Q.pdf")))
        Assert.Equal("", File.ReadAllText(Directory.GetFiles(pdf, "*.log").Single()))
    End Sub

    ''' <summary>Waits while an export runs in the background, until it ends with its message.</summary>
    Private Shared Sub AttendiMessaggio(esportazione As ComponentModel.BackgroundWorker, testo As String)
        ' Loops until the expected message has appeared and the worker is no longer busy, so the
        ' export has ended before its output is read; after thirty seconds it stops and lets the
        ' assertion fail.
        Dim fine = Date.Now.AddSeconds(30)
        While (Not Ambiente.Messaggi.Contains(testo) OrElse esportazione.IsBusy) AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.Contains(testo, Ambiente.Messaggi)
    End Sub

    <Fact>
    Public Sub EsportazioneCsvDelleDichiarazioni()
        Dim csv = Path.Combine(Cartella, "dichiarazioni.csv")
        Ambiente.Apri(Of ICI.frmExportCSVDichiarazioni)(Sub() Principale.btnEsporta.PerformClick(),
                                                        Sub(frm)
                                                            ' The year is typed into the combo; SALVA NOME takes
                                                            ' its path from the answered dialog, and only then
                                                            ' does AVVIA start bckExport.
                                                            frm.cmbAnnoDichiarazione.Text = "2012"
                                                            Dim t = Ambiente.RispondiAlDialogo(csv)
                                                            frm.btnSalvaNome.PerformClick()
                                                            t.Stop()
                                                            Ambiente.Clic(frm.btnAvviaExport)
                                                            AttendiMessaggio(frm.bckExport, "Esportazione dichiarazioni completato")
                                                        End Sub)
        Dim righe = File.ReadAllLines(csv)
        ' ROSSI: the taxpayer, the co-owner VERDI, the flat and the parcel.
        Assert.Contains(righe, Function(r) r.Contains(";A;I;P;""RSSMRA60C15H501X"";""ROSSI"";""MARIO"";""15/03/1960"""))
        ' Fields are separated by semicolons, with text in quotes; besides ROSSI's lines, exactly
        ' three lines must carry ;A;D;.
        Assert.Contains(righe, Function(r) r.Contains(";C;I;P;""VRDNNA65D50F205Y"""))
        Assert.Contains(righe, Function(r) r.Contains(";I;I;Fabbr.;""A02"";"""";""10"";""200"";""3"""))
        Assert.Equal(3, righe.Count(Function(r) r.Contains(";A;D;")))
    End Sub

    <Fact>
    Public Sub EsportazioneCsvSuUnFileCheNonSiPuoScrivere()
        ' The folder chosen for the file is no longer there when the export starts.
        Dim cartellaCsv = Path.Combine(Cartella, "csv")
        Directory.CreateDirectory(cartellaCsv)
        Dim csv = Path.Combine(cartellaCsv, "dichiarazioni.csv")
        Ambiente.Apri(Of ICI.frmExportCSVDichiarazioni)(Sub() Principale.btnEsporta.PerformClick(),
                                                        Sub(frm)
                                                            frm.cmbAnnoDichiarazione.Text = "2012"
                                                            Dim t = Ambiente.RispondiAlDialogo(csv)
                                                            frm.btnSalvaNome.PerformClick()
                                                            t.Stop()
                                                            ' The folder is removed after the path is chosen and
                                                            ' before AVVIA, so the write fails during the export
                                                            ' itself.
                                                            Directory.Delete(cartellaCsv)
                                                            Ambiente.Clic(frm.btnAvviaExport)
                                                            Dim fine = Date.Now.AddSeconds(30)
                                                            ' Waits for any message rather than a fixed text,
                                                            ' since the failure text is checked afterwards; the
                                                            ' worker must also have stopped.
                                                            While (Ambiente.Messaggi.Count = 0 OrElse frm.bckExport.IsBusy) AndAlso Date.Now < fine
                                                                Application.DoEvents()
                                                                Threading.Thread.Sleep(50)
                                                            End While
                                                        End Sub)
        ' The user is told that no file was written.
        Assert.Contains(cartellaCsv, Ambiente.Messaggi.Single())
        Assert.False(File.Exists(csv))
    End Sub

    <Fact>
    Public Sub TracciatoCncDelleDichiarazioni()
        Dim cnc = Path.Combine(Cartella, "cnc.txt")
        Ambiente.Apri(Of ICI.frmExportTracciatoCNC)(Sub() Principale.btnTracciatoCNC.PerformClick(),
                                                    Sub(frm)
                                                        frm.txtDataInvio.Text = "15/01/2013"
                                                        frm.txtNomeComune.Text = "ROMA"
                                                        frm.txtSiglaProvincia.Text = "RM"
                                                        ' The progressive 7 is expected back zero-padded to
                                                        ' three digits in the opening and closing records.
                                                        frm.txtProgressivoInvio.Text = "7"
                                                        frm.txtCodiceISTATComune.Text = "058091"
                                                        frm.cmbAnnoDichiarazione.Text = "2012"
                                                        Dim t = Ambiente.RispondiAlDialogo(cnc)
                                                        frm.btnSalvaNome.PerformClick()
                                                        t.Stop()
                                                        Ambiente.Clic(frm.btnAvviaExport)
                                                        ' bckEsportaTracciato is this window's worker, and
                                                        ' its closing message differs from the CSV one.
                                                        AttendiMessaggio(frm.bckEsportaTracciato, "Esportazione completata")
                                                    End Sub)
        Dim record = File.ReadAllLines(cnc)
        ' Opening, municipality, one declaration record per taxpayer, co-owners, properties, totals.
        Assert.StartsWith("0", record.First())
        ' The opening record starts with 0 and the last one with 6, and exactly three records
        ' start with 2, one of them ROSSI's.
        Assert.Contains("VARIAZIONI DICHIARAZIONI ICI", record.First())
        Assert.Equal(3, record.Count(Function(r) r.StartsWith("2")))
        Assert.Contains(record, Function(r) r.StartsWith("2") AndAlso r.Contains("RSSMRA60C15H501X"))
        Assert.StartsWith("6", record.Last())
        ' The opening and closing records carry the sending progressive given.
        Assert.Equal("007", record.First().Substring(85, 3))
        Assert.Equal("007", record.Last().Substring(82, 3))
        ' Every record, opening and closing included, must be exactly 498 characters long.
        Assert.All(record, Sub(r) Assert.Equal(498, r.Length))
        ' The parameters stay for the next export.
        Assert.Equal("ROMA", Ambiente.Righe("SELECT NomeComune FROM TracciatoCNCParametri").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub TracciatoCncSuUnFileCheNonSiPuoScrivere()
        ' The folder chosen for the file is no longer there when the export starts.
        Dim cartellaCnc = Path.Combine(Cartella, "invio")
        Directory.CreateDirectory(cartellaCnc)
        Dim cnc = Path.Combine(cartellaCnc, "cnc.txt")
        Ambiente.Apri(Of ICI.frmExportTracciatoCNC)(Sub() Principale.btnTracciatoCNC.PerformClick(),
                                                    Sub(frm)
                                                        frm.txtDataInvio.Text = "15/01/2013"
                                                        frm.txtNomeComune.Text = "ROMA"
                                                        frm.txtSiglaProvincia.Text = "RM"
                                                        frm.txtProgressivoInvio.Text = "1"
                                                        frm.txtCodiceISTATComune.Text = "058091"
                                                        frm.cmbAnnoDichiarazione.Text = "2012"
                                                        Dim t = Ambiente.RispondiAlDialogo(cnc)
                                                        frm.btnSalvaNome.PerformClick()
                                                        t.Stop()
                                                        ' The folder is removed after SALVA NOME and before
                                                        ' AVVIA, so the export fails when it tries to write.
                                                        Directory.Delete(cartellaCnc)
                                                        Ambiente.Clic(frm.btnAvviaExport)
                                                        Dim fine = Date.Now.AddSeconds(30)
                                                        While (Ambiente.Messaggi.Count = 0 OrElse frm.bckEsportaTracciato.IsBusy) AndAlso Date.Now < fine
                                                            Application.DoEvents()
                                                            Threading.Thread.Sleep(50)
                                                        End While
                                                    End Sub)
        ' The failure is reported as an interruption and is the only message, and no file is
        ' created.
        Assert.StartsWith("Esportazione interrotta:", Ambiente.Messaggi.Single())
        Assert.False(File.Exists(cnc))
    End Sub

End Class
