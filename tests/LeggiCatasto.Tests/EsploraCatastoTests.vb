Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' A SISTER supply imported through the program's import, then the events of the Esplora catasto
''' result grids: historical view, the "SI" floor-plan cell, sorting.
''' </summary>
Public Class EsploraCatastoTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Form As LeggiCatasto.frmEsploraCatasto

    Public Sub New()
        Ambiente.Prepara(Cartella)
        LeggiCatasto.AggiornamentiVersione.Applica()
        Dim fornitura = Path.Combine(Cartella, "Fornitura")
        Directory.CreateDirectory(fornitura)
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.PRM"), {"Comune richiesto: H501", "Data richiesta: 15/01/2015", "Data elaborazione: 16/01/2015",
                           "Tipologia di estrazione: Fabbricati e terreni", "Date registrazione: fino al 15/01/2015", "Numero record: 6", "Data selezione: 15/01/2015"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.FAB"), {"H501||1001|F|1|1|1|A02|3|5,5|95|1000000|516,46|||A|3||2||||01011990|15011990|||||||||||1234||||",
                           "H501||1001|F|1|2||12|345||3|", "H501||1001|F|1|3|236|ROMA|12||"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.TER"), {"H501||2001|T|1|1|7|88||||1|2|0|45|10||||12000|8000|6,20|4,13|01011980|10011980|||||||||||55|||"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.SOG"), {"H501||5001|P|ROSSI|MARIO|M|01021960|H501|RSSMRA60B01H501U|", "H501||5002|G|ALFA SRL|H501|01234567890"})
        File.WriteAllLines(Path.Combine(fornitura, "H501_T1.TIT"), {"H501||5001|P|1001|F|1||1|2|||01011990|||||15011990|||||||||||1",
                           "H501||5002|G|2001|T|1||1|1|||01011980|||||10011980|||||||||||2"})
        Dim imp As New LeggiCatasto.Catasto
        Dim id As String = ""
        Assert.Equal(LeggiCatasto.Catasto.StatoControllo.Ok, imp.ControllaFile(id, "H501", fornitura))
        imp.EseguiImport(fornitura, "H501")
        Assert.Equal(LeggiCatasto.Catasto.StatoControllo.Importato, imp.ControllaFile(id, "H501", fornitura))
        ' The floor-plan cross-check found a plan for the building.
        LeggiCatasto.Dichiarazioni.DB.ExecQry("UPDATE CAT_FabbricatiIdentificativi SET IncrociaPlanimetria='S'")

        Form = New LeggiCatasto.frmEsploraCatasto
        Form.Show()
        Form.tabcntEsploraDati.SelectedTab = Form.tabpFabbricato
        Form.FabbricatoCerca()
        Form.FabbricatoSettaGriglia()
        Form.grdRFFabbricati.Rows(0).Selected = True
    End Sub

    <Fact>
    Public Sub VisualizzazioneStoricaDelFabbricatoSelezionato()
        Dim aperte As New List(Of Form)
        Dim t = Ambiente.ChiudiFinestre(aperte, Form)
        Form.btnRFVisStorica.PerformClick()
        t.Stop()
        Dim storica = aperte.OfType(Of LeggiCatasto.frmVisualizzazioneStoricaCatastoGestionaleICI).Single()
        Assert.Equal(1, storica.grdCatasto.Rows.Count)
        Assert.Equal("12", storica.grdCatasto.Rows(0).Cells("Foglio").Value.ToString)
    End Sub

    <Fact>
    Public Sub CellaPlanimetriaSIApreLePlanimetrieDelFabbricato()
        Dim griglia = Form.grdRFFabbricati
        Assert.IsType(Of DataGridViewButtonCell)(griglia.Rows(0).Cells("IncrociaPlanimetria"))
        Dim aperte As New List(Of Form)
        Dim t = Ambiente.ChiudiFinestre(aperte, Form)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(griglia, {New DataGridViewCellEventArgs(griglia.Columns("IncrociaPlanimetria").Index, 0)})
        t.Stop()
        Dim planimetrie = aperte.OfType(Of LeggiCatasto.frmPlanimetrie).Single()
        Assert.Equal("12", planimetrie.lblFoglio.Text)
        Assert.Equal("345", planimetrie.lblNumero.Text)
        Assert.Equal("3", planimetrie.lblSubalterno.Text)
    End Sub

    <Fact>
    Public Sub OrdinamentoRimetteIPulsantiDegliIncroci()
        Dim griglia = Form.grdRFFabbricati
        griglia.Sort(griglia.Columns("Foglio"), System.ComponentModel.ListSortDirection.Descending)
        Assert.IsType(Of DataGridViewButtonCell)(griglia.Rows(0).Cells("IncrociaPlanimetria"))
        Assert.Equal("SI", griglia.Rows(0).Cells("IncrociaPlanimetria").Value.ToString)
    End Sub

    <Fact>
    Public Sub FabbricatiDelProprietarioPerCodiceFiscale()
        Dim dt = LeggiCatasto.Catasto.FabbricatoRicerca("RSSMRA60B01H501U", "", "", "", "", "")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("345", dt.Rows(0)("Numero").ToString)
        Assert.Equal("RSSMRA60B01H501U", dt.Rows(0)("CF").ToString)
        Assert.Equal(0, LeggiCatasto.Catasto.FabbricatoRicerca("01234567890", "", "", "", "", "").Rows.Count)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
