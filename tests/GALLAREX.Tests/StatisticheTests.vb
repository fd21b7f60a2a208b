Imports System.IO
Imports Xunit

''' <summary>
''' Statistiche > Report e statistiche, from the main window (one start for the class), on three activities of
''' March of this year: two of the administrator (5 and 4 hours), one of a second user (3 hours).
''' </summary>
Public Class StatisticheTests
    Implements IClassFixture(Of StatisticheTests.Dati)

    Private ReadOnly P As Programma
    Private ReadOnly Csv As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".csv")

    Public Class Dati
        Inherits Programma

        Public Sub New()
            Esegui("INSERT INTO settori (idsettore, descrizione) VALUES (1, 'Tributi')")
            Esegui("INSERT INTO attivitatipi (idtipoattivita, descrizione, fidsettore) VALUES (1, 'Verifica ICI', 1)")
            Esegui("INSERT INTO utenti (idutente, username, password, denominazione, cognome, nome, fidprofilo, bloccato) VALUES (2, 'mrossi', 'x', 'Mario Rossi', 'Rossi', 'Mario', 0, 0)")
            For Each a In {"1,1,'{0}-03-02','{0}-04-30',5", "2,2,'{0}-03-05','{0}-03-20',3", "3,1,'{0}-03-10','{0}-03-25',4"}
                a = String.Format(a, Anno)
                Esegui("INSERT INTO attivita (idattivita, fidutente, dataassegnazione, datascadenza, orepreviste, fidattivitatipo, flagattivitamensile, fidattivitastato) VALUES (" & a & ",1,0,200)")
            Next
        End Sub
    End Class

    ''' <summary>This year's activities: the screens offer the years around the current one.</summary>
    Private Shared ReadOnly Anno As String = Date.Now.Year.ToString()

    Public Sub New(programma As Dati)
        P = programma
        P.Messaggi.Clear()
    End Sub

    ''' <summary>Opens the chosen statistic of the chooser window and runs azione on it.</summary>
    Private Sub Statistica(Of T As Form)(indice As Integer, azione As Action(Of T))
        P.Apri(Of GALLAREX.frmStatistiche)(P.Principale.mnuStatisticheReportStatistiche,
            Sub(s)
                s.lstStatistiche.Items(indice).Selected = True
                P.Apri(Of T)(Sub() s.btnAvanti.PerformClick(), azione)
            End Sub)
    End Sub

    Private Shared Function DatiReport(viewer As CrystalDecisions.Windows.Forms.CrystalReportViewer) As DataTable
        Return CType(viewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Tables(0)
    End Function

    ''' <summary>The activities of March per user.</summary>
    <Fact>
    Public Sub AttivitaUtentiTorta_AttivitaDelPeriodo()
        Dim dati As DataTable = Nothing
        Statistica(Of GALLAREX.frmStatisticheAttivitaUtentiTorta)(0,
            Sub(f)
                f.txtDataAssegnazioneDal.Text = "01/03/" & Anno
                f.txtDataAssegnazioneAl.Text = "31/03/" & Anno
                f.btnVisualizza.PerformClick()
                dati = DatiReport(f.crvVisualizzatore)
            End Sub)
        Assert.Equal({"admin", "admin", "mrossi"}, dati.Rows.Cast(Of DataRow).Select(Function(r) r("username").ToString()).OrderBy(Function(u) u))
    End Sub

    ''' <summary>The hours of the three activities of March (an impossible date refused first).</summary>
    <Fact>
    Public Sub DistribuzioneOre_OreDelPeriodo()
        Dim dati As DataTable = Nothing
        Statistica(Of GALLAREX.frmStatisticheDistribuzioneOraAttivitaIstogramma)(1,
            Sub(f)
                f.txtDataAssegnazioneDal.Text = "31/02/" & Anno
                f.btnVisualizza.PerformClick()
                f.txtDataAssegnazioneDal.Text = "01/03/" & Anno
                f.txtDataAssegnazioneAl.Text = "31/03/" & Anno
                f.btnVisualizza.PerformClick()
                dati = DatiReport(f.crvVisualizzatore)
            End Sub)
        Assert.Equal({"Attenzione: La data di assegnazione Dal non è valida"}, P.Messaggi)
        Assert.Equal(12, dati.Rows.Cast(Of DataRow).Sum(Function(r) CDbl(r("orepreviste"))))
    End Sub

    ''' <summary>The hours of each user per activity type, in the CSV file chosen.</summary>
    <Fact>
    Public Sub VerificaAttivita_CsvConLeOreDegliUtenti()
        P.FileDaScegliere.Enqueue(Csv)
        Statistica(Of GALLAREX.frmStatisticheVerificaAttivita)(2,
            Sub(f)
                f.txtDataAssegnazioneDal.Text = "01/03/" & Anno
                f.txtDataAssegnazioneAl.Text = "31/03/" & Anno
                f.btnSalva.PerformClick()
            End Sub)
        Dim righe = File.ReadAllLines(Csv)
        File.Delete(Csv)
        Assert.Equal("Periodo dal 01/03/" & Anno & " al 31/03/" & Anno & ";""AMMINISTRATORE"";;;""ROSSI MARIO"";;;", righe(0))
        Assert.StartsWith("""Tributi - Verifica ICI"";""9"";""No"";"""";""3""", righe(2))
    End Sub

    ''' <summary>The yearly summary of all sectors in CSV: months without activities read "-", March totals 12.</summary>
    <Fact>
    Public Sub RiepilogoAttivitaAnnuali_CsvGenerale()
        P.FileDaScegliere.Enqueue(Csv)
        Statistica(Of GALLAREX.frmStatisticheRiepilogoAttivitaAnnuali)(3,
            Sub(f)
                f.cmbAnno.Text = Anno
                f.rdbCSV.Checked = True
                f.btnSalva.PerformClick()
            End Sub)
        Assert.Empty(P.Messaggi)
        Dim righe = File.ReadAllLines(Csv)
        File.Delete(Csv)
        Dim tipo = righe.Single(Function(r) r.StartsWith("""*Verifica ICI"""))
        Assert.StartsWith("""*Verifica ICI"";""-"";""-"";""-"";""-"";""-"";""-"";""12"";""No"";""12"";""5""", tipo)
        Assert.EndsWith(";""17"";", tipo)
    End Sub

    ''' <summary>The yearly summary of all sectors in CSV, every sector listed, one of them without activity types.</summary>
    <Fact>
    Public Sub RiepilogoAttivitaAnnuali_CsvGeneraleSettoreSenzaTipi()
        Programma.Esegui("INSERT INTO settori (idsettore, descrizione) VALUES (2, 'Catasto')")
        Try
            P.FileDaScegliere.Enqueue(Csv)
            Statistica(Of GALLAREX.frmStatisticheRiepilogoAttivitaAnnuali)(3,
                Sub(f)
                    f.cmbAnno.Text = Anno
                    f.cbxSoloLavorate.Checked = False
                    f.rdbCSV.Checked = True
                    f.btnSalva.PerformClick()
                End Sub)
            Assert.Empty(P.Messaggi)
            Assert.Contains(File.ReadAllLines(Csv), Function(r) r.StartsWith("""Catasto"""))
        Finally
            Programma.Esegui("DELETE FROM settori WHERE idsettore=2")
            File.Delete(Csv)
        End Try
    End Sub

End Class
