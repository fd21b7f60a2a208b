' Drives the search form that cross-matches management records against cadastral records and shows
' the matches in grdIncroci. On load the form applies the enterprise interface settings and
' initialises the filters and synchronisation detail. The search button validates the two numeric
' filters, hands every filter value to Catasto.RicercaIncrociGestionale, and fills the grid from
' the returned DataTable. It then renames, sizes and styles the grid's columns. Colour formatting
' runs after each search and again after every sort of the grid, so both paths share
' SettaPulsanteColoriIncroci.
Imports System.Linq
Imports Business

Partial Public Class frmEsploraIncrocio
    Inherits LeggiCatasto.LeggiCatastoForm

    ''' <summary>
    ''' Runs the three setup steps in this order when the base form raises Load, before any search
    ''' can be started from the button.
    ''' </summary>
    Private Sub frmEsploraIncrocio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SettaInterfacciaEnterprise()
        InizializzaFiltri()
        InizializzaDettaglioSincronizzazione()
    End Sub


    ''' <summary>
    ''' Puts every filter back to its starting state: text boxes are cleared and each combo is set
    ''' to its first entry. Setting SelectedIndex to 0 throws if a combo has no items, so the combos
    ''' must already be filled. Because Cerca sends the Text of most combos, a reset combo passes
    ''' its first entry's text to the search.
    ''' </summary>
    Sub SvuotaFiltri()
        Me.txtFiltroFoglio.Clear()
        Me.txtFiltroIndirizzoCatasto.Clear()
        Me.txtFiltroIndirizzoGestionale.Clear()
        Me.txtFiltroTolleranzaRendita.Clear()
        Me.txtFiltroNumero.Clear()
        Me.txtFiltroSezione.Clear()
        Me.txtFiltroSubalterno.Clear()
        Me.txtFiltroCategoriaGestionale.Clear()
        Me.txtFiltroCategoriaCatasto.Clear()
        Me.txtFiltroAnnoDataReg.Clear()
        Me.cmbFiltroIncrocio.SelectedIndex = 0
        Me.cmbFiltroIdentificativoVuoto.SelectedIndex = 0
        Me.cmbFiltroBancaDati.SelectedIndex = 0
        Me.cmbFiltroDiffCategoria.SelectedIndex = 0
        Me.cmbFiltroDiffCodFiscale.SelectedIndex = 0
        Me.cmbFiltroDiffDenominazione.SelectedIndex = 0
        Me.cmbFiltroDiffIndirizzo.SelectedIndex = 0
        Me.cmbFiltroDiffPossesso.SelectedIndex = 0
        Me.cmbFiltroDiffRendita.SelectedIndex = 0
        Me.cmbFiltroDocfa.SelectedIndex = 0
        Me.cmbFiltroUtenzeElettriche.SelectedIndex = 0
        Me.cmbFiltroPlanimetrie.SelectedIndex = 0
        Me.cmbFiltroAnagrafeResidenti.SelectedIndex = 0
        Me.cmbFiltroUtenzeGas.SelectedIndex = 0
        Me.cmbFiltroLocazioni.SelectedIndex = 0
        Me.cmbFiltroVersamentiICI.SelectedIndex = 0
        Me.cmbFiltroGestionaleTarsu.SelectedIndex = 0
        Me.cmbFiltroVersamentiTASI.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Only resets the filters and does not rerun the search, so the grid keeps the previous
    ''' results until the search button is clicked again.
    ''' </summary>
    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        SvuotaFiltri()
    End Sub

    ''' <summary>
    ''' Returns False and moves focus to the offending field when a numeric filter holds text that
    ''' is not a number. Empty fields pass, so only filled fields are checked. For example, "abc" in
    ''' either field stops the search with a message, while leaving both fields blank lets it
    ''' proceed.
    ''' </summary>
    Function ControllaFiltri() As Boolean
        ' The tolerance is trimmed before both the emptiness test and the number test, so a field
        ' holding only spaces counts as no filter.
        If (txtFiltroTolleranzaRendita.Text.Trim <> "") And isDouble(txtFiltroTolleranzaRendita.Text.Trim) = False Then
            MessageBox.Show("La tolleranza deve essere un numero valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroTolleranzaRendita.Focus()
            Return False
        End If

        ' Whitespace-only text skips the check, but non-blank text reaches isLong untrimmed,
        ' exactly as typed.
        If String.IsNullOrWhiteSpace(txtFiltroAnnoDataReg.Text) = False AndAlso isLong(txtFiltroAnnoDataReg.Text) = False Then
            MessageBox.Show("Inserire un anno di data registrazione valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroAnnoDataReg.Focus()
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Collects every filter from the form and asks the business layer for the matching rows, then
    ''' shows them together with a row count. Values are passed as raw text; the tolerance and year
    ''' are known to be numeric only when Cerca is reached through btnCerca_Click after
    ''' ControllaFiltri.
    ''' </summary>
    Sub Cerca()
        Dim l As DataTable

        ' The call is positional, so argument order matters. The incrocio, identificativo vuoto
        ' and banca dati combos are passed by SelectedIndex, while all other combos are passed by
        ' their displayed Text. Reordering the items of the first group, or relabelling the items
        ' of the second, therefore changes what the search receives.
        l = Catasto.RicercaIncrociGestionale(txtFiltroSezione.Text, txtFiltroFoglio.Text, txtFiltroNumero.Text, txtFiltroSubalterno.Text, txtFiltroIndirizzoGestionale.Text, txtFiltroIndirizzoCatasto.Text, cmbFiltroIncrocio.SelectedIndex, cmbFiltroIdentificativoVuoto.SelectedIndex, _
                                             cmbFiltroBancaDati.SelectedIndex, txtFiltroCategoriaGestionale.Text, txtFiltroCategoriaCatasto.Text, cmbFiltroDiffCategoria.Text, cmbFiltroDiffCodFiscale.Text, cmbFiltroDiffDenominazione.Text, cmbFiltroDiffIndirizzo.Text, _
                                             cmbFiltroDiffPossesso.Text, cmbFiltroDiffRendita.Text, txtFiltroTolleranzaRendita.Text, Me.cmbFiltroDocfa.Text, txtFiltroAnnoDataReg.Text, cmbFiltroPlanimetrie.Text, cmbFiltroUtenzeElettriche.Text, cmbFiltroAnagrafeResidenti.Text, cmbFiltroUtenzeGas.Text, cmbFiltroLocazioni.Text, cmbFiltroVersamentiICI.Text, cmbFiltroGestionaleTarsu.Text, cmbFiltroVersamentiTASI.Text)

        ' The column names carried by this DataTable are the ones SettaGrigliaIncroci later looks
        ' up by name.
        GrigliaRiempi(grdIncroci, l)
        ' The count is taken from the grid rows after filling, not from the table.
        lblNumeroIncroci.Text = grdIncroci.Rows.Count.ToString + " incroci visualizzati"

    End Sub


    ''' <summary>
    ''' Shows the loading indicator only after validation passes, then searches, formats the columns
    ''' and hides the indicator. SettaGrigliaIncroci must follow Cerca because it addresses columns
    ''' by name, and those columns exist only after the grid has been filled.
    ''' </summary>
    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        If ControllaFiltri() Then
            CaricamentoMostra()
            Cerca()
            SettaGrigliaIncroci()
            CaricamentoNascondi()
        End If
    End Sub

    ''' <summary>
    ''' Gives every result column a short header and a fixed width, and hides the import id. Each
    ''' Columns(name) lookup expects that exact column in the grid. A name missing from the returned
    ''' table yields Nothing, and the property assignment that follows then throws.
    ''' </summary>
    Sub SettaGrigliaIncroci()
        With grdIncroci
            .Columns("fIDImport").Visible = False
            .Columns("Sezione").HeaderText = "Sez"
            .Columns("Sezione").Width = 32

            .Columns("Foglio").HeaderText = "Fog."
            .Columns("Foglio").Width = 32

            .Columns("Numero").HeaderText = "Num."
            .Columns("Numero").Width = 32

            .Columns("Subalterno").HeaderText = "Sub."
            .Columns("Subalterno").Width = 32

            .Columns("IndirizzoGestionale").HeaderText = "Indirizz.Gest.ICI"
            .Columns("IndirizzoGestionale").Width = 178

            .Columns("IndirizzoCatasto").HeaderText = "Indirizz.Catasto"
            .Columns("IndirizzoCatasto").Width = 178

            .Columns("IndirizzoDifferente").HeaderText = "Ind.Diff"
            .Columns("IndirizzoDifferente").Width = 50

            .Columns("CategoriaGestionale").HeaderText = "Cat.Gest."
            .Columns("CategoriaGestionale").Width = 50

            .Columns("CategoriaCatasto").HeaderText = "Cat.Catas."
            .Columns("CategoriaCatasto").Width = 50

            .Columns("CategoriaDifferente").HeaderText = "Cat.Diff."
            .Columns("CategoriaDifferente").Width = 50

            .Columns("RendGest").HeaderText = "Rend.Gest."
            .Columns("RendGest").Width = 60
            ' Both rendita columns are right-aligned, while the Differente flag columns keep the
            ' default alignment.
            .Columns("RendGest").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

            .Columns("RendCat").HeaderText = "Rend.Catas."
            .Columns("RendCat").Width = 60
            .Columns("RendCat").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

            .Columns("RenditaDifferente").HeaderText = "Rend.Diff."
            .Columns("RenditaDifferente").Width = 55

            .Columns("Gestionale").HeaderText = "Gest.ICI"
            .Columns("Gestionale").Width = 60

            .Columns("Catasto").HeaderText = "Catasto"
            .Columns("Catasto").Width = 50

            .Columns("CFPIVADifferente").HeaderText = "CFPIVA.Diff"
            .Columns("CFPIVADifferente").Width = 65

            .Columns("PercPossessoDifferente").HeaderText = "Poss%.Diff"
            .Columns("PercPossessoDifferente").Width = 65

            .Columns("DenominazioneDifferente").HeaderText = "Denom.Diff"
            .Columns("DenominazioneDifferente").Width = 65

            .Columns("IncrociaDocfa").Width = 40
            .Columns("IncrociaDocfa").HeaderText = "Docfa"
            ' Each cross-check column gets its own new 7-point bold Verdana font and centred text;
            ' the same styling is repeated for the other Incrocia columns below.
            .Columns("IncrociaDocfa").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaPlanimetrie").Width = 40
            .Columns("IncrociaPlanimetrie").HeaderText = "Planim"
            .Columns("IncrociaPlanimetrie").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaPlanimetrie").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaUtenzeElettriche").Width = 42
            .Columns("IncrociaUtenzeElettriche").HeaderText = "Utenze El."
            .Columns("IncrociaUtenzeElettriche").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaUtenzeElettriche").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaUtenzeGas").Width = 42
            .Columns("IncrociaUtenzeGas").HeaderText = "Utenze GAS"
            .Columns("IncrociaUtenzeGas").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaUtenzeGas").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaAnagrafe").Width = 40
            .Columns("IncrociaAnagrafe").HeaderText = "Anagr."
            .Columns("IncrociaAnagrafe").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaAnagrafe").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaLocazioni").Width = 40
            .Columns("IncrociaLocazioni").HeaderText = "Locaz."
            .Columns("IncrociaLocazioni").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaLocazioni").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' The payment, TARSU and main residence columns are visible only when the current
            ' product configuration has CatastoEnterprise set. Their width, header and style are
            ' set either way.
            .Columns("IncrociaVersamentiICI").Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
            .Columns("IncrociaVersamentiICI").Width = 50
            .Columns("IncrociaVersamentiICI").HeaderText = "Vers.ICI"
            .Columns("IncrociaVersamentiICI").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaVersamentiICI").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaVersamentiTASI").Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
            .Columns("IncrociaVersamentiTASI").Width = 50
            .Columns("IncrociaVersamentiTASI").HeaderText = "Vers.TASI"
            .Columns("IncrociaVersamentiTASI").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaVersamentiTASI").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaTarsu").Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
            .Columns("IncrociaTarsu").Width = 55
            .Columns("IncrociaTarsu").HeaderText = "Ge.TARSU"
            .Columns("IncrociaTarsu").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("IncrociaTarsu").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            .Columns("AbitazionePrincipale").Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
            .Columns("AbitazionePrincipale").Width = 55
            .Columns("AbitazionePrincipale").HeaderText = "Abit.Princ."
            .Columns("AbitazionePrincipale").DefaultCellStyle.Font = New Drawing.Font("Verdana", 7.0!, Drawing.FontStyle.Bold)
            .Columns("AbitazionePrincipale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        End With
        ' Colour formatting runs last, after every column setting, and grdIncroci_Sorted repeats
        ' the same call.
        SettaPulsanteColoriIncroci(grdIncroci)

    End Sub

    ''' <summary>
    ''' Applica la formattazione per visualizzare i colori degli incroci
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdIncroci_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIncroci.Sorted
        ' The handler is attached only to grdIncroci, so sender is that grid and the cast
        ' succeeds. Colours are reapplied after each sort with the same call that ends
        ' SettaGrigliaIncroci.
        SettaPulsanteColoriIncroci(CType(sender, DataGridView))

    End Sub


End Class
