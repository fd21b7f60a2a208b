Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' A DOCFA supply and an FMD supply imported, then the synchronisation and the jobs of the Esplora
''' dati window, opened from the main window's toolbar after the login.
''' </summary>
Public Class EsploraTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Login As Docfa.frmLogin

    Public Sub New()
        Ambiente.Prepara(Cartella)
        ' The first login brings the template's database to the current release.
        Login = Ambiente.Accedi()
        Call New Docfa.DocfaImport().EseguiImport(Path.GetDirectoryName(Ambiente.FornituraDocfa(Path.Combine(Cartella, "Fornitura"))), "A123P000001", Docfa.DocfaImport.TipoImport.File)
        Call New Docfa.FMDImport().EseguiImport(Path.GetDirectoryName(Ambiente.FornituraFMD(Path.Combine(Cartella, "FMD"))), "A123_FMD_201501")
    End Sub

    ''' <summary>Sincronizza dati: the window works by itself and tells the outcome.</summary>
    Private Shared Sub Sincronizza()
        ' It closes itself once its modal loop runs again, after its message.
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnSincronizza.PerformClick, Sub(f) Ambiente.Attendi(Function() Ambiente.Messaggi.Any()))
    End Sub

    ''' <summary>Opens Esplora dati, searches with no filter and runs azione on the window.</summary>
    Private Shared Sub Esplora(azione As Action(Of Docfa.frmEsploraDati))
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEsploraDati.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, Docfa.frmEsploraDati)
                            frm.btnCercaDocfa.PerformClick()
                            azione(frm)
                        End Sub)
    End Sub

    ''' <summary>Selects the row of the protocol (D00012345 the DOCFA one, F00077777 the FMD one) as a click does.</summary>
    Private Shared Sub Seleziona(frm As Docfa.frmEsploraDati, protocollo As String)
        Dim riga = frm.grdDichiarazioni.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("fIDDocfa").Value.ToString = protocollo)
        frm.grdDichiarazioni.CurrentCell = riga.Cells("Foglio")
    End Sub

    <Fact>
    Public Sub SincronizzazioneCreaLIndiceEIncrociaGliFMD()
        Sincronizza()
        Assert.Equal("Sincronizzazione avvenuta con successo", Ambiente.Messaggi.Last())
        Assert.True(Docfa.DocfaEsplora.DatiSincronizzati)
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT ProtocolloDOCFA, Categoria, CausalePresentazione, NumeroMappale, TipoOperazione, FMD FROM DocfaIndicizzazione", dt)
        Assert.Equal("D00012345|A02|VAR|1234|V|FMD", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT fIDDocfa, IncrociaDocfa FROM FMDImmobili ORDER BY fIDDocfa", dt)
        Assert.Equal({"D00012345|S", "F00077777|"}, dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
    End Sub

    ''' <summary>
    ''' Before the synchronisation the explorer warns and finds the FMD buildings only; after it, the
    ''' declaration too, every cell drawn (rows shorter than the text drew nothing under Mono).
    ''' </summary>
    <Fact>
    Public Sub RicercaTrovaDichiarazioniEFabbricatiMaiDichiarati()
        Dim righe As New List(Of String)
        Esplora(Sub(frm) righe.Add(frm.lblNumeroRighe.Text))
        Assert.StartsWith("La sincronizzazione dei dati risulta non essere aggiornata", Ambiente.Messaggi.Single())
        Sincronizza()
        Dim disegnata As Boolean
        Esplora(Sub(frm)
                    righe.AddRange(frm.grdDichiarazioni.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", {"Provenienza", "FabMD", "Foglio", "Numero", "Subalterno", "Categoria", "IntestatariCF"}.Select(Function(c) r.Cells(c).Value.ToString))))
                    Dim cella = frm.grdDichiarazioni.GetCellDisplayRectangle(frm.grdDichiarazioni.Columns("Categoria").Index, 0, False)
                    Using bmp As New Bitmap(frm.grdDichiarazioni.Width, frm.grdDichiarazioni.Height)
                        frm.grdDichiarazioni.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
                        disegnata = Enumerable.Range(cella.Left, cella.Width).Any(Function(x) Enumerable.Range(cella.Top, cella.Height).Any(Function(y) bmp.GetPixel(x, y).GetBrightness() < 0.3))
                    End Using
                End Sub)
        Assert.Equal({"2", "D|FMD|12|345|3|A02|RSSMRA60C15H501X", "F|FMD|12|400|9|C06|"}, righe)
        Assert.True(disegnata)
    End Sub

    <Fact>
    Public Sub GeneraPDFDocfaPassaLaDichiarazioneAlConvertitore()
        Sincronizza()
        Esplora(Sub(frm)
                    Seleziona(frm, "D00012345")
                    Ambiente.Esegui(AddressOf frm.btnGeneraDocfa.PerformClick)
                End Sub)
        ' DocfaPDF.exe (a Windows-only helper) is run by a batch file beside the declaration's copy.
        Dim programma = Path.GetDirectoryName(Assembly.GetEntryAssembly().Location)
        Assert.True(File.Exists(Path.Combine(programma, "Temp", "D00012345.DAT")))
        Dim batch = Directory.GetFiles(Path.Combine(programma, "Temp"), "*.bat").OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
        Assert.Contains("DocfaPDF.exe """ & programma & "\Temp\D00012345.DAT""", File.ReadAllText(batch))
    End Sub

    <Fact>
    Public Sub DocfaFMDAssenteSpiegatoDaiMessaggiDellaFornitura()
        Sincronizza()
        Esplora(Sub(frm)
                    Seleziona(frm, "F00077777")
                    Ambiente.Esegui(AddressOf frm.btnDocfaFMD.PerformClick)
                End Sub)
        Assert.Equal("File DOCFA non presente nella fornitura" & vbNewLine & "- DOCFA non presente", Ambiente.Messaggi.Single())
    End Sub

    <Fact>
    Public Sub PlanimetriaTrovataNellArchivioDellaFornitura()
        Sincronizza()
        Dim planimetrie As New List(Of String)
        Esplora(Sub(frm)
                    Seleziona(frm, "D00012345")
                    planimetrie.AddRange(frm.grdPlanimetrie.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("NomeFilePlanimetrico").Value.ToString & "." & r.Cells("NumeroScheda").Value.ToString))
                    frm.grdPlanimetrie.CurrentCell = frm.grdPlanimetrie.Rows(0).Cells("NomeFilePlanimetrico")
                    Ambiente.Esegui(AddressOf frm.btnMostraPlanimetria.PerformClick)
                End Sub)
        Assert.Equal("PLAN001.1", planimetrie.Single())
        ' The image is found; the viewer it is handed to (rundll32) is Windows-only.
        Assert.Contains("PLAN001.001.tif", Ambiente.Messaggi.Single())
        Assert.DoesNotContain("non trovato", Ambiente.Messaggi.Single())
    End Sub

    <Fact>
    Public Sub EsportaCSVScriveLaGriglia()
        Sincronizza()
        Dim csv = Path.Combine(Cartella, "esplora.csv")
        Esplora(Sub(frm) Ambiente.Esegui(AddressOf frm.btnEsportaCSV.PerformClick,
                                         Sub(f)
                                             Dim export = CType(f, Docfa.frmExportCSV)
                                             Ambiente.Esegui(AddressOf export.btnEsporta.PerformClick)
                                             Ambiente.Esegui(AddressOf export.btnSalvaNome.PerformClick, files:={csv})
                                             Ambiente.Esegui(AddressOf export.btnEsporta.PerformClick)
                                         End Sub))
        Assert.Equal("Esportazione completata: 2 righe", Ambiente.Messaggi.Single())
        Dim righe = File.ReadAllLines(csv)
        Assert.StartsWith("FMD;P;Sez.;Foglio;Num. Part.;", righe(0))
        Assert.Equal(3, righe.Length)
        Assert.Contains(";RSSMRA60C15H501X;ROSSI MARIO", righe(1))
    End Sub

    ''' <summary>The owner of the selected unit sent to GE.DA.T.'s assessment desk, with the unit's data.</summary>
    <Fact>
    Public Sub IntestatarioInviatoAlCruscottoDiAccertamento()
        Dim programma = Ambiente.ProgrammaCollegato(Path.Combine(Cartella, "GALLAREX"), LicenseManager.ProductInfo.ProductType.GallaRex)
        Sincronizza()
        Esplora(Sub(frm)
                    Dim griglia = frm.grdDichiarazioni
                    Dim riga = griglia.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("fIDDocfa").Value.ToString = "D00012345").Index
                    ' The menu opens on the row under the pointer.
                    Dim cella = griglia.GetCellDisplayRectangle(griglia.Columns("Foglio").Index, riga, False)
                    Cursor.Position = griglia.PointToScreen(New Point(cella.X + 5, cella.Y + 5))
                    frm.ctxMenuIntestatari.Show(griglia, griglia.PointToClient(Cursor.Position))
                    Ambiente.Esegui(Sub() Ambiente.ClicVoce(frm.tsitmInviaCruscottoAccertamento), Sub(f) CType(f, Docfa.frmSelezionaSoggetto).btnOk.PerformClick())
                End Sub)
        Dim comando = File.ReadAllLines(Path.Combine(Path.GetDirectoryName(programma), "Comandi.dat"))
        Assert.Equal("Comando=Accertamento", comando(0))
        Assert.Equal({"6", "RSSMRA60C15H501X", "", "ROSSI MARIO", "", "", "12", "345", "", "3"}, comando.Skip(3).Take(10).Select(Function(r) r.Substring("Parametro=".Length)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Termina()
    End Sub

End Class
