' Each test gets its own program folder, prepared by Ambiente, with the schema updates applied, a
' SISTER supply imported for code H501 and one floor plan imported and marked as found by the
' cross-check, and then signs in. Most tests open Esplora catasto through the Esplora helper,
' whose action runs while that window is shown, so the asserts inside it see the live grids.
' Others check what the window's jobs leave behind: pages in the program's Temp folder, a PDF in
' the system temp folder, an exported file or a command file. Dispose closes the environment and
' clears the program folder path, so the next test starts from its own folder.
Imports System.IO
Imports Xunit

''' <summary>
''' A SISTER supply and a floor plan imported through the program's imports, then the jobs of the
''' Esplora catasto window opened from the main window's toolbar: searches, historical view, "SI"
''' cells, prints, floor plans, links to the other products.
''' </summary>
Public Class EsploraCatastoTests
    Implements IDisposable

    ''' <summary>
    ''' A random name under the temp folder keeps each test's files apart, since xUnit builds a new
    ''' instance, and runs this constructor, for every test.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' The login window left by the constructor's sign-in.
    ''' </summary>
    Private ReadOnly Login As LeggiCatasto.frmLogin

    Public Sub New()
        Ambiente.Prepara(Cartella)
        ' The updates are applied here because the import comes before any login, whose main
        ' window would otherwise run them.
        LeggiCatasto.AggiornamentiVersione.Applica()
        ' The rows asserted below (ROSSI MARIO, ALFA SRL, sheet 12 number 345 sub 3, parcel 88)
        ' all come from this supply.
        Dim fornitura = Ambiente.ScriviFornitura(Cartella)
        Call New LeggiCatasto.Catasto().EseguiImport(fornitura, "H501")
        ' An old floor plan of the building: its index line and its image.
        Dim planimetrie = Path.Combine(Cartella, "Planimetrie")
        Directory.CreateDirectory(planimetrie)
        ' The fields are split by '|'. Compared with the section B line further down, 12, 345 and
        ' 3 are sheet, number and sub, the fourth field is the section (empty here) and PLN0001 is
        ' the image's file name.
        File.WriteAllLines(Path.Combine(planimetrie, "indice.txt"), {"H501|X|12345||12|345||3|PLN0001"})
        ' These three bytes come back unchanged in PlanimetriaDelFabbricatoEsportata.
        File.WriteAllBytes(Path.Combine(planimetrie, "PLN0001.001"), {1, 2, 3})
        Call New LeggiCatasto.Planimetrie().EseguiImport(planimetrie, Path.Combine(planimetrie, "indice.txt"))
        ' The floor-plan cross-check found the plan of the building.
        LeggiCatasto.Dichiarazioni.DB.ExecQry("UPDATE CAT_FabbricatiIdentificativi SET IncrociaPlanimetria='S'")
        ' Signing in last leaves the main window open, which Esplora needs for its toolbar button.
        Login = Ambiente.Accedi()
    End Sub

    ''' <summary>Opens Esplora catasto from the toolbar (its warning on the synchronisations is closed) and runs azione on it.</summary>
    Private Sub Esplora(azione As Action(Of LeggiCatasto.frmEsploraCatasto))
        ' The callback gets the window the click opens; the action runs while it is shown, before
        ' the call returns.
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEsploraDati.PerformClick, Sub(f) azione(CType(f, LeggiCatasto.frmEsploraCatasto)))
    End Sub

    Private Shared Sub CercaFabbricati(f As LeggiCatasto.frmEsploraCatasto)
        f.tabcntEsploraDati.SelectedTab = f.tabpFabbricato
        ' Sheet 12 matches the supply's single building, so the result has one row.
        f.txtRFFiltroFoglio.Text = "12"
        f.btnRFCerca.PerformClick()
        ' The history, print and export buttons act on the selected row, so row 0 is selected
        ' first.
        f.grdRFFabbricati.Rows(0).Selected = True
    End Sub

    <Fact>
    Public Sub IntestatarioConISuoiImmobiliELeTitolarita()
        Esplora(Sub(f)
                    f.txtRIFiltroCodFiscalePIVA.Text = "RSSMRA60B01H501U"
                    f.btnRICerca.PerformClick()
                    Assert.Equal("ROSSI MARIO", f.grdRIIntestatari.Rows.Cast(Of DataGridViewRow).Single().Cells("Denominazione").Value.ToString)
                    ' The final True makes it a double click, which fills the owner's property
                    ' lists.
                    Ambiente.ClicCella(f.grdRIIntestatari, "Denominazione", 0, True)
                    Assert.Equal("345", f.grdRIElencoImmobiliFabbricati.Rows.Cast(Of DataGridViewRow).Single().Cells("Numero").Value.ToString)
                    ' The owner has a building but no parcels; parcel 88 belongs to 01234567890.
                    Assert.Equal(0, f.grdRIElencoImmobiliTerreni.Rows.Count)
                    f.grdRIElencoImmobiliFabbricati.Rows(0).Selected = True
                    Ambiente.ClicCella(f.grdRIElencoImmobiliFabbricati, "Numero", 0, True)
                    Assert.Equal("RSSMRA60B01H501U", f.grdRIElencoTitolarita.Rows.Cast(Of DataGridViewRow).Single().Cells("CodiceFiscale").Value.ToString)
                End Sub)
    End Sub

    <Fact>
    Public Sub FabbricatoConLeTitolaritaELePlanimetrie()
        Esplora(Sub(f)
                    CercaFabbricati(f)
                    Assert.Equal(1, f.grdRFFabbricati.Rows.Count)
                    Ambiente.ClicCella(f.grdRFFabbricati, "Foglio", 0, True)
                    Assert.Equal("RSSMRA60B01H501U", f.grdRFElencoTitolarita.Rows.Cast(Of DataGridViewRow).Single().Cells("CodiceFiscale").Value.ToString)
                    Assert.Equal("PLN0001", f.grdRFElencoPlanimetrie.Rows.Cast(Of DataGridViewRow).Single().Cells("NomeFile").Value.ToString)
                End Sub)
    End Sub

    <Fact>
    Public Sub PlanimetrieDelFabbricatoDiUnaSezione()
        ' A plan of the same sheet, number and sub in urban section B.
        Dim altre = Path.Combine(Cartella, "PlanimetrieSezioneB")
        Directory.CreateDirectory(altre)
        ' Same sheet 12, number 345 and sub 3 as the constructor's plan, but section B and file
        ' PLN0002.
        File.WriteAllLines(Path.Combine(altre, "indice.txt"), {"H501|X|12346|B|12|345||3|PLN0002"})
        File.WriteAllBytes(Path.Combine(altre, "PLN0002.001"), {4, 5, 6})
        Call New LeggiCatasto.Planimetrie().EseguiImport(altre, Path.Combine(altre, "indice.txt"))
        Dim planimetrie As New LeggiCatasto.frmPlanimetrie
        ' The window filters by these labels, so only PLN0002 is expected, not the section-less
        ' PLN0001.
        planimetrie.lblSezione.Text = "B"
        planimetrie.lblFoglio.Text = "12"
        planimetrie.lblNumero.Text = "345"
        planimetrie.lblSubalterno.Text = "3"
        Dim nomi As String() = Nothing
        ' ShowDialog blocks, so the grid is read in the callback while the dialog is still open.
        Ambiente.Esegui(Sub() planimetrie.ShowDialog(),
                        Sub(f) nomi = CType(f, LeggiCatasto.frmPlanimetrie).grdPlanimetrie.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("NomeFile").Value.ToString).ToArray())
        Assert.Equal({"PLN0002"}, nomi)
    End Sub

    <Fact>
    Public Sub TerrenoConLeTitolarita()
        Esplora(Sub(f)
                    f.tabcntEsploraDati.SelectedTab = f.tabpTerreno
                    f.btnRTCerca.PerformClick()
                    Assert.Equal("88", f.grdRTTerreno.Rows.Cast(Of DataGridViewRow).Single().Cells("Numero").Value.ToString)
                    f.grdRTTerreno.Rows(0).Selected = True
                    Ambiente.ClicCella(f.grdRTTerreno, "Numero", 0, True)
                    Assert.Equal("01234567890", f.grdRTElencoTitolarita.Rows.Cast(Of DataGridViewRow).Single().Cells("CodiceFiscale").Value.ToString)
                End Sub)
    End Sub

    <Fact>
    Public Sub ImmobiliDiOgniElencoConPlanimetriaEVisualizzazioneStorica()
        ' The floor-plan cross-check found a plan of the parcel too.
        LeggiCatasto.Dichiarazioni.DB.ExecQry("UPDATE CAT_TerrenoDati SET IncrociaPlanimetria='S'")
        ' One line per grid, so a single Assert.Equal checks all four grids together.
        Dim visti As New List(Of String)
        Esplora(Sub(f)
                    ' The list sorted keeps its "SI" button; that cell opens the row's floor plans, the button the row's history.
                    Dim prova = Sub(griglia As DataGridView, storica As Button)
                                    ' A descending sort rebuilds the row order; the recorded cell
                                    ' type shows the "SI" cell is still a button afterwards.
                                    griglia.Sort(griglia.Columns("Foglio"), System.ComponentModel.ListSortDirection.Descending)
                                    griglia.Rows(0).Selected = True
                                    Dim cella = griglia.Rows(0).Cells("IncrociaPlanimetria")
                                    ' No final True here, so a single click is enough to open the
                                    ' floor plans.
                                    Dim p = Ambiente.Esegui(Sub() Ambiente.ClicCella(griglia, "IncrociaPlanimetria", 0)).OfType(Of LeggiCatasto.frmPlanimetrie).Single()
                                    Dim s = Ambiente.Esegui(AddressOf storica.PerformClick).OfType(Of LeggiCatasto.frmVisualizzazioneStoricaCatastoGestionaleICI).Single()
                                    visti.Add(String.Format("{0} {1} {2}; planimetrie {3}/{4}/{5}; storico {6}/{7}/{8}: {9}", griglia.Name, cella.GetType().Name, cella.Value,
                                                            p.lblFoglio.Text, p.lblNumero.Text, p.lblSubalterno.Text, s.lblFoglio.Text, s.lblNumero.Text, s.lblSubalterno.Text, s.grdCatasto.Rows.Count))
                                End Sub
                    CercaFabbricati(f)
                    prova(f.grdRFFabbricati, f.btnRFVisStorica)
                    ' The owner's buildings and parcels, shown by a double click on the owner found.
                    Dim intestatario = Sub(codice As String)
                                           f.tabcntEsploraDati.SelectedTab = f.tabpIntestatario
                                           f.txtRIFiltroCodFiscalePIVA.Text = codice
                                           f.btnRICerca.PerformClick()
                                           Ambiente.ClicCella(f.grdRIIntestatari, "Denominazione", 0, True)
                                       End Sub
                    intestatario("RSSMRA60B01H501U")
                    prova(f.grdRIElencoImmobiliFabbricati, f.btnRIFVisStorica)
                    ' 01234567890 owns the parcel, so this fills the owner's parcel list instead
                    ' of the building list.
                    intestatario("01234567890")
                    prova(f.grdRIElencoImmobiliTerreni, f.btnRITVisStorica)
                    f.tabcntEsploraDati.SelectedTab = f.tabpTerreno
                    f.btnRTCerca.PerformClick()
                    prova(f.grdRTTerreno, f.btnRTVisStorica)
                End Sub)
        ' Parcels have no sub: the floor-plan window shows it empty and the history shows "-".
        Assert.Equal({"grdRFFabbricati DataGridViewButtonCell SI; planimetrie 12/345/3; storico 12/345/3: 1",
                      "grdRIElencoImmobiliFabbricati DataGridViewButtonCell SI; planimetrie 12/345/3; storico 12/345/3: 1",
                      "grdRIElencoImmobiliTerreni DataGridViewButtonCell SI; planimetrie 7/88/; storico 7/88/-: 1",
                      "grdRTTerreno DataGridViewButtonCell SI; planimetrie 7/88/; storico 7/88/-: 1"}, visti)
    End Sub

    <Fact>
    Public Sub StampaGrigliaScriveLaPaginaDelleRighe()
        Dim stampa As Form = Nothing
        Esplora(Sub(f)
                    ' An empty filter lists every owner, so both ROSSI MARIO and ALFA SRL reach
                    ' the printed page.
                    f.btnRICerca.PerformClick()
                    ' STAMPA: Mono's browser control cannot print, the window tells where the page is.
                    stampa = Ambiente.Esegui(AddressOf f.btnStampaGrigliaIntestatari.PerformClick, Sub(s) CType(s, LeggiCatasto.frmStampaGriglia).btnStampa.PerformClick()).First()
                End Sub)
        Assert.IsType(Of LeggiCatasto.frmStampaGriglia)(stampa)
        ' The page is written without an extension, under the program's Temp folder.
        Dim percorso = Path.Combine(LeggiCatasto.Fn.ExePath(), "Temp", "outGriglia")
        Assert.EndsWith("outGriglia", Ambiente.Messaggi.Last())
        Dim pagina = File.ReadAllText(percorso)
        Assert.Contains("<h1 align='center'>Elenco intestatari</h1>", pagina)
        Assert.Contains("<td>ROSSI MARIO</td>", pagina)
        Assert.Contains("<td>ALFA SRL</td>", pagina)
    End Sub

    <Fact>
    Public Sub RiepilogoImmobiliETitolaritaDellIntestatario()
        Dim finestre As List(Of Form) = Nothing
        Esplora(Sub(f)
                    f.txtRIFiltroCodFiscalePIVA.Text = "RSSMRA60B01H501U"
                    f.btnRICerca.PerformClick()
                    f.grdRIIntestatari.Rows(0).Selected = True
                    finestre = Ambiente.Esegui(AddressOf f.btnRIRiepilogoImmobiliTitolarita.PerformClick)
                End Sub)
        Assert.IsType(Of LeggiCatasto.frmStampaHtml)(finestre.Single())
        ' The page is read as ISO-8859-1, the encoding the summary pages are read with in these
        ' tests.
        Dim pagina = File.ReadAllText(Path.Combine(LeggiCatasto.Fn.ExePath(), "Temp", "riepintestatario.html"), Text.Encoding.GetEncoding("iso-8859-1"))
        Assert.Contains("RSSMRA60B01H501U", pagina)
        Assert.Contains("345", pagina)
    End Sub

    <Fact>
    Public Sub RiepilogoTitolaritaDelTerrenoSelezionato()
        Dim finestre As List(Of Form) = Nothing
        Esplora(Sub(f)
                    f.tabcntEsploraDati.SelectedTab = f.tabpTerreno
                    f.btnRTCerca.PerformClick()
                    f.grdRTTerreno.Rows(0).Selected = True
                    ' Yes: the selected parcel only.
                    finestre = Ambiente.Esegui(AddressOf f.btnRTRiepilogoTitolarita.PerformClick)
                End Sub)
        ' The window is taken from the end of the list of windows the click returns.
        Assert.IsType(Of LeggiCatasto.frmStampaHtml)(finestre.Last())
        Dim pagina = File.ReadAllText(Path.Combine(LeggiCatasto.Fn.ExePath(), "Temp", "riepterreno.html"), Text.Encoding.GetEncoding("iso-8859-1"))
        Assert.Contains("ALFA SRL", pagina)
        Assert.Contains("88", pagina)
    End Sub

    <Fact>
    Public Sub RiepilogoTitolaritaDelTerrenoNellaCodificaCheDichiara()
        Esplora(Sub(f)
                    f.tabcntEsploraDati.SelectedTab = f.tabpTerreno
                    f.btnRTCerca.PerformClick()
                    f.grdRTTerreno.Rows(0).Selected = True
                    Ambiente.Esegui(AddressOf f.btnRTRiepilogoTitolarita.PerformClick)
                End Sub)
        ' A browser reads the page in the encoding its header declares.
        Dim byte_ = File.ReadAllBytes(Path.Combine(LeggiCatasto.Fn.ExePath(), "Temp", "riepterreno.html"))
        ' The header is searched as ASCII, because the charset declaration must be readable before
        ' the real encoding is known.
        Dim dichiarata = Text.RegularExpressions.Regex.Match(Text.Encoding.ASCII.GetString(byte_), "charset=([\w-]+)")
        Assert.True(dichiarata.Success)
        ' "Qualità" has a non-ASCII letter, so it decodes correctly only if the declared charset
        ' matches the bytes written.
        Assert.Contains("<b>Qualità</b>", Text.Encoding.GetEncoding(dichiarata.Groups(1).Value).GetString(byte_))
    End Sub

    <Fact>
    Public Sub VisuraCatastaleDelFabbricatoInPdf()
        ' Going back one second allows for the file time's rounding, while older PDFs of the same
        ' pattern left in the shared temp folder are still filtered out.
        Dim inizio = Date.Now.AddSeconds(-1)
        Dim errore As Exception = Nothing
        Esplora(Sub(f)
                    CercaFabbricati(f)
                    ' The button is hidden in the window as shipped: its click is raised as it would be.
                    ' The PDF is opened with the desktop's handler, which this machine lacks.
                    errore = Record.Exception(Sub() GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.btnRFRiepilogoTitolarita, {EventArgs.Empty}))
                End Sub)
        ' Reflection wraps what the handler throws, so the Win32Exception from opening the PDF
        ' appears as the InnerException.
        Assert.True(errore Is Nothing OrElse TypeOf errore.InnerException Is ComponentModel.Win32Exception, If(errore Is Nothing, "", errore.ToString))
        ' Single also fails if more than one matching PDF was written during the test.
        Dim visura = Directory.GetFiles(Path.GetTempPath(), "VisuraCatastale_1_1001_*.pdf").Single(Function(p) File.GetLastWriteTime(p) >= inizio)
        ' A PDF file starts with the signature "%PDF".
        Assert.StartsWith("%PDF", File.ReadAllText(visura).Substring(0, 4))
    End Sub

    <Fact>
    Public Sub PlanimetriaDelFabbricatoEsportata()
        Dim esportata = Path.Combine(Cartella, "esportata.tiff")
        Esplora(Sub(f)
                    CercaFabbricati(f)
                    Ambiente.ClicCella(f.grdRFFabbricati, "Foglio", 0, True)
                    f.grdRFElencoPlanimetrie.Rows(0).Selected = True
                    ' The files argument gives the path where the export writes the plan.
                    Ambiente.Esegui(AddressOf f.btnFabbricatiPlanimetrieEsporta.PerformClick, files:={esportata})
                End Sub)
        ' Bytes are compared as integers against the 1, 2, 3 the constructor wrote.
        Assert.Equal({1, 2, 3}, File.ReadAllBytes(esportata).Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub IntestatarioInviatoAlCruscottoDiAccertamento()
        ' The receiving product is found through its configured link (a do-nothing program here).
        Dim comandi = Ambiente.Collega(LicenseManager.ProductInfo.ProductType.AccertamentoTributi, Cartella)
        Esplora(Sub(f)
                    f.txtRIFiltroCodFiscalePIVA.Text = "RSSMRA60B01H501U"
                    f.btnRICerca.PerformClick()
                    ' The menu opens on the row under the pointer.
                    Dim cella = f.grdRIIntestatari.GetCellDisplayRectangle(1, 0, False)
                    Cursor.Position = f.grdRIIntestatari.PointToScreen(New Point(cella.X + 5, cella.Y + 5))
                    f.ctxMenuSoggettiCatasto.Show(f.grdRIIntestatari, f.grdRIIntestatari.PointToClient(Cursor.Position))
                    Ambiente.ClicVoce(f.ctxMenuSoggettiCatasto, f.btnSoggettiGALLAREXCruscottoAccertamenti)
                End Sub)
        Dim comando = File.ReadAllLines(comandi)
        ' Collega returns the command file the receiving product reads.
        Assert.Equal("Comando=Accertamento", comando(0))
        ' The file has the same layout as the Comando helper writes: command, user and password
        ' lines, then one Parametro line each, so Skip(3) starts at the parameters.
        Assert.Equal({"8", "RSSMRA60B01H501U", "", "ROSSI MARIO"}, comando.Skip(3).Take(4).Select(Function(r) r.Substring("Parametro=".Length)))
    End Sub

    <Fact>
    Public Sub FabbricatiDelProprietarioPerCodiceFiscale()
        ' The search Tares' explorer makes in the cadastre.
        Dim dt = LeggiCatasto.Catasto.FabbricatoRicerca("RSSMRA60B01H501U", "", "", "", "", "")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("345", dt.Rows(0)("Numero").ToString)
        Assert.Equal("RSSMRA60B01H501U", dt.Rows(0)("CF").ToString)
        ' The company's tax code finds nothing, because it owns only a parcel.
        Assert.Equal(0, LeggiCatasto.Catasto.FabbricatoRicerca("01234567890", "", "", "", "", "").Rows.Count)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Chiudi()
        ' Clearing the path means a later test works only in the folder its own Prepara sets.
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
