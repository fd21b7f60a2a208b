' Tests for the lease imports of the Azioni menu, each driven through the main window's menus.
' Every test writes a small fixed-width file into its own temporary folder, imports it through
' Tracciati.ImportaElenco, and then checks the result on screen or directly in the database. All
' tests of the class share one Programma fixture. That fixture carries across tests the database,
' the recorded messages, the canned answer to prompts and the queue of files the file dialog will
' return. The constructor therefore resets the messages before each test, and Dispose removes the
' test's folder.
Imports System.IO
Imports Xunit

''' <summary>
''' Azioni > Locazioni, from the main window (one start for the class): the lease files of the Agenzia's
''' layouts imported from small files written here, then found and listed.
''' </summary>
Public Class MenuAzioniLocazioniTests
    Implements IClassFixture(Of Programma), IDisposable

    ''' <summary>
    ''' Shared by every test of the class through IClassFixture, so rows imported by one test stay
    ''' visible to the tests that run after it.
    ''' </summary>
    Private ReadOnly P As Programma
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh random folder under the
    ''' temp path.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New(programma As Programma)
        P = programma
        ' Messages are recorded across the whole fixture, so clearing them here makes Last() and
        ' index checks see only this test's messages.
        P.Messaggi.Clear()
        ' Answers every confirmation prompt, such as the one asking to start the import, with Yes,
        ' so the import goes ahead without a human.
        P.Risposta = "Yes"
        ' Created before any test writes its input file with Tracciati.Scrivi.
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes recursively, so the written input files go with the folder.
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>The head record of the telematic layouts: a file is told from another by it and by its tail.</summary>
    Private Shared Function Testa(intestazione As String) As String
        ' The head is 151 characters long: "0" at position 0, the title from position 1, and the
        ' 10-character date at 141, which fills the record exactly to position 150.
        Return Tracciati.Record(151, 0, "0", 1, intestazione, 141, "2014-03-01")
    End Function

    ''' <summary>The tail record of the telematic layouts (the count of records at 156).</summary>
    Private Shared ReadOnly Coda As String = Tracciati.Record(161, 0, "9", 156, "00004")

    ''' <summary>The subject record of the telematic layouts (the landlord, kind A).</summary>
    Private Shared Function Soggetto(numero As String, codiceFiscale As String) As String
        ' The number at position 10 must equal the contract's number in the A record, because that
        ' is what ties the subject to its contract.
        Return Tracciati.Record(172, 0, "B", 1, "T1A", 4, "2014", 8, "3T", 10, numero, 16, "001", 19, "A", 20, codiceFiscale, 36, "M", 37, "ROMA", 67, "RM", 69, "1980-01-01",
                                79, "GALLARATE", 109, "VA", 111, "VIA ROMA", 146, "10")
    End Function

    ''' <summary>A telematic contract imported, found by the landlord's code with its rent, the flow listed.</summary>
    <Fact>
    Public Sub ContrattiTelematici_ImportRicercaERiepilogo()
        ' The lines go in the order head, contract record (A), subject record (B), tail, the same
        ' order every telematic file here follows.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "ACCLOC2014.txt"), Testa("CONTRATTI TELEMATICI"),
            Tracciati.Record(119, 0, "A", 1, "T1A", 4, "2014", 8, "3T", 10, "000101", 16, "2014-01-20", 26, "2014-01-10", 36, "L1", 38, "000000000480000", 53, "E", 54, "M",
                             55, "2014-02-01", 65, "2018-01-31", 75, "D869", 79, "VIA VERDI 10"),
            Soggetto("000101", "RSRLWX43Y41X667P"), Coda)
        ' The menu item decides which layout the import form expects, so each layout is opened
        ' from its own item.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmLocazioniImport)(P, P.Principale.ContrattiTelematiciToolStripMenuItem, file))
        Dim trovate = 0, canone = ""
        P.Apri(Of GALLAREX.frmLocazioniRicerca)(P.Principale.btnLocazioni,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = "RSRLWX43Y41X667P"
                f.btnRicerca.PerformClick()
                ' Read before any row is selected, so it is the count of rows the search returned.
                trovate = f.grdLocazioni.Rows.Count
                ' With no row selected, the detail is refused with the warning checked below.
                f.btnVisualizzaDettaglio.PerformClick()
                f.grdLocazioni.Rows(0).Selected = True
                ' Because the warning is still the last message afterwards, this shows that the
                ' successful detail view added no message of its own.
                f.btnVisualizzaDettaglio.PerformClick()
                canone = f.txtLTImportoCanone.Text
            End Sub)
        Assert.Equal(1, trovate)
        ' The amount is written as "000000000480000". Contains rather than Equal leaves open how
        ' the form formats it.
        Assert.Contains("4800", canone)
        Assert.Equal("Attenzione: Selezionare la locazione di cui visualizzare il dettaglio", P.Messaggi.Last())
        Dim flussi As New List(Of String)
        ' Each row is flattened into its formatted cell values joined by "|", so the check below
        ' can match the layout's title in any column.
        P.Apri(Of GALLAREX.frmLocazioniRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem1,
            Sub(f) flussi.AddRange(f.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue)))))
        Assert.Contains(flussi, Function(r) r.Contains("CONTRATTI TELEMATICI"))
    End Sub

    ''' <summary>A telematic contract with its building's identifiers (layout of 2011).</summary>
    <Fact>
    Public Sub ContrattiConIdentificativi2011_Import()
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "ACCLOC2011.txt"), Testa("CONTRATTI CON IDENTIFICATIVI 2011"),
            Tracciati.Record(75, 0, "A", 1, "T1A", 4, "2014", 8, "3T", 10, "000202", 16, "2014-01-20", 26, "2014-01-10", 36, "L1", 38, "000000000360000", 53, "E", 54, "M"),
            Tracciati.Record(85, 0, "I", 1, "T1A", 4, "2014", 8, "3T", 10, "000202", 16, "001", 20, "U", 21, "I", 22, "D869", 29, "0012", 45, "VIA MANZONI 3"),
            Soggetto("000202", "VRVJQU90J49U576U"), Coda)
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmLocazioniImport)(P, P.Principale.tlsLocazioniIdentificativoVer2011, file))
        ' Single also fails if the join finds more than one building for contract 202.
        Dim immobile = Programma.Leggi("SELECT i.Foglio, i.Indirizzo FROM locazionicontrattitelematiciimmobili i INNER JOIN locazionicontrattitelematicidati d ON i.fIDDati=d.IDDati WHERE d.Numero=202").Single()
        ' The sheet was written as "0012" and is read back as "12", so leading zeros are not kept.
        Assert.Equal("12", immobile(0).ToString())
        Assert.Equal("VIA MANZONI 3", immobile(1).ToString())
    End Sub

    ''' <summary>A telematic contract with its building's identifiers (layout of 2012), found by the sheet of the building; its subject keeps the contract's number.</summary>
    <Fact>
    Public Sub ContrattiConIdentificativi2012_ImportERicercaPerFoglio()
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "ACCLOC2012.txt"), Testa("CONTRATTI CON IDENTIFICATIVI 2012"),
            Tracciati.Record(85, 0, "A", 1, "T1A", 4, "2014", 8, "3T", 10, "000303", 16, "000", 19, "001", 22, "2014-01-20", 32, "2014-01-10", 42, "L1", 44, "0001",
                             48, "000000000240000", 63, "E", 64, "M"),
            Tracciati.Record(92, 0, "I", 1, "T1A", 4, "2014", 8, "3T", 10, "000303", 16, "000", 19, "001", 22, "001", 26, "U", 27, "I", 28, "D869", 35, "0077", 39, "000000345", 48, "0002", 52, "VIA CAVOUR 8"),
            Tracciati.Record(178, 0, "B", 1, "T1A", 4, "2014", 8, "3T", 10, "000303", 16, "000", 19, "001", 22, "001", 25, "A", 26, "NREMRC75D04F205Z", 42, "M", 43, "MILANO", 73, "MI"),
            Coda)
        ' This file has no Soggetto record; its B record is 178 characters and laid out for 2012.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmLocazioniImport)(P, P.Principale.ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem, file))
        Dim codici As New List(Of String)
        P.Apri(Of GALLAREX.frmLocazioniRicerca)(P.Principale.VisualizzaToolStripMenuItem1,
            Sub(f)
                ' "77" finds the building whose sheet was written as "0077".
                f.txtFiltroIdentificativoFoglio.Text = "77"
                f.btnRicerca.PerformClick()
                ' Reads the grid column named CodiceFiscale, so the check is on the subject's code
                ' and not on the row count.
                codici.AddRange(f.grdLocazioni.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("CodiceFiscale").Value.ToString()))
            End Sub)
        Assert.Equal({"NREMRC75D04F205Z"}, codici)
        ' The subject row keeps contract number 303, taken from "000303" in its B record.
        Assert.Equal(303, CInt(Programma.Leggi("SELECT Numero FROM locazionicontrattitelematicisoggetti WHERE CodiceFiscale='NREMRC75D04F205Z'").Single()(0)))
    End Sub

    ''' <summary>A variation of a telematic contract with its subject.</summary>
    <Fact>
    Public Sub VariazioniContratti_Import()
        ' A variation file: its A record carries the address, and its B record is 152 characters
        ' long with the subject kind B.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "VARLOC2014.txt"), Testa("VARIAZIONI"),
            Tracciati.Record(60, 0, "A", 1, "T1A", 4, "2014", 8, "3T", 10, "000404", 16, "D869", 20, "VIA PIAVE 1"),
            Tracciati.Record(152, 0, "B", 1, "T1A", 4, "2014", 8, "3T", 10, "000404", 16, "002", 19, "B", 20, "BNCGNN60C03L219Y"),
            Coda)
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmLocazioniImport)(P, P.Principale.VariazioniAiContrattiToolStripMenuItem, file))
        ' No filter is needed because, among these tests, only this one imports variations, so the
        ' join must give exactly one row.
        Dim variazione = Programma.Leggi("SELECT d.Indirizzo, s.CodiceFiscale FROM locazionivariazionicontrattitelematicidati d INNER JOIN locazionivariazionicontrattitelematicisoggetti s ON s.fIDDati=d.IDDati").Single()
        Assert.Equal("VIA PIAVE 1", variazione(0).ToString())
        Assert.Equal("BNCGNN60C03L219Y", variazione(1).ToString())
    End Sub

    ''' <summary>A manual lease deed (ATTLOC) imported, then found by its tenant's code.</summary>
    <Fact>
    Public Sub AttiManuali_ImportERicerca()
        ' ATTLOC files carry their own head (90 characters) and tail (100 characters), and use
        ' type T2B.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "ATTLOC2014.txt"),
            Tracciati.Record(90, 0, "0", 1, "ATTI DI LOCAZIONE", 80, "2014-03-01"),
            Tracciati.Record(62, 0, "A", 1, "T2B", 4, "2014", 8, "1 ", 10, "000505", 16, "000", 19, "001", 22, "2014-02-10", 32, "2014-02-01", 42, "L001", 46, "000000000120000", 61, "E"),
            Tracciati.Record(62, 0, "B", 1, "T2B", 4, "2014", 8, "1 ", 10, "000505", 16, "000", 19, "001", 22, "002", 25, "B", 26, "GLLPLA80A01D869K"),
            Tracciati.Record(100, 0, "9", 95, "00004"))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmLocazioniImport)(P, P.Principale.AttiDiLocazioneManualeRegistratiNellannoIlFileIniziaConLaSiglaATTLOCToolStripMenuItem, file))
        Dim trovate = 0
        P.Apri(Of GALLAREX.frmLocazioniRicerca)(P.Principale.VisualizzaToolStripMenuItem1,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = "GLLPLA80A01D869K"
                f.btnRicerca.PerformClick()
                ' Records a count of exactly one row found by the tenant's code taken from the B
                ' record.
                trovate = f.grdLocazioni.Rows.Count
            End Sub)
        Assert.Equal(1, trovate)
    End Sub

End Class
