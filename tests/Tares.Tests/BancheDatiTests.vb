Imports System.IO
Imports Xunit

''' <summary>
''' The data banks from the main window's menus, on the management data of one taxpayer and the metric
''' data of the same unit: the imports of the other supplies (metric data, DOCFA, Catasto) through their
''' windows, the flow summary, the synchronisations, the clean-up reports, the street register.
''' </summary>
Public Class BancheDatiTests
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

    ''' <summary>A DOCFA record of the given type: 350 characters, the common header, blanks elsewhere but the given fields.</summary>
    Private Shared Function Record(tipo As Char, ParamArray campi As Object()) As String
        Dim riga = ("00010011001" & "00000" & tipo).PadRight(350).ToCharArray()
        For i = 0 To campi.Length - 1 Step 2
            CStr(campi(i + 1)).ToCharArray().CopyTo(riga, CInt(campi(i)))
        Next
        Return New String(riga)
    End Function

    Private Shared Sub Zip(file_ As String, ParamArray voci As String())
        Using zs As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(file_))
            For i = 0 To voci.Length - 1 Step 2
                zs.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(voci(i)))
                Dim b = Text.Encoding.ASCII.GetBytes(voci(i + 1))
                zs.Write(b, 0, b.Length)
            Next
        End Using
    End Sub

    ''' <summary>A DOCFA supply of one declaration in its three archives; returns their names as the file dialog takes them.</summary>
    Private Function FornituraDocfa() As String
        Dim fornitura = Path.Combine(Cartella, "Docfa")
        Directory.CreateDirectory(fornitura)
        Dim righe As New List(Of String) From {Record("1"c, 17, "01022015", 25, "VAR", 28, "00001234"), Record("3"c, 24, "V", 162, "A02"), Record("9"c).Substring(0, 317)}
        righe.AddRange("245678ABCHILMNOPQR".Select(Function(c) Record(c)))
        Zip(Path.Combine(fornitura, "A123P000001_1.zip"), "A123P000001_DOC.LIS", New String(" "c, 24) & "01/2015        A123", "12345678.DAT", String.Join(vbCrLf, righe))
        Zip(Path.Combine(fornitura, "A123P000001_2.zip"), "A123P000001_DC.LIS", "A123|15032015|1", "A123P000001_DC.DAT", "A123||1|12345678|15032015|1|A02|3|5|80|500||||||1|||||12|345||6|||VIA|ROMA|1|||")
        Zip(Path.Combine(fornitura, "A123P000001_3.zip"), "A123P000001_DM_PL.LIS", "A123|x|1|1|1|1|1", "A123P000001_DM.DAT", "A123||1|12345678|15032015|1|50|Cucina|270|300", "A123P000001_SC.DAT", "A123||1|12345678|15032015|PLAN001|1|A4|200")
        Return String.Join(" ", Directory.GetFiles(fornitura).OrderBy(Function(f) f).Select(Function(f) """" & f & """"))
    End Function

    ''' <summary>A SISTER supply of the cadastre: the unit 10/200/3 of ROSSI MARIO, category A02, 95 square metres.</summary>
    Private Function FornituraCatasto() As String
        Dim fornitura = Path.Combine(Cartella, "Catasto")
        Directory.CreateDirectory(fornitura)
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.PRM"), {"Comune richiesto: H501", "Data richiesta: 15/01/2015", "Data elaborazione: 16/01/2015",
                           "Tipologia di estrazione: Fabbricati e terreni", "Date registrazione: fino al 15/01/2015", "Numero record: 5", "Data selezione: 15/01/2015"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.FAB"), {"H501||1001|F|1|1|1|A02|3|5,5|95|1000000|516,46|||A|3||2||||01011990|15011990|||||||||||1234||||",
                           "H501||1001|F|1|2||10|200|0|3|", "H501||1001|F|1|3|236|ROMA|12||"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.TER"), {"H501||2001|T|1|1|7|88||||1|2|0|45|10||||12000|8000|6,20|4,13|01011980|10011980|||||||||||55|||"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.SOG"), {"H501||5001|P|ROSSI|MARIO|M|15031960|H501|RSSMRA60C15H501X|"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.TIT"), {"H501||5001|P|1001|F|1||1|1|||01011990|||||15011990|||||||||||1"})
        Return Path.Combine(fornitura, "H501_T1.PRM")
    End Function

    ''' <summary>A button of another product's window, by its text.</summary>
    Private Shared Function Bottone(f As Form, testo As String) As Button
        Return Ambiente.Controlli(f).OfType(Of Button).Single(Function(b) b.Text = testo)
    End Function

    ''' <summary>A file of metric data chosen in the import window becomes a supply of its own.</summary>
    <Fact>
    Public Sub ImportDatiMetriciDalMenu()
        Dim xml = Path.Combine(Cartella, "altra.xml")
        File.WriteAllText(xml, Ambiente.FornituraDatiMetrici)
        Dim esito = ""
        Dim messaggi = Ambiente.Usa(Of Tares.frmImportDatiMetriciTarsu)(
            AddressOf Principale.btnMenuImportDatiMetrici.PerformClick,
            Sub(f)
                f.btnAvvia.PerformClick()
                Ambiente.ScegliFile(AddressOf f.btnSfogliaFile.PerformClick, """" & xml & """")
                f.btnAvvia.PerformClick()
                Ambiente.Attendi(Function() f.btnAvvia.Enabled)
                esito = f.lblMessaggio.Text
            End Sub)
        Assert.Equal({"Selezionare i file da importare"}, messaggi)
        Assert.Equal("Importazione completata: flussi 2", esito)
    End Sub

    ''' <summary>A DOCFA supply imported from its window, then synchronised into the index the searches read.</summary>
    <Fact>
    Public Sub ImportESincronizzazioneDocfa()
        Dim archivi = FornituraDocfa()
        Dim stati As New List(Of String)
        Ambiente.Usa(Of Docfa.frmImport)(
            AddressOf Principale.btnMenuImportDocfa.PerformClick,
            Sub(f)
                Dim elenco = Ambiente.Controlli(f).OfType(Of ListView).Single()
                Ambiente.ScegliFile(AddressOf Bottone(f, "AGGIUNGI DOCFA").PerformClick, archivi)
                stati.Add(elenco.Items(0).SubItems(2).Text)
                Bottone(f, "AVVIA IMPORT").PerformClick()
                Ambiente.Attendi(Function() Bottone(f, "CHIUDI").Enabled)
                stati.Add(elenco.Items(0).SubItems(2).Text)
            End Sub, rispondiSi:=True)
        Assert.Equal({"Non importato", "Import completato con successo"}, stati)
        Assert.False(Docfa.DocfaEsplora.DatiSincronizzati)

        ' Sincronizza Dati > Sincronizzazione DOCFA: not synchronised, Yes starts it; the window closes by itself.
        Ambiente.Usa(Of Docfa.frmSincronizza)(AddressOf Principale.btnSincronizzaDOCFA.PerformClick, rispondiSi:=True)
        Assert.True(Docfa.DocfaEsplora.DatiSincronizzati)
        Dim dt As DataTable = Nothing
        Tares.Dichiarazioni.DBDocfa.ExecQry("SELECT ProtocolloDOCFA, Categoria FROM DocfaIndicizzazione", dt)
        Assert.Equal("12345678|A02", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
    End Sub

    ''' <summary>A SISTER supply of the cadastre imported from its window: its unit is found by the Catasto searches.</summary>
    <Fact>
    Public Sub ImportCatastoDalMenu()
        Dim prm = FornituraCatasto()
        Dim stati As New List(Of String)
        Ambiente.Usa(Of LeggiCatasto.frmCatastoImport)(
            AddressOf Principale.btnMenuImportCatasto.PerformClick,
            Sub(f)
                Dim elenco = Ambiente.Controlli(f).OfType(Of ListView).Single()
                Ambiente.ScegliFile(AddressOf Bottone(f, "AGGIUNGI FILES").PerformClick, """" & prm & """")
                stati.Add(elenco.Items(0).SubItems(2).Text)
                Bottone(f, "AVVIA IMPORT").PerformClick()
                Ambiente.Attendi(Function() Bottone(f, "AVVIA IMPORT").Enabled)
                stati.Add(elenco.Items(0).SubItems(2).Text)
            End Sub)
        Assert.Equal({"Non importato", "Importato"}, stati)
        Dim dt As DataTable = Nothing
        Tares.Dichiarazioni.DBCatasto.ExecQry("SELECT Foglio, Numero, Subalterno FROM CAT_FabbricatiIdentificativi", dt)
        Assert.Equal("10|200|3", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
    End Sub

    ''' <summary>The flow summary counts the management data and lists the metric-data supply; both are deleted from it.</summary>
    <Fact>
    Public Sub RiepilogoFlussiEdEliminazione()
        Dim conteggi As New List(Of String)
        Dim conta = Sub(f As Tares.frmRiepilogoFlussi) conteggi.Add(String.Join("/", f.lblNumContribuenti.Text, f.lblNumDenunce.Text, f.lblNumOggetti.Text, f.lblDatiMetriciNumeroFlussiImportati.Text))
        Dim messaggi = Ambiente.Usa(Of Tares.frmRiepilogoFlussi)(
            AddressOf Principale.btnRiepilogoFlussi.PerformClick,
            Sub(f)
                conta(f)
                f.grdIDatiMetriciFlusso.Rows(0).Selected = True
                f.btnDatiMetriciEliminaFlusso.PerformClick()
                f.btnGestionaleEliminaFlusso.PerformClick()
                conta(f)
            End Sub, rispondiSi:=True)
        Assert.Equal({"2/1/1/1", "0/0/0/0"}, conteggi)
        Assert.Equal({"Eliminare il flusso/i selezionati?", "Eliminare i dati del gestionale TARSU importati?"}, messaggi)
    End Sub

    ''' <summary>
    ''' The data banks are synchronised once the DOCFA data are: the taxpayer and the property found in
    ''' the metric data are marked as crossed.
    ''' </summary>
    <Fact>
    Public Sub SincronizzazioneBancheDati()
        Dim aperte As New List(Of Form)
        Dim t = Ambiente.ChiudiFinestre(aperte)
        Principale.btnSincronizzaBancheDati.PerformClick()
        t.Stop()
        Assert.Equal("Effettuare prima la sincronizzazione dei dati DOCFA", Ambiente.Testo(aperte.Single()))

        Ambiente.Usa(Of Docfa.frmSincronizza)(AddressOf Principale.btnSincronizzaDOCFA.PerformClick, rispondiSi:=True)
        Dim messaggi = Ambiente.Usa(Of Tares.frmSincronizzaDati)(AddressOf Principale.btnSincronizzaBancheDati.PerformClick, rispondiSi:=True)
        Assert.Equal({"La sincronizzazione per i dati non risulta aggiornata." & vbNewLine & "Avviare la sincronizzazione ora?", "Sincronizzazione avvenuta con successo"}, messaggi)
        Dim dt As DataTable = Nothing
        Tares.Dichiarazioni.DB.ExecQry("SELECT CodiceFiscale, IncrociaDatiMetrici FROM ENT_TARSUAnagraficheContribuenti ORDER BY CodiceFiscale", dt)
        Assert.Equal({"BNCNNA70A41F205Y:", "RSSMRA60C15H501X:S"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString() & ":" & r(1).ToString()))
        Tares.Dichiarazioni.DB.ExecQry("SELECT IncrociaDatiMetrici FROM ENT_TARSUOggetti", dt)
        Assert.Equal("S", dt.Rows.Cast(Of DataRow).Single()(0).ToString())
        Assert.True(Tares.TARSUGestionale.DatiSincronizzati)
    End Sub

    ''' <summary>
    ''' Elaborazione 1 of the clean-up reports, with the cadastre supply: the output file is chosen with
    ''' "Salva come..." (without it the user is told), the declarations are compared with the metric data.
    ''' </summary>
    <Fact>
    Public Sub ReportDiBonificaElaborazione1()
        Dim catasto As New LeggiCatasto.Catasto
        catasto.EseguiImport(Path.GetDirectoryName(FornituraCatasto()), "H501")
        Dim report = Path.Combine(Cartella, "bonifica.csv")
        Dim messaggi = Ambiente.Usa(Of Tares.frmReportBonificaBancaDatiDenunceTarsu)(
            AddressOf Principale.btnEsportaCSV.PerformClick,
            Sub(f)
                f.btnAvviaElaborazione1.PerformClick()
                Ambiente.ScegliFile(AddressOf f.btnSalvaNome.PerformClick, report)
                f.btnAvviaElaborazione1.PerformClick()
                Ambiente.Attendi(Function() f.btnAvviaElaborazione1.Visible)
            End Sub)
        Assert.Equal("Selezionare il percorso ed il nome del file", messaggi(0))
        Assert.StartsWith("Elaborazione conclusa con successo:", messaggi(1))
        ' Declared 85.5 square metres, above 80% of the 85 of the metric data: one file holds the property and its taxpayer, the others nothing.
        Dim righe = File.ReadAllLines(Path.Combine(Cartella, "bonifica_E1_Rep2_DenunceSupDatiMetrici.csv"))
        Assert.Contains(righe, Function(r) r.StartsWith("""1"";D;DTIMMSOG;""RSSMRA60C15H501X"";"""";"""";"""";""10"";""200"";""3"";""85,5"";""85"";""68,00"";""18"""))
        Assert.Contains(righe, Function(r) r.StartsWith("""1"";D;DTSOGG;""1001"";"""";""RSSMRA60C15H501X"";""ROSSI"";""MARIO"""))
        For Each vuoto In {"Rep1_DatiMetriciSup0", "Rep3_DenunceInfDatiMetrici", "Rep4_DenunceUgualeDatiMetrici", "Rep5_NonTrovatoDatiMetrici"}
            Assert.Equal("", File.ReadAllText(Path.Combine(Cartella, "bonifica_E1_" & vuoto & ".csv")).Trim())
        Next
    End Sub

    ''' <summary>
    ''' Elaborazione 2 of the clean-up reports, on a declared property without its cadastral identifier,
    ''' with the cadastre supply and without the metric data: its taxpayer, not found in them, goes to
    ''' report 3, whose summary row counts his cadastral unit.
    ''' </summary>
    <Fact>
    Public Sub ReportDiBonificaElaborazione2ContaGliImmobiliDelCatasto()
        Dim catasto As New LeggiCatasto.Catasto
        catasto.EseguiImport(Path.GetDirectoryName(FornituraCatasto()), "H501")
        Call New Tares.TarsuImport().EliminaFlusso("1")
        Tares.Dichiarazioni.DB.ExecQry("UPDATE ENT_TARSUOggetti SET FoglioCatastale='', NumeroMappaleCatastale='', SubalternoCatastale=''")
        Dim report = Path.Combine(Cartella, "bonifica.csv")
        Dim messaggi = Ambiente.Usa(Of Tares.frmReportBonificaBancaDatiDenunceTarsu)(
            AddressOf Principale.btnEsportaCSV.PerformClick,
            Sub(f)
                f.tabSelezionaElaborazione.SelectedIndex = 1
                Ambiente.ScegliFile(AddressOf f.btnElaborazione2SalvaNome.PerformClick, report)
                f.btnElaborazione2Avvia.PerformClick()
                Ambiente.Attendi(Function() f.btnElaborazione2Avvia.Visible)
            End Sub)
        Assert.StartsWith("Elaborazione conclusa con successo:", messaggi.Single())
        Assert.Contains(" - Generati 0 errori", messaggi.Single())
        ' The summary row: found in the cadastre (S), with its one unit.
        Dim righe = File.ReadAllLines(Path.Combine(Cartella, "bonifica_E2_Rep3_IncrocioCodFiscaleNessunaCorrispondenzaDatiMetrici.csv"))
        Assert.Contains(righe, Function(r) r.StartsWith("""1"";D;DTIMMSOG;""0 Imm.DatiMetrici"";""RSSMRA60C15H501X"";") AndAlso r.EndsWith(";S;""1"";N;N;"))
    End Sub

    ''' <summary>
    ''' Elaborazione 2 on active positions only, for a taxpayer owning two units of the metric data
    ''' (report 2): his declaration ended in 2011 is not counted among his other declarations.
    ''' </summary>
    <Fact>
    Public Sub ReportDiBonificaElaborazione2ContaSoloLeAltreDenunceAttive()
        Dim xml = Path.Combine(Cartella, "datimetrici2.xml")
        File.WriteAllText(xml, Ambiente.FornituraDatiMetrici)
        Call New Tares.TarsuImport().ImportaFile(xml)
        Tares.Dichiarazioni.DB.ExecQry("UPDATE ENT_TARSUOggetti SET SubalternoCatastale=''")
        Tares.Dichiarazioni.DB.ExecQry("INSERT INTO ENT_TARSUDenunce (AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,DataDenuncia,DataFineDenuncia,CodiceOggetto) VALUES (2010,3,1001,'2010-01-10','2011-12-31',7)")
        Tares.Dichiarazioni.DB.ExecQry("INSERT INTO ENT_TARSUOggetti (AnnoDichiarazione,NumeroDichiarazione,CodiceContribuente,CodiceOggetto,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale) VALUES (2010,3,1001,7,'10','200','3')")
        Dim report = Path.Combine(Cartella, "bonifica.csv")
        Dim messaggi = Ambiente.Usa(Of Tares.frmReportBonificaBancaDatiDenunceTarsu)(
            AddressOf Principale.btnEsportaCSV.PerformClick,
            Sub(f)
                f.tabSelezionaElaborazione.SelectedIndex = 1
                f.chkElaborazione2FiltroSoloAttive.Checked = True
                f.chkElaborazione2EscludiSoloFoglioNumero.Checked = False
                Ambiente.ScegliFile(AddressOf f.btnElaborazione2SalvaNome.PerformClick, report)
                f.btnElaborazione2Avvia.PerformClick()
                Ambiente.Attendi(Function() f.btnElaborazione2Avvia.Visible)
            End Sub)
        Assert.Contains(" - Generati 0 errori", messaggi.Single())
        Dim righe = File.ReadAllLines(Path.Combine(Cartella, "bonifica_E2_Rep2_IncrocioCodFiscalePiuCorrispondenzaDatiMetrici.csv"))
        Assert.Contains(righe, Function(r) r.Contains(";D;DTIMMSOG;") AndAlso r.Contains("""0 altre den."""))
    End Sub

    ''' <summary>The street register generated from the addresses of the metric data, then searched.</summary>
    <Fact>
    Public Sub StradarioInizializzatoECercato()
        Dim strade = 0
        Dim messaggi = Ambiente.Usa(Of Tares.frmEnterpriseStradarioBonifica)(
            AddressOf Principale.btnStradario.PerformClick,
            Sub(f)
                Ambiente.Usa(Of Tares.frmEnterpriseStradarioDatiMetriciInizializza)(AddressOf f.tlsmnDatiMetriciInizializzaStradario.PerformClick,
                                                                                   Sub(i) i.btnDatiMetriciAvviaGenerazione.PerformClick(), rispondiSi:=True)
                f.txtDatiMetriciFiltroDenominazione.Text = "ROMA"
                f.btnDatiMetriciMappaSomiglianzeRicerca.PerformClick()
                strade = f.grdDatiMetriciStradario.Rows.Count
            End Sub)
        Assert.Equal(1, strade)
    End Sub

    ''' <summary>
    ''' A second supply whose first unit stands on a corner (VIA VERDI and PIAZZA GARIBALDI, unit key
    ''' "2-0") and whose second unit is in VIA ZANARDELLI ("2-1"): every street gets an id of its own,
    ''' and VIA ZANARDELLI keeps the one its unit gives it.
    ''' </summary>
    <Fact>
    Public Sub StradarioConUnImmobileSuDueStrade()
        Dim xml = Path.Combine(Cartella, "angolo.xml")
        File.WriteAllText(xml, "<Fornitura><DatiRichiesta><DataIniziale>20140101</DataIniziale><N_File>1</N_File><N_File_Tot>1</N_File_Tot></DatiRichiesta><DatiOut><Comune>H501</Comune>" &
                          "<Uiu><Categoria>C01</Categoria><Indirizzo><Toponimo>VIA</Toponimo><Denom>VERDI</Denom><Civico>1</Civico></Indirizzo>" &
                          "<Indirizzo><Toponimo>PIAZZA</Toponimo><Denom>GARIBALDI</Denom><Civico>2</Civico></Indirizzo></Uiu>" &
                          "<Uiu><Categoria>A02</Categoria><Indirizzo><Toponimo>VIA</Toponimo><Denom>ZANARDELLI</Denom><Civico>3</Civico></Indirizzo></Uiu></DatiOut></Fornitura>")
        Call New Tares.TarsuImport().ImportaFile(xml)
        Ambiente.Usa(Of Tares.frmEnterpriseStradarioBonifica)(
            AddressOf Principale.btnStradario.PerformClick,
            Sub(f) Ambiente.Usa(Of Tares.frmEnterpriseStradarioDatiMetriciInizializza)(AddressOf f.tlsmnDatiMetriciInizializzaStradario.PerformClick,
                                                                                       Sub(i) i.btnDatiMetriciAvviaGenerazione.PerformClick(), rispondiSi:=True))
        Dim dt As DataTable = Nothing
        Tares.Dichiarazioni.DBTarsu.ExecQry("SELECT Denominazione, IDStrada FROM STRD_StradarioDatiMetrici ORDER BY Denominazione", dt)
        Dim strade = dt.Rows.Cast(Of DataRow).ToDictionary(Function(r) r(0).ToString(), Function(r) r(1).ToString())
        Assert.Equal(4, strade.Values.Distinct().Count())
        Assert.Equal("1201", strade("ZANARDELLI"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Principale.Dispose()
        Login.Dispose()
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub

End Class
