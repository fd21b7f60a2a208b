' Wires the context menus and links on the cross-search form's Bonifici, ENC, Catasto and Redditi
' grids to follow-up actions. Each grid's context menu Opening handler hit-tests the mouse
' position against its grid and cancels the menu outside a data cell. Otherwise it stores the row
' under the cursor in the menu's Tag, and the item handlers then read cells from that Tag, so they
' depend on Opening having run first. An action either opens another search form modally with a
' tax code filter pre-filled, or sends a ProductLink command to another product with the current
' Sicurezza credentials. Several actions stop early when ShowSubscriptionNotAvailableFunction
' returns True, and errors are shown in a warning box.
Imports GALLAREX.ModuloCommon
Imports LicenseManager

Partial Public Class frmRicercaIncrociata
    Inherits GallarexForm

#Region "Proprietà"


#End Region

#Region "Bonifici"
    Private Sub ctxBonificiSoggetto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxBonificiSoggetto.ItemClicked
        ' The subscription check runs before the Try, so anything it throws is not turned into the
        ' warning box below.
        If LicenseManager.License.ShowSubscriptionNotAvailableFunction(LimitaFunzionalitaSubscription) = True Then Exit Sub

        Try

            If e.ClickedItem.Name = tlsmnuRicercaBonificiCF.Name Then
                ' If no column matches, the Integer keeps its default 0 and the filter text goes
                ' to the beneficiary field.
                Dim CountMatchCodFisc As Integer
                Dim frmBon As New frmBonificiBancariRicerca
                ' The right-clicked row stored in the Tag is compared. Cases
                ' are tried in order, so a code present in several columns goes to the beneficiary
                ' filter first.
                Select Case txtRCFFiltroCodiceFiscalePIVA.Text.Trim.ToUpper
                    ' Only the filter text is trimmed, while both sides are uppercased. A filter "
                    ' abc " becomes "ABC" and matches a cell "abc", but not a cell "ABC " that has
                    ' a trailing space.
                    Case Is = Convert.ToString(ctxBonificiSoggetto.Tag.Cells("Codice Beneficiario").Value).ToUpper
                        CountMatchCodFisc = 0
                    Case Is = Convert.ToString(ctxBonificiSoggetto.Tag.Cells("Cod Fisc Ordinante").Value).ToUpper
                        CountMatchCodFisc = 1
                    Case Is = Convert.ToString(ctxBonificiSoggetto.Tag.Cells("Cod Fisc Amministratore").Value).ToUpper
                        CountMatchCodFisc = 2
                End Select

                Select Case CountMatchCodFisc
                    Case 0
                        ' The untrimmed original text is copied, not the normalised value used for
                        ' matching.
                        frmBon.txtFiltroCodiceFiscaleBeneficiario.Text = txtRCFFiltroCodiceFiscalePIVA.Text
                    Case 1
                        frmBon.txtFiltroCodiceFiscaleOrdinante.Text = txtRCFFiltroCodiceFiscalePIVA.Text
                    Case 2
                        frmBon.txtFiltroCodiceFiscaleAmministratore.Text = txtRCFFiltroCodiceFiscalePIVA.Text
                End Select
                frmBon.ShowDialog()
            End If
        Catch ex As Exception
            ' The menu is hidden first so it does not stay open behind the message box.
            ctxBonificiSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub ctxBonificiSoggetto_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxBonificiSoggetto.Opening
        Dim pt As Point
        ' Control.MousePosition is in screen coordinates, so it is converted to grid client
        ' coordinates before the hit test.
        pt = grdBonifici.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdBonifici.HitTest(pt.X, pt.Y)
        ' A -1 index means a header or the empty area below the rows, and no row can be stored for
        ' those.
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ' The whole DataGridViewRow is kept, and the item handlers read its named cells through
        ' late binding on Tag.
        ctxBonificiSoggetto.Tag = grdBonifici.Rows(hti.RowIndex)
    End Sub

#End Region

