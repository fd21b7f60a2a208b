Imports System.IO
Imports Xunit

''' <summary>The "?" menu, from the main window (one start for the class): manual, version notes, information.</summary>
Public Class MenuInfoTests
    Implements IClassFixture(Of Programma)

    Private ReadOnly P As Programma

    Public Sub New(programma As Programma)
        P = programma
    End Sub

    ''' <summary>The version of the program with the notes of its releases.</summary>
    <Fact>
    Public Sub InfoSullaVersione()
        Dim testi As New List(Of String)
        P.Apri(Of UIElement.Forms.frmInfoVersione)(P.Principale.mnuInfoVersione, Sub(f) testi.AddRange(f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
        Assert.Contains(testi, Function(t) t.EndsWith("v. 7.5 Build 178"))
    End Sub

    ''' <summary>The program's version and the assistance contacts.</summary>
    <Fact>
    Public Sub InformazioniSulProgramma()
        Dim versione = "", contatti = ""
        P.Apri(Of GALLAREX.frmInfo)(P.Principale.mnuInfoProgramma,
            Sub(f)
                versione = f.lblVersione.Text
                contatti = Programma.Controllo(Of RichTextBox)(f, "richTextBox1").Text
            End Sub)
        Assert.Equal("v. 7.5 Build 178", versione)
        Assert.Contains("Telefono:", contatti)
    End Sub

    ''' <summary>The manual is shipped where the menu opens it; the desktop opens it (here it has no handler: only that may fail).</summary>
    <Fact>
    Public Sub ManualeOperativo()
        Dim manuale = Path.Combine(Path.GetDirectoryName(GetType(MenuInfoTests).Assembly.Location), "Documents", "Manuale operativo_AccertaTU.pdf")
        Assert.StartsWith("%PDF", File.ReadAllText(manuale))
        Dim errore = Record.Exception(Sub() P.Principale.btnManualeOperativo.PerformClick())
        Assert.True(errore Is Nothing OrElse TypeOf errore Is ComponentModel.Win32Exception, If(errore?.ToString, ""))
    End Sub

End Class
