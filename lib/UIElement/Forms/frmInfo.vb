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

        Public Sub New(azienda As String, telefono As String, email As String, major As String, minor As String, build As String)
            InitializeComponent()
            lblVersione.Text = String.Format("v. {0}.{1} Build {2}", major, minor, build)
            lblContatti.Text = azienda & vbCrLf & "Tel. " & telefono & vbCrLf & "E-mail: " & email
        End Sub

        ''' <summary>Version and supplier taken from the running program.</summary>
        Public Sub New()
            InitializeComponent()
            Dim v = Reflection.Assembly.GetEntryAssembly().GetName().Version
            lblVersione.Text = String.Format("v. {0}.{1} Build {2}", v.Major, v.Minor, v.Build)
            lblContatti.Text = Application.CompanyName
        End Sub

        Private Sub InitializeComponent()
            lblProdotto = New Label With {.Location = New Point(12, 12), .Size = New Size(360, 24), .Font = New Font(Font.FontFamily, 12.0!, FontStyle.Bold), .Text = Application.ProductName}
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
