' Lets the user tick which benefit reasons belong to each profile and saves each tick as soon as
' it is made. Load fills the profile grid and the reason grid, then runs the selection handler
' once so the checkboxes show the associations of the profile selected at start. Each time the
' selected profile changes, the handler rebuilds the "Selezionato" column from that profile's
' stored associations. Each committed checkbox change calls Associa for the selected profile and
' the reason in that row. A form-level flag stops the rebuild from being saved back as user
' changes.
Imports Orm
Imports Orm.Data


Public Class frmEnterpriseAgevolazioniProfiliMotivazioni

    Dim ManagerProfilo As New Profilo
    Dim tipoOperazione As OperazioneRichiestaForm

    ''' <summary>
    ''' True while the selection handler is writing "S"/"N" values into the grid, so
    ''' CellValueChanged ignores those writes and saves only edits made by the user.
    ''' </summary>
    Dim grdMotivazioniProfilo_CellValueChanged_EventoIndesiderato As Boolean = False


    '*******************************************************************************
    'Funzionalità: Load della form
    Private Sub frmEnterpriseAgevolazioniProfiliMotivazioni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        Cerca()

        ' Reasons are read on the Gallarex connection; the Enterprise connection is restored
        ' afterwards.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        'Carichi tutte le motivazioni
        GrigliaRiempi(grdMotivazioniProfilo, (New Enterprise.Agevolazioni.Motivazione).Ricerca(""))
        SettaGrigliaMotivazioni()

        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        ' Called directly because the reason rows exist only after the line above has filled them;
        ' any SelectionChanged raised while Cerca filled the profiles had no reason rows to mark.
        dgvElencoProfili_SelectionChanged(grdProfili, EventArgs.Empty)

    End Sub


#Region "FunzioniOperative"

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click

        Cerca()

    End Sub


    '*******************************************************************************
    'Funzionalità: Ricerca
    Public Sub Cerca()

        ' On failure only the message is shown and the profile grid keeps its previous contents.
        Try
            GrigliaRiempi(grdProfili, ManagerProfilo.Ricerca(txtCercaDescrizione.Text))
            SettaGriglia()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    '*******************************************************************************
    'Funzionalità: Settaggio griglia
    Public Sub SettaGriglia()

        Dim col As DataGridViewColumn

        col = grdProfili.Columns("idprofilo")
        col.HeaderText = "ID"
        col.Width = 80
        col.Visible = False

        col = grdProfili.Columns("descrizione")
        col.HeaderText = "Descrizione"
        col.Width = 555

        ' The start-mask key comes with the search result but is never shown.
        grdProfili.Columns("fIDMascheraAvvio").Visible = False

    End Sub

    '*******************************************************************************
    'Funzionalità: Settaggio griglia motivazioni
    Public Sub SettaGrigliaMotivazioni()

        With grdMotivazioniProfilo
            .Columns("IDAgevolazioneMotivazione").HeaderText = "Codice"
            .Columns("IDAgevolazioneMotivazione").Width = 50
            .Columns("DescrizioneAgevolazioneMotivazione").HeaderText = "Motivazione"
            .Columns("DescrizioneAgevolazioneMotivazione").Width = 430
        End With

    End Sub

    '*******************************************************************************
    'Funzionalità: Chiudi
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click

        Me.Close()

    End Sub



    Private Sub grdMotivazioniProfilo_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdMotivazioniProfilo.CellValueChanged

        '*******************************************************************************
        'Funzionalità: Associazione Profilo-Motivazione

        If grdMotivazioniProfilo_CellValueChanged_EventoIndesiderato Then Exit Sub

        If e.RowIndex < 0 Then
            Exit Sub
        End If

        If grdMotivazioniProfilo.Rows.Count = 0 Then
            Exit Sub
        End If


        ' Only the checkbox column triggers a save; changes to any other column are ignored.
        If e.ColumnIndex = grdMotivazioniProfilo.Columns("Selezionato").Index Then

            If grdProfili.SelectedRows.Count = 0 Then Exit Sub

            Dim c As New MotivazioniProfili

            ' Passes the profile id, the reason code and the cell's current value as text, for
            ' example profile 3 and reason 7 with "S" after a tick.
            c.Associa(grdProfili.SelectedRows(0).Cells("idprofilo").Value.ToString(), grdMotivazioniProfilo.Rows(e.RowIndex).Cells("IDAgevolazioneMotivazione").Value.ToString(), grdMotivazioniProfilo.Rows(e.RowIndex).Cells("Selezionato").Value.ToString())

        End If

    End Sub


    '*******************************************************************************
    'Funzionalità: Validazione datagrid + caricamento griglia motivazioni associate
    Private Sub dgvElencoProfili_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProfili.SelectionChanged

        ' Raised before any cell is written, so none of the assignments below reaches Associa and
        ' rewrites the stored associations.
        grdMotivazioniProfilo_CellValueChanged_EventoIndesiderato = True

        Dim MotivazioniProfilo As DataTable = Nothing

        If grdProfili.SelectedRows.Count > 0 Then
            Dim CollMotivazioniProfilo As New MotivazioniProfili
            MotivazioniProfilo = CollMotivazioniProfilo.OttieniMotivazioni(grdProfili.SelectedRows(0).Cells("idprofilo").Value.ToString())
        End If

        For Each R As DataGridViewRow In grdMotivazioniProfilo.Rows

            ' Every row is first cleared, so with no profile selected, or no associations, all
            ' rows end up "N". Then each row is compared with every association: with associations
            ' for reasons 2 and 5, only the rows coded 2 and 5 become "S".
            R.Cells("Selezionato").Value = "N"

            If Not MotivazioniProfilo Is Nothing Then
                For Each RM In MotivazioniProfilo.Rows
                    If R.Cells("IDAgevolazioneMotivazione").Value.ToString() = RM("fIDMotivazione").ToString Then
                        R.Cells("Selezionato").Value = "S"
                        Exit For
                    End If
                Next
            End If

        Next

        grdMotivazioniProfilo_CellValueChanged_EventoIndesiderato = False

    End Sub


    Private Sub grdMotivazioniProfilo_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMotivazioniProfilo.CurrentCellDirtyStateChanged
        '*******************************************************************************
        'Funzionalità: Permette la modifica della checkbox

        If sender.IsCurrentCellDirty() Then
            ' A checkbox edit normally stays pending until the cell loses focus; committing it
            ' here makes CellValueChanged fire at once, so each click is saved immediately.
            sender.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    ''' <summary>
    ''' Handling the event with an empty body stops the grid from showing its default error dialog
    ''' when a cell value cannot be converted.
    ''' </summary>
    Private Sub grdMotivazioniProfilo_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdMotivazioniProfilo.DataError
    End Sub

#End Region


End Class
