''' <summary>
''' Shows a statistic on how activity hours are distributed as a Crystal report, filtered by
''' assignment date range, responsible user and sector. On load it fills the user and sector lists
''' and a year list, and sets the date range to the current month. Picking both a year and a month
''' rewrites the two date boxes. Typing in a date box clears the year and month choices, and the
''' eventoIndesiderato flag keeps the first action from setting off the second. The view button
''' checks the dates before the report is built.
''' </summary>
Public Class frmStatisticheDistribuzioneOraAttivitaIstogramma

    Public Function ControllaDati() As Boolean

        ' Empty date boxes are accepted; only text that has been entered must pass ValidaData.
        If txtDataAssegnazioneDal.Text <> "" And Not ValidaData(txtDataAssegnazioneDal.Text) Then
            MessageBox.Show("La data di assegnazione Dal non è valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazioneDal.Focus()
            Return False
        ElseIf txtDataAssegnazioneAl.Text <> "" And Not ValidaData(txtDataAssegnazioneAl.Text) Then
            MessageBox.Show("La data di assegnazione Al non è valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazioneAl.Focus()
            Return False
        End If

        Return True

    End Function

    Public Sub VisualizaReport()

        Dim SR As New StatisticheRicerca

        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' With no responsible user selected, the all-users report layout is used; otherwise the
        ' single-user layout is used.
        If ComboOttieniValore(cmbFiltroResponsabile) = "" Then
            report = New rptDistribuzioneOraAttivitaIstogramma
        Else
            report = New rptDistribuzioneOraAttivitaIstogrammaSingolo
        End If


        ' Filter values are passed as the raw text of the boxes and the selected combo values.
        report.SetDataSource(SR.DistribuzioneOraAttivita _
            (ComboOttieniValore(cmbFiltroResponsabile), _
            txtDataAssegnazioneDal.Text, _
             txtDataAssegnazioneAl.Text, _
             ComboOttieniValore(cmbFiltroSettore) _
            ))

        Dim filtri As String = "Comune di: " & LicenseManager.License.CurrentSerialInfo.Comune
        Dim separatore As String = " - "

        ' With both dates set, the caption reads "Comune di: X", a spaced "Data assegnazione",
        ' then " dal:A al:B".
        If txtDataAssegnazioneAl.Text <> "" Or txtDataAssegnazioneDal.Text <> "" Then filtri &= "         Data assegnazione "
        If txtDataAssegnazioneDal.Text <> "" Then filtri &= " dal:" & txtDataAssegnazioneDal.Text
        If txtDataAssegnazioneAl.Text <> "" Then filtri &= " al:" & txtDataAssegnazioneAl.Text

        If ComboOttieniValore(cmbFiltroResponsabile) <> "" Then
            ' filtri always starts with the Comune text, so the separator is always added before
            ' the user name.
            If filtri <> "" Then filtri &= separatore
            filtri &= "Utente: " & cmbFiltroResponsabile.Text
        End If

        report.SetParameterValue("filtri", filtri)

        ' The old report is disposed only after the viewer points to the new one, and never when
        ' it is the same object.
        Dim precedente As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(crvVisualizzatore.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)

        crvVisualizzatore.ReportSource = report

        If precedente IsNot Nothing AndAlso precedente IsNot report Then
            precedente.Dispose()
        End If

        Log.Registra("Visualizzate statistiche di distribuzione dei carichi di lavoro", "", "")

    End Sub

    Public Sub CaricaCombo()

        Dim oUtente As New Utente()
        Dim oSettore As New Settori()

        ComboRiempi(cmbFiltroResponsabile, oUtente.OttieniLista(), "descrizione", "idutente", True, True)
        ComboRiempi(cmbFiltroSettore, oSettore.Ricerca(""), "descrizione", "idsettore", True, True)

    End Sub


    Public Sub InizializzaAnno()

        cmbAnno.Items.Add("")
        Dim i As Int32

        ' For current year Y this adds Y-2 through Y+3, six years, after the blank entry at index
        ' 0.
        For i = Date.Now.Year - 2 To Date.Now.Year - 2 + 5
            cmbAnno.Items.Add(i)
        Next

    End Sub

    Private Sub btnVisualizza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizza.Click
        If ControllaDati() Then
            VisualizaReport()
        End If
    End Sub

    Public Sub InizializzaDate()

        ' Subtracting Day-1 days gives the first of the month; on the 17th it subtracts 16.
        txtDataAssegnazioneDal.Text = Date.Now.AddDays(-(DateTime.Now.Day - 1)).ToShortDateString
        ' Adding DaysInMonth minus Day gives the last day; on the 17th of a 30-day month it adds
        ' 13, giving the 30th.
        txtDataAssegnazioneAl.Text = Date.Now.AddDays(DateTime.DaysInMonth(Date.Now.Year, Date.Now.Month) - (DateTime.Now.Day)).ToShortDateString

    End Sub

    Private Sub frmStatisticheDistribuzioneOraAttivitaIstogramma_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaCombo()
        InizializzaAnno()
        InizializzaDate()
    End Sub

    ''' <summary>
    ''' True while the combo handler writes the dates, so the TextChanged handlers leave the combos
    ''' alone.
    ''' </summary>
    Dim eventoIndesiderato As Boolean = False

    Public Sub txtDataAssegnazioneAl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataAssegnazioneAl.TextChanged
        If Not eventoIndesiderato Then
            ' Setting index 0 raises the combo handler, which does not rewrite the dates because
            ' neither index is above 0.
            cmbAnno.SelectedIndex = 0
            cmbMese.SelectedIndex = 0
        End If
    End Sub

    Public Sub txtDataAssegnazioneDal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataAssegnazioneDal.TextChanged
        If Not eventoIndesiderato Then
            cmbAnno.SelectedIndex = 0
            cmbMese.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbMese_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMese.SelectedIndexChanged, cmbAnno.SelectedIndexChanged
        eventoIndesiderato = True
        If cmbAnno.SelectedIndex > 0 And cmbMese.SelectedIndex > 0 Then
            ' The month's list position is used as its number, zero-padded and in day/month/year
            ' order; index 3 gives "01/03/" plus the year.
            txtDataAssegnazioneDal.Text = "01/" & IIf(cmbMese.SelectedIndex < 10, "0", "") & cmbMese.SelectedIndex.ToString & "/" & cmbAnno.Text
            ' The year text is converted to a number for DaysInMonth; index 2 in a leap year gives
            ' "29/02/" plus the year.
            txtDataAssegnazioneAl.Text = DateTime.DaysInMonth(cmbAnno.Text, cmbMese.SelectedIndex).ToString & "/" & IIf(cmbMese.SelectedIndex < 10, "0", "") & cmbMese.SelectedIndex.ToString & "/" & cmbAnno.Text
        End If
        eventoIndesiderato = False
    End Sub

End Class
