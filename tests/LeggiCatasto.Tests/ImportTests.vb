' Drives each import window of the application against small input files written into a fresh
' temporary folder, then checks the messages shown and the rows left in the database. Each test
' builds its input with Scrivi, Riga or Ambiente.ScriviFornitura, logs in, and opens the window
' through its toolbar button or menu item. It then acts on the window inside the callback given to
' Ambiente.Esegui. Results read from the window are copied into local variables and asserted only
' after Esegui returns. Database state is read back through Valore, and Dispose closes the
' environment and clears the shared program folder path after each test.
Imports System.IO
Imports Xunit

''' <summary>
''' The imports of the Import menu and of the toolbar's import menu on small files of their layouts,
''' the summary of the supplies, the ghost-building explorer.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    ''' <summary>
    ''' A random name under the temp path, fixed per instance; xUnit builds one instance per test,
    ''' so no two tests share input files, logs or archive folders.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        ' Runs before every test body, because xUnit calls the constructor once per test; every
        ' path the tests write or check is built under this folder.
        Ambiente.Prepara(Cartella)
    End Sub

    ''' <summary>A file of the given lines in the test folder.</summary>
    Private Function Scrivi(nome As String, ParamArray righe As String()) As String
        ' The returned full path is what the tests hand to the windows' text boxes and to the
        ' Aggiungi calls.
        Dim file_ = Path.Combine(Cartella, nome)
        ' WriteAllLines ends every line with a newline and replaces any existing file of that
        ' name.
        File.WriteAllLines(file_, righe)
        Return file_
    End Function

    ''' <summary>The value of the first cell a query returns.</summary>
    Private Shared Function Valore(sql As String) As String
        ' ExecQry fills dt through its reference argument, which is why it starts as Nothing.
        Dim dt As DataTable = Nothing
        LeggiCatasto.Dichiarazioni.DB.ExecQry(sql, dt)
        ' Rows(0) throws when the query returns nothing, so a missing record fails the test with
        ' an exception rather than a failed assertion; numbers come back as text, e.g. a COUNT of
        ' 1 as "1".
        Return dt.Rows(0)(0).ToString()
    End Function

    ''' <summary>Runs the import of a window and waits for the message it ends with.</summary>
    Private Shared Sub Avvia(avvia_ As Button)
        avvia_.PerformClick()
        ' The wait ends on the first message starting with either prefix, so a failure message
        ' with one of those prefixes also ends it, and the caller's assertion on Messaggi.Last
        ' decides the outcome.
        Ambiente.Attendi(Function() Ambiente.Messaggi.Any(Function(m) m.StartsWith("Importazione") OrElse m.StartsWith("Procedura di import")))
    End Sub

    <Fact>
    Public Sub FornituraCatastoImportataUnaSolaVolta()
        ' The supply folder holds at least the H501_T1.PRM and H501_T1.FAB files used below.
        Dim fornitura = Ambiente.ScriviFornitura(Cartella)
        ' A file with no supply layout, used to check how the window labels an unrecognised file.
        Dim altro = Scrivi("altro.txt", "nessuna fornitura")
        Ambiente.Accedi()
        Dim stati As String() = Nothing, righe As String() = Nothing
        ' The results are copied out of the window into stati and righe and asserted only after
        ' this call returns.
        Ambiente.Esegui(AddressOf Ambiente.Principale().tlsEseguiImportCatasto.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmCatastoImport)
                            ' The files argument supplies the path the Aggiungi click receives,
                            ' giving one list row per file.
                            Ambiente.Esegui(AddressOf frm.btnAggiungi.PerformClick, files:={Path.Combine(fornitura, "H501_T1.PRM")})
                            Ambiente.Esegui(AddressOf frm.btnAggiungi.PerformClick, files:={altro})
                            ' Column 0 holds the supply code or file name and column 2 the status,
                            ' joined by a space, e.g. "H501 Non importato".
                            stati = frm.lvwFile.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & " " & r.SubItems(2).Text).ToArray()
                            frm.btnAvviaImport.PerformClick()
                            ' This window reports completion on its status label, so the test
                            ' waits on the label text rather than on a message.
                            Ambiente.Attendi(Function() frm.lblStato.Text = "Importazione terminata")
                            ' Emptying the list lets the same supply be added again, this time by
                            ' its FAB file, so the only row left shows the duplicate check.
                            frm.lvwFile.Items.Clear()
                            Ambiente.Esegui(AddressOf frm.btnAggiungi.PerformClick, files:={Path.Combine(fornitura, "H501_T1.FAB")})
                            righe = frm.lvwFile.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & " " & r.SubItems(2).Text).ToArray()
                        End Sub)
        ' The unrecognised file is listed by its name without extension, with a refusal status,
        ' next to the supply that is not yet imported.
        Assert.Equal({"H501 Non importato", "altro File non importabile"}, stati)
        Assert.Equal({"H501 Fornitura già importata"}, righe)
        ' A single building row for sheet 12, number 345 shows that the second add imported
        ' nothing more.
        Assert.Equal("1", Valore("SELECT COUNT(*) FROM CAT_FabbricatiIdentificativi WHERE Foglio='12' AND Numero='345'"))
        ' Two ownership rows remain after the only import.
        Assert.Equal("2", Valore("SELECT COUNT(*) FROM CAT_Titolarita"))
    End Sub

    <Fact>
    Public Sub FornituraConLaDataSegnapostoNellaSecondaValiditaDellaTitolarita()
        ' The supply writes 01010001 where a date is missing, in the second validity date of an ownership too.
        Dim fornitura = Ambiente.ScriviFornitura(Cartella)
        ' Replaces the supply's ownership file with this one line, so the count below concerns
        ' this line only.
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.TIT"), {"H501||5001|P|1001|F|1||1|2|||01011990|||||15011990||01010001|||||||||1"})
        ' Applies the schema updates before the import is called directly, without any window or
        ' login.
        LeggiCatasto.AggiornamentiVersione.Applica()
        Call New LeggiCatasto.Catasto().EseguiImport(fornitura, "H501")
        ' The one row must keep its first validity date while the placeholder becomes NULL instead
        ' of being read as a date.
        Assert.Equal("1", Valore("SELECT COUNT(*) FROM CAT_Titolarita WHERE DataValidita1 IS NOT NULL AND DataValidita2 IS NULL"))
    End Sub

    <Fact>
    Public Sub GestionaleICIQuattroFile()
        ' The four files hold one record each, linked through declaration 1 of 2014 and taxpayer
        ' 123.
        Dim dichiarazioni = Scrivi("dichiarazioni.txt", "2014;1;10/05/2014;123;123")
        Dim oggetti = Scrivi("oggetti.txt", "2014;1;100;F;U;VIA ROMA;12;;1234;;12;345;3;A02;3;;;;55;0;51646;0;51646;0;10000;12;0;0;S;S;N;N;S")
        Dim agevolazioni = Scrivi("agevolazioni.txt", "100;AG1;123;AGEVOLAZIONE PROVA;01/01/2014;31/12/2014;")
        Dim contribuenti = Scrivi("contribuenti.txt", "2014;1;123;ROSSI;MARIO;;T;M;RSSMRA60B01H501U;;01/02/1960;58091;VIA ROMA;12;;58091;00100;RM")
        Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().tlsEseguiImportGestionale.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmGestionaleICIImport)
                            frm.txtPathICIDichiarazioni.Text = dichiarazioni
                            frm.txtPathICIOggetti.Text = oggetti
                            frm.txtPathICIAgevolazioni.Text = agevolazioni
                            frm.txtPathICIContribuenti.Text = contribuenti
                            ' Errors are written to this log in the test folder;
                            ' DovutoEVersatoTASI reads such a log back to prove it is empty.
                            frm.txtFileLog.Text = Path.Combine(Cartella, "errori.log")
                            Avvia(frm.btnAvviaImport)
                        End Sub)
        Assert.Equal("Importazione completata con successo", Ambiente.Messaggi.Last())
        ' 51646 has two implied decimals.
        Assert.Equal(516.46, CDbl(Valore("SELECT RenditaCatastale FROM ENT_ICIOggetti WHERE FoglioCatastale='12'")))
        Assert.Equal("RSSMRA60B01H501U", Valore("SELECT CodiceFiscale FROM ENT_ICIAnagraficheContribuenti"))
        ' The import leaves the cadastre/ICI synchronisation flag at "N"; IncrociTests shows the
        ' synchronisation turning it to "S".
        Assert.Equal("N", Valore("SELECT CatastoGestionaleICISincronizzati FROM Sincronizzazione"))
    End Sub

    ''' <summary>A fixed-width line of the given length with each value (position, text, position, text...) in place.</summary>
    Private Shared Function Riga(lunghezza As Integer, ParamArray campi As Object()) As String
        ' Starting from lunghezza spaces keeps every unset column blank, as a fixed-width layout
        ' needs.
        Dim r = New String(" "c, lunghezza).ToCharArray()
        ' campi alternates a 0-based start column and its text, so it is walked two items at a
        ' time; e.g. Riga(5, 1, "ab") gives " ab  ".
        For i = 0 To campi.Length - 1 Step 2
            ' CopyTo throws when a value runs past lunghezza, and a later pair overwrites any
            ' earlier pair it overlaps.
            CStr(campi(i + 1)).CopyTo(0, r, CInt(campi(i)), CStr(campi(i + 1)).Length)
        Next
        Return New String(r)
    End Function

    <Fact>
    Public Sub AnciCNCImportatoUnaSolaVolta()
        ' Support header (year "10"), cover sheet, one property line, support trailer.
        Dim cnc = Scrivi("ici2010.txt",
                         Riga(94, 0, "0", 1, "001", 30, "FORNITURA PROVA", 58, "10", 60, "COMUNE DI PROVA", 85, "001", 88, "150310"),
                         Riga(414, 0, "2", 1, "001", 4, "058091", 10, "00000042", 37, "RSSMRA60B01H501U", 65, "ROSSI", 125, "MARIO"),
                         Riga(466, 0, "4", 1, "001", 4, "058091", 10, "00000042", 31, "00001", 37, "VIA ROMA 12", 83, "00012", 88, "00345", 93, "0003", 105, "A02", 111, "0000000051646", 125, "10000", 130, "12"),
                         Riga(137, 0, "6", 27, "1", 55, "10", 57, "COMUNE DI PROVA", 82, "001", 85, "0000000000001"))
        ' A file with no recognisable layout, expected to be refused.
        Dim altro = Scrivi("altro.txt", "nessun tracciato")
        Ambiente.Accedi()
        Dim stati As String() = Nothing, secondaVolta As String = Nothing
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEseguiImportGestionaleTracciatoCNC.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmGestionaleICIAnciCNCImport)
                            Ambiente.Esegui(AddressOf frm.btnAggiungi.PerformClick, files:={cnc})
                            Ambiente.Esegui(AddressOf frm.btnAggiungi.PerformClick, files:={altro})
                            ' Avvia returns only once the closing message is shown, so the
                            ' statuses read next are the final ones.
                            Avvia(frm.btnAvviaImport)
                            ' Column 2 is each row's status, in the order the files were added.
                            stati = frm.lstFileImport.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(2).Text).ToArray()
                            ' The same file again, after the import.
                            Ambiente.Esegui(AddressOf frm.btnAggiungi.PerformClick, files:={cnc})
                            ' Single() requires the list to hold just this one row after the
                            ' re-add, and its status must be the refusal.
                            secondaVolta = frm.lstFileImport.Items.Cast(Of ListViewItem).Single().SubItems(2).Text
                        End Sub)
        Assert.Equal({"Import completato con successo", "File non importabile"}, stati)
        Assert.Equal("File già importato, impossibile importare", secondaVolta)
        ' The year "10" at column 58 of the support header is stored as "2010".
        Assert.Equal("2010", Valore("SELECT AnnoDichiarazione FROM CAT_TracciatoCNC_TestataSupporto"))
        ' "00345" at column 88 of the property line is stored as "345", without its leading zeros.
        Assert.Equal("345", Valore("SELECT Numero FROM CAT_TracciatoCNC_Immobili"))
        Assert.Equal("RSSMRA60B01H501U", Valore("SELECT ContribuenteCF FROM CAT_TracciatoCNC_Frontespizio"))
    End Sub

    <Fact>
    Public Sub DovutoEVersatoICI()
        ' Amounts use a decimal comma, e.g. "150,00".
        Dim dovuto = Scrivi("dovuto.txt", "123;2014;100;150,00;150,00;N;RSSMRA60B01H501U")
        Dim versato = Scrivi("versato.txt", "123;2014;150,00;150,00;16/06/2014;1;0;0;300;0;0;300;RSSMRA60B01H501U")
        Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().ImportaVersamentiGestionaleICIToolStripMenuItem1.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmGestionaleICIImportaDovutoVersato)
                            frm.txtPathICIDovuto.Text = dovuto
                            frm.txtPathICIVersamenti.Text = versato
                            frm.txtFileLog.Text = Path.Combine(Cartella, "errori.log")
                            Avvia(frm.btnAvviaImport)
                        End Sub)
        Assert.Equal("Importazione completata con successo", Ambiente.Messaggi.Last())
        ' The 300 comes from the payments file; the query selects the row by the tax code in its
        ' last field.
        Assert.Equal("300", Valore("SELECT ImportoVersam FROM ENT_ICIVersamenti WHERE CFPIVA='RSSMRA60B01H501U'"))
        ' "150,00" is read with the comma as decimal separator, and the stored 150 reads back as
        ' "150" with no decimals.
        Assert.Equal("150", Valore("SELECT Acconto FROM ENT_ICIDovuto WHERE CodiceContribuenteICI=123"))
    End Sub

    <Fact>
    Public Sub DovutoEVersatoTASI()
        ' The same input lines as the ICI test, fed to the TASI window.
        Dim dovuto = Scrivi("dovuto.txt", "123;2014;100;150,00;150,00;N;RSSMRA60B01H501U")
        Dim versato = Scrivi("versato.txt", "123;2014;150,00;150,00;16/06/2014;1;0;0;300;0;0;300;RSSMRA60B01H501U")
        Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().ImportaVersamentiTASIToolStripMenuItem.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmEnterpriseTASIImportaVersamenti)
                            frm.txtPathTASIDovuto.Text = dovuto
                            frm.txtPathTASIVersamenti.Text = versato
                            frm.txtFileLog.Text = Path.Combine(Cartella, "errori.log")
                            Avvia(frm.btnAvviaImport)
                        End Sub)
        Assert.Equal("Importazione completata con successo", Ambiente.Messaggi.Last())
        ' An empty log, not a missing one: ReadAllText throws if the import never created the
        ' file.
        Assert.Equal("", File.ReadAllText(Path.Combine(Cartella, "errori.log")))
        ' fIDImport reads "1", the only import run in this test's database.
        Assert.Equal("1", Valore("SELECT fIDImport FROM ENT_TASIDovuto WHERE CodiceContribuenteTASI=123"))
        Assert.Equal("300", Valore("SELECT ImportoVersam FROM ENT_TASIVersamenti WHERE CFPIVA='RSSMRA60B01H501U'"))
    End Sub

    ''' <summary>A list of ghost buildings with the PDF of its notice.</summary>
    Private Function ScriviImmobiliFantasma() As String
        ' A header line and one record; the importer must skip the header, and the record's
        ' protocol is the one the notice PDF below belongs to.
        Dim elenco = Scrivi("fantasma.csv", "Comune;Sez.;Foglio;Numero;Sub.;Cognome Nome / Denominazione;Comune nascita / Sede legale;Data nascita;Protocollo avviso",
                            "H501;;12;345;;ROSSI MARIO;ROMA;01/02/1960;AB CD 0042")
        ' The PDF is written next to the list under the name that ImmobiliFantasmaConGliAvvisi
        ' later finds in the archive; only a minimal header is written as content.
        File.WriteAllText(Path.Combine(Cartella, "H501_CDAB-42.pdf"), "%PDF-1.4")
        Return elenco
    End Function

    <Fact>
    Public Sub ImmobiliFantasmaConGliAvvisi()
        Dim elenco = ScriviImmobiliFantasma()
        Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEseguiImportFabbricatoFantasma.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmImmobiliFantasmaImport)
                            frm.txtFile.Text = elenco
                            Avvia(frm.btnAvviaImport)
                        End Sub)
        Assert.Equal("Importazione completata con successo", Ambiente.Messaggi.Last())
        Assert.Equal("ROSSI MARIO", Valore("SELECT Denominazione FROM IF_Dati WHERE Foglio='12'"))
        ' The notice is archived under the name the explorer opens.
        Assert.True(File.Exists(Path.Combine(Cartella, "Archivio", "ArchivioImmobiliFantasma", "1", "H501_CDAB-42.pdf")))
    End Sub

    <Fact>
    Public Sub PlanimetrieConLeImmagini()
        Dim indice = Scrivi("indice.txt", "H501|X|12345||12|345||3|PLN0001")
        ' Three arbitrary bytes: only the file's presence in the archive is checked.
        File.WriteAllBytes(Path.Combine(Cartella, "PLN0001.001"), {1, 2, 3})
        Ambiente.Accedi()
        Ambiente.Esegui(AddressOf Ambiente.Principale().ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmPlanimetrieImport)
                            frm.txtFile.Text = indice
                            Avvia(frm.btnAvviaImport)
                        End Sub)
        Assert.Equal("Importazione completata con successo", Ambiente.Messaggi.Last())
        Assert.Equal("PLN0001", Valore("SELECT NomeFile FROM CAT_Planimetrie WHERE Foglio='12' AND Numero='345'"))
        ' The image is copied into the floor-plan archive under subfolder 1, keeping its name.
        Assert.True(File.Exists(Path.Combine(Cartella, "Archivio", "ArchivioPlanimetrie", "1", "PLN0001.001")))
    End Sub

    <Fact>
    Public Sub RiepilogoFlussiEdEliminazioneDiUnaFornitura()
        ' The supply and the ghost-building list are loaded directly, so the summary opens with
        ' one flow in each of its first two grids.
        LeggiCatasto.AggiornamentiVersione.Applica()
        Call New LeggiCatasto.Catasto().EseguiImport(Ambiente.ScriviFornitura(Cartella), "H501")
        Call New LeggiCatasto.ImmobiliFantasma().EseguiImport(Cartella, ScriviImmobiliFantasma())
        Ambiente.Accedi()
        Dim prima As Integer() = Nothing, dopo As Integer() = Nothing
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnRiepilogoFlussi.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmRiepilogoFlussi)
                            ' The order of this array fixes the order of the counts: supply, ghost
                            ' buildings, CNC layout, floor plans.
                            Dim griglie = {frm.grdCatastoRiepilogoFlussi, frm.grdImmobiliFantasmaRiepilogoFlusso, frm.grdTracciatoCNCRiepilogoFlusso, frm.grdTracciatoFlussiPlanimetrie}
                            prima = griglie.Select(Function(g) g.Rows.Count).ToArray()
                            ' The delete button acts on the selected row, so the only supply row
                            ' is selected first.
                            frm.grdCatastoRiepilogoFlussi.Rows(0).Selected = True
                            frm.btnCatastoEliminaFlusso.PerformClick()
                            dopo = griglie.Select(Function(g) g.Rows.Count).ToArray()
                        End Sub)
        Assert.Equal({1, 1, 0, 0}, prima)
        ' Only the supply grid drops to 0; the ghost-building flow stays.
        Assert.Equal({0, 1, 0, 0}, dopo)
        ' Deleting the flow also removes its buildings, leaving no identifier rows.
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM CAT_FabbricatiIdentificativi"))
    End Sub

    <Fact>
    Public Sub EsploraImmobiliFantasmaEInviaAGallarex()
        LeggiCatasto.AggiornamentiVersione.Applica()
        Call New LeggiCatasto.ImmobiliFantasma().EseguiImport(Cartella, ScriviImmobiliFantasma())
        ' Collega returns the path of the file where commands for the linked product are written;
        ' its Comando and Parametro lines are checked at the end.
        Dim comandi = Ambiente.Collega(LicenseManager.ProductInfo.ProductType.GALLAREX, Cartella)
        Ambiente.Accedi()
        Dim trovati As Integer
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEsploraImmobiliFantasma.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmEsploraImmobiliFantasma)
                            frm.txtFiltroDenominazione.Text = "ROSSI"
                            ' The name filter keeps the single imported record, so trovati must be
                            ' 1.
                            frm.btnCerca.PerformClick()
                            trovati = frm.grdImmobiliFantasma.Rows.Count
                            ' The menu opens on the row under the pointer.
                            Dim cella = frm.grdImmobiliFantasma.GetCellDisplayRectangle(frm.grdImmobiliFantasma.Columns("Denominazione").Index, 0, False)
                            ' Moves the real screen pointer 5 pixels inside the first row's
                            ' Denominazione cell, so the context menu acts on row 0.
                            Cursor.Position = frm.grdImmobiliFantasma.PointToScreen(New Point(cella.X + 5, cella.Y + 5))
                            frm.ctxMenuSoggetti.Show(frm.grdImmobiliFantasma, frm.grdImmobiliFantasma.PointToClient(Cursor.Position))
                            Ambiente.ClicVoce(frm.ctxMenuSoggetti, frm.btnGALLAREXSoggetti)
                        End Sub)
        Assert.Equal(1, trovati)
        ' Only lines starting with Comando or Parametro are compared, in file order, so any other
        ' lines in the file do not matter; the parameter is the record's full name as imported.
        Assert.Equal({"Comando=RicercaIncrociata_DENOMINAZIONE", "Parametro=ROSSI MARIO"}, File.ReadAllLines(comandi).Where(Function(r) r.StartsWith("Comando") OrElse r.StartsWith("Parametro")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after every test, whatever its outcome.
        Ambiente.Chiudi()
        ' The program folder path is shared across instances, so it is reset to keep later tests
        ' from using this temporary folder.
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
