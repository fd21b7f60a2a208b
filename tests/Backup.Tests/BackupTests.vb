Imports System.IO
Imports System.IO.Compression
Imports LicenseManager
Imports Xunit

Public Class BackupTests

    Private ReadOnly _cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _database As String

    Public Sub New()
        Directory.CreateDirectory(_cartella)
        _database = Path.Combine(_cartella, "Gallarex.db")
        ' These four bytes are compared byte for byte after the copy, so the backup must copy the
        ' file unchanged.
        File.WriteAllBytes(_database, {1, 2, 3, 4})
        ProductConfiguration.Current.NomeDatabase = _database
    End Sub

    ''' <summary>Closes the message box the job shows at its end.</summary>
    Private Shared Function ChiudiMessaggi(proprio As Form) As Timer
        ' A Windows Forms timer ticks on the UI thread whenever messages are pumped, including
        ' inside a modal message box. That lets it close a box that would otherwise block
        ' PerformClick.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The list is a snapshot taken before the loop, because closing a
                               ' form changes Application.OpenForms.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f IsNot proprio Then f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub BackupCopiaIlDatabaseNellaCartellaScelta()
        Dim destinazione = Path.Combine(_cartella, "Copie")
        Using frm As New Backup.frmBackup
            frm.Init(ProductInfo.ProductType.GALLAREX)
            frm.Show()
            frm.txtCartella.Text = destinazione
            ' Disposing the timer after the click returns stops it, so it cannot close windows
            ' that later tests open.
            Using ChiudiMessaggi(frm)
                frm.btnEsegui.PerformClick()
            End Using
        End Using
        ' The Copie folder did not exist beforehand, so the job creates it and must write exactly
        ' one file into it.
        Dim copia = Assert.Single(Directory.GetFiles(destinazione))
        Assert.StartsWith("GALLAREX_", Path.GetFileName(copia))
        Assert.EndsWith(".db", copia)
        ' Each byte is widened to Integer so the sequence compares with the Integer array literal.
        Assert.Equal({1, 2, 3, 4}, File.ReadAllBytes(copia).Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub BackupSilenteCopiaNellaCartellaBackupAccantoAlDatabase()
        Backup.frmBackup.BackupSilente()
        ' When no folder is given, the copy goes into a Backup folder beside the database. Its
        ' prefix differs in case from the one written by the window.
        Dim copia = Assert.Single(Directory.GetFiles(Path.Combine(_cartella, "Backup")))
        Assert.StartsWith("Gallarex_", Path.GetFileName(copia))
    End Sub

    <Fact>
    Public Sub BackupSuMariaDBSalvaIlDumpDelDatabase()
        ' A program whose database is on the MariaDB server (Enc's settings), in a domain of its own.
        Dim configurazione = Path.Combine(_cartella, "MariaDB.config")
        ' A domain of its own reads this configuration, so the MYSQL dialect and the server
        ' credentials do not reach the rest of the test run.
        File.WriteAllText(configurazione, "<configuration><appSettings><add key=""DialettoDatabase"" value=""MYSQL"" />" &
                          "<add key=""Orm.MariaDB.User"" value=""tax"" /><add key=""Orm.MariaDB.Password"" value=""tax"" /></appSettings></configuration>")
        Dim dominio = AppDomain.CreateDomain("MariaDB", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = configurazione})
        Try
            ' BackupMariaDB is Shared and runs in the other domain, so the folder has to travel as
            ' domain data rather than as an instance field.
            dominio.SetData("cartella", _cartella)
            dominio.DoCallBack(AddressOf BackupMariaDB)
        Finally
            ' The domain is unloaded even when the callback throws.
            AppDomain.Unload(dominio)
        End Try
        Dim dump = Assert.Single(Directory.GetFiles(Path.Combine(_cartella, "Copie")))
        Assert.StartsWith("LeggiENC_", Path.GetFileName(dump))
        Assert.EndsWith(".sql", dump)
        ' \s* accepts any spacing or line break the dump puts between VALUES and the row.
        Assert.Matches("INSERT INTO `Prova` VALUES\s*\(42\)", File.ReadAllText(dump))
    End Sub

    Private Shared Sub BackupMariaDB()
        Dim cartella = CStr(AppDomain.CurrentDomain.GetData("cartella"))
        ' The random folder name has the form "xxxxxxxx.xxx". Removing the dot yields a database
        ' name that is unique to this run.
        ProductConfiguration.Current.NomeDatabase = "backuptest_" & Path.GetFileName(cartella).Replace(".", "")
        Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.MYSQL, .DatabaseName = ProductConfiguration.Current.NomeDatabase}
        Try
            db.ExecQry("CREATE TABLE Prova (ID INTEGER)")
            db.ExecQry("INSERT INTO Prova VALUES (42)")
            Backup.frmBackup.CopiaDatabase(Path.Combine(cartella, "Copie"), "LeggiENC")
        Finally
            ' The server database is dropped whether or not the dump succeeds.
            db.ExecQry("DROP DATABASE `" & db.DatabaseName & "`")
        End Try
    End Sub

    <Fact>
    Public Sub PacchettoCorsoRiportaIDatabaseDeiProdotti()
        Dim catasto = Path.Combine(_cartella, "Catasto.db")
        File.WriteAllText(catasto, "catasto")
        ' Catasto points to an existing file and ICI to a file that does not exist.
        ProductSettings.Current.Imposta(ProductInfo.ProductType.CATASTO, ProductSettings.DATABASE, catasto)
        ProductSettings.Current.Imposta(ProductInfo.ProductType.ICI, ProductSettings.DATABASE, Path.Combine(_cartella, "manca.db"))
        Dim pacchetto = Path.Combine(_cartella, "corso.zip")

        ' The result is 2, meaning GALLAREX's database plus Catasto's; the missing ICI file is
        ' left out. The entries are named after the product type and the file name.
        Assert.Equal(2, Backup.frmBackupAccertaTu.Esporta(pacchetto))
        Using zip = ZipFile.OpenRead(pacchetto)
            Assert.Equal({"GALLAREX.db", "Catasto.db"}, zip.Entries.Select(Function(e) e.Name))
        End Using

        ' The Catasto file is changed and GALLAREX's database deleted, so the import has to
        ' restore both from the package.
        File.WriteAllText(catasto, "modificato")
        File.Delete(_database)
        Assert.Equal(2, Backup.frmBackupAccertaTu.Importa(pacchetto))
        Assert.Equal("catasto", File.ReadAllText(catasto))
        Assert.Equal({1, 2, 3, 4}, File.ReadAllBytes(_database).Select(Function(b) CInt(b)))
    End Sub
End Class
