' Lets the user search stored people, show them in a grid and reset the password of the selected
' row. Loading the form first initialises the database connection, so searches and resets run
' after it. A search fills dgvAnagrafiche, and SettaGriglia then relabels its columns. A reset
' reads the hidden ID from column 0 of the selected row and passes it to Sicurezza.ResettaPassword
' once the user confirms.
Option Strict Off
Public Class frmResetPassword

#Region "VARIABILI_PRIVATE"

    ''' <summary>
    ''' One Utente instance is kept for the life of the form and reused by every search.
    ''' </summary>
    Private ManagerUtenti As Utente = New Utente

#End Region


#Region "METODI_PUBBLICI"
    Public Sub Cerca()
        Try
            ' All four boxes are passed as typed, and the type filter always asks for every kind
            ' of user; any error only shows a message, leaving the grid as it was.
            Dim dtbRisultati As DataTable = ManagerUtenti.Ricerca(Me.txtCercaDenominazione.Text, Me.txtCercaCodiceFiscale.Text, Me.txtCercaCognome.Text, Me.txtCercaNome.Text, Utente.TipoUtentiVisualizzati.Tutti)
            Fn.GrigliaRiempi(dgvAnagrafiche, dtbRisultati)
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Relies on the result columns arriving in this fixed order; column 0 is hidden but still
    ''' holds the ID that ResettaPassword reads.
    ''' </summary>
    Public Sub SettaGriglia()
        With dgvAnagrafiche
            With .Columns(0)
                .HeaderText = "ID"
                .Width = 78
                .Visible = False
            End With
            With .Columns(1)
                .HeaderText = "Codice Fiscale"
                .Width = 100
            End With
            With .Columns(2)
                .HeaderText = "Denominazione"
                .Width = 100
            End With
            With .Columns(3)
                .HeaderText = "Cognome"
                .Width = 100
            End With
            With .Columns(4)
                .HeaderText = "Nome"
                .Width = 100
            End With
            With .Columns(5)
                .HeaderText = "Indirizzo"
                .Width = 100
            End With
            With .Columns(6)
                .HeaderText = "Comune"
                .Width = 100
            End With
            With .Columns(7)
                .HeaderText = "Provincia"
                .Width = 100
            End With
            With .Columns(8)
                .HeaderText = "CAP"
                .Width = 100
            End With
            With .Columns(9)
                .HeaderText = "Ruolo"
                .Width = 100
            End With
        End With
    End Sub

    ''' <summary>
    ''' esegue il reset della password dell'utente selezionato a quella di default
    ''' </summary>
    Public Sub ResettaPassword()
        ' Takes the first selected row only and throws if none is selected or the ID cell is
        ' empty, so callers check the selection first.
        Sicurezza.ResettaPassword(dgvAnagrafiche.SelectedRows(0).Cells(0).Value.ToString)
    End Sub

#End Region

#Region "EVENTI_PROPRI_COMPONENTI"

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Cerca()
        ' Skips relabelling when the grid has fewer than ten columns, because SettaGriglia indexes
        ' up to column 9.
        If dgvAnagrafiche.Columns.Count >= 10 Then
            SettaGriglia()
        End If
    End Sub

    Private Sub btnResetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetPassword.Click
        ' Without a selected row the click does nothing; reset errors are shown, not raised.
        If dgvAnagrafiche.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eseguire il reset della password per l'utente selezionato, come password verrà impostato l'username dell'utente?", _
                   "Attenzione", _
                   MessageBoxButtons.YesNo, _
                   MessageBoxIcon.Question) = DialogResult.Yes Then
                Try
                    ResettaPassword()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If

    End Sub

#End Region

    Private Sub frmResetPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)

    End Sub
End Class