#Region "ENC"

    Private Sub pbxEnc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbxEnc.Click
        ApriEnc()
    End Sub

    Private Sub lnkEnc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkEnc.Click
        ApriEnc()
    End Sub

    ''' <summary>
    ''' Shared by the picture box and the link. It opens the ENC product with a bare "Apri" command
    ''' and no parameters.
    ''' </summary>
    Public Sub ApriEnc()
        Try

            If LicenseManager.License.ShowSubscriptionNotAvailableFunction(LimitaFunzionalitaSubscription) = True Then Exit Sub

            Dim az As New ProductLink.Azione
            az.Comando = "Apri"
            ProductLink.SendAction(ProductInfo.ProductType.Enc, az, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub ctxEncSoggetto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxEncSoggetto.ItemClicked
        If LicenseManager.License.ShowSubscriptionNotAvailableFunction(LimitaFunzionalitaSubscription) = True Then Exit Sub

        Try
            Dim az As New ProductLink.Azione

            ' Only this menu item sets the command and adds the row's CodiceFiscale as its single
            ' parameter.
            If e.ClickedItem.Name = tlsmnuRicercaSoggettoENCCF.Name Then
                az.Comando = "EsploraDati_CF"
                ' If the cell value is Nothing, ToString throws, and the Catch below reports it.
                az.Parametri.Add(ctxEncSoggetto.Tag.Cells("CodiceFiscale").Value.ToString)

            End If
            ProductLink.SendAction(ProductInfo.ProductType.Enc, az, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ctxEncSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub ctxEncSoggetto_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxEncSoggetto.Opening
        Dim pt As Point
        pt = grdENC.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdENC.HitTest(pt.X, pt.Y)
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ctxEncSoggetto.Tag = grdENC.Rows(hti.RowIndex)
    End Sub


#End Region

#Region "Catasto"


    Private Sub ctxCatastoSoggetto_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxCatastoSoggetto.Opening
        Dim pt As Point
        pt = grdCatasto.PointToClient(Control.MousePosition)
        Dim hti As DataGridView.HitTestInfo = grdCatasto.HitTest(pt.X, pt.Y)
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
        ctxCatastoSoggetto.Tag = grdCatasto.Rows(hti.RowIndex)
    End Sub

    Private Sub StampaVisuraCatastaleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampaVisuraCatastaleToolStripMenuItem.Click
        Try
            ' Builds a PDF from the row's import id and property identifier. The returned path
            ' goes to Process.Start, which opens it with the shell's associated application.
            Process.Start(New AccertaTu.Data.Catasto.PrintVisuraCatastale().GetPdfTempFile(ctxCatastoSoggetto.Tag.Cells("fIDImport").Value.ToString(), ctxCatastoSoggetto.Tag.Cells("IdentificativoImmobile").Value.ToString()))
        Catch ex As Exception
            ctxCatastoSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub tlsmnuRicercaSoggettoCatastoCF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsmnuRicercaSoggettoCatastoCF.Click
        If LicenseManager.License.ShowSubscriptionNotAvailableFunction(LimitaFunzionalitaSubscription) = True Then Exit Sub

        Try
            Dim az As New ProductLink.Azione
            az.Comando = "EsploraDati_CF"
            ' Same command as the ENC menu, but the target is the Catasto product and the tax code
            ' comes from the catasto row.
            az.Parametri.Add(ctxCatastoSoggetto.Tag.Cells("CodiceFiscale").Value.ToString)
            ProductLink.SendAction(ProductInfo.ProductType.Catasto, az, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ctxCatastoSoggetto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
#End Region

#Region "Redditi"

    Private Sub grdRedditi_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdRedditi.CellClick
        ' Clicks on the header row (RowIndex -1) or on a grid without a "Visualizza" column do
        ' nothing.
        If grdRedditi.Columns("Visualizza") Is Nothing Or e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex = grdRedditi.Columns("Visualizza").Index Then
            Dim ricercaAnaliticaRedditi As New frmEnterpriseDichiarazioniRedditiAnaliticheRicerca
            ricercaAnaliticaRedditi.CodFisSoggetto = txtRCFFiltroCodiceFiscalePIVA.Text
            ' The model is read from the first selected row rather than from e.RowIndex.
            ricercaAnaliticaRedditi.ModelloSoggetto = grdRedditi.SelectedRows(0).Cells(grdRedditi.Columns("Modello").Index).Value.ToString()

            ricercaAnaliticaRedditi.ShowDialog()
            ' Runs only after the modal dialog returns, and closes this form as well.
            Me.Close()

        End If

    End Sub

#End Region


End Class
