Imports System.IO
Imports Xunit

''' <summary>
''' The Accertamenti menu (tax assessments), from the main window of the Enterprise edition, which shows it
''' (one start for the class).
''' </summary>
Public Class AccertamentiTests
    Implements IClassFixture(Of ProgrammaEnterprise), IDisposable

    Private ReadOnly P As ProgrammaEnterprise
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
        Directory.CreateDirectory(Cartella)
    End Sub

    ''' <summary>A reason of assessment of a module.</summary>
    <Fact>
    Public Sub Motivazioni_NuovaMotivazione()
        P.Apri(Of GALLAREX.Forms.Moduli.Accertamenti.frmMotivazioni)(P.Principale.MotivazioniToolStripMenuItem,
            Sub(f)
                f.crud.btnNuovo.PerformClick()
                f.txtDescrizione.Text = "Omessa denuncia TARI"
                f.crud.btnSalva.PerformClick()
                f.cmbModulo.SelectedIndex = 1
                f.crud.btnSalva.PerformClick()
            End Sub)
        Assert.Equal({"Attenzione: Selezionare un modulo"}, P.Messaggi)
        Assert.Single(Programma.Leggi("SELECT IDMotivazione FROM accertamenti_motivazioni WHERE DescrizioneMotivazione='Omessa denuncia TARI'"))
    End Sub

    ''' <summary>
    ''' A new letter model in Modelli lettere for the first reason and the year, saved with each folder in
    ''' turn (SALVA after each, as the user tries one folder and then another).
    ''' </summary>
    Private Sub SalvaModello(descrizione As String, anno As String, ParamArray cartelle As String())
        P.Apri(Of GALLAREX.Forms.Moduli.Accertamenti.frmLettere)(P.Principale.ModelliLettereToolStripMenuItem,
            Sub(f)
                f.crud.btnNuovo.PerformClick()
                f.txtDescrizione.Text = descrizione
                f.cmbMotivazione.SelectedIndex = 0
                f.txtAnnoRiferimento.Text = anno
                For Each percorso In cartelle
                    f.txtPathModelloLettere.Text = percorso
                    f.crud.btnSalva.PerformClick()
                Next
            End Sub)
    End Sub

    ''' <summary>A letter model from a folder with its HTML page (a folder without one is refused).</summary>
    <Fact>
    Public Sub ModelliLettere_ModelloDaCartellaHtml()
        Dim vuota = Directory.CreateDirectory(Path.Combine(Cartella, "vuota")).FullName
        Dim modello = Directory.CreateDirectory(Path.Combine(Cartella, "modello")).FullName
        File.WriteAllText(Path.Combine(modello, "lettera.htm"), "<html><body>Gentile çCognomeç</body></html>")
        SalvaModello("Lettera di prova", "2026", vuota, modello)
        Assert.Equal({"Attenzione: Non sembra esserci un modello HTML valido nel percorso"}, P.Messaggi)
        Dim id = Programma.Leggi("SELECT IDMotivazioneModello FROM accertamenti_motivazioni_modelli WHERE Descrizione='Lettera di prova'").Single()(0)
        Assert.True(File.Exists(Path.Combine(GALLAREX.Model.Moduli.Accertamenti.ModelloLettera.PathModelli, id.ToString(), "lettera.htm")))
    End Sub

    ''' <summary>A state of the cases, flagged as a default for new ones.</summary>
    <Fact>
    Public Sub Stati_NuovoStatoPredefinito()
        P.Apri(Of GALLAREX.Forms.Moduli.Accertamenti.frmStati)(P.Principale.StatiToolStripMenuItem,
            Sub(f)
                f.crud.btnNuovo.PerformClick()
                f.txtDescrizione.Text = "In notifica"
                f.chkPredefinito.Checked = True
                f.crud.btnSalva.PerformClick()
            End Sub)
        Assert.Equal(1, CInt(Programma.Leggi("SELECT predefinito FROM accertamenti_stati WHERE DescrizioneStato='In notifica'").Single()(0)))
    End Sub

    ''' <summary>The municipality's data of the letters, saved and shown again.</summary>
    <Fact>
    Public Sub ConfigurazioneDatiEnte_DatiSalvati()
        P.Apri(Of GALLAREX.frmConfigurazioneDatiEnte)(P.Principale.mnyAccertamentiTipolificheConfigurazioneEnte,
            Sub(f)
                f.txtNomeComune.Text = "Gallarate"
                f.txtProvinciaComune.Text = "VA"
                f.btnSalva.PerformClick()
            End Sub)
        Dim comune As String = Nothing
        P.Apri(Of GALLAREX.frmConfigurazioneDatiEnte)(P.Principale.mnyAccertamentiTipolificheConfigurazioneEnte, Sub(f) comune = f.txtNomeComune.Text & " " & f.txtProvinciaComune.Text)
        Assert.Equal("Gallarate VA", comune)
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub

    ''' <summary>
    ''' A new case (refused with a wrong tax code), the cases exported to CSV, and the mass PDF of the
    ''' letters: a case whose reason and year have no letter model is listed in the error log of the chosen folder;
    ''' the letter of a case with a model has its placeholders filled with the taxpayer's data, accents and all.
    ''' </summary>
    <Fact>
    Public Sub Cruscotto_NuovoCasoCsvEPdfMassivi()
        Dim csv = Path.Combine(Cartella, "casi.csv")
        Dim modello = Directory.CreateDirectory(Path.Combine(Cartella, "modello")).FullName
        File.WriteAllText(Path.Combine(modello, "lettera.htm"), "<html><body>Gentile çNomeç çCognomeç</body></html>")
        SalvaModello("Lettera 2016", "2016", modello)
        Dim inizio = Date.Now
        P.FileDaScegliere.Enqueue(Cartella)
        P.Apri(Of GALLAREX.Forms.Moduli.Accertamenti.frmCruscotto)(P.Principale.CruscottoToolStripMenuItem,
            Sub(f)
                f.crud.btnNuovo.PerformClick()
                f.txtAnnoRiferimento.Text = "2015"
                f.cmbMotivazione.SelectedIndex = 0
                f.txtCognome.Text = "VERDI"
                f.txtCodiceFiscalePartita.Text = "VRDLGU70"
                f.crud.btnSalva.PerformClick()
                f.txtCodiceFiscalePartita.Text = "VRDLGU70B02F205X"
                f.crud.btnSalva.PerformClick()
                f.crud.btnNuovo.PerformClick()
                f.txtAnnoRiferimento.Text = "2016"
                f.cmbMotivazione.SelectedIndex = 0
                f.txtCognome.Text = "PERRÌ"
                f.txtNome.Text = "NICOLÒ"
                f.txtCodiceFiscalePartita.Text = "PRRNCL70B02F205X"
                f.crud.btnSalva.PerformClick()
                P.Apri(Of GALLAREX.frmEsportCSV)(Sub() f.btnEsportaCSV.PerformClick(),
                    Sub(e)
                        e.txtNomeFile.Text = csv
                        e.btnEsporta.PerformClick()
                    End Sub)
                P.Apri(Of GALLAREX.Forms.Moduli.Accertamenti.frmEsportazioneMassiva)(Sub() f.btnPDFMassivi.PerformClick(),
                    Sub(m) Programma.Attendi(Function() Not m.bckBacground.IsBusy))
            End Sub)
        Assert.Equal("Attenzione: Inserire Codice Fiscale o Partita IVA valido", P.Messaggi(0))
        Assert.Contains("Attenzione: Elaborazione completata con errori. Consultare il file err.log per dettagli", P.Messaggi)
        Assert.Contains("""VRDLGU70B02F205X"";""VERDI""", File.ReadAllText(csv))
        Dim errori = File.ReadAllText(Directory.GetFiles(Cartella, "err_*.log").Single())
        Assert.Contains("|VERDI|||Impossibile trovare un modello per l'anno e la motivazione corrente", errori)
        ' The letter's page, before its conversion to PDF (the converter stands beside the program, not beside the test runner).
        Dim lettera = Directory.GetFiles(GALLAREX.Model.Moduli.Accertamenti.ModelloLettera.PathTemp, "lettera.htm", SearchOption.AllDirectories).Single(Function(x) File.GetLastWriteTime(x) >= inizio)
        Assert.Contains("Gentile NICOLÒ PERRÌ", File.ReadAllText(lettera))
    End Sub

    ''' <summary>The birth date the assessments take from a tax code, for a person born in 2005.</summary>
    <Fact>
    Public Sub DataNascitaDaCodiceFiscale_Nato2005()
        Assert.Equal("01/01/2005", GALLAREX.AnagrafeValidaService.EstraiDataNascitaCF("RSSMRA05A01H501X"))
    End Sub

    ''' <summary>The tutorial documents the menu lists are shipped in the archive the program unpacks at start.</summary>
    <Fact>
    Public Sub Tutorial_DocumentiDelMenuNellArchivio()
        Dim voci = P.Principale.mnuAccertamentiTutorial.DropDownItems.Cast(Of ToolStripItem)().Select(Function(v) CStr(v.Tag)).ToList()
        Assert.Equal(17, voci.Count)
        Dim archivio = Path.Combine(Path.GetDirectoryName(GetType(AccertamentiTests).Assembly.Location), GALLAREX.Model.Moduli.Accertamenti.BestPractices.BUNDLE_BEST_PRACTICES)
        Dim fz As New ICSharpCode.SharpZipLib.Zip.FastZip()
        fz.ExtractZip(archivio, Cartella, "")
        Assert.All(voci, Sub(v) Assert.True(File.Exists(Path.Combine(Cartella, GALLAREX.Model.Moduli.Accertamenti.BestPractices.PATH_BEST_PRACTICES, v)), v))
    End Sub

    ''' <summary>Cases imported from a worksheet with the chosen reason (a wrong letter date refused first), then the flow listed.</summary>
    <Fact>
    Public Sub ImportDati_CasiDaFoglioExcelERiepilogo()
        Dim xls = Path.Combine(Cartella, "casi.xls")
        ImportTests.ScriviXls(xls, {New String() {"CODICEFISCALE", "COGNOME", "NOME", "ANNORIFERIMENTO"},
                                    New String() {"BNCGNN60C03L219Y", "BIANCHI", "GIOVANNI", "2014"}})
        P.FileDaScegliere.Enqueue(xls)
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "import.log"))
        P.Apri(Of GALLAREX.Forms.Moduli.Accertamenti.frmImportDati)(P.Principale.btnAccertamentiImportDati,
            Sub(f)
                Programma.Controllo(Of Button)(f, "btnAggiungi").PerformClick()
                f.txtDataLettera.Text = "45/13/2026"
                Programma.Controllo(Of Button)(f, "btnImporta").PerformClick()
                f.txtDataLettera.Text = "10/12/2026"
                f.cmbMotivazione.SelectedIndex = 2
                Programma.Controllo(Of Button)(f, "btnImporta").PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 2)
            End Sub)
        Assert.Equal("Attenzione: Inserire una data di lettera valdia", P.Messaggi(0))
        Assert.StartsWith("Importazione: Importazione terminata: 1 file importati", P.Messaggi(1))
        Dim caso = Programma.Leggi("SELECT fIDMotivazione, AnnoRiferimento, fIDImport FROM accertamenti WHERE CodiceFiscale='BNCGNN60C03L219Y'").Single()
        Assert.Equal(2014, CInt(caso("AnnoRiferimento")))
        Dim flussi As Integer = 0
        P.Apri(Of UIElement.Forms.frmImportResume)(P.Principale.btnAccertamentiRiepilogoFlussi, Sub(f) flussi = Programma.Controllo(Of DataGridView)(f, "grdImport").Rows.Count)
        Assert.Equal(Programma.Leggi("SELECT COUNT(*) FROM accertamenti_import").Single()(0), CLng(flussi))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

End Class
