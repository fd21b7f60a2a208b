' Shows a pie-chart report of user activity, optionally filtered by an assignment date range and a
' sector. On load, the form fills the year list with a blank entry and six years, pre-fills the
' dates with the current month, and loads the sector combo. Choosing both a year and a month
' writes that month's first and last day into the date boxes. Typing in a date box clears both
' combos, unless the eventoIndesiderato flag is set. The view button validates the dates, binds
' the query result to the report, and swaps the report into the viewer.
Imports Utils
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmStatisticheAttivitaUtentiTorta

    Private eventoIndesiderato As Boolean = False

    Public Function ControllaDati() As Boolean

        'Data Assegnazione Dal
        If txtDataAssegnazioneDal.Text <> "" And Fn.ValidaData(txtDataAssegnazioneDal.Text) = False Then
            MessageBox.Show("La data di assegnazione Dal non è valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazioneDal.Focus()
            Return False
        End If

        'Data Assegnazione Al
        If txtDataAssegnazioneAl.Text <> "" And Fn.ValidaData(txtDataAssegnazioneAl.Text) = False Then
            MessageBox.Show("La data di assegnazione Al non è valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAssegnazioneAl.Focus()
            Return False
        End If

        Return True

    End Function

    Public Sub VisualizzaReport()

        Dim dati As New StatisticheRicerca()
        Dim rpt As New rptAttivitaUtentiTorta()

        rpt.SetDataSource(dati.AttivitaUtenti(txtDataAssegnazioneDal.Text, txtDataAssegnazioneAl.Text, Fn.ComboOttieniValore(cmbFiltroSettore)))
        Dim comune As String = "Comune di: " & LicenseManager.License.CurrentSerialInfo.Comune

        ' Builds the "filtri" header: with only Dal set it becomes "Comune di: X         Data
        ' assegnazione  dal:...".
        If txtDataAssegnazioneAl.Text <> "" Or txtDataAssegnazioneDal.Text <> "" Then
            comune &= "         Data assegnazione "

        End If
        If txtDataAssegnazioneDal.Text <> "" Then
            comune &= " dal:" & txtDataAssegnazioneDal.Text

        End If
        If txtDataAssegnazioneAl.Text <> "" Then
            comune &= " al:" & txtDataAssegnazioneAl.Text

        End If

        rpt.SetParameterValue("filtri", comune)

        ' The old report is disposed only after the viewer points at the new one, so the viewer
        ' never holds a disposed document.
        Dim precedente As ReportDocument = TryCast(Me.crvVisualizzatore.ReportSource, ReportDocument)
        Me.crvVisualizzatore.ReportSource = rpt
        If precedente IsNot Nothing Then
            precedente.Dispose()
        End If

        Log.Registra("Visualizzate statistiche di distribuzione attività", "", "")

    End Sub
    Private Sub btnVisualizza_Click(sender As Object, e As EventArgs) Handles btnVisualizza.Click
        If ControllaDati() = True Then
            VisualizzaReport()

        End If
    End Sub

    Private Sub frmStatisticheAttivitaUtentiTorta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.InizializzaAnno()
        Me.InizializzaDate()
        Me.CaricaCombo()
    End Sub

    Public Sub CaricaCombo()
        Dim _Settori As New Settori
        Fn.ComboRiempi(Me.cmbFiltroSettore, _Settori.Ricerca(""), "descrizione", "idsettore", True, True)
    End Sub
    Public Sub InizializzaDate()

        ' If today is the 17th, AddDays(-16) gives the 1st of the current month.
        Me.txtDataAssegnazioneDal.Text = Now.AddDays(-Now.Day + 1).ToShortDateString()
        ' If today is 17 April, DaysInMonth is 30, so AddDays(13) gives the 30th.
        Me.txtDataAssegnazioneAl.Text = Now.AddDays((DateTime.DaysInMonth(Now.Year, Now.Month)) - (Now.Day)).ToShortDateString
    End Sub
    Public Sub InizializzaAnno()
        Me.cmbAnno.Items.Add("")
        ' With current year Y, this adds Y-2 through Y+3 after the blank item at index 0.
        For i = Now.Year - 2 To Now.Year - 2 + 5
            Me.cmbAnno.Items.Add(i)
        Next
    End Sub

    Public Sub txtDataAssegnazioneAl_TextChanged(sender As Object, e As System.EventArgs) Handles txtDataAssegnazioneAl.TextChanged
        If eventoIndesiderato Then
            Exit Sub

        End If

        ' A manual date edit drops any year/month choice by selecting the blank items.
        Me.cmbAnno.SelectedIndex = 0
        Me.cmbMese.SelectedIndex = 0

    End Sub
    Public Sub txtDataAssegnazioneDal_TextChanged(sender As Object, e As System.EventArgs) Handles txtDataAssegnazioneDal.TextChanged
        If eventoIndesiderato Then
            Exit Sub

        End If

        Me.cmbAnno.SelectedIndex = 0
        Me.cmbMese.SelectedIndex = 0

    End Sub

    Private Sub cmbMese_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMese.SelectedIndexChanged, cmbAnno.SelectedIndexChanged
        ' Raising the flag stops the date boxes' TextChanged handlers from resetting these combos
        ' while their text is written.
        Me.eventoIndesiderato = True
        If cmbAnno.SelectedIndex > 0 And cmbMese.SelectedIndex > 0 Then
            ' The month number is the combo's SelectedIndex. Index 3 yields "01/03/" plus the
            ' year, in day/month/year order.
            Me.txtDataAssegnazioneDal.Text = "01/" & IIf(cmbMese.SelectedIndex < 10, "0", "") & cmbMese.SelectedIndex.ToString & "/" & cmbAnno.Text
            Me.txtDataAssegnazioneAl.Text = DateTime.DaysInMonth(CInt(cmbAnno.Text), cmbMese.SelectedIndex).ToString & "/" & IIf(cmbMese.SelectedIndex < 10, "0", "") & cmbMese.SelectedIndex.ToString & "/" & cmbAnno.Text

        End If

        Me.eventoIndesiderato = False

    End Sub
End Class
