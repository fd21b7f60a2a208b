Imports System.IO
Imports Xunit

''' <summary>
''' Import of an L290 roll supply (RuoloImport) into the database created from the template, behind
''' the licence check.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(Cartella, "Database", "Template.sql"))
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.License.ImpostaLicenzaPerTest("RUOLO-TEST", "Comune di Prova", Nothing)
        LeggiRuolo.My.MyApplication.Avvia()
    End Sub

    ''' <summary>A 290-character record of the given type with each value written at its 0-based position.</summary>
    Private Shared Function Record(tipo As String, ParamArray campi As (Inizio As Integer, Valore As String)()) As String
        Dim r = (tipo & New String(" "c, 288)).ToCharArray()
        For Each c In campi
            c.Valore.CopyTo(0, r, c.Inizio, c.Valore.Length)
        Next
        Return New String(r)
    End Function

    Private Function FileL290() As String
        Dim nome = Path.Combine(Cartella, "ruolo.290")
        File.WriteAllLines(nome, {
            Record("N0", (2, "12345"), (7, "20240315")),
            Record("N1", (2, "001234"), (8, "01"), (10, "1"), (11, "0007"), (15, "04")),
            Record("N2", (2, "001234"), (8, "01"), (10, "P0001"), (24, "RSSMRA60C15H501X"), (56, "VIA ROMA"), (86, "00012"), (93, "000125"),
                   (99, "00100"), (208, "1"), (209, "ROSSI"), (233, "MARIO"), (253, "M"), (254, "15031960")),
            Record("N4", (2, "001234"), (8, "01"), (10, "P0001"), (24, "2023"), (28, "3944"), (45, "0000000012345"), (160, "311399"), (166, "AB123CD")),
            Record("N5", (2, "001234"), (8, "01"), (10, "0000006")),
            Record("N9", (2, "12345"), (7, "0000006"))})
        Return nome
    End Function

    <Fact>
    Public Sub ImportL290ScriveIlRuoloERiconosceIlFlussoGiaImportato()
        Dim file = FileL290()
        Dim import As New LeggiRuolo.RuoloImport
        Dim idImport As String = ""
        Assert.Equal(LeggiRuolo.RuoloImport.StatoControllo.Ok, import.ControllaFile(idImport, file))

        import.EseguiImport(file)

        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT CFIntestatarioRuolo, Cognome, NumeroCivico, Km, DenominazioneSocieta, DataNascita FROM Intestatario", dt)
        Assert.Equal("RSSMRA60C15H501X", dt.Rows(0)("CFIntestatarioRuolo"))
        Assert.Equal("ROSSI", dt.Rows(0)("Cognome"))
        Assert.Equal(12, CInt(dt.Rows(0)("NumeroCivico")))
        Assert.Equal(12.5, CDbl(dt.Rows(0)("Km")))
        ' Company fields are read only for NaturaGiuridica 2.
        Assert.True(IsDBNull(dt.Rows(0)("DenominazioneSocieta")))
        Assert.Equal(New Date(1960, 3, 15), CDate(dt.Rows(0)("DataNascita")))
        ' An ordinance date that is no date (31/13/99) drops it and the fields after it.
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT Imposta, DataOrdinanza, TargaAutomobilistica FROM DatiContabili", dt)
        Assert.Equal(123.45, CDbl(dt.Rows(0)("Imposta")))
        Assert.True(IsDBNull(dt.Rows(0)("DataOrdinanza")))
        Assert.True(IsDBNull(dt.Rows(0)("TargaAutomobilistica")))

        Assert.Equal(LeggiRuolo.RuoloImport.StatoControllo.Importato, import.ControllaFile(idImport, file))
        Assert.Equal("1", idImport)
    End Sub

    <Fact>
    Public Sub RicercaNelRuoloImportatoTrovaLIntestatarioEISuoiDatiContabili()
        Dim import As New LeggiRuolo.RuoloImport
        import.EseguiImport(FileL290())
        Dim esplora As New LeggiRuolo.frmEsplora
        esplora.Show()
        Try
            ' The roll combo offers the imported roll section: layout letter, flow and minute.
            Assert.Equal("L1ç1", LeggiRuolo.ComboOttieniValore(esplora.cmbFiltroRuolo))
            esplora.txtFiltroIntestatarioDenominazione.Text = "ROSSI"
            esplora.btnRicercaIntestatari.PerformClick()
            Dim fine = Date.Now.AddSeconds(20)
            While esplora.grdIntestatari.DataSource Is Nothing AndAlso Date.Now < fine
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Assert.Equal(1, esplora.grdIntestatari.Rows.Count)
            Assert.Equal("ROSSI MARIO", esplora.grdIntestatari.Rows(0).Cells("Denominazione").Value)
            ' Choosing the taxpayer loads its accounting lines.
            esplora.grdIntestatari.CurrentCell = esplora.grdIntestatari.Rows(0).Cells("Denominazione")
            Assert.Equal("1 dettagli contabili visualizzati", esplora.lblNumeroDatiContabili.Text)
        Finally
            esplora.Dispose()
        End Try
    End Sub

    ''' <summary>A one-sheet .xlsx workbook with the given rows (every cell as text).</summary>
    Private Function Foglio(nome As String, ParamArray righe As String()()) As String
        Dim file_ = Path.Combine(Cartella, nome)
        Dim dati As New Text.StringBuilder
        For r = 0 To righe.Length - 1
            dati.Append($"<row r=""{r + 1}"">")
            For c = 0 To righe(r).Length - 1
                dati.Append($"<c r=""{ChrW(65 + c)}{r + 1}"" t=""inlineStr""><is><t>{Security.SecurityElement.Escape(righe(r)(c))}</t></is></c>")
            Next
            dati.Append("</row>")
        Next
        Using zip = IO.Compression.ZipFile.Open(file_, IO.Compression.ZipArchiveMode.Create)
            Dim parti As New Dictionary(Of String, String) From {
                {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
                {"_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
                {"xl/workbook.xml", "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Foglio1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
                {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
                {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" & dati.ToString() & "</sheetData></worksheet>"}}
            For Each parte In parti
                Using w As New StreamWriter(zip.CreateEntry(parte.Key).Open())
                    w.Write(parte.Value)
                End Using
            Next
        End Using
        Return file_
    End Function

    <Fact>
    Public Sub ImportPostelTogliePrefissoESuffissoDalCodiceEScriveDettagliERate()
        Dim file_ = Foglio("postel.xlsx",
            {"NOME1", "CODFISC", "TOTALE", "Anno1", "UBIC1", "Importo1", "VCAMPO1", "XRATA1", "SCADE1", "XRATAT", "SCADET"},
            {"BIANCHI LUCA", "*BNCLCU70A01H501Y/", "250,50", "2023", "VIA VERDI 5", "250,50", "1", "125,25", "31/05/2023", "250,50", "31/05/2023"},
            {"", "", "", "", "", "", "", "", "", "", ""})

        Dim import As New LeggiRuolo.RuoloImport
        import.EseguiImportPostel(file_, "*", "/")

        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT CODFISC, TOTALE FROM PosteDati", dt)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("BNCLCU70A01H501Y", dt.Rows(0)("CODFISC"))
        Assert.Equal(250.5, CDbl(dt.Rows(0)("TOTALE")))
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT NumeroOrdine, Anno, Importo FROM PosteDettagli", dt)
        Assert.Equal({1, 2023}, {CInt(dt.Rows(0)("NumeroOrdine")), CInt(dt.Rows(0)("Anno"))})
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT NumeroOrdine, XRATA, SCADE, FlagRataTotale FROM PosteRate ORDER BY NumeroOrdine", dt)
        Assert.Equal({"S", "N"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("FlagRataTotale").ToString))
        Assert.Equal(125.25, CDbl(dt.Rows(1)("XRATA")))
        Assert.Equal(New Date(2023, 5, 31), CDate(dt.Rows(1)("SCADE")))
    End Sub

    <Fact>
    Public Sub ImportGestionaleTarsuScriveLeRigheValideERegistraLeAltre()
        Dim file_ = Foglio("gestionale.xlsx",
            {"Cognome", "Nome", "CodFiscale", "PartitaIVA", "DataInizioPratica", "NumeroPratica", "Foglio", "Numero", "Mq", "CodiceTributo", "DescrizioneTributo", "Imposta"},
            {"VERDI", "GIULIA", "VRDGLI75C50H501K", "", "15/03/2022", "101", "12", "345", "75", "3944", "TARI", "310.50"},
            {"", "", "", "09876543210", "", "102", "", "", "", "3944", "TARI", "1000"})
        Dim log = Path.Combine(Cartella, "errori.log")

        Dim import As New LeggiRuolo.RuoloImportGestionaleFileUnicoExcel
        import.EseguiImport(file_, log)

        Dim dt As DataTable = Nothing
        ' A tax code makes a natural person, a VAT number a company; the taxpayer of a failing row,
        ' written before the failure, stays (there is no transaction).
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT CFIntestatarioRuolo, NaturaGiuridica FROM Intestatario ORDER BY IDIntestatario", dt)
        Assert.Equal({"VRDGLI75C50H501K|1", "09876543210|2"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "|" & r(1).ToString))
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT AnnoRiferimento, InformazioniCartella, Imposta FROM DatiContabili", dt)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(2022, CInt(dt.Rows(0)("AnnoRiferimento")))
        Assert.Equal("Sez:-, Fog:12, Num:345, Sub:-, Cat:-, MQ:75", dt.Rows(0)("InformazioniCartella"))
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT DescrizioneTributo FROM TipoTributi WHERE CodiceTributo='3944'", dt)
        Assert.Equal("TARI", dt.Rows(0)(0))
        ' The row without the required start date is not imported but written to the log.
        Assert.Contains("Errore riga 2:", File.ReadAllText(log))
        Assert.Contains("DataInizioPratica", File.ReadAllText(log))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
