Imports System.IO
Imports Xunit

''' <summary>
''' An L290 roll and a Postel sheet imported, the Leggi Tarsu database connected from the File menu,
''' then the supply summary, the taxpayer search crossed with TARSU, the taxpayer summary, the link
''' to GE.DA.T. and the comparison report, opened from the main window after the login.
''' </summary>
Public Class EsploraTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Ambiente.Prepara(Cartella)
        Ambiente.Accedi()
        Dim import As New LeggiRuolo.RuoloImport
        import.EseguiImport(Ambiente.RuoloL290(Cartella))
        import.EseguiImportPostel(Ambiente.FoglioPostel(Cartella), "*", "/")
        Ambiente.DatabaseTarsu(Cartella)
    End Sub

    ''' <summary>File > Configurazione connessione prodotti: the Leggi Tarsu database on the Tarsu row, OK.</summary>
    Private Sub ConnettiTarsu()
        Ambiente.Esegui(AddressOf Ambiente.Principale().mnuConfigurazioneConnessione.PerformClick,
                        Sub(f)
                            Dim griglia = f.Controls.OfType(Of DataGridView).Single()
                            griglia.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Prodotto").Value.ToString = "Tarsu").Cells("Database").Value = Path.Combine(Cartella, "LeggiTarsu.db")
                            Ambiente.Bottone(f, "OK").PerformClick()
                        End Sub)
    End Sub

    ''' <summary>Opens Esplora dati (its synchronisation check ended) and runs azione on it.</summary>
    Private Shared Sub Esplora(azione As Action(Of LeggiRuolo.frmEsplora))
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEsploraDati.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiRuolo.frmEsplora)
                            Ambiente.Attendi(Function() Not frm.lblSincronizzazioneControlloInCorso.Visible)
                            azione(frm)
                        End Sub)
    End Sub

    ''' <summary>Chooses the roll (L: the L290 one, P: the Postel one), searches and returns the taxpayers found with their TARSU column.</summary>
    Private Shared Function Cerca(frm As LeggiRuolo.frmEsplora, ruolo As String) As List(Of String)
        frm.cmbFiltroRuolo.SelectedIndex = Enumerable.Range(0, frm.cmbFiltroRuolo.Items.Count).First(Function(i)
                                                                                                       frm.cmbFiltroRuolo.SelectedIndex = i
                                                                                                       Return LeggiRuolo.ComboOttieniValore(frm.cmbFiltroRuolo).ToString.StartsWith(ruolo)
                                                                                                   End Function)
        frm.btnRicercaIntestatari.PerformClick()
        Ambiente.Attendi(Function() frm.btnRicercaIntestatari.Enabled)
        Dim codice = If(ruolo = "L", "CFIntestatarioRuolo", "CODFISC")
        Return frm.grdIntestatari.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(codice).Value.ToString & " " & r.Cells("INCROCIOCF").Value.ToString).ToList()
    End Function

    ''' <summary>Selects the taxpayer's row as a click does (its accounting lines, co-owners and TARSU buildings load).</summary>
    Private Shared Sub Seleziona(frm As LeggiRuolo.frmEsplora, codice As String)
        frm.grdIntestatari.CurrentCell = frm.grdIntestatari.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("CFIntestatarioRuolo").Value.ToString = codice).Cells("Denominazione")
    End Sub

    ''' <summary>Right after the connection window the summary lists the TARSU supplies too; a roll supply is deleted.</summary>
    <Fact>
    Public Sub RiepilogoFlussiDopoLaConnessioneAlTarsu()
        ConnettiTarsu()
        Dim righe As New List(Of String)
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnRiepilogoFlussi.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiRuolo.frmRiepilogoFlussi)
                            righe.AddRange(frm.grdRiepilogoFlussoTarsu.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("IDImport").Value.ToString & " " & r.Cells("comune").Value.ToString))
                            righe.AddRange(frm.grdRiepilogoFlussiRuolo.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("TipoImport").Value.ToString & " " & r.Cells("IDImport").Value.ToString))
                            frm.grdRiepilogoFlussiRuolo.CurrentCell = frm.grdRiepilogoFlussiRuolo.Rows(1).Cells("TipoImport")
                            Ambiente.Esegui(AddressOf frm.btnEliminaFlussoRuolo.PerformClick)
                            righe.Add(frm.lblNumeroFlussiImportatiRuolo.Text)
                        End Sub)
        Assert.Equal({"1 ROMA", "File L290 1", "File POSTEL 1", "1"}, righe)
        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT COUNT(*) FROM PosteDati", dt)
        Assert.Equal(0, CInt(dt.Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' The first search after the TARSU data changed crosses the roll with them: the TARSU column,
    ''' the crossing and category filters, the synchronised label, the counts kept for the next time.
    ''' </summary>
    <Fact>
    Public Sub RicercaIncrociaIlRuoloConTarsu()
        ConnettiTarsu()
        Dim risultati As New List(Of String)
        Dim etichette As New List(Of Boolean)
        Esplora(Sub(frm)
                    etichette.AddRange({frm.lblTarsuConnesso.Visible, frm.lblNonSincronizzato.Visible})
                    risultati.AddRange(Cerca(frm, "L"))
                    etichette.AddRange({frm.lblSincronizzato.Visible, frm.lblNonSincronizzato.Visible})
                    frm.cmbFiltroIncrocio.SelectedIndex = 1
                    risultati.AddRange(Cerca(frm, "L"))
                    frm.cmbFiltroIncrocio.SelectedIndex = 2
                    risultati.AddRange(Cerca(frm, "L"))
                    frm.cmbFiltroIncrocio.SelectedIndex = 0
                    frm.txtFiltroCategoriaDatiMetriciTARSU.Text = "C06"
                    risultati.AddRange(Cerca(frm, "P"))
                End Sub)
        Assert.Equal({True, True, True, False}, etichette)
        Assert.Equal({"01234567890 ", "RSSMRA60C15H501X SI", "RSSMRA60C15H501X SI", "01234567890 ", "NRIPLA70A01H501Q SI"}, risultati)
        Dim dt As DataTable = Nothing
        LeggiRuolo.Dichiarazioni.DB.ExecQry("SELECT NumeroImmobiliIncrociati, INCROCIO_CAT_DATI_METRICI, INCROCIOINDIRIZZO FROM PosteDati WHERE CODFISC='NRIPLA70A01H501Q'", dt)
        Assert.Equal("2|C06, A02|PIAZZA DANTE 1", String.Join("|", dt.Rows(0).ItemArray))
        Assert.True(LeggiRuolo.RuoloEsplora.RuoloTarsuSincronizzati())
    End Sub

    ''' <summary>A search cancelled while it runs leaves the grid as it was; a taxpayer chosen afterwards shows his co-owners.</summary>
    <Fact>
    Public Sub DopoUnaRicercaAnnullataIlSoggettoSceltoMostraISuoiDati()
        ConnettiTarsu()
        Dim cointestatari As String = Nothing
        Esplora(Sub(frm)
                    Cerca(frm, "L")
                    frm.btnRicercaIntestatari.PerformClick()
                    frm.btnAnnullaRicercaFabbricati.PerformClick()
                    Ambiente.Attendi(Function() frm.btnRicercaIntestatari.Enabled)
                    Seleziona(frm, "RSSMRA60C15H501X")
                    cointestatari = frm.lblNumeroCointestatari.Text
                End Sub)
        Assert.Equal("1 cointestatari visualizzati", cointestatari)
    End Sub

    ''' <summary>The Postel roll chosen in the combo after an L290 search, without searching again: a taxpayer of the L290 grid still shows his data.</summary>
    <Fact>
    Public Sub RuoloCambiatoDopoLaRicercaIlSoggettoSceltoMostraISuoiDati()
        ConnettiTarsu()
        Dim cointestatari As String = Nothing
        Esplora(Sub(frm)
                    Cerca(frm, "L")
                    ' The Postel roll is the last one in the combo.
                    frm.cmbFiltroRuolo.SelectedIndex = frm.cmbFiltroRuolo.Items.Count - 1
                    Seleziona(frm, "RSSMRA60C15H501X")
                    cointestatari = frm.lblNumeroCointestatari.Text
                End Sub)
        Assert.Equal("1 cointestatari visualizzati", cointestatari)
    End Sub

    <Fact>
    Public Sub RiepilogoDatiSoggettoConIDatiMetriciTarsu()
        ConnettiTarsu()
        Dim finestre As New List(Of Form)
        Esplora(Sub(frm)
                    Cerca(frm, "L")
                    Seleziona(frm, "RSSMRA60C15H501X")
                    finestre.AddRange(Ambiente.Esegui(AddressOf frm.btnRiepilogoSoggetto.PerformClick,
                                                      Sub(f) Ambiente.Esegui(AddressOf CType(f.Controls.Find("btnStampa", True).Single(), Button).PerformClick)))
                End Sub)
        Dim stampa = Assert.IsType(Of Docfa.frmStampaGriglie)(finestre.Single())
        Assert.StartsWith("Stampa non disponibile su questo sistema: la pagina è nel file ", Ambiente.Messaggi.Single())
        Dim pagina = File.ReadAllText(Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location), "Temp", "riepsogg.html"))
        For Each testo In {"RSSMRA60C15H501X", "ROSSI MARIO", 123.45.ToString(), "RSSLRA62M55H501Z", "Abitazioni di tipo civile", "VIA ROMA 12"}
            Assert.Contains(testo, pagina)
        Next
    End Sub

    ''' <summary>The taxpayer and the selected TARSU building sent to GE.DA.T.'s assessment desk.</summary>
    <Fact>
    Public Sub IntestatarioInviatoAlCruscottoDiAccertamento()
        Dim programma = Ambiente.ProgrammaCollegato(Path.Combine(Cartella, "GALLAREX"), LicenseManager.ProductInfo.ProductType.GALLAREX)
        ConnettiTarsu()
        Esplora(Sub(frm)
                    Cerca(frm, "L")
                    Seleziona(frm, "RSSMRA60C15H501X")
                    frm.grdDatiMetriciTarsu.CurrentCell = frm.grdDatiMetriciTarsu.Rows(0).Cells("Categoria")
                    ' The menu opens on the row under the pointer.
                    Dim griglia = frm.grdIntestatari
                    Dim cella = griglia.GetCellDisplayRectangle(griglia.Columns("Denominazione").Index, griglia.CurrentCell.RowIndex, False)
                    Cursor.Position = griglia.PointToScreen(New Point(cella.X + 5, cella.Y + 5))
                    frm.ctxMenuIntestatari.Show(griglia, griglia.PointToClient(Cursor.Position))
                    Ambiente.ClicVoce(frm.btnGALLAREXCruscottoAccertamenti)
                End Sub)
        Dim comando = File.ReadAllLines(Path.Combine(Path.GetDirectoryName(programma), "Comandi.dat"))
        Assert.Equal("Comando=Accertamento", comando(0))
        Assert.Equal({"7", "RSSMRA60C15H501X", "ROSSI MARIO", "", "", "", "12", "345", "", "3", "VIA ROMA 12", "", "A02", ""},
                     comando.Skip(3).Select(Function(r) r.Substring("Parametro=".Length)))
    End Sub

    ''' <summary>The taxpayers found in both Leggi Ruolo and Leggi Tarsu, with their TARSU buildings, in a CSV file.</summary>
    <Fact>
    Public Sub ReportConfrontoCSVDeiSoggettiInRuoloETarsu()
        ConnettiTarsu()
        Dim csv = Path.Combine(Cartella, "confronto.csv")
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnReportConfronto.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiRuolo.frmReportConfronto)
                            Ambiente.Esegui(AddressOf frm.btnFileCSV.PerformClick)
                            frm.cmbFiltroDati.SelectedIndex = 4
                            Ambiente.Esegui(AddressOf frm.btnSalvaNomeCSV.PerformClick, files:={csv})
                            Ambiente.Esegui(Sub()
                                                frm.btnFileCSV.PerformClick()
                                                Ambiente.Attendi(Function() Not frm.bckPreparaReport.IsBusy)
                                            End Sub)
                        End Sub)
        Assert.Equal("Esportazione dati completata", Ambiente.Messaggi.Single())
        Dim righe = File.ReadAllLines(csv)
        Assert.Contains(righe, Function(r) r.StartsWith("""1"";A;I;""1"";""RSSMRA60C15H501X"";""ROSSI MARIO"""))
        Assert.Contains(righe, Function(r) r.StartsWith("""1"";D;I;""1"";""A02"";""Abitazioni di tipo civile"""))
        Assert.DoesNotContain(righe, Function(r) r.Contains("BIANCHI SRL"))
    End Sub

    ''' <summary>The Leggi Tarsu subjects missing from the L290 roll in a CSV file: the name is one field.</summary>
    <Fact>
    Public Sub ReportConfrontoCSVDeiSoggettiSoloInTarsu()
        ConnettiTarsu()
        Dim csv = Path.Combine(Cartella, "confronto.csv")
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnReportConfronto.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiRuolo.frmReportConfronto)
                            frm.cmbFiltroDati.SelectedIndex = 3
                            Ambiente.Esegui(AddressOf frm.btnSalvaNomeCSV.PerformClick, files:={csv})
                            Ambiente.Esegui(Sub()
                                                frm.btnFileCSV.PerformClick()
                                                Ambiente.Attendi(Function() Not frm.bckPreparaReport.IsBusy)
                                            End Sub)
                        End Sub)
        Assert.Contains("""1"";A;I;""2"";""NRIPLA70A01H501Q"";""NERI PAOLO"";""01011970"";""ROMA"";""M"";", File.ReadAllLines(csv))
    End Sub

    ''' <summary>The Postel taxpayers found in Leggi Tarsu too, in a CSV file: each building value under its heading.</summary>
    <Fact>
    Public Sub ReportConfrontoCSVPostelIFabbricatiSottoLeLoroIntestazioni()
        ConnettiTarsu()
        Dim csv = Path.Combine(Cartella, "confronto.csv")
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnReportConfronto.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiRuolo.frmReportConfronto)
                            ' The Postel roll is the last one in the combo.
                            frm.cmbFiltroRuolo.SelectedIndex = frm.cmbFiltroRuolo.Items.Count - 1
                            frm.cmbFiltroDati.SelectedIndex = 4
                            Ambiente.Esegui(AddressOf frm.btnSalvaNomeCSV.PerformClick, files:={csv})
                            Ambiente.Esegui(Sub()
                                                frm.btnFileCSV.PerformClick()
                                                Ambiente.Attendi(Function() Not frm.bckPreparaReport.IsBusy)
                                            End Sub)
                        End Sub)
        Dim righe = File.ReadAllLines(csv)
        Dim intestazione = righe.Single(Function(r) r.Contains(";D;D;")).Split(";"c)
        Dim fabbricato = righe.First(Function(r) r.Contains(";D;I;")).Split(";"c)
        Assert.Equal({"""ROMA""", """PIAZZA DANTE 1"""}, {fabbricato(Array.IndexOf(intestazione, "Località")), fabbricato(Array.IndexOf(intestazione, "Indirizzo"))})
    End Sub

    ''' <summary>A PDF of the taxpayers only in Leggi Ruolo asked before the Leggi Tarsu database is connected: the error is shown, the file left closed.</summary>
    <Fact>
    Public Sub ReportConfrontoPDFSenzaLeggiTarsuMostraLErrore()
        Dim pdf = Path.Combine(Cartella, "confronto.pdf")
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnReportConfronto.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiRuolo.frmReportConfronto)
                            frm.cmbFiltroDati.SelectedIndex = 2
                            Ambiente.Esegui(AddressOf frm.btnSalvaNomePDF.PerformClick, files:={pdf})
                            Ambiente.Esegui(Sub()
                                                frm.btnFilePDF.PerformClick()
                                                Ambiente.Attendi(Function() Not frm.bckPreparaReport.IsBusy)
                                            End Sub)
                        End Sub)
        Assert.StartsWith("Errore durante l'esportazione: ", Ambiente.Messaggi.Single())
        File.WriteAllText(pdf, "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Termina()
    End Sub

End Class
