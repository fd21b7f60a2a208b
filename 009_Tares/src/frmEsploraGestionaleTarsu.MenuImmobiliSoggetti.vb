' Forwards a cross-search request to the Gestionale product, keyed by the clicked subject's tax
' code or VAT number, using the current user's credentials.
Imports Materialized.CustomLinq
Imports Materialized
Imports System.Data.SqlClient
Partial Public Class frmEsploraGestionaleTarsu
    Inherits TaresForm

    Private Sub ctxMenuImmobiliSoggetti_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuImmobiliSoggetti.ItemClicked
        Try
            Dim Azione As New LicenseManager.ProductLink.Azione

            ' Both items send the same command and differ only in which cell is read; the menu's
            ' Tag is used late-bound and must hold a row exposing those cells, or the exception
            ' goes to the Catch.
            Select Case e.ClickedItem.Name
                Case tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF.Name
                    Azione.Comando = "RicercaIncrociata_CF"
                    Azione.Parametri.Add(ctxMenuImmobiliSoggetti.Tag.Cells("CodiceFiscale").Value.ToString)
                Case tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA.Name
                    Azione.Comando = "RicercaIncrociata_CF"
                    Azione.Parametri.Add(ctxMenuImmobiliSoggetti.Tag.Cells("PartitaIVA").Value.ToString)
            End Select

            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Gestionale, Azione, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ' Closes the menu before the error message is shown.
            ctxMenuImmobiliSoggetti.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

End Class
