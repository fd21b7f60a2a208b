' The two public constructors take the calling assembly and chain to the private constructor that
' fills the three labels. NoInlining keeps either constructor from being inlined into its caller,
' so GetCallingAssembly names the program that opened the window. The parameterless constructor
' reads the contacts from that program's RisorseGlobali constants and the version from its
' assembly version. InitializeComponent builds the layout in code.
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace UIElement.Forms
    ''' <summary>
    ''' "Informazioni" window: the program's name and version ("v. 2.1 Build 14") and the
    ''' supplier's contacts.
    ''' </summary>
    Public Class frmInfo
        Inherits Form

        Friend WithEvents lblProdotto As Label
        Friend WithEvents lblVersione As Label
        Friend WithEvents lblContatti As Label
        Friend WithEvents btnChiudi As Button

        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Sub New(azienda As String, telefono As String, email As String, major As String, minor As String, build As String)
            Me.New(Assembly.GetCallingAssembly(), azienda, telefono, email, major, minor, build)
        End Sub

        ''' <summary>Version and supplier's contacts taken from the calling program.</summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Sub New()
            Me.New(Assembly.GetCallingAssembly())
        End Sub

        Private Sub New(programma As Assembly)
            Me.New(programma, Costante(programma, "NOME_ASSISTENZA"), Costante(programma, "TELEFONO_ASSISTENZA"), Costante(programma, "MAIL_ASSISTENZA"),
                   CStr(Versione(programma).Major), CStr(Versione(programma).Minor), CStr(Versione(programma).Build))
        End Sub

        Private Sub New(programma As Assembly, azienda As String, telefono As String, email As String, major As String, minor As String, build As String)
            InitializeComponent()
            lblProdotto.Text = Prodotto(programma)
            lblVersione.Text = String.Format("v. {0}.{1} Build {2}", major, minor, build)
            lblContatti.Text = azienda & vbCrLf & "Tel. " & telefono & vbCrLf & "E-mail: " & email
        End Sub

        Private Sub InitializeComponent()
            lblProdotto = New Label With {.Location = New Point(12, 12), .Size = New Size(360, 24), .Font = New Font(Font.FontFamily, 12.0!, FontStyle.Bold)}
            lblVersione = New Label With {.Location = New Point(12, 40), .Size = New Size(360, 20)}
            lblContatti = New Label With {.Location = New Point(12, 70), .Size = New Size(360, 60)}
            btnChiudi = New Button With {.Location = New Point(272, 140), .Size = New Size(100, 27), .Text = "Chiudi", .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {lblProdotto, lblVersione, lblContatti, btnChiudi})
            CancelButton = btnChiudi
            ClientSize = New Size(384, 178)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            Text = "Informazioni"
        End Sub
    End Class
End Namespace
