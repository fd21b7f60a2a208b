' Drives the Successioni, Partite IVA and Bonifici bancari commands of the standard edition's main
' window and checks what their imports and searches produce. Import files are built record by
' record with Tracciati.Record and written with Tracciati.Scrivi into a folder owned by one test.
' They are loaded through Tracciati.ImportaElenco, whose returned text is checked against the
' success message; one test fills the successions tables directly with SQL instead. Searches then
' run in the forms opened by P.Apri, their grids are counted, and the flows are checked in the
' summary forms. Messages land in P.Messaggi, which is emptied for each test, and confirmations
' are answered Yes.
Imports System.IO
Imports Xunit

''' <summary>
''' Azioni > Successioni, Partite IVA and Bonifici bancari, from the main window (one start for the class):
''' the files imported from small files of their layouts written here, then found and listed.
''' </summary>
Public Class MenuAzioniBancheTests
    Implements IClassFixture(Of Programma), IDisposable

    Private ReadOnly P As Programma
    ''' <summary>
    ''' xUnit creates the class anew for each test, so this random folder belongs to one test, and
    ''' Dispose deletes it with its files.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New(programma As Programma)
        P = programma
        P.Messaggi.Clear()
        ' Lets the import forms get past their confirmation question.
        P.Risposta = "Yes"
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>A succession with its heir and building imported, found by the surname (the deceased and the heir) with the heir in its detail, the flow listed; the cross search of the heir finds it.</summary>
    <Fact>
    Public Sub Successioni_ImportRicercaERiepilogo()
        ' The file holds a head record of type "0", one record each of types A, B, C and D, and a
        ' tail of type "9" whose count 000006 equals the six records written. Records A to D carry
        ' identical values from position 1 to 29.
        Dim file = Tracciati.Scrivi(Path.Combine(Cartella, "successioni.txt"),
            Tracciati.Record(151, 0, "0", 1, "SUCCESSIONI 2014", 141, "2014-04-01"),
            Tracciati.Record(212, 0, "A", 1, "T1A", 4, "14", 6, "00012", 11, "000345", 17, "000", 20, "D869", 25, "00001", 30, "1", 31, "2014-02-01",
                             41, "RSSMRA30A01H501U", 57, "ROSSI", 82, "MARIO", 107, "M", 108, "ROMA", 138, "RM", 140, "1930-01-01", 150, "GALLARATE", 180, "VA", 182, "VIA ROMA 1"),
            Tracciati.Record(205, 0, "B", 1, "T1A", 4, "14", 6, "00012", 11, "000345", 17, "000", 20, "D869", 25, "00001", 30, "001", 33, "1", 34, "RSSLGI60A01H501U", 50, "ROSSI LUIGI"),
            Tracciati.Record(136, 0, "C", 1, "T1A", 4, "14", 6, "00012", 11, "000345", 17, "000", 20, "D869", 25, "00001", 30, "001", 33, "00000000001", 44, "000001", 50, "01",
                             52, "001", 55, "U ", 59, "0", 60, "0012", 64, "00345", 69, "00", 71, "002", 75, "A02", 78, "00000", 83, "00000080", 91, "00005", 96, "VIA ROMA 1"),
            Tracciati.Record(51, 0, "D", 1, "T1A", 4, "14", 6, "00012", 11, "000345", 17, "000", 20, "D869", 25, "00001", 30, "001", 33, "001", 36, "0000001", 43, "0000001", 50, "0"),
            Tracciati.Record(173, 0, "9", 151, "RECORD TOTALI", 167, "000006"))
        ' ImportaElenco returns the text the import ends with, compared here with the success
        ' message.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmSuccessioniImport)(P, P.Principale.ImportaDatiToolStripMenuItem2, file))
        Dim trovate = 0
        Dim eredi As New List(Of String)
        P.Apri(Of GALLAREX.frmSuccessioniRicerca)(P.Principale.btnSuccessioni,
            Sub(f)
                ' Nobody by that name: the detail asks for a row.
                f.txtFiltroCognome.Text = "BIANCHI"
                f.btnRicerca.PerformClick()
                ' With no rows found, the detail button shows "Selezionare un risultato di
                ' ricerca". This stays the last message, since nothing after it adds one.
                f.btnVisualizzaDettaglio.PerformClick()
                f.txtFiltroCognome.Text = "ROSSI"
                f.btnRicerca.PerformClick()
                ' Two rows match the surname: the deceased and the heir.
                trovate = f.grdSuccessioni.Rows.Count
                f.btnVisualizzaDettaglio.PerformClick()
                ' Only the heir from the type B record shows in the detail.
                eredi.AddRange(f.grdDettaglioEredi.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("CFErede").Value.ToString()))
            End Sub)
        ' The deceased and the heir.
        Assert.Equal(2, trovate)
        Assert.Equal({"RSSLGI60A01H501U"}, eredi)
        Assert.Equal("Attenzione: Selezionare un risultato di ricerca", P.Messaggi.Last())
        Dim flussi = 0
        ' The single head record makes one flow.
        P.Apri(Of GALLAREX.frmSuccessioniRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem2, Sub(f) flussi = f.grdRiepilogoFlussi.Rows.Count)
        Assert.Equal(1, flussi)
        Dim successioni = ""
        P.Apri(Of GALLAREX.frmRicercaIncrociata)(P.Principale.mnuAzioniRicercaCodiceFiscale,
            Sub(f)
                f.txtRCFFiltroCodiceFiscalePIVA.Text = "RSSLGI60A01H501U"
                f.btnCerca.PerformClick()
                Programma.Attendi(Function() Not f.bckRicercaCodiceFiscale.IsBusy)
                Application.DoEvents()
                ' The heir's tax code, written only in the type B record, counts one succession in
                ' the cross search.
                successioni = f.lblContSuccessioni.Text
            End Sub)
        Assert.Equal("1", successioni)
    End Sub

    ''' <summary>Two successions of the NERI, buildings 12/345 and 12/999: the search by parcel number 345 lists the first, and the CSV export takes its deceased only.</summary>
    <Fact>
    Public Sub Successioni_EsportazioneCsvColFiltroDellaParticella()
        ' Each string holds an id, a tax code, a first name and a parcel, split on commas; none of
        ' the quoted values contains a comma.
        For Each dati In {"801,'NREGNN30A01H501X','GIOVANNI','345'", "802,'NREPLA30A41H501Y','PAOLA','999'"}
            Dim v = dati.Split(","c)
            Programma.Esegui("INSERT INTO successionidefunti (IDDefunto,fIDSuccessione,Anno,Numero,CFDefunto,CognomeDefunto,NomeDefunto) VALUES (" & v(0) & ",80,'2014','1'," & v(1) & ",'NERI'," & v(2) & ")")
            ' Both successions share succession id 80, and each uses its own id from v(0) for its
            ' deceased, heir, building and devolution rows, so every row points to its deceased by
            ' that id.
            Programma.Esegui("INSERT INTO successionieredi (IDErede,fIDSuccessione,fIDDefunto,Anno,ProgressivoErede,CFErede,Denominazione) VALUES (" & v(0) & ",80," & v(0) & ",'2014',1,'NRELCU60A01H501U','NERI LUCA')")
            Programma.Esegui("INSERT INTO successioniimmobili (IDImmobile,fIDSuccessione,fIDDefunto,ProgressivoImmobile,Foglio,Particella1) VALUES (" & v(0) & ",80," & v(0) & ",1,'12'," & v(3) & ")")
            Programma.Esegui("INSERT INTO successionidevoluzioni (IDDevoluzione,fIDSuccessione,fIDDefunto,Anno,Comune,ProgressivoImmobile,ProgressivoErede) VALUES (" & v(0) & ",80," & v(0) & ",'2014','D869',1,1)")
        Next
        Dim trovate = 0, esportati = 0
        P.Apri(Of GALLAREX.frmSuccessioniRicerca)(P.Principale.btnSuccessioni,
            Sub(f)
                f.txtFiltroCognome.Text = "NERI"
                ' The number filter keeps parcel 345 and drops 999, although both deceased share
                ' the surname.
                f.txtFiltroNumero.Text = "345"
                f.btnRicerca.PerformClick()
                ' Two rows are found, the deceased of 12/345 and its heir; the succession of
                ' 12/999 is left out.
                trovate = f.grdSuccessioni.Rows.Count
                ' The export window opens from the search window and receives its data in
                ' DatiExport. One row means it holds the deceased only, not the heir also listed
                ' in the grid.
                P.Apri(Of GALLAREX.frmSuccessioniEsportCSV)(Sub() f.btnEsportaCSV.PerformClick(), Sub(e) esportati = CType(e.DatiExport, DataTable).Rows.Count)
            End Sub)
        ' The deceased and the heir of 12/345.
        Assert.Equal(2, trovate)
        Assert.Equal(1, esportati)
    End Sub

    ''' <summary>VAT numbers imported from a worksheet, found by name with their detail, the flow listed.</summary>
    <Fact>
    Public Sub PartiteIVA_RicercaERiepilogo()
        Dim file = Path.Combine(Cartella, "partiteiva.xls")
        ' The first row is the header with the column names; the second is the one company.
        ImportTests.ScriviXls(file, {New String() {"C-FISCALE", "PARTITA-IVA", "DENOMINAZIONE", "COMUNE"},
                                     New String() {"01234567890", "01234567890", "FERRAMENTA BIANCHI SRL", "GALLARATE"}})
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmPartiteIVAImport)(P, P.Principale.btnPartiteIvaImportaDati, file))
        Dim trovate = 0, partitaIva = ""
        P.Apri(Of GALLAREX.frmPartiteIVARicerca)(P.Principale.btnPartiteIvaVisualizza,
            Sub(f)
                f.txtFiltroDenominazione.Text = "FERRAMENTA"
                f.btnRicerca.PerformClick()
                trovate = f.grdPartiteIVA.Rows.Count
                ' The only row is selected before its detail is asked for.
                f.grdPartiteIVA.Rows(0).Selected = True
                f.btnVisualizzaDettaglio.PerformClick()
                partitaIva = f.txtDettaglioPIva.Text
            End Sub)
        Assert.Equal(1, trovate)
        Assert.Equal("01234567890", partitaIva)
        Dim flussi = 0
        P.Apri(Of GALLAREX.frmPartiteIVARiepilogoFlussi)(P.Principale.btnPartiteIvaRiepilogoFlussi, Sub(f) flussi = f.grdRiepilogoFlussi.Rows.Count)
        Assert.Equal(1, flussi)
    End Sub

    ''' <summary>The head and tail of a bank transfers file: the year of the supply date picks nothing, the menu item picks the layout.</summary>
    Private Shared Function Bonifici(nome As String, identificativo As String, dettaglio As String) As String
        ' The file is the head, the given detail record and the tail, whose 000000003 equals the
        ' three records. Both layouts share this head and tail with supply date 20130131, so only
        ' the import button decides which layout reads the detail.
        Return Tracciati.Scrivi(nome, Tracciati.Record(22, 0, "0", 1, identificativo, 10, "0001", 14, "20130131"), dettaglio, Tracciati.Record(31, 0, "9", 22, "000000003"))
    End Function

    ''' <summary>Bank transfers of the layout up to 2012 imported, found by the payer's code, the flow listed.</summary>
    <Fact>
    Public Sub BonificiFino2012_ImportRicercaERiepilogo()
        Dim file = Bonifici(Path.Combine(Cartella, "bonifici2012.run"), "BONIF2012",
            Tracciati.Record(126, 0, "1", 2, "2012", 6, "D869", 10, "RSSMRA80A01H501U", 26, "1", 27, "03069", 32, "01600", 37, "BON2012", 57, "02/05/2012",
                             67, "0000001", 74, "VRDLGU70B02F205X", 106, "E", 107, "000000000150000", 122, "L449"))
        ' The menu item for the layout up to 2012 is used, although the supply date is in 2013.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmBonificiBancariImport)(P, P.Principale.btnBonificiBancariImportaDati, file))
        Dim trovati = 0
        P.Apri(Of GALLAREX.frmBonificiBancariRicerca)(P.Principale.btnBonificiBancariVisualizza,
            Sub(f)
                f.txtFiltroCodiceFiscaleOrdinante.Text = "VRDLGU70B02F205X"
                f.btnRicerca.PerformClick()
                trovati = f.grdBonifici.Rows.Count
            End Sub)
        Assert.Equal(1, trovati)
        Dim flussi As New List(Of String)
        P.Apri(Of GALLAREX.frmBonificiBancariRiepilogoFlussi)(P.Principale.btnBonificiBancariRiepilogoFlussi,
            Sub(f) flussi.AddRange(f.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("IdentificativoFornitura").Value.ToString())))
        ' Contains is used rather than a count because the flow of the 2013 test may already be
        ' listed in the shared database.
        Assert.Contains("BONIF2012", flussi)
    End Sub

    ''' <summary>Bank transfers of the layout from 2013 (the transfer number of 35 characters moving the fields after it).</summary>
    <Fact>
    Public Sub BonificiDa2013_Import()
        ' The transfer number starts at 37 in both layouts, but here it fills 35 characters. So
        ' the date moves from 57 to 72, each following field moves 15 positions on, and the record
        ' grows from 126 to 141 characters.
        Dim file = Bonifici(Path.Combine(Cartella, "bonifici2013.run"), "BONIF2013",
            Tracciati.Record(141, 0, "1", 2, "2013", 6, "D869", 10, "BNCGNN60C03L219Y", 26, "1", 27, "03069", 32, "01600", 37, "BON2013-000000000000000000000000001", 72, "15/06/2013",
                             82, "0000001", 89, "NREMRC75D04F205Z", 121, "E", 122, "000000000250000", 137, "L449"))
        ' A separate menu item picks the layout from 2013.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmBonificiBancariImport)(P, P.Principale.btnBonificiBancariImportaDati2013, file))
        Dim bonifico = Programma.Leggi("SELECT CodiceFiscaleOrdinante, NumeroBonifico FROM bonificibancari WHERE CodiceFiscaleBeneficiario='BNCGNN60C03L219Y'").Single()
        Assert.Equal("NREMRC75D04F205Z", bonifico(0).ToString())
        ' The whole 35-character number is stored, so the field was read at its new width.
        Assert.Equal("BON2013-000000000000000000000000001", bonifico(1).ToString())
    End Sub

End Class
