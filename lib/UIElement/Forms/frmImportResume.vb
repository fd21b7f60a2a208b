' Load first adds one grid column per entry of ImportResumeDisplayColumns, each bound through
' DataPropertyName to the field of the same name in ImportResume's data, and only then calls
' Carica to bind that data. Carica runs again after each deletion so the grid shows what
' DeleteImport left. A deletion takes the current row, asks for confirmation, passes the row's
' IDColumn value as text to DeleteImport, then reloads.
Imports SharedUtils.Contracts

Namespace UIElement.Forms
    ''' <summary>
    ''' Lists the supplies an import has brought in (IImport.ImportResume), showing the columns
    ''' ImportResumeDisplayColumns names with their captions and widths, and deletes the selected
    ''' one through IImport.DeleteImport with the value of its IDColumn.
    ''' </summary>
    Partial Public Class frmImportResume

        Private ReadOnly _import As IImport

        Public Sub New(ByVal imp As IImport)
            InitializeComponent()
            _import = imp
        End Sub

        Private Sub frmImportResume_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            For Each c In _import.ImportResumeDisplayColumns
                grdImport.Columns.Add(New DataGridViewTextBoxColumn With {
                    .Name = c.Name, .DataPropertyName = c.Name, .HeaderText = c.DisplayName,
                    .Width = c.Width, .Visible = c.Visible})
            Next
            Carica()
        End Sub

        Friend Sub Carica()
            grdImport.DataSource = _import.ImportResume()
        End Sub

        Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
            If grdImport.CurrentRow Is Nothing Then
                MessageBox.Show("Selezionare una fornitura", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' The cast needs ImportResume to bind its rows as DataRowView, as a DataTable or
            ' DataView does.
            Dim riga = CType(grdImport.CurrentRow.DataBoundItem, DataRowView).Row
            If MessageBox.Show("Eliminare la fornitura selezionata e tutti i dati importati con essa?", "Conferma", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            Cursor = Cursors.WaitCursor
            ' The Finally puts the cursor back even when DeleteImport throws; the exception then
            ' propagates and Carica is skipped.
            Try
                _import.DeleteImport(riga(_import.IDColumn).ToString())
            Finally
                Cursor = Cursors.Default
            End Try
            Carica()
        End Sub
    End Class
End Namespace
