Imports System.IO
Imports Xunit

''' <summary>
''' Esplora dati from the main window, on the management data of one taxpayer and the metric data of
''' the same unit: the property search and its detail tabs, printing a grid, opening an item in the
''' other products.
''' </summary>
Public Class EsploraTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Login As Tares.frmLogin
    Private ReadOnly Principale As Tares.frmMain

    Public Sub New()
        Ambiente.Prepara(Cartella)
        Login = Ambiente.Accedi("admin", New List(Of Form))
        Principale = Ambiente.FinestraPrincipale()
        Ambiente.ImportaDatiDiProva(Cartella)
    End Sub

    Private Shared Sub DoppioClic(griglia As DataGridView)
        griglia.Rows(0).Selected = True
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(griglia, {New DataGridViewCellEventArgs(0, 0)})
    End Sub

    ''' <summary>The property is found by its cadastral identifier; a double click brings its taxpayer and its metric data.</summary>
    <Fact>
    Public Sub ImmobileTrovatoPerFoglioNumeroSubConIDatiMetrici()
        Dim messaggi = Ambiente.Usa(Of Tares.frmEsploraGestionaleTarsu)(
            AddressOf Principale.btnEsploraDati.PerformClick,
            Sub(f)
                f.tabcGestionaleTarsu.SelectedTab = f.tabImmobile
                f.txtRDFiltroFoglio.Text = "10"
                f.txtRDFiltroNumero.Text = "200"
                f.txtRDFiltroSubalterno.Text = "4"
                f.btnRDCerca.PerformClick()
                Assert.Equal(0, f.grdRDDenunceImmobili.Rows.Count)
                f.txtRDFiltroSubalterno.Text = "3"
                f.btnRDCerca.PerformClick()
                Assert.Equal(1, f.grdRDDenunceImmobili.Rows.Count)
                ' The products connected: the tabs say so until the double click brings their data.
                Assert.Equal({"DATI METRICI", "CATASTO", "DOCFA"}, {f.tabRDDatiMetrici.Text, f.tabRDCatasto.Text, f.tabRDDocfa.Text})

                DoppioClic(f.grdRDDenunceImmobili)
                Assert.Equal("RSSMRA60C15H501X", f.grdRDIntestatari.Rows(0).Cells("CodiceFiscale").Value.ToString)
                Assert.Equal("DATI METRICI - 1 elementi visualizzati", f.tabRDDatiMetrici.Text)
                Assert.Equal(80.0, CDbl(f.grdRDDatiMetrici.Rows(0).Cells("TotA").Value))
                Assert.Equal("VIA ROMA 12", f.grdRDDatiMetrici.Rows(0).Cells("IndirizzoFabbricato").Value.ToString)
            End Sub)
        Assert.Empty(messaggi)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Principale.Dispose()
        Login.Dispose()
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub

End Class
