Imports System.IO
Imports Xunit

' The licence and the configuration are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A program folder of its own for each test, and closing of the message boxes a job shows.</summary>
Public MustInherit Class Ambiente

    Protected ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>Titles of the forms closed by ChiudiFinestre.</summary>
    Protected ReadOnly Chiuse As New List(Of String)

    Protected Sub New()
        Directory.CreateDirectory(Cartella)
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.ProductConfiguration.Init()
        LicenseManager.ProductSettings.Ricarica()
    End Sub

    ''' <summary>Closes, from a timer, every open form but the one the test drives.</summary>
    Protected Sub ChiudiFinestre(Optional tranne As Form = Nothing)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f IsNot tranne Then
                                       Chiuse.Add(f.Text)
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

End Class
