' Checks the importers of the management and metric data from input file to stored rows. Each test
' writes its input into its own temporary folder, runs one importer and reads the results back
' through Dichiarazioni.DB, Dichiarazioni.DBTarsu or the search screen. The constructor prepares
' the folder and applies the version updates before any test runs. Dispose clears the shared
' program folder and reloads ProductSettings, so the next test class does not inherit this folder.
' ScriviXlsx and RecordL290 build the spreadsheet and fixed-width inputs in memory.
Imports System.IO
Imports Xunit

''' <summary>Imports of the management data and of the metric data, and what the screens then find.</summary>
Public Class ImportTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the random name gives every test its own empty
    ''' folder and database.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Ambiente.Prepara(Cartella)
        ' What the main window applies when it opens (CodiceStradario, street register).
        Tares.AggiornamentiVersione.Applica()
    End Sub

    <Fact>
    Public Sub TreFileTestoImportatiSiTrovanoNellaRicercaIntestatari()
        Ambiente.ImportaDatiDiProva(Cartella)
        Dim riepilogo = Tares.TARSUGestionale.OttieniRiepilogoDati()
        ' The arrays are compared element by element, in the order taxpayers, declarations,
        ' properties, so {2, 1, 1} also fixes which count is which.
        Assert.Equal({2, 1, 1}, {CInt(riepilogo.Rows(0)("NContribuenti")), CInt(riepilogo.Rows(0)("NDenunce")), CInt(riepilogo.Rows(0)("NOggetti"))})
        Dim dt As DataTable = Nothing
        ' 8550 has two implied decimals; leading zeros of numbers go.
        Tares.Dichiarazioni.DB.ExecQry("SELECT SuperficieDichiarata FROM ENT_TARSUDenunce", dt)
        Assert.Equal(85.5, CDbl(dt.Rows(0)(0)))

        ' The taxpayer, with the same unit in the metric data of Leggi Tarsu.
        Dim frm As New Tares.frmEsploraGestionaleTarsu
        ' The form is shown first because Button.PerformClick does nothing on a button that cannot
        ' be selected, and a button on a form that is not shown cannot be.
        frm.Show()
        frm.txtRIFiltroCodFiscale.Text = "RSSMRA60C15H501X"
        frm.btnRICerca.PerformClick()
        Assert.Equal(1, frm.grdRIIntestatari.Rows.Count)
        Assert.Equal("ROMA", frm.grdRIIntestatari.Rows(0).Cells("ComuneResidenza").Value.ToString)

        ' A double click brings the declarations and the data of the other products.
        frm.grdRIIntestatari.Rows(0).Selected = True
        ' OnCellDoubleClick is protected, so reflection calls it to raise CellDoubleClick as a
        ' real double click on cell (0, 0) would; the row is selected just before, as a user's
        ' click would leave it.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.grdRIIntestatari, {New DataGridViewCellEventArgs(0, 0)})
        Assert.Equal(1, frm.grdRIDenunceImmobili.Rows.Count)
        Assert.Equal(1, frm.grdRIDatiMetrici.Rows.Count)
        ' Each tab title carries the number of rows that tab found, so the 0 for CATASTO and DOCFA
        ' shows those searches ran and matched nothing.
        Assert.Equal("DATI METRICI - 1 elementi visualizzati", frm.tabRIDatiMetrici.Text)
        Assert.Equal("CATASTO - 0 elementi visualizzati", frm.tabRICatasto.Text)
        Assert.Equal("DOCFA - 0 elementi visualizzati", frm.tabRIDocfa.Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FlussoDatiMetriciImportatoEdEliminato()
        Dim xml = Path.Combine(Cartella, "datimetrici.xml")
        File.WriteAllText(xml, FornituraDatiMetrici)
        Dim import As New Tares.TarsuImport
        ' Each call stores a new supply and returns its IDImport as text, so importing the same
        ' file twice gives "1" and then "2".
        Assert.Equal("1", import.ImportaFile(xml))
        Assert.Equal("2", import.ImportaFile(xml))

        ' The nested elements stay linked through their keys, made unique for each supply.
        Dim dt As DataTable = Nothing
        ' The inner joins keep a unit only if its identifier, address and metric data all share
        ' its Uiu_Id, so the single row proves that the nested elements of supply 2 stayed linked.
        Tares.Dichiarazioni.DBTarsu.ExecQry("SELECT Uiu.Uiu_Id, Identificativo.Foglio, Indirizzo.Denom, DatiMetrici.SuperficieA FROM ((Uiu INNER JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id) INNER JOIN Indirizzo ON Uiu.Uiu_Id = Indirizzo.Uiu_Id) INNER JOIN DatiMetrici ON Uiu.Uiu_Id = DatiMetrici.Uiu_Id WHERE Uiu.IDImport=2", dt)
        Assert.Equal(1, dt.Rows.Count)
        ' The key begins with the supply's IDImport, so the same unit is "1-0" in supply 1 and
        ' "2-0" in supply 2, and the two copies never collide.
        Assert.Equal("2-0", dt.Rows(0)("Uiu_Id").ToString)
        Assert.Equal("10", dt.Rows(0)("Foglio").ToString)
        Assert.Equal(2, import.OttieniRiepilogoFlussi().Rows.Count)

        import.EliminaFlusso("1")
        Dim flussi = import.OttieniRiepilogoFlussi()
        Assert.Equal("2", flussi.Rows.Cast(Of DataRow).Single()("IDImport").ToString)
        Tares.Dichiarazioni.DBTarsu.ExecQry("SELECT COUNT(*) FROM Uiu", dt)
        Assert.Equal(1, CInt(dt.Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub FileSenzaDatiMetriciRifiutato()
        Dim xml = Path.Combine(Cartella, "altro.xml")
        File.WriteAllText(xml, "<Elenco><Voce><Nome>x</Nome></Voce></Elenco>")
        ' Assert.Throws checks the exact type, so the importer must throw a plain Exception, not a
        ' subclass.
        Dim ex = Assert.Throws(Of Exception)(Function() New Tares.TarsuImport().ImportaFile(xml))
        Assert.Contains("dati metrici", ex.Message)
    End Sub

    <Fact>
    Public Sub StradarioGeneratoDagliIndirizziDeiDatiMetrici()
        Dim xml = Path.Combine(Cartella, "datimetrici.xml")
        File.WriteAllText(xml, FornituraDatiMetrici)
        Call New Tares.TarsuImport().ImportaFile(xml)

        Dim s As New Tares.Stradario
        s.DatiMetriciGeneraStradario()
        ' The street code is built from the unit key "1-0" of the supply: 1, 1, 0, 0.
        Dim strade As DataTable = s.DatiMetriciCercaStradario("", "ROMA", False, False, "", False, "", "", "", "", False)
        Assert.Equal("1100", strade.Rows.Cast(Of DataRow).Single()("IDStrada").ToString)
        Assert.Equal("VIA", strade.Rows(0)("Specifica").ToString)
    End Sub

    ''' <summary>A one-sheet .xlsx with the given rows of text cells (the first row holds the headers).</summary>
    Private Shared Sub ScriviXlsx(file_ As String, righe As String()())
        Const main As String = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
        Const rels As String = "http://schemas.openxmlformats.org/package/2006/relationships"
        Const officeRels As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        ' Row i gets r = i + 1, and each cell gets the reference ChrW(65 + j) plus the row number,
        ' so the 15 header columns run from A1 to O1; the scheme covers at most 26 columns. Inline
        ' strings need no sharedStrings part, and SecurityElement.Escape turns characters such as
        ' & and < into entities.
        Dim celle = String.Concat(righe.Select(Function(r, i) "<row r=""" & (i + 1).ToString & """>" &
                        String.Concat(r.Select(Function(v, j) "<c r=""" & ChrW(65 + j) & (i + 1).ToString & """ t=""inlineStr""><is><t>" & Security.SecurityElement.Escape(v) & "</t></is></c>")) & "</row>"))
        ' A reader reaches the sheet through _rels/.rels, then xl/workbook.xml, then its
        ' relationships; the content types register each part.
        Dim parti As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/>" &
                "<Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", "<Relationships xmlns=""" & rels & """><Relationship Id=""rId1"" Type=""" & officeRels & "/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<workbook xmlns=""" & main & """ xmlns:r=""" & officeRels & """><sheets><sheet name=""Foglio1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""" & rels & """><Relationship Id=""rId1"" Type=""" & officeRels & "/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""" & main & """><sheetData>" & celle & "</sheetData></worksheet>"}}
        Using fs = File.Create(file_), zip As New Compression.ZipArchive(fs, Compression.ZipArchiveMode.Create)
            For Each parte In parti
                ' In Create mode a ZipArchive allows one open entry at a time, so each writer is
                ' closed before the next entry is made; UTF8Encoding(False) writes no byte order
                ' mark ahead of the XML declaration.
                Using w As New StreamWriter(zip.CreateEntry(parte.Key).Open(), New Text.UTF8Encoding(False))
                    w.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & parte.Value)
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub FoglioExcelUnicoImportatoConLeRigheErrateNelLog()
        Dim foglio = Path.Combine(Cartella, "gestionale.xlsx"), log = Path.Combine(Cartella, "gestionale_errori.log")
        Dim intestazione = {"CodiceAnagrafica", "Cognome", "Nome", "CodFiscale", "ResidenzaLuogo", "ResidenzaProv", "DataInizioPratica", "NumeroPratica", "Mq", "UbicazioneIndirizzo", "Foglio", "Numero", "Subalterno", "RiduzioneCodice", "RiduzioneDescrizione"}
        ' The third data row has a text that is not a date in DataInizioPratica; the first two
        ' rows share CodiceAnagrafica 1001, and only the first names a reduction.
        ScriviXlsx(foglio, New String()() {intestazione,
                            New String() {"1001", "ROSSI", "MARIO", "RSSMRA60C15H501X", "ROMA", "RM", "01/02/2012", "15", "85", "VIA ROMA 12", "10", "200", "3", "R1", "USO STAGIONALE"},
                            New String() {"1001", "ROSSI", "MARIO", "RSSMRA60C15H501X", "ROMA", "RM", "01/03/2013", "16", "40", "VIA ROMA 14", "10", "201", "1", "", ""},
                            New String() {"1002", "BIANCHI", "ANNA", "BNCNNA70A41F205Y", "MILANO", "MI", "non è una data", "17", "70", "VIA MILANO 3", "11", "300", "1", "", ""}})
        Call New Tares.TARSUGestionaleImport2().EseguiImport(foglio, log)

        ' One taxpayer per CodiceAnagrafica of a good row; one declaration and one property per good row.
        Dim riepilogo = Tares.TARSUGestionale.OttieniRiepilogoDati()
        ' Rows 1 and 2 share 1001 and row 3 is rejected, so 1002 never appears: one taxpayer, two
        ' declarations, two properties.
        Assert.Equal({1, 2, 2}, {CInt(riepilogo.Rows(0)("NContribuenti")), CInt(riepilogo.Rows(0)("NDenunce")), CInt(riepilogo.Rows(0)("NOggetti"))})
        Dim dt As DataTable = Nothing
        Tares.Dichiarazioni.DB.ExecQry("SELECT ComuneIstat FROM ENT_TARSUAnagraficheContribuenti WHERE CodiceContribuente=1001", dt)
        Assert.Equal("58091", dt.Rows(0)(0).ToString)
        Tares.Dichiarazioni.DB.ExecQry("SELECT AnnoDenuncia FROM ENT_TARSUDenunce ORDER BY NumeroDenuncia", dt)
        Assert.Equal({"2012", "2013"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        Tares.Dichiarazioni.DB.ExecQry("SELECT TipoEsenzioneRiduzione, DescrizioneEsenzioneRiduzione FROM ENT_TARSUTipiEsenzione", dt)
        ' The blank code of row 2 adds no type, so exactly one type row exists.
        Assert.Equal({"R1", "USO STAGIONALE"}, dt.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) v.ToString()))
        Assert.StartsWith("Errore riga 3:", File.ReadAllLines(log).Single())
    End Sub

    ''' <summary>A record of the L290 layout: 290 characters with the fields at their offsets.</summary>
    Private Shared Function RecordL290(ParamArray campi() As Object) As String
        ' The record starts as 290 spaces, and each (offset, value) pair overwrites value.Length
        ' characters at that offset, so the length stays 290: for example, 2 and "12345" replace
        ' characters 2 to 6. The arguments must come in pairs, and an offset plus length past 290
        ' makes Remove throw.
        Dim riga As New Text.StringBuilder(New String(" "c, 290))
        For i = 0 To campi.Length - 1 Step 2
            Dim valore = CStr(campi(i + 1))
            riga.Remove(CInt(campi(i)), valore.Length).Insert(CInt(campi(i)), valore)
        Next
        Return riga.ToString()
    End Function

    <Fact>
    Public Sub RuoloL290ImportatoNelleTabelleDelGestionale()
        Dim ruolo = Path.Combine(Cartella, "ruolo.txt")
        File.WriteAllLines(ruolo, {
            RecordL290(0, "N0", 2, "12345", 7, "20130415"),
            RecordL290(0, "N2", 24, "RSSMRA60C15H501X", 56, "VIA ROMA", 86, "00012", 99, "00100", 104, "H501", 208, "1", 209, "ROSSI", 233, "MARIO", 253, "M", 254, "15031960", 262, "H501"),
            RecordL290(0, "N4", 24, "2012", 158, "008550", 167, "0010", 171, "000000200", 180, "0003", 184, "A02", 198, "VIA", 208, "ROMA", 238, "00123", 243, "12")})
        Call New Tares.TARSUGestionaleImport3().EseguiImport(ruolo)

        Dim dt As DataTable = Nothing
        Tares.Dichiarazioni.DB.ExecQry("SELECT Cognome, Nome, CodiceFiscale, ComuneIstat FROM ENT_TARSUAnagraficheContribuenti", dt)
        Assert.Equal({"ROSSI", "MARIO", "RSSMRA60C15H501X", "58091"}, dt.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) v.ToString()))
        ' The year of the supply date is the year of the declaration; the surface is in hundredths.
        Tares.Dichiarazioni.DB.ExecQry("SELECT AnnoDichiarazione, DescrizioneVia, FoglioCatastale, NumeroMappaleCatastale, SubalternoCatastale, CodiceStradario FROM ENT_TARSUOggetti", dt)
        ' The year is 2013 from the N0 date 20130415, not the 2012 of the N4 record; numeric
        ' fields lose their leading zeros, so "0010" gives 10, "000000200" gives 200, "0003" gives
        ' 3 and "00123" gives 123.
        Assert.Equal({"2013", "VIA ROMA", "10", "200", "3", "123"}, dt.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) v.ToString()))
        Tares.Dichiarazioni.DB.ExecQry("SELECT SuperficieDichiarata FROM ENT_TARSUDenunce", dt)
        ' "008550" read as hundredths gives 8550 / 100 = 85.5.
        Assert.Equal(85.5, CDbl(dt.Rows.Cast(Of DataRow).Single()(0)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub

End Class
