' Builds a fixed-size dialog that shows a product name, version and build on one label, with
' release notes in a read-only scrolling text box. Every constructor ends in the private one
' taking an assembly. The parameterless route reads the version parts from Versione(programma) and
' the notes from Costante(programma, "NOTE_VERSIONE"). The route taking strings uses the calling
' assembly only for the product name.
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace UIElement.Forms
    ''' <summary>
    ''' "Info sulla versione" window: the version of the program and the list of what changed
    ''' in each release.
    ''' </summary>
    Public Class frmInfoVersione
        Inherits Form

        Friend WithEvents lblVersione As Label
        Friend WithEvents txtNovita As TextBox
        Friend WithEvents btnChiudi As Button

        ''' <summary>
        ''' NoInlining keeps this constructor a separate frame, so GetCallingAssembly reports the
        ''' program that called New rather than that program's caller.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Sub New(major As String, minor As String, build As String, novita As String)
            Me.New(Assembly.GetCallingAssembly(), major, minor, build, novita)
        End Sub

        ''' <summary>Version and version notes (its RisorseGlobali.NOTE_VERSIONE) of the calling program.</summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Sub New()
            Me.New(Assembly.GetCallingAssembly())
        End Sub

        Private Sub New(programma As Assembly)
            Me.New(programma, CStr(Versione(programma).Major), CStr(Versione(programma).Minor), CStr(Versione(programma).Build), Costante(programma, "NOTE_VERSIONE"))
        End Sub

        Private Sub New(programma As Assembly, major As String, minor As String, build As String, novita As String)
            InitializeComponent()
            ' For example, major "3", minor "1" and build "42" give "<product> v. 3.1 Build 42".
            lblVersione.Text = String.Format("{0} v. {1}.{2} Build {3}", Prodotto(programma), major, minor, build)
            ' This normalises line ends so both Windows and Unix notes break lines in the TextBox.
            ' Turning CrLf into Lf first stops a CrLf from becoming CrCrLf: "a\r\nb\nc" becomes
            ' "a\nb\nc" and then "a\r\nb\r\nc".
            txtNovita.Text = novita.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Sub

        Private Sub InitializeComponent()
            lblVersione = New Label With {.Location = New Point(12, 12), .Size = New Size(460, 22), .Font = New Font(Font.FontFamily, 10.0!, FontStyle.Bold)}
            txtNovita = New TextBox With {.Location = New Point(12, 40), .Size = New Size(460, 260), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
            btnChiudi = New Button With {.Location = New Point(372, 310), .Size = New Size(100, 27), .Text = "Chiudi", .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {lblVersione, txtNovita, btnChiudi})
            CancelButton = btnChiudi
            ClientSize = New Size(484, 348)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            Text = "Info sulla versione"
        End Sub
    End Class
End Namespace
