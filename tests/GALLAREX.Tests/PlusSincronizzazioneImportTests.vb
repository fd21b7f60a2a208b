' Builds small input files in a temporary folder and imports them, one per data bank, through the
' Azioni menus of the shared Enterprise fixture. It then checks each bank's flow summary, runs
' Sincronizza banche dati, and searches the copied data, first per bank and then through the cross
' search and report 9. The steps depend on each other in a fixed order. The imports must finish
' before the summaries and the synchronisation. The synchronisation must finish before the
' searches, because the Enterprise database holds no copy until then. P.Messaggi is cleared before
' each stage that counts messages, because those counts assume an empty list.
Imports System.IO
Imports Xunit

''' <summary>
''' The Enterprise edition (one start for the class): files imported from the Azioni menu reach the
''' searches through Funzionalità Plus > Sincronizza banche dati.
''' </summary>
Public Class PlusSincronizzazioneImportTests
    Implements IClassFixture(Of ProgrammaEnterprise), IDisposable

    Private ReadOnly P As ProgrammaEnterprise
    ''' <summary>
    ''' A fresh random subfolder for each test instance, created in the constructor and deleted
    ''' recursively with every file and log in it by Dispose.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    ''' <summary>
    ''' xUnit builds a new instance for each test but shares the fixture, so the messages and the
    ''' reply are reset here before every test.
    ''' </summary>
    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
        P.Risposta = "Yes"
        Directory.CreateDirectory(Cartella)
    End Sub

    ''' <summary>
    ''' The recursive delete also removes the log files written by the imports and the
    ''' synchronisation, and the report CSV.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>
    ''' 27, 41, 53, 31, 34-36, 47, 51 with 30, 46, 56, 33, 38, 49, 52, then 84, then 29, 45, 55, 48, 32 and
    ''' An electricity supply (layout up to 2011), a telematic lease with its building (layout of 2012),
    ''' a bank transfer, a water supply from each of the three water imports, a succession and a VAT number
    ''' of one taxpayer and a gas supply (layout of 2012) of another imported and their flows listed, the
    ''' banks synchronised, then each found by its search (the gas supply with its kind) and by the cross
    ''' search, and the VAT-number flow listed and analysed by report 9.
    ''' </summary>
    <Fact>
    Public Sub ImportDaAzioni_SincronizzazioneERicerche()
        ' Two tax codes: every record except the gas supply belongs to CF, so the gas search by
        ' CFGas can only find that one supply.
        Const CF = "RSSMRA80A01H501U", CFGas = "BNCGNN60C03L219Y"
        ' Each file is a head record, its detail records and a tail record, marked by the text
        ' written at position 0. Here the tail's count, 3, matches the three records written.
        Dim elettriche = Tracciati.Scrivi(Path.Combine(Cartella, "ele2010.run"),
            Tracciati.Record(22, 0, "0", 1, "ENEL02010", 10, "0001", 14, "20110131"),
            Tracciati.Record(206, 0, "1", 2, "2010", 6, "D869", 10, "01234567890", 26, CF, 42, "1", 43, "ROSSI MARIO", 140, "1", 141, "VIA ROMA 1", 194, "0000002500", 204, "12"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        ' The lease records share the same prefix fields after their marker (T1A, 2014, 3T,
        ' 000303, ...), so the I (building) and B (party) records belong to the A contract.
        Dim locazioni = Tracciati.Scrivi(Path.Combine(Cartella, "ACCLOC2012.txt"),
            Tracciati.Record(151, 0, "0", 1, "CONTRATTI CON IDENTIFICATIVI 2012", 141, "2014-03-01"),
            Tracciati.Record(85, 0, "A", 1, "T1A", 4, "2014", 8, "3T", 10, "000303", 16, "000", 19, "001", 22, "2014-01-20", 32, "2014-01-10", 42, "L1", 44, "0001", 48, "000000000240000", 63, "E", 64, "M"),
            Tracciati.Record(92, 0, "I", 1, "T1A", 4, "2014", 8, "3T", 10, "000303", 16, "000", 19, "001", 22, "001", 26, "U", 27, "I", 28, "D869", 35, "0077", 39, "000000345", 48, "0002", 52, "VIA CAVOUR 8"),
            Tracciati.Record(178, 0, "B", 1, "T1A", 4, "2014", 8, "3T", 10, "000303", 16, "000", 19, "001", 22, "001", 25, "A", 26, CF, 42, "M", 43, "MILANO", 73, "MI"),
            Tracciati.Record(161, 0, "9", 156, "00004"))
        Dim bonifici = Tracciati.Scrivi(Path.Combine(Cartella, "bonifici2012.run"),
            Tracciati.Record(22, 0, "0", 1, "BONIF2012", 10, "0001", 14, "20130131"),
            Tracciati.Record(126, 0, "1", 2, "2012", 6, "D869", 10, CF, 26, "1", 27, "03069", 32, "01600", 37, "BON2012", 57, "02/05/2012", 67, "0000001", 74, "VRDLGU70B02F205X", 106, "E", 107, "000000000150000", 122, "L449"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        Dim gas = Tracciati.Scrivi(Path.Combine(Cartella, "gas2012.run"),
            Tracciati.Record(22, 0, "0", 1, "UTGAS2012", 10, "0001", 14, "20130228"),
            Tracciati.Record(225, 0, "1", 2, "2012", 6, "D869", 10, "09876543210", 26, CFGas, 42, "1", 43, "BIANCHI GIOVANNI", 156, "1", 157, "VIA VERDI 3", 197, "0000045000", 211, "0000000800", 221, "12", 223, "0", 224, "0"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        Dim acqua = Tracciati.Scrivi(Path.Combine(Cartella, "acqua2011.run"),
            Tracciati.Record(22, 0, "0", 1, "ACQUA2011", 10, "0001", 14, "20120131"),
            Tracciati.Record(223, 0, "1", 2, "2011", 6, "D869", 10, "01122334455", 26, CF, 42, "1", 43, "ROSSI MARIO", 156, "1", 157, "VIA GARIBALDI 4", 197, "0000012000", 211, "0000000150", 221, "12"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        ' This is the 2012 ministerial water layout. Its head text ACQUA is what its summary
        ' lists.
        Dim acqua2012 = Tracciati.Scrivi(Path.Combine(Cartella, "acqua2012.txt"),
            Tracciati.Record(243, 0, "0", 1, "ACQUA", 9, "00000000000000001", 239, "2012"),
            Tracciati.Record(343, 0, "1", 1, CF, 17, "ROSSI", 41, "MARIO", 215, "ACQ0002", 245, "1", 246, "1", 255, "VIA MAZZINI 5", 295, "D869", 323, "12", 334, "000009000"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
        Dim acquaExcel = Path.Combine(Cartella, "acqua.xls")
        ' This Excel file is not imported with the others. It goes through its own window below.
        ' SpesaConsumo uses a decimal comma.
        ImportTests.ScriviXls(acquaExcel, {New String() {"AnnoRiferimento", "CodiceFiscaleTitolare", "Cognome", "Nome", "IndirizzoSede", "SpesaConsumo"}, New String() {"2014", CF, "ROSSI", "MARIO", "VIA ROMA 9", "150,5"}})
        ' The A record carries a different tax code from CF. The B record names CF as the party,
        ' and the C and D records describe the property. All of them share the same key fields up
        ' to position 30.
        Dim successioni = Tracciati.Scrivi(Path.Combine(Cartella, "successioni.txt"),
            Tracciati.Record(151, 0, "0", 1, "SUCCESSIONI 2014", 141, "2014-04-01"),
            Tracciati.Record(212, 0, "A", 1, "T1A", 4, "14", 6, "00012", 11, "000345", 17, "000", 20, "D869", 25, "00001", 30, "1", 31, "2014-02-01", 41, "RSSMRA30A01H501U", 57, "ROSSI", 82, "MARIO"),
            Tracciati.Record(205, 0, "B", 1, "T1A", 4, "14", 6, "00012", 11, "000345", 17, "000", 20, "D869", 25, "00001", 30, "001", 33, "1", 34, CF, 50, "ROSSI MARIO"),
            Tracciati.Record(136, 0, "C", 1, "T1A", 4, "14", 6, "00012", 11, "000345", 17, "000", 20, "D869", 25, "00001", 30, "001", 33, "00000000001", 44, "000001", 50, "01",
                             52, "001", 55, "U ", 59, "0", 60, "0012", 64, "00345", 69, "00", 71, "002", 75, "A02", 78, "00000", 83, "00000080", 91, "00005", 96, "VIA ROMA 1"),
            Tracciati.Record(51, 0, "D", 1, "T1A", 4, "14", 6, "00012", 11, "000345", 17, "000", 20, "D869", 25, "00001", 30, "001", 33, "001", 36, "0000001", 43, "0000001", 50, "0"),
            Tracciati.Record(173, 0, "9", 151, "RECORD TOTALI", 167, "000006"))
        Dim partiteIva = Path.Combine(Cartella, "partiteiva.xls")
        ImportTests.ScriviXls(partiteIva, {New String() {"C-FISCALE", "PARTITA-IVA", "DENOMINAZIONE", "IND_PEC"}, New String() {CF, "01234567890", "ROSSI MARIO", "rossi@pec.it"}})
        ' Each call returns the outcome shown for the file. The eight imports run before any
        ' summary is opened.
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeElettricheImport)(P, P.Principale.ImportaDatiToolStripMenuItem, elettriche))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmLocazioniImport)(P, P.Principale.ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem, locazioni))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmBonificiBancariImport)(P, P.Principale.btnBonificiBancariImportaDati, bonifici))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeGasImport)(P, P.Principale.ImportaDatiToolStripMenuItem3, gas))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeAcquaImport)(P, P.Principale.ImportaDatiToolStripMenuItem4, acqua))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeAcquaImport2)(P, P.Principale.ImportaDatiTracciatoMinisterialevar2012ToolStripMenuItem, acqua2012))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmSuccessioniImport)(P, P.Principale.ImportaDatiToolStripMenuItem2, successioni))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmPartiteIVAImport)(P, P.Principale.btnPartiteIvaImportaDati, partiteIva))
        ' The next wait counts to two, so the earlier imports' messages are cleared first.
        P.Messaggi.Clear()
        ' The workbook is queued first and the log second, in the same order as the Importa helper
        ' of the Banche dati tests.
        P.FileDaScegliere.Enqueue(acquaExcel)
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "acqua.log"))
        P.Apri(Of GALLAREX.Forms.Base.UtenzeAcqua.frmUtenzeAcquaImportFileUnicoExcel)(P.Principale.btnUtenzeIdricheImportaDatiTracciatoUnicoExcel,
            Sub(f)
                ' The form is reached through Programma.Controllo by button name. The first click
                ' comes with an empty list, so only the second click, after Aggiungi, imports
                ' anything.
                Dim importa = Programma.Controllo(Of Button)(f, "btnImporta")
                importa.PerformClick()
                Programma.Controllo(Of Button)(f, "btnAggiungi").PerformClick()
                importa.PerformClick()
                ' Two messages are expected: the refusal of the empty start and the final outcome
                ' checked just below.
                Programma.Attendi(Function() P.Messaggi.Count = 2)
            End Sub)
        Assert.Equal("Importazione: Importazione terminata: 1 file importati, 0 non importati, 0 errori di riga.", P.Messaggi(1))
        ' One value is taken from the first row of each summary, except the water summary, which
        ' adds every row. So 6 single values plus 3 water rows give the nine expected entries.
        Dim flussi As New List(Of String)
        P.Apri(Of GALLAREX.frmUtenzeElettricheRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("IdentificativoFornitura").Value.ToString()))
        P.Apri(Of GALLAREX.frmLocazioniRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem1, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("DescrizioneTipoImport").Value.ToString()))
        P.Apri(Of GALLAREX.frmBonificiBancariRiepilogoFlussi)(P.Principale.btnBonificiBancariRiepilogoFlussi, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("IdentificativoFornitura").Value.ToString()))
        P.Apri(Of GALLAREX.frmUtenzeGasRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem3, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("IdentificativoFornitura").Value.ToString()))
        ' The water summary's rows come out in the order ACQUA2011, ACQUA, acqua.xls. The expected
        ' list depends on that row order.
        P.Apri(Of UIElement.Forms.frmImportResume)(P.Principale.RiepilogoFlussiToolStripMenuItem4, Sub(f) flussi.AddRange(Programma.Controllo(Of DataGridView)(f, "grdImport").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("IdentificativoFornitura").Value.ToString())))
        P.Apri(Of GALLAREX.frmSuccessioniRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem2, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("Intestazione").Value.ToString()))
        P.Apri(Of GALLAREX.frmPartiteIVARiepilogoFlussi)(P.Principale.btnPartiteIvaRiepilogoFlussi, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("NomeFile").Value.ToString()))
        Assert.Equal({"ENEL02010", "Locazioni telematiche con identificativo immobile v2012", "BONIF2012", "UTGAS2012", "ACQUA2011", "ACQUA", "acqua.xls", "SUCCESSIONI 2014", "partiteiva.xls"}, flussi)
        ' The program reads the Enterprise database again, which holds no copy before the synchronisation.
        Assert.Equal(0L, CLng(Programma.Leggi("SELECT COUNT(*) FROM GDT_utenzeelettriche").Single()(0)))

        P.Messaggi.Clear()
        ' This is the file the log-name button's dialog will take.
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "sincronizzazione.log"))
        P.Apri(Of GALLAREX.frmEnterpriseSincronizzazione)(P.Principale.mnuGallarexPlusSincronizzaBancheDati,
            Sub(f)
                ' The form first loads its state behind a panel. The labels are read only once the
                ' panel hides.
                Programma.Attendi(Function() Not f.pnlCaricamentoInCorso.Visible)
                ' Before the synchronisation, the electricity, lease and transfer banks are all
                ' shown as not synchronised.
                Assert.True(f.lblUENonSincronizzato.Visible AndAlso f.lblLocazioniNonSincronizzato.Visible AndAlso f.lblBonificiNonSincronizzato.Visible)
                f.btnLogSalvaNome.PerformClick()
                f.btnAvviaSincronizzazione.PerformClick()
                ' The wait ends only when both messages are in and the panel is hidden again. The
                ' outcome is taken from the last message.
                Programma.Attendi(Function() P.Messaggi.Count = 2 AndAlso Not f.pnlCaricamentoInCorso.Visible)
            End Sub)
        Assert.Equal("Attenzione: Sincronizzazione completata con successo.", P.Messaggi.Last())

        ' The counters start at zero, so a search whose callback never ran fails the assertion
        ' instead of passing by chance.
        Dim utenze = 0, contratti = 0, trasferimenti = 0, eredita = 0
        Dim tipiGas As New List(Of String)
        P.Apri(Of GALLAREX.frmUtenzeElettricheRicerca)(P.Principale.btnUtenzeElettriche,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = CF
                f.btnRicerca.PerformClick()
                utenze = f.grdUtenze.Rows.Count
            End Sub)
        P.Apri(Of GALLAREX.frmLocazioniRicerca)(P.Principale.btnLocazioni,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = CF
                f.btnRicerca.PerformClick()
                contratti = f.grdLocazioni.Rows.Count
            End Sub)
        P.Apri(Of GALLAREX.frmBonificiBancariRicerca)(P.Principale.btnBonificiBancariVisualizza,
            Sub(f)
                f.txtFiltroCodiceFiscaleBeneficiario.Text = CF
                f.btnRicerca.PerformClick()
                trasferimenti = f.grdBonifici.Rows.Count
            End Sub)
        P.Apri(Of GALLAREX.frmSuccessioniRicerca)(P.Principale.btnSuccessioni,
            Sub(f)
                f.txtFiltroCognome.Text = "ROSSI"
                f.btnRicerca.PerformClick()
                eredita = f.grdSuccessioni.Rows.Count
            End Sub)
        ' The successions search by surname, not by tax code, and finds two rows for ROSSI.
        Assert.Equal({1, 1, 1, 2}, {utenze, contratti, trasferimenti, eredita})
        ' The gas supply with its kind, which the program's database holds for the synchronisation to copy.
        P.Apri(Of GALLAREX.frmUtenzeGasRicerca)(P.Principale.btnUtenzeGas,
            Sub(f)
                f.txtFiltroCodiceFiscale.Text = CFGas
                f.btnRicerca.PerformClick()
                tipiGas.AddRange(f.grdUtenze.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Descrizione").Value.ToString()))
            End Sub)
        Assert.Equal({"Utenza domestica con residenza anagrafica presso il luogo di fornitura"}, tipiGas)

        Dim incrociata = ""
        P.Apri(Of GALLAREX.frmRicercaIncrociata)(P.Principale.mnuAzioniRicercaCodiceFiscale,
            Sub(f)
                f.txtRCFFiltroCodiceFiscalePIVA.Text = CF
                f.btnCerca.PerformClick()
                ' The cross search runs on a BackgroundWorker. DoEvents then lets its completion
                ' handler, queued to the UI thread, fill the labels and grid before they are read.
                Programma.Attendi(Function() Not f.bckRicercaCodiceFiscale.IsBusy)
                Application.DoEvents()
                incrociata = f.lblContUtenze.Text & "|" & f.grdLocazioni.Rows.Count & "|" & f.lblContBonifici.Text & "|" & f.lblPIVATrovata.Visible
            End Sub)
        ' The electricity supply and the three water supplies; the VAT number.
        Assert.Equal("4|1|1|True", incrociata)

        ' Report 9 lists the VAT-number flow the synchronisation copied and analyses it.
        Dim report9 = Path.Combine(Cartella, "report9.csv")
        P.Messaggi.Clear()
        ' Messages are cleared so the single message counted below is the report's own.
        P.Apri(Of GALLAREX.frmEnterpriseReport09)(P.Principale.Report9SoggettiConPartiteIVA,
            Sub(f)
                ' FindString picks the first entry whose text starts with this prefix, which is
                ' the flow copied from partiteiva.xls.
                f.cmbFiltroFlusso.SelectedIndex = f.cmbFiltroFlusso.FindString("P.IVA: partiteiva.xls")
                f.txtNomeFile.Text = report9
                f.btnAvviaElaborazione.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 1)
            End Sub)
        ' The first two characters of the message are dropped before comparing. The rest must
        ' match exactly, including the line break and the trailing space.
        Assert.Equal("Elaborazione conclusa con successo:" & vbNewLine & " - Verificate 1 partite IVA ", P.Messaggi.Single().Substring(2))
        Assert.Contains("01234567890", File.ReadAllText(report9))
    End Sub

End Class
