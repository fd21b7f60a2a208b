' Tests three GridFiller helpers and one F helper: filling a combo from a DataTable and reading
' back the selected code, stripping leading zeros down to an optional minimum length, and running
' a delegate from a worker thread on the thread that owns a form.
Imports SharedUtils.Utils
Imports Xunit

Public Class GridFillerTests

    <Fact>
    Public Sub ComboRiempiEOttieniValore()
        Dim tbl As New DataTable()
        tbl.Columns.Add("Descrizione")
        tbl.Columns.Add("Codice")
        tbl.Rows.Add("Fusione", "F")
        tbl.Rows.Add("Divisione", "D")
        Using combo As New ComboBox()
            combo.Items.Add("vecchio")
            ' The expected items show that the old "vecchio" entry is removed and that, with these
            ' flags, a blank first item is added. Descrizione is displayed, while
            ' ComboOttieniValore returns Codice: index 2 gives "D", and the blank item gives "".
            GridFiller.ComboRiempi(combo, tbl, "Descrizione", "Codice", True, True)

            Assert.Equal({"", "Fusione", "Divisione"}, combo.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.Equal("", GridFiller.ComboOttieniValore(combo))
            combo.SelectedIndex = 2
            Assert.Equal("D", GridFiller.ComboOttieniValore(combo))
            combo.SelectedIndex = 0
            Assert.Equal("", GridFiller.ComboOttieniValore(combo))
        End Using
    End Sub

    <Fact>
    Public Sub RimuoviZeroInizialeConLunghezzaMinima()
        Assert.Equal("12", GridFiller.RimuoviZeroIniziale("0012"))
        Assert.Equal("", GridFiller.RimuoviZeroIniziale("000"))
        ' With a minimum of 1, "000" keeps one zero; with 3, "00012" becomes "012"; a negative
        ' minimum acts as if none were given.
        Assert.Equal("0", GridFiller.RimuoviZeroIniziale("000", 1))
        Assert.Equal("012", GridFiller.RimuoviZeroIniziale("00012", 3))
        Assert.Equal("12", GridFiller.RimuoviZeroIniziale("0012", -1))
    End Sub

    <Fact>
    Public Sub EseguiThreadFormDaAltroThread()
        Using frm As New Form()
            Dim formThread = Threading.Thread.CurrentThread.ManagedThreadId
            Dim eseguitoSu = -1
            Dim t As New Threading.Thread(Sub() F.EseguiThreadForm(frm, Sub() eseguitoSu = Threading.Thread.CurrentThread.ManagedThreadId))
            ' Reading Handle creates the form's window on the test thread before the worker
            ' starts.
            Dim h = frm.Handle
            t.Start()
            Dim fine = Date.Now.AddSeconds(10)
            ' DoEvents pumps this thread's messages so the call marshalled from the worker can run
            ' here. The 10-second deadline ends the wait if it never does.
            While t.IsAlive AndAlso Date.Now < fine
                Application.DoEvents()
            End While
            ' Equal ids prove the action ran on the form's thread rather than on the worker.
            Assert.Equal(formThread, eseguitoSu)
        End Using
    End Sub

End Class
