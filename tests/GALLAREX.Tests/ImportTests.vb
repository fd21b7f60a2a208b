' Exercises the import screens on small files that the tests write into a temporary folder. Each
' instance starts the program the way AvvioTests does, through the Avvio field, and the
' constructor then applies the release steps so the bank tables exist. ScriviXls builds a minimal
' worksheet, and Attendi pumps messages while a timer dismisses the message box a screen shows at
' the end. AttivaEnterprise switches the same program folder to the Enterprise edition for the
' tests that import into that database. The screen tests check the status text and the message
' titles, then query the tables the import filled.
Imports System.IO
Imports System.Text
Imports Xunit

''' <summary>
''' The import screens as frmMain opens them, behind the licence check (the start-up of AvvioTests),
''' on small files written here.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    ''' <summary>
    ''' The field initializer runs before the constructor body, so the licence, the program folder
    ''' and the start-up are in place when AggiornamentiVersione.Applica runs; Dispose hands that
    ''' teardown back to it.
    ''' </summary>
    Private ReadOnly Avvio As New AvvioTests()
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Cartella)
        ' What frmMain_Load runs: the release steps create the banks' tables (partite_iva_*, ...).
        GALLAREX.AggiornamentiVersione.Applica()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Avvio.Dispose()
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>An Excel 2.x worksheet (.xls) holding the given rows as text cells (row 0 = headers).</summary>
    Friend Shared Sub ScriviXls(file As String, righe As String()())
        Dim cp1252 As Encoding = Encoding.GetEncoding(1252)
        Using out As New BinaryWriter(System.IO.File.Create(file))
            ' Every record is written as a two-byte id, a two-byte data length and the data, using
            ' BinaryWriter's little-endian integers.
            Dim record = Sub(id As UShort, data As Byte())
                             out.Write(id)
                             out.Write(CUShort(data.Length))
                             out.Write(data)
                         End Sub
            record(&H9US, {2, 0, &H10, 0})                                   ' BOF: worksheet
            record(&H42US, BitConverter.GetBytes(1252US))                     ' CODEPAGE
            ' The bounds come from the row count and the first row's length, so every row should
            ' have that many cells; three rows of four cells give 0, 3, 0, 4.
            record(&H0US, BitConverter.GetBytes(0US).Concat(BitConverter.GetBytes(CUShort(righe.Length))) _
                .Concat(BitConverter.GetBytes(0US)).Concat(BitConverter.GetBytes(CUShort(righe(0).Length))).ToArray()) ' DIMENSIONS
            For r As Integer = 0 To righe.Length - 1
                For c As Integer = 0 To righe(r).Length - 1
                    ' The text length goes into a single byte through CByte, so a cell encoding to
                    ' more than 255 bytes throws OverflowException; a row or column index above
                    ' 65535 fails the same way in CUShort.
                    Dim chars As Byte() = cp1252.GetBytes(righe(r)(c))
                    record(&H4US, BitConverter.GetBytes(CUShort(r)).Concat(BitConverter.GetBytes(CUShort(c))) _
                        .Concat(New Byte() {0, 0, 0, CByte(chars.Length)}).Concat(chars).ToArray()) ' LABEL
                Next
            Next
            record(&HAUS, New Byte() {})                                      ' EOF
        End Using
    End Sub

    ''' <summary>Pumps messages until done() holds; a timer closes the message boxes the screen shows (their titles go to chiusi).</summary>
    Private Shared Sub Attendi(schermo As Form, done As Func(Of Boolean), chiusi As List(Of String))
        ' The message box is modal: only a timer runs while it is shown.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' Unlike the AvvioTests helper, this closes and records every
                                   ' form except the screen itself, a main window included.
                                   If f IsNot schermo Then
                                       chiusi.Add(f.Text)
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        ' After 60 seconds the loop gives up, and the final Assert.True fails the test instead of
        ' hanging it.
        Dim fine = Date.Now.AddSeconds(60)
        While Not done() AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        t.Stop()
        Assert.True(done())
    End Sub

    <Fact>
    Public Sub PartiteIVA_FileExcelImportatoDallaSchermata()
        Dim file = Path.Combine(Cartella, "partiteiva.xls")
        ScriviXls(file, {New String() {"C-FISCALE", "PARTITA-IVA", "DENOMINAZIONE", "COMUNE"},
                         New String() {"01234567890", "01234567890", "ROSSI SRL", "GALLARATE"},
                         New String() {"RSSMRA80A01H501U", "09876543210", "MARIO ROSSI", "GALLARATE"}})

        Dim frm As New GALLAREX.frmPartiteIVAImport
        frm.Show()
        ' The same path passed twice shows up as a single list entry, which stays Non importato
        ' until an import runs.
        frm.AggiungiFiles({file, file})
        Assert.Equal(1, frm.lstFileImport.Items.Count)
        Assert.Equal("Non importato", frm.lstFileImport.Items(0).SubItems(2).Text)

        Dim chiusi As New List(Of String)
        frm.AvviaImport(New List(Of String) From {file})
        ' The wait also requires a closed message box, so an enabled Close button alone does not
        ' end it before the end message appears.
        Attendi(frm, Function() frm.btnChiudi.Enabled AndAlso chiusi.Count > 0, chiusi)

        Assert.Equal({"Import terminato"}, chiusi)
        Assert.Equal("Import completato con successo", frm.lstFileImport.Items(0).SubItems(2).Text)
        Dim dt As DataTable = Nothing
        ' Ordering by DENOMINAZIONE puts MARIO ROSSI before ROSSI SRL, so row 0 is the person and
        ' row 1 is the company whose update flag is checked.
        GALLAREX.Dichiarazioni.DB.ExecQry("SELECT [PARTITA-IVA], DENOMINAZIONE, [INFORMAZIONE-AGGIORNATA] FROM partite_iva_dati ORDER BY DENOMINAZIONE", dt)
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal("09876543210", dt.Rows(0)(0).ToString())
        Assert.Equal("MARIO ROSSI", dt.Rows(0)(1).ToString())
        Assert.Equal("S", dt.Rows(1)(2).ToString())
        ' Both rows came from one import run, so the flow summary holds one row.
        Assert.Equal(1, GALLAREX.PartiteIVA.OttieniRiepilogoFlussi().Rows.Count)
        frm.Dispose()
    End Sub

    ''' <summary>What an Enterprise licence gives: the flag, and the Enterprise database (here a file) made from its template.</summary>
    Private Sub AttivaEnterprise()
        ' This reuses the folder that AvvioTests set up, so it can only run after the Avvio field
        ' has started the program.
        Dim programma = LicenseManager.Percorsi.CartellaProgramma
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ImportTests).Assembly.Location), "Database", "TemplateEnterprise.sql"), Path.Combine(programma, "Database", "TemplateEnterprise.sql"))
        File.WriteAllText(Path.Combine(programma, "Configurazione.xml"), "<Configurazione><NomeDatabase>Database/GALLAREX.db</NomeDatabase><PathFile>Archivio</PathFile>" &
                          "<SQLServerDatabase>" & Path.Combine(programma, "Database", "Enterprise.db") & "</SQLServerDatabase></Configurazione>")
        ' Check must return True for the edition to be usable, and the flag stays on until the
        ' caller's Finally clears it.
        LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = True
        Assert.True(LicenseManager.ProductConfiguration.Check())
    End Sub

    <Fact>
    Public Sub PartiteIVAStatoFallimentare_FileExcelImportatoNellaBancaEnterprise()
        AttivaEnterprise()
        Try
            Dim file = Path.Combine(Cartella, "fallimenti.xls")
            ' The blank middle row is not imported: two rows are expected from three data lines.
            ScriviXls(file, {New String() {"C-FISCALE", "DENOMINAZIONE", "STATO-IMPRESA"},
                             New String() {"01234567890", "ROSSI SRL", "FALLITA"},
                             New String() {"", "", ""},
                             New String() {"09876543210", "BIANCHI SNC", "IN LIQUIDAZIONE"}})

            Dim frm As New GALLAREX.frmEnterprisePartiteIVAStatoFallimentareImport
            frm.Show()
            frm.AggiungiFiles({file})
            Dim chiusi As New List(Of String)
            frm.AvviaImport(New List(Of String) From {file})
            Attendi(frm, Function() frm.btnChiudi.Enabled AndAlso chiusi.Count > 0, chiusi)
            ' The status text is read and the form disposed before any assertion, so a failed
            ' check does not leave the screen open; the text also serves as the failure message.
            Dim esito = frm.lstFileImport.Items(0).SubItems(2).Text
            frm.Dispose()

            Assert.True(esito = "Import completato con successo", esito)
            ' After an Enterprise import, the shared connection is expected to point at the
            ' Enterprise database, which is why the next query goes through it.
            Assert.Contains("Enterprise.db", GALLAREX.Dichiarazioni.DB.DatabaseName)
            Dim dt As DataTable = Nothing
            GALLAREX.Dichiarazioni.DB.ExecQry("SELECT d.DENOMINAZIONE, d.[STATO-IMPRESA], i.NomeFile FROM GDT_partite_iva_statofallimentare_dati d INNER JOIN GDT_partite_iva_statofallimentare_import i ON d.fIDImport=i.IDImport ORDER BY d.DENOMINAZIONE", dt)
            Assert.Equal(2, dt.Rows.Count)
            Assert.Equal("BIANCHI SNC", dt.Rows(0)(0).ToString())
            Assert.Equal("FALLITA", dt.Rows(1)(1).ToString())
            ' Only the file name, without its folder, is stored with the import.
            Assert.Equal("fallimenti.xls", dt.Rows(1)(2).ToString())
        Finally
            ' Clearing the flag here keeps later tests, which run one at a time in the same
            ' process, on the standard edition.
            LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = False
        End Try
    End Sub

    ''' <summary>
    ''' The three implied decimals still yield a leading 0 and a point separator, so the six digits
    ''' 000012 read as 0.012.
    ''' </summary>
    <Fact>
    Public Sub TracciatoFisso_ImportoATreDecimaliDiPocheCifre()
        ' 0,012 in a six-digit field with three implied decimals (the L290 layout's Km).
        Assert.Equal("0.012", New GALLAREX.InfoFieldV2("Km", GALLAREX.InfoFieldV2.Tipo.NumericoIIIDDD, 0, 6).OttieniValoreFormattato("000012"))
    End Sub

    <Fact>
    Public Sub TarsuPiuTipologie_TreFileImportatiDallaSchermata()
        AttivaEnterprise()
        Try
            Dim denunce = Path.Combine(Cartella, "denunce.txt")
            Dim oggetti = Path.Combine(Cartella, "oggetti.txt")
            Dim contribuenti = Path.Combine(Cartella, "contribuenti.txt")
            Dim log = Path.Combine(Cartella, "import.log")
            ' The three records must agree on the declaration number and the contributor code, or
            ' the three-way join below finds no row.
            File.WriteAllLines(denunce, {"2015;10;1;01/02/2015;;;;1;;;;;2;R1;RIDUZIONE"})
            File.WriteAllLines(oggetti, {"2015;10;01/02/2015;1;1;VIA ROMA;5;;;;12;345;6;A02;;;;;80"})
            File.WriteAllLines(contribuenti, {"1;ROSSI;MARIO;;M;RSSMRA80A01H501U;;01/01/1980;;VIA ROMA;5;;;21013;VA"})

            Dim frm As New GALLAREX.frmEnterpriseTarsuImporta
            frm.Show()
            Dim chiusi As New List(Of String)
            frm.AvviaImport(log, denunce, oggetti, contribuenti)
            Attendi(frm, Function() frm.btnChiudi.Enabled AndAlso chiusi.Count > 0, chiusi)
            Dim errori = frm.lblErrori.Text
            frm.Dispose()

            Assert.Equal({"Import terminato"}, chiusi)
            Assert.Equal("Errori: 0", errori)
            ' A clean run leaves the log empty and the error label at 0, alongside the single end
            ' message.
            Assert.Empty(File.ReadAllLines(log))
            Dim dt As DataTable = Nothing
            GALLAREX.Dichiarazioni.DB.ExecQry("SELECT d.NumeroDenuncia, o.DescrizioneVia, c.Cognome FROM (ENT_TARSUDenunce d INNER JOIN ENT_TARSUOggetti o ON d.NumeroDenuncia=o.NumeroDichiarazione) INNER JOIN ENT_TARSUAnagraficheContribuenti c ON d.CodiceContribuenteTARSU=c.CodiceContribuente", dt)
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal("VIA ROMA", dt.Rows(0)("DescrizioneVia").ToString())
            Assert.Equal("ROSSI", dt.Rows(0)("Cognome").ToString())
        Finally
            LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = False
        End Try
    End Sub

End Class
