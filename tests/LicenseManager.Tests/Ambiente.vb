Imports System.IO
Imports Xunit

' The licence and the configuration are shared state: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A program folder of its own for each test, and closing of the message boxes a job shows.</summary>
Public MustInherit Class Ambiente
    Implements IDisposable

    Protected ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>Titles of the forms closed by ChiudiFinestre.</summary>
    Protected ReadOnly Chiuse As New List(Of String)
    Private ReadOnly chiusura As New Timer With {.Interval = 200}

    Protected Sub New()
        Directory.CreateDirectory(Cartella)
        LicenseManager.Percorsi.CartellaProgramma = Cartella
        LicenseManager.ProductConfiguration.Init()
        LicenseManager.ProductSettings.Ricarica()
    End Sub

    ''' <summary>Closes, from a timer, every open form (the message boxes a job shows).</summary>
    Protected Sub ChiudiFinestre()
        AddHandler chiusura.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          Chiuse.Add(f.Text)
                                          f.Close()
                                      Next
                                  End Sub
        chiusura.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        chiusura.Dispose()
    End Sub

End Class
