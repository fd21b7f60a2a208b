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
        File.WriteAllBytes(_database, {1, 2, 3, 4})
        ProductConfiguration.Current.NomeDatabase = _database
    End Sub

    ''' <summary>Closes the message box the job shows at its end.</summary>
    Private Shared Function ChiudiMessaggi(proprio As Form) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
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
            Using ChiudiMessaggi(frm)
                frm.btnEsegui.PerformClick()
            End Using
        End Using
        Dim copia = Assert.Single(Directory.GetFiles(destinazione))
        Assert.StartsWith("GALLAREX_", Path.GetFileName(copia))
        Assert.EndsWith(".db", copia)
        Assert.Equal({1, 2, 3, 4}, File.ReadAllBytes(copia).Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub BackupSilenteCopiaNellaCartellaBackupAccantoAlDatabase()
        Backup.frmBackup.BackupSilente()
        Dim copia = Assert.Single(Directory.GetFiles(Path.Combine(_cartella, "Backup")))
        Assert.StartsWith("Gallarex_", Path.GetFileName(copia))
    End Sub

    <Fact>
    Public Sub PacchettoCorsoRiportaIDatabaseDeiProdotti()
        Dim catasto = Path.Combine(_cartella, "Catasto.db")
        File.WriteAllText(catasto, "catasto")
        ProductSettings.Current.Imposta(ProductInfo.ProductType.CATASTO, ProductSettings.DATABASE, catasto)
        ProductSettings.Current.Imposta(ProductInfo.ProductType.ICI, ProductSettings.DATABASE, Path.Combine(_cartella, "manca.db"))
        Dim pacchetto = Path.Combine(_cartella, "corso.zip")

        Assert.Equal(2, Backup.frmBackupAccertaTu.Esporta(pacchetto))
        Using zip = ZipFile.OpenRead(pacchetto)
            Assert.Equal({"GALLAREX.db", "Catasto.db"}, zip.Entries.Select(Function(e) e.Name))
        End Using

        File.WriteAllText(catasto, "modificato")
        File.Delete(_database)
        Assert.Equal(2, Backup.frmBackupAccertaTu.Importa(pacchetto))
        Assert.Equal("catasto", File.ReadAllText(catasto))
        Assert.Equal({1, 2, 3, 4}, File.ReadAllBytes(_database).Select(Function(b) CInt(b)))
    End Sub
End Class
