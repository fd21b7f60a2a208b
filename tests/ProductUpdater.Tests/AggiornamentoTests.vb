' Runs the updater form end to end against a throwaway folder that holds an Update tree and an
' older installed copy. That folder is made the current directory, so an Update folder found
' relative to the working directory is the one built here. The test sets the target path and
' clicks the start button. A timer closes the message box the job shows at its end. The assertions
' then check that the installed file was overwritten and that the subfolder was copied.
Imports System.IO
Imports Xunit

Public Class AggiornamentoTests

    ' Closes the message box the job shows at its end, so the click returns.
    Private Shared Sub ChiudiMessaggi()
        ' Every 200 ms, each open form other than the updater window is closed. A modal message
        ' box pumps messages while it waits, so this timer still fires during PerformClick.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' ToList takes a snapshot first, because closing a form changes
                               ' OpenForms while it is being enumerated.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot ProductUpdater.frmProductUpdater Then f.Close()
                               Next
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub AvviaAggiornamentoCopiaLaCartellaUpdate()
        Dim radice = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim dest = Path.Combine(radice, "Installato")
        Directory.CreateDirectory(Path.Combine(radice, "Update", "Report"))
        Directory.CreateDirectory(dest)
        File.WriteAllText(Path.Combine(radice, "Update", "Programma.exe"), "nuovo")
        File.WriteAllText(Path.Combine(radice, "Update", "Report", "r.rpt"), "layout")
        File.WriteAllText(Path.Combine(dest, "Programma.exe"), "vecchio")
        Dim cartella = Directory.GetCurrentDirectory()
        ' The working directory is process-wide state, so Finally restores it even when an
        ' assertion or the click throws.
        Directory.SetCurrentDirectory(radice)
        Try
            Dim frm As New ProductUpdater.frmProductUpdater()
            frm.Show()
            ' The product and the suggested folder come from the shipped settings.
            Assert.Equal("Aggiornamento GE.DA.T", frm.Text)
            Assert.Equal("(Es. C:\Programmi (x86)\Misanor\GALLAREX)", frm.lblPathSuggestion.Text)
            frm.txtPercorso.Text = dest
            ' The timer must be started before the click, because the click does not return until
            ' the job's closing message box is dismissed.
            ChiudiMessaggi()
            frm.btnAvviaAggiornamento.PerformClick()
        Finally
            Directory.SetCurrentDirectory(cartella)
        End Try
        ' "nuovo" replacing "vecchio" proves the file was overwritten, and r.rpt proves subfolders
        ' keep their relative layout.
        Assert.Equal("nuovo", File.ReadAllText(Path.Combine(dest, "Programma.exe")))
        Assert.Equal("layout", File.ReadAllText(Path.Combine(dest, "Report", "r.rpt")))
    End Sub

End Class
