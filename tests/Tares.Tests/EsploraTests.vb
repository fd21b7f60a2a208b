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

    ''' <summary>The property tab with the unit 10/200/3 found.</summary>
    Private Shared Sub CercaImmobile(f As Tares.frmEsploraGestionaleTarsu)
        f.tabcGestionaleTarsu.SelectedTab = f.tabImmobile
        f.txtRDFiltroFoglio.Text = "10"
        f.txtRDFiltroNumero.Text = "200"
        f.txtRDFiltroSubalterno.Text = "3"
        f.btnRDCerca.PerformClick()
    End Sub

    ''' <summary>The print window gets the grid and its heading and writes them as an HTML page.</summary>
    <Fact>
    Public Sub StampaDellaGrigliaDegliImmobili()
        Ambiente.Usa(Of Tares.frmEsploraGestionaleTarsu)(
            AddressOf Principale.btnEsploraDati.PerformClick,
            Sub(f)
                CercaImmobile(f)
                Ambiente.Usa(Of LeggiCatasto.frmStampaGriglia)(AddressOf f.btnStampaGrigliaImmobile.PerformClick,
                                                               Sub(s)
                                                                   Assert.Same(f.grdRDDenunceImmobili, s.Griglia)
                                                                   Assert.Equal("Denunce/Immobili", s.Intestazione)
                                                               End Sub)
            End Sub)
        ' The page goes to Temp beside the running program (here the test runner's folder, left as it was).
        Dim temp = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location), "Temp")
        Dim pagina = File.ReadAllText(Path.Combine(temp, "outGriglia"))
        Directory.Delete(temp, True)
        Assert.Contains("<h1 align='center'>Denunce/Immobili</h1>", pagina)
        Assert.Contains("VIA ROMA", pagina)
    End Sub

    ''' <summary>A program standing in for another product: a script that ends at once.</summary>
    Private Function ProgrammaCollegato(nome As String) As String
        Dim programma = Path.Combine(Cartella, nome, nome & ".exe")
        Directory.CreateDirectory(Path.GetDirectoryName(programma))
        File.WriteAllText(programma, "#!/bin/sh" & vbLf & "exit 0" & vbLf)
        Process.Start("chmod", "+x """ & programma & """").WaitForExit()
        Return programma
    End Function

    ''' <summary>
    ''' The metric data of the found property opened in Leggi Tarsu: without its link the user is told
    ''' where to set it; with it, the command with the identifier goes into Leggi Tarsu's Comandi.dat.
    ''' </summary>
    <Fact>
    Public Sub ImmobileApertoInLeggiTarsu()
        Dim programma = ProgrammaCollegato("LeggiTarsu")
        Dim messaggi = Ambiente.Usa(Of Tares.frmEsploraGestionaleTarsu)(
            AddressOf Principale.btnEsploraDati.PerformClick,
            Sub(f)
                CercaImmobile(f)
                DoppioClic(f.grdRDDenunceImmobili)
                f.btnRDApriLeggiTarsu.PerformClick()
                ' As File > Configurazione collegamento prodotti sets it.
                LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.LeggiTarsu, "Programma", programma)
                f.btnRDApriLeggiTarsu.PerformClick()
            End Sub)
        Assert.StartsWith("Connessione con il prodotto Leggi Tarsu non disponibile:", messaggi.Single())
        Assert.Equal({"Comando=EsploraDati_IMM", "Utente=admin", "Password=admin", "Parametro=", "Parametro=10", "Parametro=200", "Parametro=3"},
                     File.ReadAllLines(Path.Combine(Path.GetDirectoryName(programma), "Comandi.dat")))
    End Sub

    ''' <summary>The context menu of a taxpayer (right click on the row) sends its tax code to GE.DA.T.'s cross search.</summary>
    <Fact>
    Public Sub CodiceFiscaleInviatoAllaRicercaIncrociata()
        Dim programma = ProgrammaCollegato("GALLAREX")
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.GALLAREX, "Programma", programma)
        Dim messaggi = Ambiente.Usa(Of Tares.frmEsploraGestionaleTarsu)(
            AddressOf Principale.btnEsploraDati.PerformClick,
            Sub(f)
                f.txtRIFiltroCodFiscale.Text = "RSSMRA60C15H501X"
                f.btnRICerca.PerformClick()
                Dim cella = f.grdRIIntestatari.GetCellDisplayRectangle(1, 0, False)
                Cursor.Position = f.grdRIIntestatari.PointToScreen(New Point(cella.X + 5, cella.Y + 5))
                f.ctxMenuSoggetti.Show(Cursor.Position)
                ' A click of the mouse on the item: the menu raises ItemClicked (Mono's PerformClick does not).
                GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ctxMenuSoggetti, {New ToolStripItemClickedEventArgs(f.tsitmSoggettiApriRicercaIncrociataBraredexCF)})
            End Sub)
        Assert.Empty(messaggi)
        Assert.Equal({"Comando=RicercaIncrociata_CF", "Utente=admin", "Password=admin", "Parametro=RSSMRA60C15H501X"},
                     File.ReadAllLines(Path.Combine(Path.GetDirectoryName(programma), "Comandi.dat")))
    End Sub

    ''' <summary>
    ''' A second supply of metric data with a garage of the same taxpayer, on two floors and without its
    ''' cadastral identifier: the double click on the taxpayer lists it once beside the unit 10/200/3.
    ''' </summary>
    <Fact>
    Public Sub ImmobileSenzaIdentificativoNeiDatiMetriciDellIntestatario()
        Dim xml = Path.Combine(Cartella, "box.xml")
        File.WriteAllText(xml, Ambiente.FornituraDatiMetrici.Replace("<Categoria>A02</Categoria><Superficie>85</Superficie>" &
                          "<Identificativo><Foglio>10</Foglio><Numero>200</Numero><Denominatore>0</Denominatore><Sub>3</Sub></Identificativo>",
                          "<Categoria>C06</Categoria><Superficie>18</Superficie><Ubicazione><Piano>S1</Piano></Ubicazione><Ubicazione><Piano>T</Piano></Ubicazione>"))
        Call New Tares.TarsuImport().ImportaFile(xml)
        Dim messaggi = Ambiente.Usa(Of Tares.frmEsploraGestionaleTarsu)(
            AddressOf Principale.btnEsploraDati.PerformClick,
            Sub(f)
                f.txtRIFiltroCodFiscale.Text = "RSSMRA60C15H501X"
                f.btnRICerca.PerformClick()
                DoppioClic(f.grdRIIntestatari)
                Assert.Equal("DATI METRICI - 2 elementi visualizzati", f.tabRIDatiMetrici.Text)
                Assert.Equal({"C06", "A02"}, f.grdRIDatiMetrici.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Categoria").Value.ToString))
            End Sub)
        Assert.Empty(messaggi)
    End Sub

    ''' <summary>
    ''' A search that finds no taxpayer and one that finds no property: a double click on their empty
    ''' grids brings nothing and leaves the window free.
    ''' </summary>
    <Fact>
    Public Sub DoppioClicSenzaRigheTrovate()
        Dim messaggi = Ambiente.Usa(Of Tares.frmEsploraGestionaleTarsu)(
            AddressOf Principale.btnEsploraDati.PerformClick,
            Sub(f)
                ' A double click on the column headers: .NET raises CellDoubleClick with row -1 (Mono's grid raises none).
                Dim doppioClic = Sub(gestore As String) GetType(Tares.frmEsploraGestionaleTarsu).GetMethod(gestore, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, New DataGridViewCellEventArgs(0, -1)})
                f.txtRIFiltroCodFiscale.Text = "VRDGPP80A01H501Z"
                f.btnRICerca.PerformClick()
                doppioClic("grdRIIntestatari_CellDoubleClick")
                Assert.False(f.pnlCaricamento.Visible)
                f.tabcGestionaleTarsu.SelectedTab = f.tabImmobile
                f.txtRDFiltroFoglio.Text = "99"
                f.btnRDCerca.PerformClick()
                doppioClic("grdRDDenunceImmobili_CellDoubleClick")
                Assert.False(f.pnlCaricamento.Visible)
            End Sub)
        Assert.Empty(messaggi)
    End Sub

    ''' <summary>
    ''' A company without tax code, found by its VAT number with its DOCFA declaration: the declaration
    ''' opened in Leggi Docfa is searched there by the VAT number.
    ''' </summary>
    <Fact>
    Public Sub DocfaDellaSocietaApertoInLeggiDocfaPerPartitaIVA()
        Tares.Dichiarazioni.DB.ExecQry("UPDATE ENT_TARSUAnagraficheContribuenti SET CodiceFiscale='', PartitaIVA='01234567890' WHERE CodiceContribuente=1002")
        Tares.Dichiarazioni.DBDocfa.ExecQry("INSERT INTO DocfaIndicizzazione (fIDDocfa, IntestatariCF) VALUES ('12345678', '01234567890')")
        Dim programma = ProgrammaCollegato("LeggiDocfa")
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.LeggiDocfa, "Programma", programma)
        Dim messaggi = Ambiente.Usa(Of Tares.frmEsploraGestionaleTarsu)(
            AddressOf Principale.btnEsploraDati.PerformClick,
            Sub(f)
                f.txtRIFiltroPIVA.Text = "01234567890"
                f.btnRICerca.PerformClick()
                DoppioClic(f.grdRIIntestatari)
                f.btnRIApriLeggiDocfa.PerformClick()
            End Sub)
        Assert.Empty(messaggi)
        Assert.Equal({"Comando=EsploraDati_CF", "Utente=admin", "Password=admin", "Parametro=01234567890"},
                     File.ReadAllLines(Path.Combine(Path.GetDirectoryName(programma), "Comandi.dat")))
    End Sub

    ''' <summary>
    ''' Another Leggi Catasto database, holding the unit 10/200/3, named in File > Configurazione connessione
    ''' prodotti: Esplora dati, opened next in the same run, finds the unit there.
    ''' </summary>
    <Fact>
    Public Sub LeggiCatastoNominatoNellaConnessioneLettoSenzaRiavvio()
        File.Copy(Path.Combine(Cartella, "Database", "LeggiCatasto.db"), Path.Combine(Cartella, "Database", "Catasto2015.db"))
        Dim catasto As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite, .DatabaseName = Path.Combine(Cartella, "Database", "Catasto2015.db")}
        catasto.ExecQry("INSERT INTO CAT_FabbricatiIdentificativi (fIDImport, IdentificativoImmobile, Foglio, Numero, Subalterno) VALUES (1, 1001, '10', '200', '3')")
        Ambiente.Usa(Of LicenseManager.frmConfigureConnection)(AddressOf Principale.ToolStripMenuItemConfigurazioneConnession.PerformClick,
                                                               Sub(f) Ambiente.ImpostaProdotto(f.grdProdotti, "LeggiCatasto", "Database", "Database/Catasto2015.db"))
        Dim messaggi = Ambiente.Usa(Of Tares.frmEsploraGestionaleTarsu)(
            AddressOf Principale.btnEsploraDati.PerformClick,
            Sub(f)
                CercaImmobile(f)
                DoppioClic(f.grdRDDenunceImmobili)
                Assert.Equal("CATASTO - 1 elementi visualizzati", f.tabRDCatasto.Text)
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
