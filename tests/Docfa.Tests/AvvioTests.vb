Imports System.IO
Imports Xunit

' The licence, the configuration and the connection are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Start-up behind the licence check: a program folder of its own with the template, what a valid
''' licence gives, then what the program runs after the check.
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "Template.sql"), Path.Combine(Cartella, "Database", "Template.sql"))
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.ProductSettings.Ricarica()
        LicenseManager.License.ImpostaLicenzaPerTest("DOCFA-TEST", "Comune di Prova", Nothing)
        Docfa.My.MyApplication.Avvia()
    End Sub

    ''' <summary>Closes, from a timer, the message boxes a job shows (the open forms that are not the program's).</summary>
    Private Shared Function ChiudiMessaggi() As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Assembly IsNot GetType(Docfa.frmMain).Assembly Then f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleSulDatabaseAggiornato()
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "Docfa.db")))
        Dim login = Accedi("admin")

        Dim principale = Application.OpenForms.OfType(Of Docfa.frmMain).Single()
        Assert.False(login.Visible)
        Assert.Same(login, Docfa.RisorseGlobali.frmLogIn)
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal(35, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(35, CInt(dt.Rows(0)("VersionePrimaLogin")))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT IDTipoImport FROM TipoImport ORDER BY IDTipoImport", dt)
        Assert.Equal({0, 1, 2}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim login = Accedi("sbagliata")
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of Docfa.frmMain))
        login.Dispose()
    End Sub

    Private Function Accedi(password As String) As Docfa.frmLogin
        Dim login As New Docfa.frmLogin
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        Dim t = ChiudiMessaggi()
        login.btnAccedi.PerformClick()
        t.Stop()
        Return login
    End Function

    <Fact>
    Public Sub CambioPasswordValeAlLoginSuccessivo()
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of Docfa.frmMain).Single()
        Dim frm As New Docfa.frmModificaPassword
        frm.Show()
        frm.txtPasswordAttuale.Text = "admin"
        frm.txtNuovaPassword.Text = "nuova"
        frm.txtConfermaPassword.Text = "nuova"
        Dim t = ChiudiMessaggi()
        frm.btnConferma.PerformClick()
        t.Stop()
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        principale.Dispose()
        login.Dispose()
        Assert.False(Docfa.Sicurezza.ControllaUsername("admin", "admin"))
        Assert.True(Docfa.Sicurezza.ControllaUsername("admin", "nuova"))
    End Sub

    <Fact>
    Public Sub ComandoEsploraImmobileApreEsploraDatiConIFiltri()
        ' The sending product finds Docfa through its configured link (a do-nothing program here).
        Dim programma = Path.Combine(Cartella, "Docfa.sh")
        File.WriteAllText(programma, "#!/bin/sh" & vbLf)
        Process.Start("chmod", "+x """ & programma & """").WaitForExit()
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.LeggiDocfa, LicenseManager.ProductSettings.PROGRAMMA, programma)
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of Docfa.frmMain).Single()
        Dim az As New LicenseManager.ProductLink.Azione With {.Comando = "EsploraDati_IMM"}
        az.Parametri.AddRange({"A", "12", "345", "6"})
        LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.LeggiDocfa, az, "admin", "admin")

        ' The explorer opens modally from the command listener: its filters are read, then it is closed.
        Dim filtri As String = Nothing
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   Dim esplora = TryCast(f, Docfa.frmEsploraDati)
                                   If esplora IsNot Nothing Then
                                       filtri = String.Join("|", esplora.txtFiltroSezione.Text, esplora.txtFiltroFoglio.Text, esplora.txtFiltroNumero.Text, esplora.txtFiltroSubalterno.Text)
                                   End If
                                   If TypeOf f IsNot Docfa.frmLogin AndAlso TypeOf f IsNot Docfa.frmMain Then f.Close()
                               Next
                           End Sub
        t.Start()
        Dim fine = Date.Now.AddSeconds(20)
        While filtri Is Nothing AndAlso Date.Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        t.Stop()
        principale.Dispose()
        login.Dispose()
        Assert.Equal("A|12|345|6", filtri)
    End Sub

    <Fact>
    Public Sub EsportaCSVScriveLeColonneVisibiliConIlSeparatore()
        Dim griglia As New DataGridView With {.AllowUserToAddRows = False}
        griglia.Columns.Add("Sezione", "Sezione")
        griglia.Columns.Add("Nascosta", "Nascosta")
        griglia.Columns.Add("Indirizzo", "Indirizzo")
        griglia.Columns("Nascosta").Visible = False
        griglia.Rows.Add("A", "x", "VIA ROMA; 1")
        Dim frm As New Docfa.frmExportCSV With {.DatiExport = griglia}
        Dim file_ = Path.Combine(Cartella, "export.csv")
        frm.Esporta(file_)
        Assert.Equal({"Sezione;Indirizzo", "A;""VIA ROMA; 1"""}, File.ReadAllLines(file_))
    End Sub

    ''' <summary>A DOCFA record of the given type: 350 characters, the common header, blanks elsewhere but the given fields.</summary>
    Private Shared Function Record(tipo As Char, ParamArray campi As Object()) As String
        Dim riga = ("00010011001" & "00000" & tipo).PadRight(350).ToCharArray()
        For i = 0 To campi.Length - 1 Step 2
            CStr(campi(i + 1)).ToCharArray().CopyTo(riga, CInt(campi(i)))
        Next
        Return New String(riga)
    End Function

    Private Shared Sub Zip(file_ As String, ParamArray voci As String())
        Using zs As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(file_))
            For i = 0 To voci.Length - 1 Step 2
                zs.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(voci(i)))
                Dim b = System.Text.Encoding.ASCII.GetBytes(voci(i + 1))
                zs.Write(b, 0, b.Length)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A supply with every record type goes into the tables of the template database; the
    ''' synchronisation then builds the search index from them. (The program writes its archive
    ''' paths with backslashes: Mono runs this with MONO_IOMAP=all.)
    ''' </summary>
    <Fact>
    Public Sub FornituraDocfaImportataESincronizzataNellIndice()
        Docfa.AggiornamentiVersione.Applica()
        Dim fornitura = Path.Combine(Cartella, "Fornitura")
        Directory.CreateDirectory(fornitura)
        ' Record 9 (notes) is the one layout shorter than 350 characters.
        Dim righe As New List(Of String) From {Record("1"c, 17, "01022015", 25, "VAR", 28, "00001234"), Record("3"c, 24, "V", 162, "A02"), Record("9"c).Substring(0, 317)}
        righe.AddRange("245678ABCHILMNOPQR".Select(Function(c) Record(c)))
        Zip(Path.Combine(fornitura, "A123P000001_1.zip"), "A123P000001_DOC.LIS", New String(" "c, 24) & "01/2015        A123", "12345678.DAT", String.Join(vbCrLf, righe))
        Zip(Path.Combine(fornitura, "A123P000001_2.zip"), "A123P000001_DC.LIS", "A123|15032015|1", "A123P000001_DC.DAT", "A123||1|12345678|15032015|1|A02|3|5|80|500||||||1|||||12|345||6|||VIA|ROMA|1|||")
        Zip(Path.Combine(fornitura, "A123P000001_3.zip"), "A123P000001_DM_PL.LIS", "A123|x|1|1|1|1|1", "A123P000001_DM.DAT", "A123||1|12345678|15032015|1|50|Cucina|270|300", "A123P000001_SC.DAT", "A123||1|12345678|15032015|PLAN001|1|A4|200")

        Dim imp As New Docfa.DocfaImport
        Dim prefisso = imp.NomiFileImportDistinti(Directory.GetFiles(fornitura)).Single()
        Dim id As String = "", errore As String = ""
        Assert.Equal(Docfa.DocfaImport.StatoControllo.Ok, imp.ControllaFile(id, prefisso, fornitura, errore))
        imp.EseguiImport(fornitura, prefisso, Docfa.DocfaImport.TipoImport.File)
        Assert.Equal(Docfa.DocfaImport.StatoControllo.Importato, imp.ControllaFile(id, prefisso, fornitura, errore))

        Dim t = ChiudiMessaggi()
        Call New Docfa.frmSincronizza().ShowDialog()
        t.Stop()
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT ProtocolloDOCFA, Categoria, CausalePresentazione, NumeroMappale, TipoOperazione FROM DocfaIndicizzazione", dt)
        Assert.Equal("12345678|A02|VAR|1234|V", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
        Assert.True(Docfa.DocfaEsplora.DatiSincronizzati)
    End Sub

    ''' <summary>
    ''' With municipality licences each one's database gets the first-login updates; the main window
    ''' then works on the licence start-up left in use and shows it.
    ''' </summary>
    <Fact>
    Public Sub LicenzeComunaliOgniDatabaseAggiornatoAllaPrimaLogin()
        Dim configurazione = LicenseManager.ProductConfiguration.Current
        For Each comune In {"Alfa", "Beta"}
            configurazione.ElencoLicenzeComune.Add(New LicenseManager.ProductConfiguration.LicenzaComune With {.NomeComune = comune, .NomeDataBase = Path.Combine(Cartella, comune & ".db")})
        Next
        configurazione.Salva()
        Docfa.My.MyApplication.Avvia()
        Dim login = Accedi("admin")
        Dim principale = Application.OpenForms.OfType(Of Docfa.frmMain).Single()
        Assert.Equal("Licenza Selezionata: BETA", principale.lblLicenzaSelezionata.Text)
        principale.Dispose()
        login.Dispose()

        Dim versioni As New List(Of String)
        For Each comune In {"Alfa", "Beta"}
            Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Jet, .DatabaseName = Path.Combine(Cartella, comune & ".db")}
            Dim dt As DataTable = Nothing
            db.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
            versioni.Add(comune & " " & dt.Rows(0)("Versione").ToString & "/" & dt.Rows(0)("VersionePrimaLogin").ToString)
        Next
        Assert.Equal({"Alfa 1/35", "Beta 35/35"}, versioni)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
