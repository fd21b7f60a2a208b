' Searches and displays TARSU management data, here the holder ("intestatario") search: it
' validates the filters, queries TARSUGestionale and fills a result grid. On load, the form shows
' whether TARSUGestionale reports its data as synchronised. The search button runs a fixed
' sequence: validate the birth-date filter, show the loading indicator, fill the grid through
' IntestatarioCerca, apply IntestatarioSettaGrglia, then hide the indicator. Every filter value is
' read straight from the form controls, so nothing is cached between searches.
Imports System.Data.OleDb
Imports Materiale
Partial Public Class frmEsploraGestionaleTarsu
    Inherits TaresForm

    ''' <summary>
    ''' Declaring the controls WithEvents lets event handlers bind to them through Handles clauses,
    ''' as btnRICerca_Click does for its button.
    ''' </summary>
    Friend WithEvents txtRDFiltroSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtRDFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtRDFiltroSupA As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabRIDatiMetrici As System.Windows.Forms.TabPage
    Friend WithEvents tabRICatasto As System.Windows.Forms.TabPage
    Friend WithEvents tabRIDocfa As System.Windows.Forms.TabPage
    Friend WithEvents grdRIDatiMetrici As System.Windows.Forms.DataGridView
    Friend WithEvents grdRICatasto As System.Windows.Forms.DataGridView
    Friend WithEvents grdRIDocfa As System.Windows.Forms.DataGridView
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tabRDDatiMetrici As System.Windows.Forms.TabPage
    Friend WithEvents grdRDDatiMetrici As System.Windows.Forms.DataGridView
    Friend WithEvents tabRDCatasto As System.Windows.Forms.TabPage
    Friend WithEvents grdRDCatasto As System.Windows.Forms.DataGridView
    Friend WithEvents tabRDDocfa As System.Windows.Forms.TabPage
    Friend WithEvents grdRDDocfa As System.Windows.Forms.DataGridView
    Friend WithEvents lblSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnRIApriLeggiTarsu As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnRIApriLeggiCatasto As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents btnRIApriLeggiDocfa As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents btnRDApriLeggiTarsu As System.Windows.Forms.Button
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents btnRDApriLeggiCatasto As System.Windows.Forms.Button
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents btnRDApriLeggiDocfa As System.Windows.Forms.Button
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents ctxMenuSoggetti As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitmSoggettiApriRicercaIncrociataGepraCF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsitmSoggettiApriRicercaIncrociataGepraPIVA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenuImmobiliSoggetti As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitmImmobiliSoggettiApriRicercaIncrociataGepraCF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsitmImmobiliSoggettiApriRicercaIncrociataGepraPIVA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbRDIncrocioDocfa As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRDIncrocioCatasto As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRDIncrocioDatiMerici As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRIIncrocioDocfa As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRIIncrocioCatasto As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRIIncrocioDatiMetrici As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label

#Region "Controlli ed inizializzazioni"

    ''' <summary>
    ''' Reads TARSUGestionale.DatiSincronizzati once, when the form loads, and shows exactly one of
    ''' the two status labels. Nothing shown here refreshes the labels later, so they reflect the
    ''' state at load time.
    ''' </summary>
    Private Sub frmEsploraGestionaleTarsu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If TARSUGestionale.DatiSincronizzati Then
            Me.lblNonSincronizzato.Visible = False
            Me.lblSincronizzato.Visible = True
        Else
            Me.lblNonSincronizzato.Visible = True
            Me.lblSincronizzato.Visible = False
        End If

    End Sub

#End Region


#Region "Intestatario"
    ''' <summary>
    ''' A blank birth-date box means no birth-date filter, so the check passes. Non-blank text must
    ''' be a full date by Fn.IsDate. For example, "abc" shows the warning, moves focus to the box
    ''' and returns False. Because And is used rather than AndAlso, Fn.IsDate is still called on
    ''' blank text.
    ''' </summary>
    Public Function IntestatarioValidaDatiRicerca() As Boolean
        If Not Fn.IsDate(txtRIFiltroDataNascita.Text, Fn.FormatoData.Completo) And (txtRIFiltroDataNascita.Text.Trim <> "") Then
            MessageBox.Show("Filtro data nascita non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtRIFiltroDataNascita.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub btnRICerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRICerca.Click
        Try
            ' Validation runs before CaricamentoMostra, so invalid input never shows the loading
            ' indicator and needs no cleanup.
            If Not IntestatarioValidaDatiRicerca() Then Return

            CaricamentoMostra()

            IntestatarioCerca()
            ' Runs after IntestatarioCerca, so it works on a grid that has already been filled
            ' with the new results.
            IntestatarioSettaGrglia()

            CaricamentoNascondi()

        Catch ex As Exception

            ' Any exception from search, grid fill or loading display is reported here and not
            ' rethrown. The loading indicator is hidden; the other steps after the failing one are skipped.
            CaricamentoNascondi()
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the current text of every filter control to TARSUGestionale.IntestarioRicerca. The
    ''' person type is passed as the combo's SelectedIndex, which is -1 when nothing is selected.
    ''' The three crossing combos are passed by their displayed Text.
    ''' </summary>
    Public Sub IntestatarioCerca()
        Dim DatiRicerca As DataTable
        DatiRicerca = TARSUGestionale.IntestarioRicerca(txtRIFiltroCodFiscale.Text, txtRIFiltroPIVA.Text, txtRIFiltroDenominazione.Text, txtRIFiltroNome.Text, cmbRIFiltroTipoPersona.SelectedIndex, txtRIFiltroDataNascita.Text, txtRIFiltroComuneNascita.Text, txtRIFiltroIndirizzoResidenza.Text, txtRIFiltroComuneResidenza.Text, cmbRIIncrocioCatasto.Text, cmbRIIncrocioDocfa.Text, cmbRIIncrocioDatiMetrici.Text)
        Fn.GrigliaRiempi(grdRIIntestatari, DatiRicerca)
        ' The count comes from the grid after it is filled, not from the DataTable. For example,
        ' 12 grid rows gives "12 elementi visualizzati".
        lblRINumeroRisultati.Text = grdRIIntestatari.Rows.Count.ToString & " elementi visualizzati"

    End Sub

#End Region

End Class
