''' <summary>
''' A lookup dialog for choosing a municipality: typing a name or picking a province reruns the
''' search and refills the grid, and the chosen row's ISTAT code and name are copied into public
''' fields before the dialog closes with OK. Provinces are loaded once in the constructor. A
''' selection can be made with the button, a double-click or Enter. A caller may set
''' ControlloAttivo, which must be a TextBox because it is cast to one, so that activation returns
''' focus to it with the caret at the end.
''' </summary>
Public Class frmComuni
    Inherits GallarexForm

    Private ComuneManager As New Comune
    Public IstatComuneSelezionato As String
    Public NomeComuneSelezionato As String
    Public ControlloAttivo As Control

#Region " Procedure "

    Private Sub CaricaProvince()
        ComboRiempi(cmbProvincia, ComuneManager.ListaProvince, "provincia", "sigla", True, False)
    End Sub


    Private Sub Cerca()
        ' Headers and widths are reapplied after every rebind, and the code assumes at least four
        ' columns in the order code, name, province, CAP.
        dgvComuni.DataSource = ComuneManager.Ricerca(txtNomeComune.Text.Trim, ComboOttieniValore(cmbProvincia))

        With dgvComuni
            With .Columns(0)
                .HeaderText = "Codice ISTAT"
                .Width = 97
            End With

            With .Columns(1)
                .HeaderText = "Comune"
                .Width = 200
            End With

            With .Columns(2)
                .HeaderText = "Provincia"
                .Width = 70
            End With

            With .Columns(3)
                .HeaderText = "Cap"
                .Width = 80
            End With
        End With
    End Sub

    Public Sub SelezionaComune()
        ' The first selected row supplies the code from column 0 and the name from column 1;
        ' setting DialogResult closes a modally shown form.
        IstatComuneSelezionato = dgvComuni.SelectedRows(0).Cells(0).Value.ToString
        NomeComuneSelezionato = dgvComuni.SelectedRows(0).Cells(1).Value.ToString
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#End Region

#Region " Eventi "

    Private Sub btnSeleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleziona.Click
        ' The guard matters because SelectedRows(0) would throw with no selection.
        If dgvComuni.SelectedRows.Count > 0 Then SelezionaComune()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtNomeComune_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomeComune.TextChanged
        Cerca()
    End Sub

    Private Sub dgvComuni_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvComuni.CellDoubleClick
        ' RowIndex is -1 for the header row, so double-clicking a header selects nothing.
        If e.RowIndex > -1 Then SelezionaComune()
    End Sub

    Private Sub frmComuni_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If ControlloAttivo IsNot Nothing Then
            ControlloAttivo.Focus()
            CType(ControlloAttivo, TextBox).SelectionStart = CType(ControlloAttivo, TextBox).Text.Length
            CType(ControlloAttivo, TextBox).SelectionLength = 0
            CType(ControlloAttivo, TextBox).ScrollToCaret()
        End If
    End Sub

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        CaricaProvince()
    End Sub

    Private Sub frmComuni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, cmbProvincia.KeyDown, txtNomeComune.KeyDown, dgvComuni.KeyDown
        ' Enter is handled for the form and all three controls, but only acts when a row is
        ' selected.
        If e.KeyCode = Keys.Enter And dgvComuni.SelectedRows.Count > 0 Then
            SelezionaComune()
        End If
    End Sub

    Private Sub cmbProvincia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvincia.SelectedIndexChanged
        Cerca()
    End Sub

    Private Sub frmComuni_Load(sender As Object, e As EventArgs) Handles Me.Load

        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

    End Sub

#End Region

End Class
