' A modal picker for choosing one user record from a searchable grid. On load it opens the
' database connection, runs a search and lays out the grid columns. Each search passes the four
' text filters and the VisualizzaSolo filter to ManagerUtenti.Ricerca, and Fn.GrigliaRiempi loads
' the result into the grid. Choosing a row copies its ID and a description into the public
' properties and closes with OK, so a caller should read IDUtenteSelezionato and DescrizioneUtente
' only after ShowDialog returns OK.
Imports AccertaTu.Data
Public Class frmUtenteSeleziona
    Inherits GallarexForm

    Private ManagerUtenti As New Utente
    Private mIDUtenteSelezionato As String
    Private mDescrizioneUtente As String
    ''' <summary>
    ''' Read by every search, so it must be set before Load runs its first search; the ShowDialog
    ''' overload does this.
    ''' </summary>
    Private mVisualizzaSolo As Utente.TipoUtentiVisualizzati

    Public Sub Cerca()
        Try
            Fn.GrigliaRiempi(Me.dgvAnagrafiche, ManagerUtenti.Ricerca(Me.txtCercaDenominazione.Text, Me.txtCercaCodiceFiscale.Text, Me.txtCercaCognome.Text, Me.txtCercaNome.Text, Me.VisualizzaSolo))
        Catch ex As Exception
            ' A failed search only shows the message, so the grid keeps its previous rows and
            ' columns.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Assumes Ricerca returns columns in this fixed order; columns past index 9 keep their default
    ''' layout, and later steps read cells by these same indexes.
    ''' </summary>
    Public Sub SettaGriglia()
        ' Nothing to format while the grid has never been filled.
        If Me.dgvAnagrafiche.Columns.Count < 10 Then Exit Sub

        'id
        With Me.dgvAnagrafiche.Columns(0)
            .HeaderText = "ID"
            .Width = 78
            ' Hidden from the user but still read as cell 0 when a row is chosen.
            .Visible = False
        End With

        'CodiceFiscale
        With Me.dgvAnagrafiche.Columns(1)
            .HeaderText = "Codice Fiscale"
            .Width = 100
        End With

        'Denominazione
        With Me.dgvAnagrafiche.Columns(2)
            .HeaderText = "Denominazione"
            .Width = 100
        End With

        'Cognome
        With Me.dgvAnagrafiche.Columns(3)
            .HeaderText = "Cognome"
            .Width = 100
        End With

        'Nome
        With Me.dgvAnagrafiche.Columns(4)
            .HeaderText = "Nome"
            .Width = 100
        End With

        'Indirizzo
        With Me.dgvAnagrafiche.Columns(5)
            .HeaderText = "Indirizzo"
            .Width = 100
        End With

        'Comune
        With Me.dgvAnagrafiche.Columns(6)
            .HeaderText = "Comune"
            .Width = 100
        End With

        'Provincia
        With Me.dgvAnagrafiche.Columns(7)
            .HeaderText = "Provincia"
            .Width = 100
        End With

        'CAP
        With Me.dgvAnagrafiche.Columns(8)
            .HeaderText = "CAP"
            .Width = 100
        End With

        'Ruolo
        With Me.dgvAnagrafiche.Columns(9)
            .HeaderText = "Ruolo"
            .Width = 100
        End With

    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click
        ' Closes without touching the selection properties, so they keep whatever values they held
        ' before.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnCerca_Click(sender As System.Object, e As System.EventArgs) Handles btnCerca.Click
        Me.Cerca()
        Me.SettaGriglia()
    End Sub

    Private Sub frmUtentiSeleziona_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The connection is prepared before the first Cerca, which needs it to query.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        Me.Cerca()
        Me.SettaGriglia()
    End Sub

#Region "Proprietà pubbliche"
    Public Property IDUtenteSelezionato() As String
        Get
            Return Me.mIDUtenteSelezionato
        End Get
        Set(value As String)
            Me.mIDUtenteSelezionato = value
        End Set
    End Property

    Public Property DescrizioneUtente() As String
        Get
            Return Me.mDescrizioneUtente
        End Get
        Set(value As String)
            Me.mDescrizioneUtente = value
        End Set
    End Property

    Public Property VisualizzaSolo() As Utente.TipoUtentiVisualizzati
        Get
            Return Me.mVisualizzaSolo
        End Get
        Set(value As Utente.TipoUtentiVisualizzati)
            Me.mVisualizzaSolo = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the filter before showing, so the search in Load already uses it.
    ''' </summary>
    Public Overloads Function ShowDialog(visualizza As Utente.TipoUtentiVisualizzati) As System.Windows.Forms.DialogResult
        Me.VisualizzaSolo = visualizza
        Return MyBase.ShowDialog()
    End Function

#End Region


    Private Sub btnSeleziona_Click(sender As System.Object, e As System.EventArgs) Handles btnSeleziona.Click
        If dgvAnagrafiche.SelectedRows.Count > 0 Then
            Me.IDUtenteSelezionato = dgvAnagrafiche.SelectedRows(0).Cells(0).Value.ToString
            ' Joins Denominazione, Cognome and Nome with single spaces even when one is blank; for
            ' example, "", "Rossi" and "Mario" give " Rossi Mario".
            Me.DescrizioneUtente = dgvAnagrafiche.SelectedRows(0).Cells(2).Value.ToString & " " & dgvAnagrafiche.SelectedRows(0).Cells(3).Value.ToString & " " & dgvAnagrafiche.SelectedRows(0).Cells(4).Value.ToString
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub dgvAnagrafiche_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAnagrafiche.CellDoubleClick
        ' Row index -1 is the header row, so header double-clicks are ignored.
        If e.RowIndex >= 0 Then
            Me.btnSeleziona_Click(sender, e)
        End If

    End Sub

End Class
