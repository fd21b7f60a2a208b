''' <summary>
''' Shows one person's details and contact list, looked up by import ID and subject ID. Callers set
''' IDImport and SoggettoID first, then call CaricaPersonaFisica, which fills the text boxes and the
''' grid.
''' </summary>
Public Class frmDettaglioPersonaFisica
    Private mgrPersona As Esplora
    Private mIDImport As String
    Private mSoggettoID As String

    Public Property IDImport() As String
        Get
            Return mIDImport
        End Get
        Set(ByVal value As String)
            mIDImport = value
        End Set
    End Property

    Public Property SoggettoID() As String
        Get
            Return mSoggettoID
        End Get
        Set(ByVal value As String)
            mSoggettoID = value
        End Set
    End Property

    Public Sub CaricaPersonaFisica()

        ' A fresh Esplora is made on each load and released at the end, so no manager state
        ' carries over between calls.
        mgrPersona = New Esplora
        Dim drPersona As DataRow = mgrPersona.PersonaOttieni(IDImport, SoggettoID, False)
        If Not drPersona Is Nothing Then
            txtCodiceFiscale.Text = drPersona("CodiceFiscale").ToString
            txtCognome.Text = drPersona("Cognome").ToString
            txtNome.Text = drPersona("Nome").ToString
            txtLuogoNascita.Text = drPersona("comune").ToString
            txtProvincia.Text = drPersona("provincia").ToString
            ' Only the value "1" shows as Maschio; any other value, including an empty one, shows
            ' as Femmina.
            txtSesso.Text = CStr(IIf(drPersona("sesso").ToString = "1", "Maschio", "Femmina"))
            txtDataNascita.Text = drPersona("DataNascita").ToString
        Else
            MessageBox.Show("Impossibile caricare la persona")
        End If

        ' The contact grid is still filled even when the person row was not found.
        Fn.GrigliaRiempi(grdRecapiti, mgrPersona.PersonaOttieniRecapiti(IDImport, SoggettoID))

        'Lascio la classe
        mgrPersona = Nothing
    End Sub

    Private Sub frmDettaglioPersonaFisica_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
