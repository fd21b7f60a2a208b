Imports System.IO
Imports Xunit

''' <summary>
''' Funzionalità Plus > Banche dati of the Enterprise edition, from the main window (one start for the class):
''' the imports on small files of their layouts written here, then the screens that show what they imported.
''' </summary>
Public Class PlusBancheDatiTests
    Implements IClassFixture(Of ProgrammaEnterprise), IDisposable

    Private ReadOnly P As ProgrammaEnterprise
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>A workbook (.xlsx) with one sheet per element of fogli, each holding its rows (row 0 = headers).</summary>
    Private Function Xlsx(nome As String, ParamArray fogli As String()()()) As String
        Dim file = Path.Combine(Cartella, nome)
        Using wb As New ClosedXML.Excel.XLWorkbook()
            For f = 0 To fogli.Length - 1
                Dim ws = wb.Worksheets.Add("Foglio" & (f + 1))
                For r = 0 To fogli(f).Length - 1
                    For c = 0 To fogli(f)(r).Length - 1
                        ws.Cell(r + 1, c + 1).SetValue(fogli(f)(r)(c))
                    Next
                Next
            Next
            wb.SaveAs(file)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Opens a list import from its menu item: first the start with an empty list (refused), then the file
    ''' added through the file dialog and imported. Returns the outcome shown for the file.
    ''' </summary>
    Private Function Importa(Of T As GALLAREX.frmImportElenco)(voce As ToolStripItem, file As String, Optional log As String = Nothing) As String
        Dim esito As String = Nothing
        P.FileDaScegliere.Enqueue(file)
        If log IsNot Nothing Then P.FileDaScegliere.Enqueue(log)
        P.Apri(Of T)(voce,
            Sub(f)
                f.btnAvviaImport.PerformClick()
                f.btnAggiungi.PerformClick()
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() f.btnChiudi.Enabled AndAlso P.Messaggi.Count >= 3)
                esito = f.lstFileImport.Items(0).SubItems(2).Text
            End Sub)
        Assert.Equal("Attenzione: Aggiungere alla lista almeno un file importabile", P.Messaggi(0))
        Return esito
    End Function

    ''' <summary>Building permits of the ASL imported, then listed among the imported files with their kind.</summary>
    <Fact>
    Public Sub PermessiCostruireASL_ImportERiepilogo()
        Dim file = Xlsx("asl.xlsx", {New String() {"DATA_ARRIVO", "PROTOCOLLO_ASL", "COMMITTENTE", "INDIRIZZO", "NUMERO_OPERAI"},
                                     New String() {"03/15/2016", "ASL-1", "ROSSI MARIO", "VIA ROMA 1", "4"}})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmEnterprisePermessiCostruireASLImport)(P.Principale.btnPermessiCostruireImportASL, file))
        Dim permesso = Programma.Leggi("SELECT COMMITTENTE, NUMERO_OPERAI FROM ENT_PermessiCostruire_ASL").Single()
        Assert.Equal("ROSSI MARIO", permesso(0))
        Dim tipo As String = Nothing
        P.Apri(Of GALLAREX.frmEnterprisePermessiCostruireRiepilogoFussi)(P.Principale.btnPermessiCostruireRiepilogoFlussi,
            Sub(f) tipo = f.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("NomeFile").Value.ToString() = "asl.xlsx").Cells("Descrizione").Value.ToString())
        Assert.Equal("ASL", tipo)
    End Sub

    ''' <summary>Building permits of the technical office imported, then found by the owner's name.</summary>
    <Fact>
    Public Sub PermessiCostruireUT_ImportERicerca()
        Dim file = Xlsx("ut.xlsx", {New String() {"PR_COD_PRAT", "PR_PRAT_DESC", "NOMINATIVO", "M1_MAST_CODFIS", "DES_VIA", "M1_COD_FG", "M1_COD_PART"},
                                    New String() {"P-77", "AMPLIAMENTO", "VERDI LUIGI", "VRDLGU70B02F205X", "VIA MILANO", "12", "345"}})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmEnterprisePermessiCostruireUTImport)(P.Principale.btnPermessiCostruireImportaUfficioTecnico, file))
        Dim righe As Integer = -1
        P.Apri(Of GALLAREX.frmEnterprisePermessiCostruireRicerca)(P.Principale.btnPermessiCostruireVisualizza,
            Sub(f)
                f.txtFiltroDenominazione.Text = "VERDI"
                f.btnRicerca.PerformClick()
                righe = f.grdPermessiCostruire.Rows.Count
            End Sub)
        Assert.Equal(1, righe)
    End Sub

    ''' <summary>The headers, then the rows, of a summary grid: its cells as the user sees them.</summary>
    Private Shared Function Riepilogo(griglia As DataGridView) As String()
        Return {String.Join(" | ", griglia.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))}.Concat(
            griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" | ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue)))).ToArray()
    End Function

    ''' <summary>The arrears of the TARSU imported (two rows), then listed among the imported files with the columns of the import.</summary>
    <Fact>
    Public Sub Morosi_ImportERiepilogo()
        Dim file = Xlsx("morosi.xlsx", {New String() {"Anno", "C.Fiscale", "Cognome", "Nome", "Da Pagare", "Pagato", "Differenza"},
                                        New String() {"2015", "RSSMRA80A01H501U", "ROSSI", "MARIO", "300", "100", "200"},
                                        New String() {"2015", "VRDGPP50A01H501Z", "VERDI", "GIUSEPPE", "150", "0", "150"}})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmMorosiImport)(P.Principale.btnMorosiImportaDati, file))
        Assert.Equal({"ROSSI", "VERDI"}, Programma.Leggi("SELECT Cognome FROM ENT_TARSU_MorosiDettagli ORDER BY Cognome").Select(Function(r) r(0)))
        Dim flussi As String() = Nothing
        P.Apri(Of GALLAREX.frmMorosiRiepilogoFussi)(P.Principale.btnMorosiRiepilogoFlussi, Sub(f) flussi = Riepilogo(f.grdRiepilogoFlussi))
        Assert.Equal({"Codice flusso | Nome file | Importato il | N°Record", "1 | morosi.xlsx | " & Date.Today.ToString("dd/MM/yyyy") & " | 2"}, flussi)
    End Sub

    ''' <summary>The housing allowance's requests (two) and payments imported (two sheets), listed under their own title with the columns of the import, then found.</summary>
    <Fact>
    Public Sub ContributoAlloggiativo_ImportERiepilogo()
        Dim file = Xlsx("contributo.xlsx",
                        {New String() {"Progressivo", "CognomeNome", "Indirizzo", "CanoneAnnuo", "FASCIA"},
                         New String() {"1", "ROSSI MARIO", "VIA ROMA 1", "4800,50", "A"},
                         New String() {"2", "VERDI ANNA", "VIA PO 2", "3600", "B"}},
                        {New String() {"Progressivo", "CognomeNome"},
                         New String() {"1", "ROSSI MARIO"}})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmEnterpriseContributoAlloggiativoImportaDati)(P.Principale.ContributoAlloggiativoImport, file))
        Assert.Equal({"ROSSI MARIO", "VERDI ANNA"}, Programma.Leggi("SELECT CognomeNome FROM GDT_contributoalloggiativodomande ORDER BY CognomeNome").Select(Function(r) r(0)))
        Dim flussi As String() = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseContributoAlloggiativoRiepilogoFussi)(P.Principale.ContributoAlloggiativoRiepilogoFlussi,
            Sub(f) flussi = {f.Text & " " & f.lblNumeroFlussiImportati.Text}.Concat(Riepilogo(f.grdRiepilogoFlussi)).ToArray())
        Assert.Equal({"Riepilogo flussi contributo alloggiativo 1", "Codice flusso | Nome file | Importato il", "1 | contributo.xlsx | " & Date.Today.ToString("dd/MM/yyyy")}, flussi)
        ' The request found by name.
        Dim domande As Integer = -1
        P.Apri(Of GALLAREX.frmEnterpriseContributoAlloggiativoRicerca)(P.Principale.ContributoAlloggiativoVisualizza,
            Sub(f)
                f.txtFiltroCognomeNome.Text = "ROSSI"
                f.btnRicerca.PerformClick()
                domande = f.grdDomande.Rows.Count
            End Sub)
        Assert.Equal(1, domande)
    End Sub

    ''' <summary>The TARSU management data of the single Excel layout: a contributor with one declaration; the row whose civic number is no number leaves no contributor or declaration.</summary>
    <Fact>
    Public Sub TarsuTracciatoUnicoExcel_Import()
        Dim file = Xlsx("tarsu.xlsx", {New String() {"CodiceAnagrafica", "Cognome", "Nome", "CodFiscale", "NumeroPratica", "DataInizioPratica", "Mq", "UbicazioneIndirizzo", "UbicazioneCivico", "Foglio", "Numero", "Subalterno", "Categoria"},
                                       New String() {"7", "BIANCHI", "ANNA", "BNCNNA62A41H501U", "55", "01/02/2015", "90", "VIA VERDI", "3", "12", "345", "6", "A02"},
                                       New String() {"8", "NERI", "LUCA", "NRELCU70A01H501U", "56", "01/02/2015", "60", "VIA PO", "3/A", "12", "346", "1", "A02"}})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmEnterpriseTarsuImporta2)(P.Principale.btnGestionaleTarsuImportaDatiTracciato2, file, Path.Combine(Cartella, "tarsu.log")))
        Assert.Equal("BIANCHI", Programma.Leggi("SELECT Cognome FROM ENT_TARSUAnagraficheContribuenti WHERE CodiceContribuente='7'").Single()(0))
        Assert.Single(Programma.Leggi("SELECT NumeroDichiarazione FROM ENT_TARSUOggetti WHERE DescrizioneVia='VIA VERDI'"))
        Assert.Empty(Programma.Leggi("SELECT Cognome FROM ENT_TARSUAnagraficheContribuenti WHERE CodiceContribuente='8'"))
        Assert.Empty(Programma.Leggi("SELECT NumeroDenuncia FROM ENT_TARSUDenunce WHERE NumeroDenuncia=56"))
    End Sub

    ''' <summary>The ISEE registry of the LAC layout imported for a year (refused first without the year).</summary>
    <Fact>
    Public Sub AnagrafeIseeLac_Import()
        Dim file = Xlsx("lac.xlsx", {New String() {"Codfiscale", "Codicefam", "Cognome", "Nome", "Datanas", "Sesso", "Relpar", "Denominazione", "Civico", "Cap", "Ncomp"},
                                     New String() {"RSSMRA80A01H501U", "900", "ROSSI", "MARIO", "01/01/1980", "1", "1", "VIA ROMA", "1", "21013", "1"}})
        P.Apri(Of GALLAREX.frmEnterpriseAnagrafeISEEImportaFileLAC)(P.Principale.btnAnagrafeIseeImportTracciatoTesto,
            Sub(f)
                f.txtPathAnagrafeISEE.Text = file
                f.txtFileLog.Text = Path.Combine(Cartella, "lac.log")
                f.btnAvviaImport.PerformClick()
                f.txtAnnoImportazione.Text = "2016"
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 3 AndAlso Not f.bckImport.IsBusy)
            End Sub)
        Assert.Equal({"Attenzione: Inserire un anno per cui costruire la fotografia dell'anagrafe LAC", "Attenzione: Avviare l'import dei file?", "Attenzione: Importazione completata con successo"}, P.Messaggi)
        Dim persona = Programma.Leggi("SELECT ANA_COGNOME, ANA_SESSO FROM ENT_AnagrafeISEE WHERE ANA_ANNO_ANAGRAFICA=2016 AND ANA_COD_FIS='RSSMRA80A01H501U'").Single()
        Assert.Equal("ROSSI", persona(0))
        Assert.Equal("M", persona(1))
    End Sub

    ''' <summary>An ISEE import that clears the year, on a file that is no workbook, keeps the year's registry.</summary>
    <Fact>
    Public Sub AnagrafeIseeLac_FileIlleggibileConservaAnno()
        Programma.Esegui("INSERT INTO ENT_AnagrafeISEE (ANA_ANNO_ANAGRAFICA, IdIndividuo, ANA_COD_FIS) VALUES (2015, 1, 'VRDLGU70B02F205X')")
        Dim file = Path.Combine(Cartella, "lac.xlsx")
        IO.File.WriteAllText(file, "Codfiscale;Cognome")
        P.Apri(Of GALLAREX.frmEnterpriseAnagrafeISEEImportaFileLAC)(P.Principale.btnAnagrafeIseeImportTracciatoTesto,
            Sub(f)
                f.txtPathAnagrafeISEE.Text = file
                f.txtFileLog.Text = Path.Combine(Cartella, "lac.log")
                f.txtAnnoImportazione.Text = "2015"
                f.chkSvuotaDatiEsistenti.Checked = True
                f.btnAvviaImport.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 2 AndAlso Not f.bckImport.IsBusy)
            End Sub)
        Assert.StartsWith("Attenzione: Importazione completata con errori:", P.Messaggi(1))
        Assert.Single(Programma.Leggi("SELECT ANA_COD_FIS FROM ENT_AnagrafeISEE WHERE ANA_ANNO_ANAGRAFICA=2015"))
    End Sub

    ''' <summary>Benefit requests imported from a worksheet, then listed among the imported files.</summary>
    <Fact>
    Public Sub DomandeAgevolazione_ImportERiepilogo()
        Dim file = Xlsx("domande.xlsx", {New String() {"AnnoRiferimento", "NumeroDomanda", "CodiceFiscale", "Cognome", "Nome", "Redditi"},
                                         New String() {"2016", "D-1", "VRDGPP50A01H501Z", "VERDI", "GIUSEPPE", "12000"}})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmEnterpriseAgevolazioniImport)(P.Principale.btnDomandeAgevolazioneImporta, file, Path.Combine(Cartella, "domande.log")))
        Assert.Equal("VERDI", Programma.Leggi("SELECT Cognome FROM ENT_AgevolazioniRichieste WHERE CodiceFiscale='VRDGPP50A01H501Z'").Single()(0))
        Dim flussi As Integer = 0
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioniRiepilogoFussi)(P.Principale.btnDomandeAgevolazioneRiepilogoFlussi, Sub(f) flussi = f.grdRiepilogoFlussi.Rows.Count)
        Assert.Equal(1, flussi)
    End Sub

    ''' <summary>A fixed-width record of 800 characters: each pair is a start (from 0) and the text written there.</summary>
    Private Shared Function Record(ParamArray campi As Object()) As String
        Dim riga = New String(" "c, 800).ToCharArray()
        For c = 0 To campi.Length - 1 Step 2
            CStr(campi(c + 1)).CopyTo(0, riga, CInt(campi(c)), CStr(campi(c + 1)).Length)
        Next
        Return New String(riga)
    End Function

    ''' <summary>A flow of the collection status (head, one notice, tail) imported, the notice found by tax code, the flow listed.</summary>
    <Fact>
    Public Sub StatoRiscossione_ImportRicercaERiepilogo()
        Dim file = Path.Combine(Cartella, "riscossione.txt")
        IO.File.WriteAllLines(file, {Record(0, "FR00000001001", 13, "00001", 18, "20160101", 26, "FLUSSO-1", 46, "S", 67, "20160101", 75, "001"),
                                  Record(0, "FR10000002001", 13, "00001", 18, "2016000001", 28, "E", 35, "2016", 127, "AVV-1", 150, "0001", 155, "RSSMRA80A01H501U", 171, "C", 172, "20160301", 180, "000000000012345"),
                                  Record(0, "FR90000003001", 13, "00001", 18, "20160101", 26, "FLUSSO-1", 46, "S", 67, "20160101", 75, "0000001")})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmEnterpriseRiscossioneImportStatoRiscossione)(P.Principale.btnRiscossioneImportaDati, file))
        Dim avvisi As Integer = -1
        P.Apri(Of GALLAREX.frmEnterpriseRiscossioneRicerca)(P.Principale.btnRiscossioneVisualizza,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = "RSSMRA80A01H501U"
                f.btnRicerca.PerformClick()
                avvisi = f.grdAvvisi.Rows.Count
            End Sub)
        Assert.Equal(1, avvisi)
        Dim flussi As Integer = 0
        P.Apri(Of GALLAREX.frmEnterpriseRiscossioneRiepilogoFlussiStatoRiscossione)(P.Principale.btnRiscossioneRiepilogoFlussi, Sub(f) flussi = Programma.Controllo(Of DataGridView)(f, "grdRiepilogoFlussi").Rows.Count)
        Assert.Equal(1, flussi)
    End Sub

    ''' <summary>A flow of the rolls of the L750 layout (head, one roll start, tail) imported, then listed.</summary>
    <Fact>
    Public Sub RuoliL750_ImportERiepilogo()
        Dim file = Path.Combine(Cartella, "ruoli750.txt")
        IO.File.WriteAllLines(file, {Record(0, "R3A00001001RUO00001001201600001", 31, "2016010120160115EUR001", 730, "FORNITURA-1"),
                                     Record(0, "R7A000000200001001", 18, "2016000001", 28, "E", 35, "2016"),
                                     Record(0, "R3Z00001001RUO00001001201600001", 31, "2016010120160115EUR", 50, "0000001", 120, "0000003")})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmEnterpriseRiscossioneImportFile750)(P.Principale.btnRiscossioneRuoli750, file))
        Dim flussi As Integer = 0
        P.Apri(Of GALLAREX.frmEnterpriseRiscossioneRiepilogoFlussiRuoliL750)(P.Principale.RiepilogoFlussiRuoliL750ToolStripMenuItem, Sub(f) flussi = f.grdRiepilogoFlussi.Rows.Count)
        Assert.Equal(1, flussi)
    End Sub

    ''' <summary>The bankruptcy state of VAT numbers imported from the menu, then the flow listed.</summary>
    <Fact>
    Public Sub PartiteIVAStatoFallimentare_ImportERiepilogo()
        Dim file = Xlsx("fallimenti.xlsx", {New String() {"C-FISCALE", "DENOMINAZIONE", "STATO-IMPRESA"},
                                            New String() {"01234567890", "ROSSI SRL", "FALLITA"}})
        Assert.Equal("Import completato con successo", Importa(Of GALLAREX.frmEnterprisePartiteIVAStatoFallimentareImport)(P.Principale.btnPartiteIVAStatoFallimentareImportaDati, file))
        Dim flussi As Integer = 0
        P.Apri(Of GALLAREX.frmEnterprisePartiteIVAStatoFallimentareRiepilogoFlussi)(P.Principale.btnPartiteIVAStatoFallimentareRiepilogoFlussi, Sub(f) flussi = CInt(f.lblNumeroFlussiImportati.Text))
        Assert.Equal(CInt(Programma.Leggi("SELECT COUNT(*) FROM GDT_partite_iva_statofallimentare_import").Single()(0)), flussi)
        Assert.True(flussi >= 1)
    End Sub

End Class
