' Tests for the utility imports (electricity, gas, water) and the cross search of the Azioni menu,
' plus the Tracciati helpers they share with the lease tests. Each test either writes a
' fixed-width or Excel file into its temporary folder and imports it, or inserts rows straight
' into the database. It then searches, opens details, exports to CSV or lists the imported flows,
' and checks the result. The class shares one Programma fixture, so rows and imported files build
' up across its tests. Checks that depend on what other tests imported either filter by a tax code
' unique to the test or, where only one test imports into a table, take all its rows.
' Tracciati.Record builds each record by placing fields at fixed positions, Scrivi writes the
' records as a file, and ImportaElenco runs a list import from its menu item and returns the state
' shown for the file.
Imports System.IO
Imports Xunit

''' <summary>
''' Azioni > Utenze elettriche, gas, idriche and the cross search, from the main window (one start for the
''' class): the supply files imported from small files of their layouts written here, then found and listed.
''' </summary>
Public Class MenuAzioniUtenzeTests
    Implements IClassFixture(Of Programma), IDisposable

    ''' <summary>
    ''' The same Programma instance serves every test in the class, so imported supplies stay in its
    ''' database for the tests that follow.
    ''' </summary>
    Private ReadOnly P As Programma
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    ''' <summary>
    ''' Runs once per test, because xUnit creates the class again for each one.
    ''' </summary>
    Public Sub New(programma As Programma)
        P = programma
        ' Without this, the exact list of messages checked in the electricity test would also hold
        ' earlier tests' messages.
        P.Messaggi.Clear()
        ' Confirmation questions are answered Yes, so "Avviare l'import dei dati?" lets the import
        ' start.
        P.Risposta = "Yes"
        ' Each test writes its input files into a folder it owns.
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Recursive, so the written .run, .txt, .xls and .log files are removed with the folder.
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>Supplies of 2010 imported (the start with an empty list refused), found by the holder's code, the flow listed.</summary>
    <Fact>
    Public Sub UtenzeElettriche_ImportFino2011RicercaERiepilogo()
        ' Each record exactly fills its length. For example, the head is 22 characters: "0" at 0,
        ' the 9-character flow id at 1–9, "0001" at 10–13 and the 8-digit date at 14–21.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "ele2010.run"),
            Tracciati.Record(22, 0, "0", 1, "ENEL02010", 10, "0001", 14, "20110131"),
            Tracciati.Record(206, 0, "1", 2, "2010", 6, "D869", 10, "01234567890", 26, "RSSMRA80A01H501U", 42, "1", 43, "ROSSI MARIO", 87, "M", 88, "01011980",
                             96, "ROMA", 121, "RM", 123, "IT001E00000001", 137, "010", 140, "1", 141, "VIA ROMA 1", 176, "21013", 181, "0000000012345", 194, "0000002500", 204, "12"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        ' The flow id "ENEL02010" in the head is what the flow summary lists at the end of the
        ' test.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeElettricheImport)(P, P.Principale.ImportaDatiToolStripMenuItem, file))
        ' The exact sequence comes from ImportaElenco: first the refusal of the empty list, then
        ' the start prompt answered Yes, then the end message.
        Assert.Equal({"Attenzione: Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione: Avviare l'import dei dati?", "Import avvenuto: Procedura di import terminata"}, P.Messaggi)

        Dim trovate = 0, kwh = ""
        P.Apri(Of GALLAREX.frmUtenzeElettricheRicerca)(P.Principale.btnUtenzeElettriche,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = "RSSMRA80A01H501U"
                f.btnRicerca.PerformClick()
                ' Taken before any row is selected, so it is the search result count.
                trovate = f.grdUtenze.Rows.Count
                ' The detail asks for a row first.
                f.btnVisualizzaDettaglio.PerformClick()
                ' Selecting the first row before the second click lets the detail open.
                f.grdUtenze.Rows(0).Selected = True
                f.btnVisualizzaDettaglio.PerformClick()
                ' The consumption field at position 194 was written as "0000002500" and shows as
                ' "2500".
                kwh = f.txtDettaglioKwH.Text
            End Sub)
        Assert.Equal(1, trovate)
        Assert.Equal("2500", kwh)
        ' Last() is the refusal from the first detail click, so the second click added no message.
        Assert.Equal("Attenzione: Selezionare l'utenza di cui visualizzare il dettaglio", P.Messaggi.Last())
        Dim flussi As New List(Of String)
        P.Apri(Of GALLAREX.frmUtenzeElettricheRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem,
            Sub(f) flussi.AddRange(f.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("IdentificativoFornitura").Value.ToString())))
        ' Contains rather than an exact list, because another test of this class imports the flow
        ' ENEL02012 into the same database, and test order is not fixed.
        Assert.Contains("ENEL02010", flussi)
    End Sub

    ''' <summary>Supplies of 2012 imported (kinds 1-3 of the supply read as 0-2 from 2011 on); the same file again is refused.</summary>
    <Fact>
    Public Sub UtenzeElettriche_ImportDa2012UnaSolaVolta()
        ' The 2012 record is 207 characters instead of 206: the amount field grows to 14 digits,
        ' which moves the consumption to 195 and the months to 205. The supply kind "3" is at
        ' position 140.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "ele2012.run"),
            Tracciati.Record(22, 0, "0", 1, "ENEL02012", 10, "0001", 14, "20130131"),
            Tracciati.Record(207, 0, "1", 2, "2012", 6, "D869", 10, "01234567890", 26, "VRDLGU70B02F205X", 42, "1", 43, "VERDI LUIGI", 140, "3", 141, "VIA MILANO 2",
                             181, "00000000054321", 195, "0000001200", 205, "06"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        ' The same menu item opens both the import and the later attempt to add the file again.
        Dim voce = P.Principale.VisualizzaToolStripMenuItem
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeElettricheImport)(P, voce, file))
        ' The kind written as "3" is stored as "2".
        Assert.Equal("2", Programma.Leggi("SELECT TipoUtenza FROM utenzeelettriche WHERE CodiceFiscaleTitolare='VRDLGU70B02F205X'").Single()(0).ToString())
        Dim stato = ""
        ' Queued again, so the file dialog behind btnAggiungi returns the same path a second time.
        P.FileDaScegliere.Enqueue(file)
        P.Apri(Of GALLAREX.frmUtenzeElettricheImport)(voce,
            Sub(f)
                ' Adding the file is enough to be refused: the status column shows the duplicate,
                ' and no import is started.
                f.btnAggiungi.PerformClick()
                ' Subitem 2 is the status column, the same one ImportaElenco reads.
                stato = f.lstFileImport.Items(0).SubItems(2).Text
            End Sub)
        Assert.Equal("File già importato, impossibile importare", stato)
    End Sub

    ''' <summary>Two supplies of one holder from two suppliers: the search by the supplier's code lists one, and the CSV export takes that one only.</summary>
    <Fact>
    Public Sub UtenzeElettriche_EsportazioneCsvColFiltroDelFornitore()
        ' Rows 910 and 911 differ only in the supplier's code, so the supplier filter is the only
        ' thing that can split them.
        Programma.Esegui("INSERT INTO utenzeelettriche (IDUtenzaElettrica, fIDUtenzaElettricaImport, AnnoRiferimento, CodiceFiscaleTitolare, CodiceFiscaleErogante) VALUES (910, 910, 2015, 'GLLLSU70A41F205X', '01234567890')")
        Programma.Esegui("INSERT INTO utenzeelettriche (IDUtenzaElettrica, fIDUtenzaElettricaImport, AnnoRiferimento, CodiceFiscaleTitolare, CodiceFiscaleErogante) VALUES (911, 911, 2015, 'GLLLSU70A41F205X', '09876543210')")
        Dim trovate = 0, esportate = 0
        P.Apri(Of GALLAREX.frmUtenzeElettricheRicerca)(P.Principale.btnUtenzeElettriche,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = "GLLLSU70A41F205X"
                f.txtFiltroCodiceFiscaleErogante.Text = "01234567890"
                f.btnRicerca.PerformClick()
                trovate = f.grdUtenze.Rows.Count
                ' The CSV export window opens from inside the search window. Its data table is
                ' read from DatiExport, so the export holds only the rows of the filtered search.
                P.Apri(Of GALLAREX.frmUtenzeElettricheEsportCSV)(Sub() f.btnEsportaCSV.PerformClick(), Sub(e) esportate = CType(e.DatiExport, DataTable).Rows.Count)
            End Sub)
        Assert.Equal(1, trovate)
        Assert.Equal(1, esportate)
    End Sub

    ''' <summary>Gas supplies of 2010 imported, found by the holder's code, the flow listed.</summary>
    <Fact>
    Public Sub UtenzeGas_ImportRicercaERiepilogo()
        ' The gas record is 222 characters long. The address is at 157 and the last field, "12",
        ' ends it at 221.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "gas2010.run"),
            Tracciati.Record(22, 0, "0", 1, "UTGAS2010", 10, "0001", 14, "20110228"),
            Tracciati.Record(222, 0, "1", 2, "2010", 6, "D869", 10, "09876543210", 26, "BNCGNN60C03L219Y", 42, "1", 43, "BIANCHI GIOVANNI", 123, "PDR0001",
                             156, "1", 157, "VIA VERDI 3", 197, "000045000", 210, "0000000800", 220, "12"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeGasImport)(P, P.Principale.ImportaDatiToolStripMenuItem3, file))
        Dim trovate = 0, indirizzo = ""
        P.Apri(Of GALLAREX.frmUtenzeGasRicerca)(P.Principale.VisualizzaToolStripMenuItem3,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = "BNCGNN60C03L219Y"
                f.btnRicerca.PerformClick()
                trovate = f.grdUtenze.Rows.Count
                ' Here the row is selected before the first detail click, so no refusal message is
                ' produced.
                f.grdUtenze.Rows(0).Selected = True
                f.btnVisualizzaDettaglio.PerformClick()
                ' The detail shows the address written at position 157.
                indirizzo = f.txtDettaglioIndirizzoSede.Text
            End Sub)
        Assert.Equal(1, trovate)
        Assert.Equal("VIA VERDI 3", indirizzo)
        Dim flussi As New List(Of String)
        P.Apri(Of GALLAREX.frmUtenzeGasRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem3,
            Sub(f) flussi.AddRange(f.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("IdentificativoFornitura").Value.ToString())))
        ' Among the tests here, only this one imports a gas file, so the summary must hold exactly
        ' this flow.
        Assert.Equal({"UTGAS2010"}, flussi)
    End Sub

    ''' <summary>Two gas supplies of one holder from two suppliers: the search by the supplier's code lists one, and the CSV export takes that one only.</summary>
    <Fact>
    Public Sub UtenzeGas_EsportazioneCsvColFiltroDelFornitore()
        ' Uses the same ids 910 and 911 as the electricity test, but in the gas table, so the two
        ' tests do not collide.
        Programma.Esegui("INSERT INTO utenzegas (IDUtenzaGas, fIDImport, AnnoRiferimento, CodiceFiscaleTitolare, CodiceFiscaleErogante) VALUES (910, 910, 2015, 'GLLLSU70A41F205X', '01234567890')")
        Programma.Esegui("INSERT INTO utenzegas (IDUtenzaGas, fIDImport, AnnoRiferimento, CodiceFiscaleTitolare, CodiceFiscaleErogante) VALUES (911, 911, 2015, 'GLLLSU70A41F205X', '09876543210')")
        Dim trovate = 0, esportate = 0
        P.Apri(Of GALLAREX.frmUtenzeGasRicerca)(P.Principale.VisualizzaToolStripMenuItem3,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = "GLLLSU70A41F205X"
                f.txtFiltroCodiceFiscaleErogante.Text = "01234567890"
                f.btnRicerca.PerformClick()
                trovate = f.grdUtenze.Rows.Count
                ' As in the electricity export, the row count of the exported data table must
                ' match the single filtered row.
                P.Apri(Of GALLAREX.frmUtenzeGasEsportCSV)(Sub() f.btnEsportaCSV.PerformClick(), Sub(e) esportate = CType(e.DatiExport, DataTable).Rows.Count)
            End Sub)
        Assert.Equal(1, trovate)
        Assert.Equal(1, esportate)
    End Sub

    ''' <summary>Water supplies of the ministerial layout imported, then found by the holder's code.</summary>
    <Fact>
    Public Sub UtenzeIdriche_ImportMinisterialeERicerca()
        ' The water ministerial record is 223 characters long, with the same head and tail sizes
        ' as the other .run files.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "acqua2011.run"),
            Tracciati.Record(22, 0, "0", 1, "ACQUA2011", 10, "0001", 14, "20120131"),
            Tracciati.Record(223, 0, "1", 2, "2011", 6, "D869", 10, "01122334455", 26, "NREMRC75D04F205Z", 42, "1", 43, "NERI MARCO", 123, "ACQ0001",
                             156, "1", 157, "VIA GARIBALDI 4", 192, "21013", 197, "0000012000", 211, "0000000150", 221, "12"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        ' ImportaDatiToolStripMenuItem4 opens frmUtenzeAcquaImport; the 2012 layout uses a
        ' different item and form.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeAcquaImport)(P, P.Principale.ImportaDatiToolStripMenuItem4, file))
        Dim trovate = 0
        P.Apri(Of GALLAREX.frmUtenzeAcquaRicerca)(P.Principale.VisualizzaToolStripMenuItem4,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = "NREMRC75D04F205Z"
                f.btnRicerca.PerformClick()
                trovate = f.grdUtenze.Rows.Count
            End Sub)
        ' Searched by the holder's tax code taken from position 26 of the record.
        Assert.Equal(1, trovate)
    End Sub

    ''' <summary>Water supplies of the 2012 ministerial layout imported: the year from the header, the name from surname and name.</summary>
    <Fact>
    Public Sub UtenzeIdriche_ImportTracciato2012()
        ' The 2012 head is 243 characters, with the year "2012" at 239–242. The body record has no
        ' year field, so AnnoRiferimento can only come from the head.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "acqua2012.txt"),
            Tracciati.Record(243, 0, "0", 1, "ACQUA", 9, "00000000000000001", 239, "2012"),
            Tracciati.Record(343, 0, "1", 1, "GLLPLA80A01D869K", 17, "GIALLI", 41, "PAOLA", 61, "F", 62, "01011980", 215, "ACQ0002", 245, "1", 246, "1",
                             255, "VIA MAZZINI 5", 295, "D869", 323, "12", 334, "000009000"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeAcquaImport2)(P, P.Principale.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem, file))
        ' The surname at position 17 and the name at 41 are stored together as "GIALLI PAOLA".
        Dim utenza = Programma.Leggi("SELECT AnnoRiferimento, Denominazione FROM utenzeacqua WHERE CodiceFiscaleTitolare='GLLPLA80A01D869K'").Single()
        Assert.Equal(2012, CInt(utenza(0)))
        Assert.Equal("GIALLI PAOLA", utenza(1).ToString())
    End Sub

    ''' <summary>A second file of the 2012 layout shifts the supply types of its own rows only, not those of the file imported before.</summary>
    <Fact>
    Public Sub UtenzeIdriche_SecondoFileTracciato2012()
        ' The first file's supply type at position 245 is "2"; the second file's is "1".
        Dim primo = Tracciati.Scrivi(Path.Combine(Cartella, "acqua2012a.txt"),
            Tracciati.Record(243, 0, "0", 1, "ACQUA", 9, "00000000000000011", 239, "2012"),
            Tracciati.Record(343, 0, "1", 1, "BNCGNN70A01D869X", 17, "BIANCHI", 41, "GIANNI", 61, "M", 62, "01011970", 215, "ACQ0011", 245, "2", 246, "1",
                             255, "VIA VERDI 3", 295, "D869", 323, "12", 334, "000009000"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        ' The first file must be fully imported before the second, so that the check below sees
        ' that a later import leaves its rows alone.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeAcquaImport2)(P, P.Principale.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem, primo))
        Dim secondo = Tracciati.Scrivi(Path.Combine(Cartella, "acqua2012b.txt"),
            Tracciati.Record(243, 0, "0", 1, "ACQUA", 9, "00000000000000012", 239, "2012"),
            Tracciati.Record(343, 0, "1", 1, "VRDLCU72A01D869Y", 17, "VERDI", 41, "LUCA", 61, "M", 62, "01011972", 215, "ACQ0012", 245, "1", 246, "1",
                             255, "VIA ROSSINI 8", 295, "D869", 323, "12", 334, "000009000"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeAcquaImport2)(P, P.Principale.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem, secondo))
        ' Type 2 of the first file became 1 at its import, and stays 1.
        Assert.Equal("1", Programma.Leggi("SELECT TipoUtenza FROM utenzeacqua WHERE CodiceFiscaleTitolare='BNCGNN70A01D869X'").Single()(0).ToString().Trim())
        ' The second file's "1" is stored as "0", so its own row did shift by one.
        Assert.Equal("0", Programma.Leggi("SELECT TipoUtenza FROM utenzeacqua WHERE CodiceFiscaleTitolare='VRDLCU72A01D869Y'").Single()(0).ToString().Trim())
    End Sub

    ''' <summary>Water supplies of the single Excel layout imported (the log file chosen), then listed among the imported files.</summary>
    <Fact>
    Public Sub UtenzeIdriche_ImportExcelERiepilogo()
        ' Written through ImportTests.ScriviXls as a header row followed by a single data row.
        Dim file = Path.Combine(Cartella, "acqua.xls")
        ' The spending is written with a decimal comma, "150,5".
        ImportTests.ScriviXls(file, {New String() {"AnnoRiferimento", "CodiceFiscaleTitolare", "Cognome", "Nome", "IndirizzoSede", "SpesaConsumo"},
                                     New String() {"2014", "RSSLGI60A01H501U", "ROSSI", "LUIGI", "VIA ROMA 9", "150,5"}})
        Dim esito = ""
        ' The dialog queue is used in order: the Excel file goes to btnAggiungi, and the log path
        ' goes to the dialog opened by the second import click.
        P.FileDaScegliere.Enqueue(file)
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "acqua.log"))
        P.Apri(Of GALLAREX.Forms.Base.UtenzeAcqua.frmUtenzeAcquaImportFileUnicoExcel)(P.Principale.btnUtenzeIdricheImportaDatiTracciatoUnicoExcel,
            Sub(f)
                Dim importa = Programma.Controllo(Of Button)(f, "btnImporta")
                ' The first click, with no file added yet, gives "Nessun file da importare", which
                ' is Messaggi(0).
                importa.PerformClick()
                Programma.Controllo(Of Button)(f, "btnAggiungi").PerformClick()
                importa.PerformClick()
                ' Waits until the end-of-import message has arrived as the second message before
                ' reading it.
                Programma.Attendi(Function() P.Messaggi.Count = 2)
                esito = P.Messaggi(1)
            End Sub)
        Assert.Equal("Attenzione: Nessun file da importare", P.Messaggi(0))
        Assert.Equal("Importazione: Importazione terminata: 1 file importati, 0 non importati, 0 errori di riga.", esito)
        Dim forniture = 0
        ' The imported-files summary is a shared form, found through its menu item. Only this test
        ' imports an Excel water file, so the grid has one row.
        P.Apri(Of UIElement.Forms.frmImportResume)(P.Principale.RiepilogoFlussiToolStripMenuItem4, Sub(f) forniture = Programma.Controllo(Of DataGridView)(f, "grdImport").Rows.Count)
        Assert.Equal(1, forniture)
        Assert.Equal("LUIGI", Programma.Leggi("SELECT Nome FROM utenzeacqua WHERE CodiceFiscaleTitolare='RSSLGI60A01H501U'").Single()(0).ToString())
    End Sub

    ''' <summary>The cross search of a tax code (refused without one) finds its supply; the search by name lists the subject.</summary>
    <Fact>
    Public Sub RicercaIncrociata_PerCodiceFiscaleEPerDenominazione()
        ' Inserted directly, so the cross search has one electricity supply to count for this tax
        ' code.
        Programma.Esegui("INSERT INTO utenzeelettriche (IDUtenzaElettrica, fIDUtenzaElettricaImport, AnnoRiferimento, CodiceFiscaleTitolare, Denominazione, IndirizzoSede) VALUES (900, 900, 2015, 'CNTFNC55E05F205W', 'CONTI FRANCO', 'VIA DANTE 7')")
        Dim utenze = "", trovati = 0
        P.Apri(Of GALLAREX.frmRicercaIncrociata)(P.Principale.mnuAzioniRicercaCodiceFiscale,
            Sub(f)
                ' The click with no tax code gives the refusal checked as Messaggi(0).
                f.btnCerca.PerformClick()
                f.txtRCFFiltroCodiceFiscalePIVA.Text = "CNTFNC55E05F205W"
                f.btnCerca.PerformClick()
                ' The search runs on a background worker; after it ends, DoEvents lets its queued
                ' updates reach the counter labels before they are read.
                Programma.Attendi(Function() Not f.bckRicercaCodiceFiscale.IsBusy)
                Application.DoEvents()
                utenze = f.lblContUtenze.Text
                f.tabcRicercaIncrociata.SelectedTab = f.tabpRicercaDatiIncrociati
                f.txtRDIFiltroDenominazione.Text = "CONTI"
                f.btnCercaIncrociata.PerformClick()
                ' Waits both for the worker to finish and for the search button to be enabled
                ' again before the grid is read.
                Programma.Attendi(Function() Not f.bckRicerca.IsBusy AndAlso f.btnCercaIncrociata.Enabled)
                trovati = f.grdRisultati.Rows.Count
            End Sub)
        ' Only one message is expected in front of the others, because the searches that succeed
        ' do not show one.
        Assert.Equal("Attenzione: Per poter effettuare la ricerca incrociata è obbligatorio il Codice Fiscale o la Partita IVA o parte di essi", P.Messaggi(0))
        Assert.Equal("1", utenze)
        Assert.Equal(1, trovati)
    End Sub

End Class

''' <summary>Small input files of the fixed-width layouts, and the list imports of the Azioni menu.</summary>
Friend NotInheritable Class Tracciati

    ''' <summary>A fixed-width record of the given length: each text at its (0-based) position, spaces elsewhere.</summary>
    Friend Shared Function Record(lunghezza As Integer, ParamArray campi As Object()) As String
        ' Starts as lunghezza spaces, so any position no field writes stays blank.
        Dim r As New Text.StringBuilder(New String(" "c, lunghezza))
        ' campi holds pairs of position and text. An odd count makes campi(i + 1) run past the
        ' end.
        For i = 0 To campi.Length - 1 Step 2
            Dim testo = CStr(campi(i + 1))
            ' Removing as many characters as the text has before inserting keeps the length fixed.
            ' For example, with a length of 22, "0001" at 10 replaces positions 10–13. A field
            ' that runs past the end makes Remove throw, and a later field that overlaps an
            ' earlier one overwrites it.
            r.Remove(CInt(campi(i)), testo.Length).Insert(CInt(campi(i)), testo)
        Next
        Return r.ToString()
    End Function

    ''' <summary>Writes the records as the lines of the file; returns its name.</summary>
    Friend Shared Function Scrivi(nome As String, ParamArray righe As String()) As String
        ' Each record becomes one line, so the tests' record order is the file's line order.
        File.WriteAllLines(nome, righe)
        Return nome
    End Function

    ''' <summary>
    ''' A list import opened from its menu item: started first with an empty list (refused), then the file
    ''' added through the file dialog and imported. Returns the outcome shown for the file.
    ''' </summary>
    Friend Shared Function ImportaElenco(Of T As Form)(p As Programma, voce As ToolStripItem, file As String) As String
        ' Stays Nothing only if the form callback never runs.
        Dim esito As String = Nothing
        ' Queued before the form opens, so the dialog behind btnAggiungi returns this path.
        p.FileDaScegliere.Enqueue(file)
        p.Apri(Of T)(voce,
            Sub(f)
                Dim avvia = Programma.Controllo(Of Button)(f, "btnAvviaImport")
                ' With the list still empty, the import is refused; callers that check the exact
                ' messages expect this refusal first.
                avvia.PerformClick()
                Programma.Controllo(Of Button)(f, "btnAggiungi").PerformClick()
                ' This second start is the one that runs; the start prompt is answered from the
                ' fixture's Risposta.
                avvia.PerformClick()
                ' Waits for two things: the close button enabled again and the end message
                ' recorded among the messages.
                Programma.Attendi(Function() Programma.Controllo(Of Button)(f, "btnChiudi").Enabled AndAlso p.Messaggi.Any(Function(m) m.Contains("Procedura di import terminata")))
                ' Only one file was added, so the first row's subitem 2 holds that file's status.
                esito = Programma.Controllo(Of ListView)(f, "lstFileImport").Items(0).SubItems(2).Text
            End Sub)
        Return esito
    End Function

End Class
