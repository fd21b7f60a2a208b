Imports System.IO
Imports Xunit

''' <summary>
''' The Enterprise edition (one start for the class): files imported from the Azioni menu reach the
''' searches through Funzionalità Plus > Sincronizza banche dati.
''' </summary>
Public Class PlusSincronizzazioneImportTests
    Implements IClassFixture(Of ProgrammaEnterprise), IDisposable

    Private ReadOnly P As ProgrammaEnterprise
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
        P.Risposta = "Yes"
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    ''' <summary>
    ''' 27, 41, 53 with 30, 46, 56, then 84, then 29, 45, 55 and 26: an electricity supply (layout up to
    ''' 2011), a telematic lease with its building (layout of 2012) and a bank transfer of one taxpayer
    ''' imported and their flows listed, the banks synchronised, then the taxpayer found by each search
    ''' and by the cross search.
    ''' </summary>
    <Fact>
    Public Sub ImportDaAzioni_SincronizzazioneERicerche()
        Const CF = "RSSMRA80A01H501U"
        Dim elettriche = Tracciati.Scrivi(Path.Combine(Cartella, "ele2010.run"),
            Tracciati.Record(22, 0, "0", 1, "ENEL02010", 10, "0001", 14, "20110131"),
            Tracciati.Record(206, 0, "1", 2, "2010", 6, "D869", 10, "01234567890", 26, CF, 42, "1", 43, "ROSSI MARIO", 140, "1", 141, "VIA ROMA 1", 194, "0000002500", 204, "12"),
            Tracciati.Record(31, 0, "9", 22, "000000003"))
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
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmUtenzeElettricheImport)(P, P.Principale.ImportaDatiToolStripMenuItem, elettriche))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmLocazioniImport)(P, P.Principale.ContrattiTelematiciConIdentificativoImmobileIlFileIniziaConLaSiglaACCLOCToolStripMenuItem, locazioni))
        Assert.Equal("Import completato con successo", Tracciati.ImportaElenco(Of GALLAREX.frmBonificiBancariImport)(P, P.Principale.btnBonificiBancariImportaDati, bonifici))
        Dim flussi As New List(Of String)
        P.Apri(Of GALLAREX.frmUtenzeElettricheRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("IdentificativoFornitura").Value.ToString()))
        P.Apri(Of GALLAREX.frmLocazioniRiepilogoFlussi)(P.Principale.RiepilogoFlussiToolStripMenuItem1, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("DescrizioneTipoImport").Value.ToString()))
        P.Apri(Of GALLAREX.frmBonificiBancariRiepilogoFlussi)(P.Principale.btnBonificiBancariRiepilogoFlussi, Sub(f) flussi.Add(f.grdRiepilogoFlussi.Rows(0).Cells("IdentificativoFornitura").Value.ToString()))
        Assert.Equal({"ENEL02010", "Locazioni telematiche con identificativo immobile v2012", "BONIF2012"}, flussi)
        ' The program reads the Enterprise database again, which holds no copy before the synchronisation.
        Assert.Equal(0L, CLng(Programma.Leggi("SELECT COUNT(*) FROM GDT_utenzeelettriche").Single()(0)))

        P.Messaggi.Clear()
        P.FileDaScegliere.Enqueue(Path.Combine(Cartella, "sincronizzazione.log"))
        P.Apri(Of GALLAREX.frmEnterpriseSincronizzazione)(P.Principale.mnuGallarexPlusSincronizzaBancheDati,
            Sub(f)
                Programma.Attendi(Function() Not f.pnlCaricamentoInCorso.Visible)
                Assert.True(f.lblUENonSincronizzato.Visible AndAlso f.lblLocazioniNonSincronizzato.Visible AndAlso f.lblBonificiNonSincronizzato.Visible)
                f.btnLogSalvaNome.PerformClick()
                f.btnAvviaSincronizzazione.PerformClick()
                Programma.Attendi(Function() P.Messaggi.Count = 2 AndAlso Not f.pnlCaricamentoInCorso.Visible)
            End Sub)
        Assert.Equal("Attenzione: Sincronizzazione completata con successo.", P.Messaggi.Last())

        Dim utenze = 0, contratti = 0, trasferimenti = 0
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
        Assert.Equal({1, 1, 1}, {utenze, contratti, trasferimenti})

        Dim incrociata = ""
        P.Apri(Of GALLAREX.frmRicercaIncrociata)(P.Principale.mnuAzioniRicercaCodiceFiscale,
            Sub(f)
                f.txtRCFFiltroCodiceFiscalePIVA.Text = CF
                f.btnCerca.PerformClick()
                Programma.Attendi(Function() Not f.bckRicercaCodiceFiscale.IsBusy)
                Application.DoEvents()
                incrociata = f.lblContUtenze.Text & "|" & f.grdLocazioni.Rows.Count & "|" & f.lblContBonifici.Text
            End Sub)
        Assert.Equal("1|1|1", incrociata)
    End Sub

End Class
