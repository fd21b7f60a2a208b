' Tests ProductConfiguration.Check, which builds databases from SQL scripts kept in the Database
' subfolder of the program folder. ScriviModello writes Template.sql there. Each test then
' registers a target, runs Check and opens the result through OrmDb to see which tables and rows
' the script left. A script that fails makes Check return False after showing a window whose title
' contains "Configurazione", and it leaves no database file behind. TemplateEnterprise.sql runs
' only while GALLAREXEnterpise is set.
Imports System.IO
Imports Xunit
Imports LicenseManager
Imports Orm.Data

Public Class AvvioTests
    Inherits Ambiente

    ''' <summary>
    ''' The Database folder is created first because WriteAllLines fails when the directory is
    ''' missing; each argument becomes one line of Template.sql.
    ''' </summary>
    Private Sub ScriviModello(ParamArray righe As String())
        Directory.CreateDirectory(Path.Combine(Cartella, "Database"))
        File.WriteAllLines(Path.Combine(Cartella, "Database", "Template.sql"), righe)
    End Sub

    <Fact>
    Public Sub CheckCreaIlDatabaseDalModello()
        ' The script begins with a comment line and splits CREATE TABLE over two lines, so Check
        ' has to join lines into statements rather than run them one by one.
        ScriviModello("-- utenti del programma",
                      "CREATE TABLE Utenti (Username TEXT(50),",
                      "  Password TEXT(50));",
                      "INSERT INTO Utenti (Username, Password) VALUES ('admin', 'admin');")
        ProductConfiguration.Current.ElencoLicenzeComune.Add(New ProductConfiguration.LicenzaComune With {.NomeComune = "Prova", .NomeDataBase = "Database/Comune.db"})
        ProductConfiguration.Current.Salva()
        Assert.True(ProductConfiguration.Check())
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "Comune.db")))

        Dim db As New OrmDb With {.SelctedSQLDialect = OrmDb.SqlDialect.Sqlite, .DatabaseName = ProductConfiguration.Current.NomeDatabase}
        Dim dt As DataTable = Nothing
        db.ExecQry("SELECT Username FROM Utenti", dt)
        Assert.Equal("admin", dt.Rows(0)("Username"))
        ' An existing database is left as it is.
        Assert.True(ProductConfiguration.Check())
        db.ExecQry("SELECT Username FROM Utenti", dt)
        ' One row and not two: the second Check did not run the script's INSERT again.
        Assert.Equal(1, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub CheckConModelloErratoFermaLAvvio()
        ScriviModello("CREATE TABLE Utenti (Username TEXT(50));", "INSERT INTO Manca (X) VALUES (1);")
        ' The timer starts before Check so that it closes the message box Check shows; the box's
        ' title lands in Chiuse.
        ChiudiFinestre()
        Assert.False(ProductConfiguration.Check())
        Assert.Contains("Configurazione", Chiuse)
        ' The first statement succeeded but the second failed, and still no database file remains.
        Assert.False(File.Exists(ProductConfiguration.FileDatabase(ProductConfiguration.Current.NomeDatabase)))
    End Sub

    <Fact>
    Public Sub CheckCreaIlDatabaseEnterpriseSoloConLEdizione()
        ScriviModello("CREATE TABLE Utenti (Username TEXT(50));")
        File.WriteAllLines(Path.Combine(Cartella, "Database", "TemplateEnterprise.sql"), {"CREATE TABLE ENT_Anagrafe (CF TEXT(16));"})
        Dim enterprise = Path.Combine(Cartella, "Database", "Enterprise.db")
        ProductConfiguration.Current.SQLServerDatabase = enterprise
        ProductConfiguration.Current.Salva()
        Assert.True(ProductConfiguration.Check())
        ' Without the edition flag the enterprise path is ignored, so no Enterprise.db appears.
        Assert.False(File.Exists(enterprise))

        ProductConfiguration.Current.GALLAREXEnterpise = True
        Try
            Assert.True(ProductConfiguration.Check())
        Finally
            ' The flag lives on the shared ProductConfiguration.Current, so Finally clears it even
            ' when the assertion fails.
            ProductConfiguration.Current.GALLAREXEnterpise = False
        End Try
        ' With the SQLServer dialect and a full path, OrmDb opens the file Check created; the
        ' count is 0 because the enterprise script only creates the table.
        Dim db As New OrmDb With {.SelctedSQLDialect = OrmDb.SqlDialect.SQLServer, .DatabaseName = enterprise}
        Dim dt As DataTable = Nothing
        db.ExecQry("SELECT COUNT(*) AS N FROM ENT_Anagrafe", dt)
        Assert.Equal(0L, CLng(dt.Rows(0)("N")))
        db.ExecQry("SELECT COUNT(*) AS N FROM Utenti", dt)
    End Sub

End Class
