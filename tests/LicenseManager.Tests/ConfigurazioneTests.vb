' Saves settings through frmConfigurazione's OK button and through a direct SaveConfiguration
' call, then runs ProductConfiguration.Init again to reread them and checks that each value
' survived.
Imports System.IO
Imports Xunit
Imports LicenseManager

Public Class ConfigurazioneTests
    Inherits Ambiente

    <Fact>
    Public Sub ConfigurazioneSalvataERiletta()
        ' Before any change, the default database is Database/Prova.db under the program folder.
        Assert.Equal(Path.Combine(Cartella, "Database/Prova.db"), ProductConfiguration.Current.NomeDatabase)
        Dim f As New frmConfigurazione(False)
        f.Show()
        f.txtPathFile.Text = Path.Combine(Cartella, "Archivi")
        f.txtSQLServerHost.Text = "127.0.0.1"
        Dim licenze = CType(f.grdLicenze.DataSource, DataTable)
        ' The row holds the town name, then the database name, then an empty third value.
        licenze.Rows.Add("Prova", "Comune", "")
        f.btnOK.PerformClick()
        Assert.Equal(DialogResult.OK, f.DialogResult)
        ProductConfiguration.Current.SaveConfiguration("AbilitaLogQuery", "1")

        ProductConfiguration.Init()
        Dim c = ProductConfiguration.Current
        Assert.Equal(Path.Combine(Cartella, "Archivi"), c.PathFile)
        Assert.Equal("127.0.0.1", c.SQLServerHost)
        Assert.True(c.AbilitaLogQuery)
        ' Utilizza selects the licence, and that choice is what sets NomeDatabase and
        ' LicenzaUtilizzata.
        c.ElencoLicenzeComune.Single().Utilizza()
        ' A bare name is a server database name: it stays as it is.
        Assert.Equal("Comune", c.NomeDatabase)
        Assert.Equal("Prova", c.LicenzaUtilizzata.NomeComune)
    End Sub

End Class
