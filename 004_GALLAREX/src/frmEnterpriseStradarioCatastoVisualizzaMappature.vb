' Shows the cadastral mappings linked to one street and lets the user delete one. The caller sets
' the three public fields before showing the form. On load, the labels are filled and
' CaricaMappature binds the grid to the rows returned for IDStrada, formats it and shows the row
' count. A delete goes through the same Stradario instance and then reloads.
Imports GALLAREX.Utility.NET
Imports GALLAREX.Utility.Data
Imports GALLAREX.Utility.NET.Framework
Imports GALLAREX.Utility.NET.Framework.Log

Imports GALLAREX.DataExporter
Imports GALLAREX.ImportExport

Imports GALLAREX.Model.Enterprise
Imports GALLAREX.Controller.Enterprise

Imports GALLAREX.UIElement

Imports GALLAREX.Model.Ato
Imports GALLAREX.Model
Imports LicenseManager.License

Public Class frmEnterpriseStradarioCatastoVisualizzaMappature
    Inherits GALLAREX.GallarexForm

    ''' <summary>
    ''' Must be assigned before the form loads, since Load reads these values and the street code
    ''' drives the lookup.
    ''' </summary>
    Public IDStrada As String
    Public Specifica As String
    Public Denominazione As String
    Private mystr As New GALLAREX.Model.Enterprise.BancheDati.Stradario

    Private Sub frmEnterpriseStradarioVisualizzaMappature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSpecifica.Text = Specifica
        lblDenominazione.Text = Denominazione
        CaricaMappature()
    End Sub

    Public Sub CaricaMappature()
        grdCatastoStradario.DataSource = mystr.CatastoSisterCercaMappature(IDStrada)
        SettaGriglia()
        lblCatastoNumeroElementi.Text = grdCatastoStradario.Rows.Count.ToString

    End Sub

    ''' <summary>
    ''' Needs the bound data to expose columns with exactly these names, and runs after every rebind
    ''' in CaricaMappature.
    ''' </summary>
    Public Sub SettaGriglia()
        With Me.grdCatastoStradario
            .Columns("IDStrada").HeaderText = "Cod.Strada"
            .Columns("IDStrada").Width = 120
            .Columns("Specifica").HeaderText = "Specifica"
            .Columns("Specifica").Width = 150
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 240
            .Columns("Sugg_Sez").HeaderText = "Sez."
            .Columns("Sugg_Sez").Width = 83
            .Columns("Sugg_Fog").HeaderText = "Fog."
            .Columns("Sugg_Fog").Width = 84
            .Columns("Sugg_Num").HeaderText = "Num."
            .Columns("Sugg_Num").Width = 83
        End With

    End Sub

    Private Sub btnEliminaMappatura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaMappatura.Click
        If grdCatastoStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' Only an explicit No cancels the delete, since the question offers just Yes and No.
        If MessageBox.Show("Eliminare la mappatura con la strada selezionata?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        ' Only the first selected row is used, and its IDStrada cell value identifies the mapping
        ' to delete.
        mystr.CatastoSisterEliminaMappatura(grdCatastoStradario.SelectedRows(0).Cells("IDStrada").Value.ToString)
        ' Reloads so that the grid and the element count reflect the deletion.
        CaricaMappature()
    End Sub

End Class
