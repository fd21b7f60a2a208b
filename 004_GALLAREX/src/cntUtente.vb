''' <summary>
''' A user-picker control that keeps a selected user ID alongside a description shown in a text box.
''' The browse button opens frmUtenteSeleziona with the VisualizzaUtenti filter, and SettaIdUtente
''' resolves an ID through Utente.OttieniIntestazioneUtente.
''' </summary>
Public Class cntUtente

    ''' <summary>
    ''' An empty string means no user is selected; each clearing path resets this and the text box
    ''' together.
    ''' </summary>
    Private mIDUtenteSelezionato As String
    Private mVisualizzaUtenti As Utente.TipoUtentiVisualizzati

   
    Public Sub Svuota()
        Me.IDUtenteSelezionato = ""
        txtDescrizioneUtente.Text = ""
    End Sub

    Public Property IDUtenteSelezionato() As String
        Get
            Return mIDUtenteSelezionato
        End Get
        Set(ByVal value As String)
            mIDUtenteSelezionato = value
        End Set
    End Property


    ''' <summary>
    ''' Passed to the selection dialog to choose which users it lists.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> Public Property VisualizzaUtenti() As Utente.TipoUtentiVisualizzati
        Get
            Return mVisualizzaUtenti
        End Get
        Set(ByVal value As Utente.TipoUtentiVisualizzati)
            mVisualizzaUtenti = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to the description box only, so setting Text never changes IDUtenteSelezionato.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return txtDescrizioneUtente.Text
        End Get
        Set(ByVal value As String)
            txtDescrizioneUtente.Text = value
        End Set
    End Property

    Private Sub btnSfogliaResponsabileProcedimento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaResponsabileProcedimento.Click
        Using frmSel As New frmUtenteSeleziona
            ' Any other result leaves the current ID and description untouched.
            If frmSel.ShowDialog(VisualizzaUtenti) = Windows.Forms.DialogResult.OK Then
                IDUtenteSelezionato = frmSel.IDUtenteSelezionato
                txtDescrizioneUtente.Text = frmSel.DescrizioneUtente
            End If
        End Using
    End Sub

    Private Sub btnCancella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancella.Click
        IDUtenteSelezionato = ""
        txtDescrizioneUtente.Text = ""
    End Sub

    Public Sub SettaIdUtente(ByVal idut As String)
        If idut = "" Then
            IDUtenteSelezionato = ""
            txtDescrizioneUtente.Clear()
            Return
        End If
        Try
            IDUtenteSelezionato = idut
            txtDescrizioneUtente.Text = Utente.OttieniIntestazioneUtente(idut)
        Catch ex As Exception
            IDUtenteSelezionato = ""
            txtDescrizioneUtente.Clear()

        End Try

    End Sub
End Class
