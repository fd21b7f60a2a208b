''' <summary>
''' Shows the stored details of one land parcel: a caller sets IDImport and RefImmobile, then calls
''' CaricaTerreno, which fetches a single DataRow through Esplora and copies its columns into the
''' form's text boxes.
''' </summary>
Public Class frmDettaglioTerreno
    Inherits ICIForm
    ''' <summary>
    ''' Created in CaricaTerreno and set back to Nothing at its end, so it holds an instance only
    ''' while a load runs.
    ''' </summary>
    Private mgrTerreni As Esplora

#Region " Property Public "

    ''' <summary>
    ''' CaricaTerreno passes this with IDImport to TerrenoOttieni, so set both before calling it.
    ''' </summary>
    Public Property RefImmobile() As String
    Public Property IDImport() As String

#End Region

#Region " Metodi Pubblici "
    Public Sub CaricaTerreno()
        mgrTerreni = New Esplora
        Dim dr As DataRow
        dr = mgrTerreni.TerrenoOttieni(IDImport, RefImmobile)
        ' When no row comes back, every text box keeps its earlier content and only a message is
        ' shown.
        If Not dr Is Nothing Then
            With dr
                ' ToString turns a DBNull column into an empty string, so missing values show as
                ' blank boxes.
                txtSezione.Text = .Item("sezioneCensuaria").ToString
                txtFoglio.Text = .Item("Foglio").ToString
                txtNumero.Text = .Item("Numero").ToString
                txtDenominatore.Text = .Item("Denominatore").ToString
                txtSubalterno.Text = .Item("Subalterno").ToString
                txtEdificialita.Text = .Item("edificialita").ToString
                txtEsito.Text = ""   'Perchè esito è un flag diventato testuale
                txtDescrizione.Text = .Item("Descrizione").ToString
                txtNatura.Text = .Item("Natura").ToString
                txtQualita.Text = .Item("Qualita").ToString
                txtClasse.Text = .Item("Classe").ToString
                txtEttari.Text = .Item("Ettari").ToString
                txtAre.Text = .Item("Are").ToString
                txtCentiare.Text = .Item("Centiare").ToString
                txtReddito.Text = .Item("Reddito").ToString
                txtRedditoAgrario.Text = .Item("AgrarioEuro").ToString
                txtRedditoDominicale.Text = .Item("DominicaleEuro").ToString
            End With
        Else
            MessageBox.Show("Impossibile caricare i dettagli del terreno")
        End If
        mgrTerreni = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Loads nothing, so the fields stay empty until CaricaTerreno is called.
    ''' </summary>
    Private Sub frmDettaglioTerreno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
