' Drives the program's windows end to end against one imported test flow. xUnit builds a new
' instance for each test, so each test prepares its own temporary folder, imports the flow, logs
' in as admin and keeps the main window; Dispose closes everything afterwards. Windows are reached
' by clicking main-window buttons through Ambiente.Apri, which hands the window of the given type
' to a lambda; Esplora and Stampa wrap the two common cases. Assertions read grid cells, labels,
' the recorded message texts, database counts from Ambiente.Righe, and files written by prints,
' exports and links.
Imports System.IO
Imports Xunit

''' <summary>
''' The flows: import, summary and deletion, and the explorer of the notes (its five searches, the
''' deed, the details of persons and properties, prints, the links to the other programs), from the
''' main window after login, on the flow of the tests (Flusso.xml: note 1001 of 2012, notary BIANCHI
''' GIUSEPPE, ROSSI MARIO and VERDI ANNA buy a flat and ROSSI a parcel from ALFA COSTRUZIONI SRL).
''' </summary>
Public Class RicercaTests
    Implements IDisposable

    ''' <summary>
    ''' A random name under the temp folder, so each test instance gets a program folder of its own
    ''' and no test sees another's data.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Principale As ICI.frmMain

    ''' <summary>
    ''' The order is needed: the folder is prepared before the flow is imported into it, and
    ''' Principale is read only after Accedi, once the login has opened the main window.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara(Cartella)
        ' The flow is imported directly rather than through the import window, so every test
        ' starts with flow code 1 already present; the import tests rely on this to get the
        ' duplicate message.
        ICI.ICIImport.EseguiImport(Ambiente.FlussoDiProva(Cartella))
        Ambiente.Accedi("admin")
        Principale = Ambiente.Principale()
    End Sub

    ''' <summary>
    ''' Runs after each test and closes what it left open, so windows of one test don't linger into
    ''' the next one's login.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Chiudi()
    End Sub

    ''' <summary>Esplora note, then the user's steps on the explorer.</summary>
    Private Sub Esplora(passi As Action(Of ICI.frmRicerca))
        ' The assertions run inside passi, while the explorer window is open; once passi returns
        ' the window is no longer under test.
        Ambiente.Apri(Of ICI.frmRicerca)(Sub() Principale.btnRicercaDichiarazioni.PerformClick(), passi)
    End Sub

    ''' <summary>The page a print window shows (the file it was handed).</summary>
    Private Shared Function Stampa(clic As Action) As String
        ' Captured by the lambda; it stays Nothing if no print window of that type opens, and the
        ' caller's Assert.Contains then fails.
        Dim pagina As String = Nothing
        ' The page is read while the print window is open, from the file name the window holds.
        Ambiente.Apri(Of Docfa.frmStampaGriglie)(clic, Sub(frm) pagina = File.ReadAllText(frm.NomeFile))
        Return pagina
    End Function

    <Fact>
    Public Sub ImportFlussi_FileNonValidoFlussoEDoppione()
        Dim testo = Path.Combine(Cartella, "note.txt")
        ' Plain text with no flow structure, to reach the not-importable message rather than the
        ' duplicate one.
        File.WriteAllText(testo, "non un flusso")
        Dim flusso = Ambiente.FlussoDiProva(Cartella)
        Ambiente.Apri(Of ICI.frmImport)(Sub() Principale.btnImportFlussi.PerformClick(),
                                        Sub(frm)
                                            frm.txtNomeFile.Text = testo
                                            frm.btnImporta.PerformClick()
                                            frm.txtNomeFile.Text = flusso
                                            frm.btnImporta.PerformClick()
                                        End Sub)
        ' Compared as a sequence, so the order matters: the invalid-file message comes first, then
        ' the duplicate, named by code 1, the constructor's import.
        Assert.Equal({"Il file selezionato non è un flusso ICI importabile", "Il flusso è già stato importato (codice flusso 1)"}, Ambiente.Messaggi)

        ' The same flow of another year is a new flow, under a new code.
        File.WriteAllText(flusso, File.ReadAllText(flusso).Replace("01012012", "01012013"))
        ' Cleared so that only the messages of the second import are checked below.
        Ambiente.Messaggi.Clear()
        ' The menu item opens the same import window as the button.
        Ambiente.Apri(Of ICI.frmImport)(Sub() Principale.EsguiImportVariazioniToolStripMenuItem.PerformClick(),
                                        Sub(frm)
                                            frm.txtNomeFile.Text = flusso
                                            frm.btnImporta.PerformClick()
                                        End Sub)
        Assert.Equal({"Import del flusso completato"}, Ambiente.Messaggi)
        ' Two rows with the same fiscal code: the persons of the new flow are stored as new rows,
        ' not merged with those of flow 1.
        Assert.Equal(2, Ambiente.Righe("SELECT COUNT(*) FROM PersonaFisica WHERE CodiceFiscale='RSSMRA60C15H501X'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ImportFlussoSenzaContatoriGiaImportato()
        ' The flow of the tests without its counters (they are optional): its general data are those of the flow imported first.
        Dim flusso = Ambiente.FlussoDiProva(Cartella)
        ' The lazy ".*?" removes from each "<Contatori>" up to the nearest "</Contatori>"; without
        ' the Singleline option "." does not match a line break, so an element spread over several
        ' lines would stay.
        File.WriteAllText(flusso, Text.RegularExpressions.Regex.Replace(File.ReadAllText(flusso), "<Contatori>.*?</Contatori>", ""))
        Ambiente.Apri(Of ICI.frmImport)(Sub() Principale.btnImportFlussi.PerformClick(),
                                        Sub(frm)
                                            frm.txtNomeFile.Text = flusso
                                            frm.btnImporta.PerformClick()
                                        End Sub)
        ' Even without counters the flow is recognised as the one already imported, under code 1.
        Assert.Equal({"Il flusso è già stato importato (codice flusso 1)"}, Ambiente.Messaggi)
        ' Still one row: the refused import added no person.
        Assert.Equal(1, Ambiente.Righe("SELECT COUNT(*) FROM PersonaFisica WHERE CodiceFiscale='RSSMRA60C15H501X'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub RiepilogoFlussiEdEliminazione()
        Ambiente.Apri(Of ICI.frmRiepilogoFlussi)(Sub() Principale.btnRiepilogoFlussi.PerformClick(),
                                                 Sub(frm)
                                                     ' The grid lists only the constructor's flow, from
                                                     ' the comune ROMA.
                                                     Assert.Equal(1, frm.grdRiepilogoFlussi.Rows.Count)
                                                     Assert.Equal("ROMA", frm.grdRiepilogoFlussi.Rows(0).Cells("comune").Value.ToString)
                                                     ' The delete button acts on the selected row, so the
                                                     ' row is selected first.
                                                     Ambiente.Seleziona(frm.grdRiepilogoFlussi, 0)
                                                     Ambiente.Clic(frm.btnEliminaFlusso)
                                                     ' The grid is refreshed at once after the deletion.
                                                     Assert.Equal(0, frm.grdRiepilogoFlussi.Rows.Count)
                                                 End Sub)
        ' Deleting the flow must empty all five tables, from the notes to the general data, not
        ' just the flow's own row.
        For Each tabella In {"Nota", "PersonaFisica", "Fabbricato", "Terreno", "DatiGenerali"}
            ' Converted with CLng and compared as Long, so the check doesn't depend on the integer
            ' type the count comes back as.
            Assert.Equal(0L, CLng(Ambiente.Righe("SELECT COUNT(*) FROM " & tabella).Rows(0)(0)))
        Next
    End Sub

    <Fact>
    Public Sub RicercaIntestatarioConNoteEImmobili()
        ' The filter matches on surname; the holders' tab is the first, so no tab is selected.
        Esplora(Sub(frm)
                    frm.txtIntestatarioFiltroCognome.Text = "ROSSI"
                    frm.btnCercaIntestatario.PerformClick()
                    Assert.Equal(1, frm.grdIntestatario.Rows.Count)
                    ' The double click on the holder's row is what fills the three detail grids
                    ' below.
                    Ambiente.DoppioClic(frm.grdIntestatario, 0)
                    ' Single() throws unless there is exactly one row, so each of these lines also
                    ' checks the count.
                    Assert.Equal("1001", frm.grdIntestatarioNote.Rows.Cast(Of DataGridViewRow).Single().Cells("NumeroNota").Value.ToString)
                    ' The title ROSSI holds on the flat.
                    Assert.Equal("Favore", frm.grdIntestatarioFabbricati.Rows.Cast(Of DataGridViewRow).Single().Cells("Titolarita").Value.ToString)
                    ' The parcel ROSSI bought, number 50.
                    Assert.Equal("50", frm.grdIntestatarioTerreni.Rows.Cast(Of DataGridViewRow).Single().Cells("Numero").Value.ToString)
                End Sub)
    End Sub

    <Fact>
    Public Sub RicercaFabbricatoConNoteEIntestatari()
        Esplora(Sub(frm)
                    ' Index 1 is the buildings' tab; its filter and grid are used below.
                    frm.TabControl1.SelectedIndex = 1
                    frm.txtFabbricatoFiltroFoglio.Text = "10"
                    frm.btnCercaFabbricato.PerformClick()
                    ' Sheet 10 matches only the flat, whose address is VIA APPIA.
                    Assert.Equal("VIA APPIA", frm.grdFabbricati.Rows.Cast(Of DataGridViewRow).Single().Cells("Indirizzo").Value.ToString)
                    Ambiente.DoppioClic(frm.grdFabbricati, 0)
                    Assert.Equal(1, frm.grdFabbricatoNote.Rows.Count)
                    ' Three holders of the flat: ROSSI, VERDI and the seller.
                    Assert.Equal(3, frm.grdFabbricatoIntestatari.Rows.Count)
                End Sub)
    End Sub

    <Fact>
    Public Sub RicercaTerrenoConNoteEIntestatari()
        Esplora(Sub(frm)
                    ' Index 2 is the parcels' tab.
                    frm.TabControl1.SelectedIndex = 2
                    frm.txtTerrenoFiltroFoglio.Text = "20"
                    frm.btnCercaTerreno.PerformClick()
                    Assert.Equal(1, frm.grdTerreni.Rows.Count)
                    Ambiente.DoppioClic(frm.grdTerreni, 0)
                    ' The one note that changed the parcel.
                    Assert.Equal(1, frm.grdTerrenoNote.Rows.Count)
                    ' The subjects of the parcel's change.
                    Assert.Equal({"ALFA COSTRUZIONI SRL", "ROSSI", "VERDI"}, frm.grdTerrenoIntestatari.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Cognome").Value.ToString).OrderBy(Function(c) c))
                End Sub)
    End Sub

    <Fact>
    Public Sub RicercaRoganteConLeSueNoteEIlDettaglioDellAtto()
        Esplora(Sub(frm)
                    ' Index 3 is the notaries' tab, searched by the notary's name.
                    frm.TabControl1.SelectedIndex = 3
                    frm.txtNotaioFiltroDenominazione.Text = "BIANCHI"
                    frm.btnCercaRogante.PerformClick()
                    Assert.Equal(1, frm.grdNotaio.Rows.Count)
                    Ambiente.DoppioClic(frm.grdNotaio, 0)
                    Assert.Equal(1, frm.grdNotaioNote.Rows.Count)
                    ' The button acts on the selected note, so the row is selected before the
                    ' click.
                    Ambiente.Seleziona(frm.grdNotaioNote, 0)
                    Ambiente.Apri(Of ICI.frmAtto)(Sub() frm.btnRoganteVisualizzaNote.PerformClick(),
                                                  Sub(atto) Assert.Equal("BIANCHI GIUSEPPE", atto.txtDenominazione.Text))
                End Sub)
    End Sub

    <Fact>
    Public Sub RicercaNotaConSoggettiEImmobili()
        Esplora(Sub(frm)
                    ' Index 4 is the notes' tab; with no filter the search returns every note,
                    ' here just note 1001.
                    frm.TabControl1.SelectedIndex = 4
                    frm.btnCercaNote.PerformClick()
                    Assert.Equal(1, frm.grdNote.Rows.Count)
                    Ambiente.DoppioClic(frm.grdNote, 0)
                    ' The subjects of each lot (the flat: ROSSI, VERDI and the seller; the parcel: ROSSI and the seller).
                    Assert.Equal("5 soggetti visualizzati", frm.lblNoteNumeroSoggetti.Text)
                    ' The flat and the parcel.
                    Assert.Equal("2 immobili visualizzati", frm.lblNoteNumeroImmobili.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub NotaVisualizzataEStampata()
        ' Assigned inside the nested lambdas and checked only after all windows have closed.
        Dim pagina As String = Nothing
        Esplora(Sub(frm)
                    frm.TabControl1.SelectedIndex = 4
                    frm.btnCercaNote.PerformClick()
                    Ambiente.Seleziona(frm.grdNote, 0)
                    Ambiente.Apri(Of ICI.frmAtto)(Sub() frm.btnNotaVisualizza.PerformClick(),
                                                  Sub(atto)
                                                      Assert.Equal("1001", atto.txtNumero.Text)
                                                      Assert.Equal("15/03/2012", atto.txtDataValidita.Text)
                                                      Assert.Equal("5 soggetti visualizzati", atto.lblSoggettiNumero.Text)
                                                      Assert.Equal("2 immobili visualizzati", atto.lblImmobiliNumero.Text)
                                                      ' The print is opened from inside the deed window,
                                                      ' while it is still open.
                                                      pagina = Stampa(Sub() atto.btnStampa.PerformClick())
                                                  End Sub)
                End Sub)
        Assert.Contains("DETTAGLIO NOTA", pagina)
        ' The buyer VERDI's fiscal code appears in the printed detail.
        Assert.Contains("VRDNNA65D50F205Y", pagina)
    End Sub

    <Fact>
    Public Sub DettaglioPersonaFisicaEGiuridicaDallAtto()
        Esplora(Sub(frm)
                    frm.TabControl1.SelectedIndex = 4
                    frm.btnCercaNote.PerformClick()
                    Ambiente.Seleziona(frm.grdNote, 0)
                    Ambiente.Apri(Of ICI.frmAtto)(Sub() frm.btnNotaVisualizza.PerformClick(),
                                                  Sub(atto)
                                                      ' The subject row is found by fiscal code, not by
                                                      ' index, so the test doesn't depend on the grid's
                                                      ' order.
                                                      Ambiente.Seleziona(atto.grdListaSoggetti, Ambiente.Riga(atto.grdListaSoggetti, "CodiceFiscale", "RSSMRA60C15H501X"))
                                                      Ambiente.Apri(Of ICI.frmDettaglioPersonaFisica)(Sub() atto.btnSoggettoVisualizza.PerformClick(),
                                                                                                      Sub(p)
                                                                                                          Assert.Equal("15/03/1960", p.txtDataNascita.Text)
                                                                                                          Assert.Equal("VIA APPIA 5", p.grdRecapiti.Rows(0).Cells("Indirizzo").Value.ToString)
                                                                                                      End Sub)
                                                      ' The same button opens a different window type
                                                      ' depending on whether the selected subject is a
                                                      ' natural person or a company.
                                                      Ambiente.Seleziona(atto.grdListaSoggetti, Ambiente.Riga(atto.grdListaSoggetti, "CodiceFiscale", "01234567890"))
                                                      Ambiente.Apri(Of ICI.frmDettaglioPersonaGiuridica)(Sub() atto.btnSoggettoVisualizza.PerformClick(),
                                                                                                         Sub(g) Assert.Equal("ALFA COSTRUZIONI SRL", g.txtDenominazione.Text))
                                                  End Sub)
                End Sub)
    End Sub

    <Fact>
    Public Sub DettaglioFabbricato()
        Esplora(Sub(frm)
                    frm.TabControl1.SelectedIndex = 1
                    ' No filter: the flat is the only building, hence row 0.
                    frm.btnCercaFabbricato.PerformClick()
                    Ambiente.Seleziona(frm.grdFabbricati, 0)
                    Ambiente.Apri(Of ICI.frmDettaglioFabbricato)(Sub() frm.btnFabbricatiVisualizza.PerformClick(),
                                                                 Sub(f)
                                                                     Assert.Equal("A02", f.txtCategoria.Text)
                                                                     ' The address is shown split: the toponym VIA in one
                                                                     ' field and APPIA in the other.
                                                                     Assert.Equal("VIA", f.txtNotaToponimo.Text)
                                                                     Assert.Equal("APPIA", f.txtCatastoIndirizzo.Text)
                                                                 End Sub)
                End Sub)
    End Sub

    <Fact>
    Public Sub DettaglioTerreno()
        Esplora(Sub(frm)
                    frm.TabControl1.SelectedIndex = 2
                    frm.btnCercaTerreno.PerformClick()
                    Ambiente.Seleziona(frm.grdTerreni, 0)
                    Ambiente.Apri(Of ICI.frmDettaglioTerreno)(Sub() frm.btnTerrenoVisualizza.PerformClick(),
                                                              Sub(t)
                                                                  Assert.Equal("SEMINATIVO", t.txtQualita.Text)
                                                                  ' The parcel's area in ares.
                                                                  Assert.Equal("50", t.txtAre.Text)
                                                              End Sub)
                End Sub)
    End Sub

    <Fact>
    Public Sub StampaDellaGrigliaIntestatari()
        Dim pagina As String = Nothing
        Esplora(Sub(frm)
                    ' No filter, so the grid holds all three holders before the print.
                    frm.btnCercaIntestatario.PerformClick()
                    pagina = Stampa(Sub() frm.btnStampaIntestatari.PerformClick())
                End Sub)
        ' The visible columns: the three holders, no hidden key.
        Assert.Contains("VERDI", pagina)
        Assert.Contains("ALFA COSTRUZIONI SRL", pagina)
        ' A hidden column's name must not reach the page: only visible columns are printed.
        Assert.DoesNotContain("TipoPersona", pagina)
    End Sub

    <Fact>
    Public Sub RiepilogoNoteDelSoggetto()
        Dim pagina As String = Nothing
        Esplora(Sub(frm)
                    frm.txtIntestatarioFiltroCognome.Text = "VERDI"
                    frm.btnCercaIntestatario.PerformClick()
                    ' The summary button acts on the selected holder.
                    Ambiente.Seleziona(frm.grdIntestatario, 0)
                    pagina = Stampa(Sub() frm.btnSoggettoRiepilogoNote.PerformClick())
                End Sub)
        Assert.Contains("VRDNNA65D50F205Y", pagina)
        ' The subject's summary lists her note, 1001.
        Assert.Contains("1001", pagina)
    End Sub

    <Fact>
    Public Sub RicercaIncrociataInviataAGedat()
        ' GE.DA.T's program, as the links window sets it (a stand-in that only ends).
        Dim programma = Path.Combine(Cartella, "gedat", "gedat.sh")
        ' The program sits in a folder of its own, where Comandi.dat is then read.
        Directory.CreateDirectory(Path.GetDirectoryName(programma))
        File.WriteAllText(programma, "#!/bin/sh" & vbLf)
        ' Made executable so that the program can be launched on a Unix-like system; WaitForExit
        ' makes sure chmod has finished before the script is registered.
        Process.Start("chmod", "+x " & programma).WaitForExit()
        ' Registered as the program of the Ged2W product, under the PROGRAMMA setting.
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.Ged2W, LicenseManager.ProductSettings.PROGRAMMA, programma)
        Esplora(Sub(frm)
                    frm.txtIntestatarioFiltroCognome.Text = "ROSSI"
                    frm.btnCercaIntestatario.PerformClick()
                    ' The right click on the holder's row, then the menu item.
                    frm.ctxMenuIntestatari.Tag = frm.grdIntestatario.Rows(0)
                    Ambiente.VoceMenu(frm.ctxMenuIntestatari, frm.btnIntestatariGALLAREXRicercaIncrociata)
                End Sub)
        ' No message box: the link ran without errors.
        Assert.Empty(Ambiente.Messaggi)
        ' Four lines in this order: the command, the logged-in user and password, and the holder's
        ' fiscal code as the parameter.
        Assert.Equal({"Comando=RicercaIncrociata_CF", "Utente=admin", "Password=admin", "Parametro=RSSMRA60C15H501X"},
                     File.ReadAllLines(Path.Combine(Cartella, "gedat", "Comandi.dat")))
    End Sub

    <Fact>
    Public Sub SvuotaFiltriDelleRicerche()
        Esplora(Sub(frm)
                    frm.txtIntestatarioFiltroCognome.Text = "ROSSI"
                    ' Each tab has its own clear button, which empties only that tab's filter.
                    frm.btnSvuotaFiltriIntestatario.PerformClick()
                    Assert.Equal("", frm.txtIntestatarioFiltroCognome.Text)
                    frm.TabControl1.SelectedIndex = 1
                    frm.txtFabbricatoFiltroFoglio.Text = "10"
                    frm.btnSvuotaFiltriFabbricato.PerformClick()
                    Assert.Equal("", frm.txtFabbricatoFiltroFoglio.Text)
                    frm.TabControl1.SelectedIndex = 2
                    frm.txtTerrenoFiltroFoglio.Text = "20"
                    frm.btnSvuotaFiltriTerreno.PerformClick()
                    Assert.Equal("", frm.txtTerrenoFiltroFoglio.Text)
                    frm.TabControl1.SelectedIndex = 4
                    ' The notes' filter is by note number.
                    frm.txtNotaNumero.Text = "1001"
                    frm.btnSvuotaFiltriNota.PerformClick()
                    Assert.Equal("", frm.txtNotaNumero.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub TerreniEsportatiInCsv()
        Dim csv = Path.Combine(Cartella, "terreni.csv")
        Esplora(Sub(frm)
                    frm.TabControl1.SelectedIndex = 2
                    frm.btnCercaTerreno.PerformClick()
                    Ambiente.Apri(Of ICI.frmExportCSVTerreni)(Sub() frm.btnEsportaCSVTerreni.PerformClick(),
                                                              Sub(e)
                                                                  ' Answers the save dialog with the csv path; it is
                                                                  ' stopped once the name is chosen so it doesn't
                                                                  ' answer the export's later dialogs.
                                                                  Dim t = Ambiente.RispondiAlDialogo(csv)
                                                                  e.btnSalvaNome.PerformClick()
                                                                  t.Stop()
                                                                  ' The export runs only after the file name is set.
                                                                  e.btnAvviaExport.PerformClick()
                                                              End Sub)
                End Sub)
        Dim righe = File.ReadAllLines(csv)
        ' A header line plus one line for the single parcel.
        Assert.Equal(2, righe.Length)
        ' Values are written between double quotes, the header's as well.
        Assert.Contains("""Foglio""", righe(0))
        Assert.Contains("""SEMINATIVO""", righe(1))
        ' Contains, not Equal: other messages may have been recorded before this one.
        Assert.Contains("Esportazione completata: 1 terreni", Ambiente.Messaggi)
    End Sub

End Class
