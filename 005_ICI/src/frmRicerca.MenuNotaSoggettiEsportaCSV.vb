' Sends actions about a selected subject to another product and opens a CSV export of the land
' grid. The context menu's Tag carries the grid row the menu was opened on. The clicked item
' decides the command, and that row's cells fill its parameters. The action then goes out with the
' current username and password. Any failure while building or sending the action closes the menu
' and appears as a warning.
Imports LicenseManager

Partial Public Class frmRicerca
    Inherits ICI.ICIForm

    Private Sub ctxMenuNotaSoggetti_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuNotaSoggetti.ItemClicked
        Try
            Dim azione As New ProductLink.Azione
            Select Case e.ClickedItem.Name

                Case btnNotaSoggettiGALLAREXRicercaIncrociata.Name
                    azione.Comando = "RicercaIncrociata_CF"
                    ' The Cells lookup on Tag is late-bound, so if Tag holds no row or a cell
                    ' value is Nothing, an exception is raised and handled by the Catch block.
                    azione.Parametri.Add(ctxMenuNotaSoggetti.Tag.Cells("CodiceFiscale").Value.ToString)
                Case btnNotaSoggettiGALLAREXCruscottoAccertamento.Name
                    azione.Comando = "Accertamento"

                    ' The parameters are positional: "3", the tax code, an empty string, the name,
                    ' and then ten empty strings, for fourteen entries in all.
                    azione.Parametri.Add("3")
                    azione.Parametri.Add(ctxMenuNotaSoggetti.Tag.Cells("CodiceFiscale").Value.ToString)
                    azione.Parametri.Add("")
                    azione.Parametri.Add(ctxMenuNotaSoggetti.Tag.Cells("Denominazione").Value.ToString)
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
            End Select

            ProductLink.SendAction(ProductInfo.ProductType.Sogei, azione, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ' The menu is hidden first so it does not stay open while the modal warning waits.
            ctxMenuNotaSoggetti.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub btnEsportaCSVTerreni_Click(sender As Object, e As EventArgs) Handles btnEsportaCSVTerreni.Click
        Using FMR As New ICI.frmExportCSVTerreni
            ' DirectCast requires the grid's DataSource to be a DataTable; a DataView or
            ' BindingSource would throw here, and this handler does not catch it.
            FMR.DatiExport = DirectCast(Me.grdTerreni.DataSource, System.Data.DataTable)
            FMR.ShowDialog()
        End Using
    End Sub
End Class
