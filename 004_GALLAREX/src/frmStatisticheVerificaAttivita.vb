' Exports activity-verification data to a CSV file for an assignment date range and a sector
' filter. The range can be typed into the two date boxes or filled by choosing a year and a month.
' A shared flag lets the combo handler write both boxes without their TextChanged handlers
' resetting the combos to blank. Loading opens the database connection before the sector combo is
' filled from it.
Imports Orm
Imports SharedUtils.Funzioni

Public Class frmStatisticheVerificaAttivita
    Private eventoIndesiderato As Boolean

    ''' <summary>
    ''' Empty fields pass. Only the first invalid, non-empty field is reported and focused.
    ''' </summary>
    Public Function ControllaDati() As Boolean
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

    Private Sub btnSalva_Click(sender As System.Object, e As System.EventArgs) Handles btnSalva.Click
        If ControllaDati() Then
            Try
                Dim att As New Attivita
                Dim sfd As New SaveFileDialog()

                sfd.Filter = "File CSV (*.csv)|*.csv"
                If sfd.ShowDialog() = DialogResult.OK Then
                    ' Dates are passed as the raw box text, so an empty box reaches the export as
                    ' an empty string.
                    att.CsvVerificaAttivitaSalva(sfd.FileName, txtDataAssegnazioneDal.Text, txtDataAssegnazioneAl.Text, Fn.ComboOttieniValore(cmbFiltroSettore))
                End If
            Catch ex As Exception

                MsgBox(ex.Message)

            End Try
        End If
    End Sub

    Public Sub txtDataAssegnazioneAl_TextChanged(sender As Object, e As System.EventArgs) Handles txtDataAssegnazioneAl.TextChanged
        ' A typed date no longer matches a month selection, so both combos go back to index 0.
        ' This is skipped while the combo handler itself is writing the boxes.
        If eventoIndesiderato = False Then
            cmbAnno.SelectedIndex = 0
            cmbMese.SelectedIndex = 0
        End If
    End Sub

    Public Sub txtDataAssegnazioneDal_TextChanged(sender As Object, e As System.EventArgs) Handles txtDataAssegnazioneDal.TextChanged
        If eventoIndesiderato = False Then
            cmbAnno.SelectedIndex = 0
            cmbMese.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbMese_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMese.SelectedIndexChanged, _
                                                                                                            cmbAnno.SelectedIndexChanged
        ' Without this flag, writing the boxes below would reset the combos that were just chosen.
        eventoIndesiderato = True
        If cmbAnno.SelectedIndex > 0 And cmbMese.SelectedIndex > 0 Then
            ' The month number is the SelectedIndex. For example, index 4 gives 01/04/year to
            ' 30/04/year, zero-padded below 10.
            txtDataAssegnazioneDal.Text = "01/" & IIf(cmbMese.SelectedIndex < 10, "0", "") & cmbMese.SelectedIndex.ToString & "/" & cmbAnno.Text
            txtDataAssegnazioneAl.Text = Date.DaysInMonth(CInt(cmbAnno.Text), cmbMese.SelectedIndex).ToString & "/" & IIf(cmbMese.SelectedIndex < 10, "0", "") & cmbMese.SelectedIndex.ToString & "/" & cmbAnno.Text
        End If

        eventoIndesiderato = False
    End Sub

    Public Sub InizializzaDate()
        txtDataAssegnazioneDal.Text = Date.Now.AddDays(-(Date.Now.Day - 1)).ToShortDateString
        txtDataAssegnazioneAl.Text = Date.Now.AddDays(Date.DaysInMonth(Date.Now.Year, Date.Now.Month) - Date.Now.Day).ToShortDateString
    End Sub

    Public Sub InizializzaAnno()
        Dim i As Integer
        cmbAnno.Items.Add("")
        ' Adds six years, from two before the current year to three after it, placed after the
        ' blank item at index 0.
        For i = Date.Now.Year - 2 To (Date.Now.Year - 2) + 5
            cmbAnno.Items.Add(i)
        Next
    End Sub

    Private Sub frmStatisticheVerificaAttivita_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The connection must exist before CaricaCombo queries the sectors.
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        Call InizializzaAnno()
        Call InizializzaDate()

        'riempio il combo x avere il filtro settore
        CaricaCombo()
    End Sub

    Public Sub CaricaCombo()
        Dim settore As New Settori

        ComboRiempi(Me.cmbFiltroSettore, settore.Ricerca(""), "descrizione", "idsettore", True, True)

    End Sub
End Class
