Imports System.IO
Imports Xunit

''' <summary>
''' Funzionalità Plus > Agevolazioni/Esenzioni of the Enterprise edition (one start for the class): the
''' requirement check and the automatic outcomes of two requests of a motivation that checks the
''' equivalence scale, their CSV exports and the printed summary.
''' </summary>
Public Class Plus2AgevolazioniTests
    Implements IClassFixture(Of ProgrammaEnterprise)

    Private ReadOnly P As ProgrammaEnterprise
    ''' <summary>The exported files, in the program's folder (the file dialogs reopen in the last folder chosen).</summary>
    Private ReadOnly Cartella As String

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
        Cartella = Directory.CreateDirectory(Path.Combine(P.Cartella, "Esportazioni")).FullName
        If Programma.Leggi("SELECT * FROM ENT_AgevolazioniMotivazioni WHERE IDAgevolazioneMotivazione=60").Length > 0 Then Return
        ' A motivation of 2016 whose only requirement is the equivalence scale (the scale of a family
        ' of one is 1), its control parameters (resident registry), and two requests: ROSSI declares
        ' the scale 1, VERDI 2.
        Programma.Esegui("INSERT INTO ENT_AgevolazioniMotivazioni (IDAgevolazioneMotivazione, DescrizioneAgevolazioneMotivazione) VALUES (60, 'Bonus TARI')")
        Programma.Esegui("INSERT INTO ENT_AgevolazioniRequisitiControllareMotivazioni (IDAgevolazioneRequisitoMotivazione, fIDRequisitoAbilitato, fIDAgevolazioneMotivazione, Anno, Ordinamento, AbilitatoCalcoloEsitoDomandaAutomatico) VALUES (1, 14, 60, 2016, 1, 'S')")
        Programma.Esegui("INSERT INTO ENT_AgevolazioniParametriControlloRequisiti (AnnoRiferimento, fIDAgevolazioneMotivazione, AnnoVerificaNucleoFamiliare, TipoAnagrafeResidenti) VALUES (2016, 60, 2016, 0)")
        Programma.Esegui("INSERT INTO ENT_AgevolazioniScaleEquivalenza (Da, A, Scala, AnnoRiferimento) VALUES (1, 1, '1', 2016)")
        Programma.Esegui("INSERT INTO ENT_AgevolazioniRichieste (IDRichiestaAgevolazione, AnnoRiferimento, NumeroProtocollo, CodiceFiscale, Cognome, fIDAgevolazioneMotivazione, Redditi, ScalaEquiv, flCompilaISEE) VALUES (1, 2016, 'P-1', 'RSSMRA80A01H501U', 'ROSSI', 60, 9000, 1, 'S')")
        Programma.Esegui("INSERT INTO ENT_AgevolazioniRichieste (IDRichiestaAgevolazione, AnnoRiferimento, NumeroProtocollo, CodiceFiscale, Cognome, fIDAgevolazioneMotivazione, Redditi, ScalaEquiv, flCompilaISEE) VALUES (2, 2016, 'P-2', 'VRDGPP50A01H501Z', 'VERDI', 60, 12000, 2, 'S')")
    End Sub

    ''' <summary>The requests of 2016 with the motivation, found; the row of ROSSI selected.</summary>
    Private Shared Sub CercaDomande(f As GALLAREX.frmEnterpriseAgevolazioni)
        f.txtFiltroAnnoRiferimento.Text = "2016"
        f.cmbFiltroMotivazione.SelectedIndex = f.cmbFiltroMotivazione.FindStringExact("Bonus TARI")
        f.btnCerca.PerformClick()
        f.grdAgevolazioni.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Cognome").Value.ToString() = "ROSSI").Selected = True
    End Sub

    ''' <summary>
    ''' The requirement check of ROSSI finds the declared scale right; the automatic outcomes
    ''' (refused first without the year filter) accept ROSSI and refuse VERDI.
    ''' </summary>
    <Fact>
    Public Sub Richieste_ControlloRequisitiEEsitiAutomatici()
        Dim esito As String = Nothing
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioni)(P.Principale.mnuGallarexPlusAgevolazioni,
            Sub(f)
                f.btnCalcolaEsitiAutomatici.PerformClick()
                CercaDomande(f)
                Dim requisito = CType(f.repRequisiti.DataSource, List(Of GALLAREX.Enterprise.Agevolazioni.IRequisito)).Single()
                GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.lnkVerifica, {New LinkLabelLinkClickedEventArgs(f.lnkVerifica.Links(0))})
                ' The check runs in the background.
                Programma.Attendi(Function() requisito.Esito <> "-")
                esito = requisito.NomeRequisito & ": " & requisito.Esito
                f.btnCalcolaEsitiAutomatici.PerformClick()
            End Sub)
        Assert.Equal("VERIFICA SCALA DI EQUIVALENZA: Conforme", esito)
        Assert.Equal("Attenzione: Per calcolare gli esiti automatici delle domande è necessario impostare il filtro anno di riferimento", P.Messaggi(0))
        Assert.Equal("Attenzione: Calcolo esiti automatici completato", P.Messaggi.Last())
        Dim esiti = Programma.Leggi("SELECT Cognome, EsitoCalcolatoAutomatico FROM ENT_AgevolazioniRichieste ORDER BY Cognome")
        Assert.Equal({"ROSSI 1", "VERDI 2"}, esiti.Select(Function(r) r(0) & " " & r(1)))
    End Sub

    ''' <summary>The filters cleared with the button, the property and unit codes among them, no longer restrict the search.</summary>
    <Fact>
    Public Sub Richieste_SvuotaFiltri()
        Dim righe = 0
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioni)(P.Principale.mnuGallarexPlusAgevolazioni,
            Sub(f)
                f.txtFiltroIdentifIMM.Text = "123456"
                f.txtFiltroCodUI.Text = "9999"
                f.btnSvuotaFiltri.PerformClick()
                CercaDomande(f)
                righe = f.grdAgevolazioni.Rows.Count
            End Sub)
        Assert.Equal(2, righe)
    End Sub

    ''' <summary>
    ''' The four CSV exports of the requests found (refused first without the filters) and the
    ''' summary of the selected request written as a PDF.
    ''' </summary>
    <Fact>
    Public Sub Richieste_EsportazioniCsvEStampa()
        ' The first row of the report is asked in an input box: left empty (the whole report).
        Dim inputBox As New Timer With {.Interval = 200}
        AddHandler inputBox.Tick, Sub()
                                      For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType() Is GetType(Form) AndAlso x.Visible AndAlso x.Tag Is Nothing).ToList()
                                          f.Tag = "risposto"
                                          Dim ok = f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK")
                                          f.BeginInvoke(Sub() ok.PerformClick())
                                      Next
                                  End Sub
        inputBox.Start()
        Dim files = {"caf.csv", "isee.csv", "comune.csv", "redditi.csv"}.Select(Function(n) Path.Combine(Cartella, n)).ToArray()
        For Each f In files
            P.FileDaScegliere.Enqueue(f)
        Next
        Dim inizio = Date.Now
        P.Apri(Of GALLAREX.frmEnterpriseAgevolazioni)(P.Principale.mnuGallarexPlusAgevolazioni,
            Sub(f)
                f.EsportazioneCSVToolStripMenuItem.PerformClick()
                CercaDomande(f)
                P.Apri(Of GALLAREX.frmEnterpriseAgevolazioniEsportCSV)(Sub() f.EsportazioneCSVToolStripMenuItem.PerformClick(),
                    Sub(e)
                        e.btnSalvaNome.PerformClick()
                        e.btnAvviaExport.PerformClick()
                        Programma.Attendi(Function() Not e.bckExport.IsBusy AndAlso File.Exists(files(0)))
                    End Sub)
                P.Apri(Of GALLAREX.frmEnterpriseAgevolazioniEsportCSVISEE)(Sub() f.EsportazioneISEEToolStripMenuItem.PerformClick(),
                    Sub(e)
                        e.btnSalvaNome.PerformClick()
                        e.btnAvviaExport.PerformClick()
                        Programma.Attendi(Function() Not e.bckExport.IsBusy AndAlso File.Exists(files(1)))
                    End Sub)
                For Each voce In {f.EspoerazioneCSVReportComuneToolStripMenuItem, f.EsportazioneCSVReportComuneToolStripMenuItem}
                    P.Apri(Of GALLAREX.frmEsportCSV)(Sub() voce.PerformClick(),
                        Sub(e)
                            e.btnSfoglia.PerformClick()
                            e.btnEsporta.PerformClick()
                        End Sub)
                Next
                f.btnStampa.PerformClick()
            End Sub)
        inputBox.Stop()
        Assert.Equal("Attenzione: Per esportare è necessario impostare il filtro anno di riferimento", P.Messaggi(0))
        Assert.Equal(2, P.Messaggi.Where(Function(m) m = "Processo terminato: Esportazione completata: 2 righe").Count())
        For Each f In files
            Assert.Contains("RSSMRA80A01H501U", File.ReadAllText(f))
        Next
        ' The summary is written as a PDF in the temporary folder (then opened with the system's viewer, where there is one).
        Dim pdf = Directory.GetFiles(Path.GetTempPath(), "*.pdf").Where(Function(x) File.GetLastWriteTime(x) >= inizio).ToList()
        Assert.Equal("%PDF", File.ReadAllText(pdf.Single()).Substring(0, 4))
    End Sub

End Class
