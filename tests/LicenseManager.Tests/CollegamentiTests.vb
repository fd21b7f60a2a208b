Imports System.IO
Imports Xunit
Imports LicenseManager

Public Class CollegamentiTests
    Inherits Ambiente

    <Fact>
    Public Sub ComandoInviatoLettoEConsumato()
        ' The receiving program: a script that records the credentials it is started with.
        Dim ricevente = Path.Combine(Cartella, "Ricevente.exe")
        File.WriteAllText(ricevente, "#!/bin/sh" & vbLf & "echo ""$@"" > ""$(dirname ""$0"")/avviato.txt""" & vbLf)
        Process.Start("chmod", "+x """ & ricevente & """").WaitForExit()
        Dim f As New frmConfigureLink
        f.Show()
        CType(f.grdProdotti.DataSource, DataTable).Select("Prodotto = 'ICI'").Single()("Programma") = ricevente
        f.AcceptButton.PerformClick()

        Dim az As New ProductLink.Azione With {.Comando = "EsploraDati_DEN"}
        az.Parametri.Add("ROSSI")
        az.Parametri.Add("MARIO")
        ProductLink.SendAction(ProductInfo.ProductType.ICI, az, "utente", "segreta")

        Dim letta As ProductLink.Azione = Nothing
        ProductLink.GetAction(letta)
        Assert.Equal("EsploraDati_DEN", letta.Comando)
        Assert.Equal({"ROSSI", "MARIO"}, letta.Parametri)
        Assert.Equal("utente", letta.Utente)
        ProductLink.SetActionAsRead()
        ProductLink.GetAction(letta)
        Assert.Null(letta)
        Dim avvio = Path.Combine(Cartella, "avviato.txt")
        For i = 1 To 50
            If File.Exists(avvio) AndAlso File.ReadAllText(avvio) <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("utente segreta", File.ReadAllText(avvio).Trim())
    End Sub

    <Fact>
    Public Sub ParametriLettiUnoAUnoOInteri()
        ' GALLAREX hands Parametri whole to the worker of a cross search, which reads par.ToString: the tax code,
        ' or the cadastral identifier it splits at the commas.
        Dim ricevente = Path.Combine(Cartella, "GALLAREX.exe")
        File.WriteAllText(ricevente, "#!/bin/sh" & vbLf)
        Process.Start("chmod", "+x """ & ricevente & """").WaitForExit()
        ProductSettings.Current.Imposta(ProductInfo.ProductType.GALLAREX, ProductSettings.PROGRAMMA, ricevente)
        Dim letta As ProductLink.Azione = Nothing
        For Each parametri In {({"RSSMRA70A01F205X"}), ({"A", "10", "200", "", "3"})}
            Dim az As New ProductLink.Azione With {.Comando = "RicercaIncrociata"}
            az.Parametri.AddRange(parametri)
            ProductLink.SendAction(ProductInfo.ProductType.GALLAREX, az, "utente", "segreta")
            ProductLink.GetAction(letta)
            Dim par As Object = letta.Parametri
            Assert.Equal(String.Join(",", parametri), par.ToString)
            Assert.Equal(parametri(0), letta.Parametri(0))
        Next
    End Sub

    <Fact>
    Public Sub SendActionSenzaCollegamentoFallisce()
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() ProductLink.SendAction(ProductInfo.ProductType.Tarsu, New ProductLink.Azione With {.Comando = "Apri"}, "u", "p"))
        Assert.Contains("Configurazione collegamento prodotti", ex.Message)
    End Sub

    <Fact>
    Public Sub ConnessioneValidaSoloConIlDatabasePresente()
        File.WriteAllText(Path.Combine(Cartella, "tarsu.db"), "")
        Dim f As New frmConfigureConnection
        f.Show()
        Dim dati = CType(f.grdProdotti.DataSource, DataTable)
        dati.Select("Prodotto = 'Tarsu'").Single()("Database") = "tarsu.db"
        dati.Select("Prodotto = 'Tarsu'").Single()("Password") = "pw"
        dati.Select("Prodotto = 'ICI'").Single()("Database") = "manca.db"
        f.AcceptButton.PerformClick()
        ProductSettings.Ricarica()

        Assert.True(ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.TARSU))
        Assert.Equal(Path.Combine(Cartella, "tarsu.db"), ProductConnection.GetProductConnection(ProductInfo.ProductType.Tarsu))
        Assert.Equal("pw", ProductSettings.Current.GetProductInfo(ProductInfo.ProductType.Tarsu).DatabasePassword)
        Assert.False(ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.ICI))
        Assert.False(ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Docfa))
    End Sub

    <Fact>
    Public Sub UnProdottoSottoPiuNomiHaUnaSolaConnessione()
        ' The TARSU database and the cadastre's, each entered once on its product's row.
        File.WriteAllText(Path.Combine(Cartella, "tarsu.db"), "")
        File.WriteAllText(Path.Combine(Cartella, "catasto.db"), "")
        Dim f As New frmConfigureConnection
        f.Show()
        Dim dati = CType(f.grdProdotti.DataSource, DataTable)
        Assert.Empty(dati.Select("Prodotto = 'LeggiTarsu' OR Prodotto = 'SIT'"))
        dati.Select("Prodotto = 'Tarsu'").Single()("Database") = "tarsu.db"
        dati.Select("Prodotto = 'LeggiCatasto'").Single()("Database") = "catasto.db"
        f.AcceptButton.PerformClick()
        ProductSettings.Ricarica()

        ' LeggiRuolo's TARSU features, and the cadastre and metric data of Tares' explorer.
        For Each nome In {ProductInfo.ProductType.LeggiTarsu, ProductInfo.ProductType.AccertamentoTarsu_Base, ProductInfo.ProductType.Prodotto5,
                          ProductInfo.ProductType.Tares, ProductInfo.ProductType.SIT, ProductInfo.ProductType.Catasto}
            Assert.True(ProductConnection.ProductConnectionIsValid(nome), nome.ToString())
        Next
        Assert.Equal(Path.Combine(Cartella, "tarsu.db"), ProductConnection.GetProductConnection(ProductInfo.ProductType.Prodotto5))
        Assert.False(ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Redditi))
    End Sub

End Class
