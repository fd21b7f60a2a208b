''' <summary>
''' Lets the user pick a year, a month range and optional user and sector filters, then either saves
''' a CSV file or opens a report of activities for that period. On load, the database connection is
''' set up first and the combos are filled after it. The click handler checks the month order,
''' builds start and end date strings from the combos and passes them to the matching Attivita
''' method. It chooses the user, sector or general variant: a selected user takes precedence over a
''' selected sector. For the on-screen reports, a 13-element array is passed to Attivita, and its
''' elements 1 to 12 are then read back as the monthly totals.
''' </summary>
Public Class frmStatisticheRiepilogoAttivitaAnnuali

    ''' <summary>
    ''' The button caption follows the selected output mode, so the same button either saves a CSV
    ''' or shows a report.
    ''' </summary>
    Private Sub rdbCSV_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCSV.CheckedChanged
        If rdbCSV.Checked = True Then
            btnSalva.Text = "SALVA CSV"
        Else
            btnSalva.Text = "VISUALIZZA"
        End If
    End Sub

    ''' <summary>
    ''' The year list holds six entries, from two years before the current year to three years after
    ''' it. For a current year Y, the entries run from Y-2 to Y+3.
    ''' </summary>
    Sub CaricaCombo()

        Dim anno As Integer
        For anno = Date.Now.Year - 2 To Date.Now.Year - 2 + 5
            cmbAnno.Items.Add(anno)
        Next

        Dim uT As New Utente
        Dim oSt As New Settori

        Fn.ComboRiempi(cmbFiltroUtente, uT.OttieniLista(), "descrizione", "idutente", True, True)
        Fn.ComboRiempi(cmbFiltroSettore, oSt.Ricerca(""), "descrizione", "idsettore", True, True)

        ' Setting Text to the current year matches an entry already in the list, because the range
        ' above always includes the current year.
        cmbAnno.Text = Date.Now.Year.ToString


        ' The default range is the whole year. Indices 0 and 11 assume both month combos hold
        ' twelve items in calendar order.
        cmbMeseInizio.SelectedIndex = 0
        cmbMeseFine.SelectedIndex = 11

    End Sub

    Private Sub frmStatisticheRiepilogoAttivitaAnnuali_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim TipoDBPerConnessione As Integer
        TipoDBPerConnessione = TipoConnessioneDatabase.Automatica


        ' The connection is initialized before CaricaCombo runs, so the user and sector lists are
        ' loaded only after it.
        InizializzaConnessioneDatabase(TipoDBPerConnessione)

        CaricaCombo()
    End Sub

    Function OttieniDataFine() As String
        ' The day is the last day of the end month in the chosen year, so leap years are handled.
        ' The month is zero-padded when its index is below 9, which covers months 1 to 9. For
        ' example, index 1 in a leap year gives 29, then 02, and the result is 29/02/ followed by
        ' the year.
        Return Date.DaysInMonth(Fn.cnInt(Me.cmbAnno.Text), cmbMeseFine.SelectedIndex + 1).ToString & "/" & IIf(cmbMeseFine.SelectedIndex < 9, "0", "") & (cmbMeseFine.SelectedIndex + 1).ToString & "/" & cmbAnno.Text
    End Function
    Function OttieniDataInizio() As String
        ' The start date is always the first of the month, with the month padded the same way as
        ' in OttieniDataFine.
        Return "01/" & IIf(cmbMeseInizio.SelectedIndex < 9, "0", "") & (cmbMeseInizio.SelectedIndex + 1).ToString & "/" & cmbAnno.Text
    End Function

    Private Sub btnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click

        lblCaricamento.Visible = True
        ' Refresh repaints the label straight away, so it shows before the long work that follows
        ' blocks the form. It is hidden again at the end whether validation fails, succeeds or
        ' throws.
        lblCaricamento.Refresh()


        If ControllaDati() = True Then


            Try
                If rdbCSV.Checked = True Then

                    Dim oAtt As New Attivita

                    Dim dialogo_che_salva As New SaveFileDialog()


                    dialogo_che_salva.Filter = "File CSV (*.csv)|*.csv"

                    ' If the dialog is cancelled, nothing is written.
                    If dialogo_che_salva.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        ' The user filter is checked first. In that case the selected sector value
                        ' is also passed along, so both filters can apply together.
                        If Fn.ComboOttieniValore(cmbFiltroUtente) <> "" Then

                            oAtt.CsvReportAttivitaAnnualeUtentiSalva(dialogo_che_salva.FileName, Fn.ComboOttieniValore(cmbFiltroUtente), Fn.cnDate(OttieniDataInizio), Fn.cnDate(OttieniDataFine), cbxSoloLavorate.Checked, cmbFiltroUtente.Text, Fn.ComboOttieniValore(cmbFiltroSettore))

                        ElseIf Fn.ComboOttieniValore(cmbFiltroSettore) <> "" Then

                            oAtt.CsvReportAttivitaAnnualeSettoriSalva(dialogo_che_salva.FileName, Fn.ComboOttieniValore(cmbFiltroSettore), Fn.cnDate(OttieniDataInizio), Fn.cnDate(OttieniDataFine), cbxSoloLavorate.Checked, cmbFiltroSettore.Text)

                        Else

                            oAtt.CsvReportAttivitaAnnualeGeneraleSalva(dialogo_che_salva.FileName, Fn.cnDate(OttieniDataInizio), Fn.cnDate(OttieniDataFine), cbxSoloLavorate.Checked)

                        End If

                    End If

                Else

                    If Fn.ComboOttieniValore(cmbFiltroUtente) <> "" Then

                        ' Dim somme(12) creates indices 0 to 12. Index 0 is never read, and 1 to
                        ' 12 map January to December below.
                        Dim somme(12) As Double

                        Dim oAtt As New Attivita
                        Dim rpt As New frmReport
                        Dim oRpt As New rptRiepilogoAttivitaAnnualiUtente
                        oRpt.SetDataSource(oAtt.ReportAttivitaAnnualeUtenti(somme, Fn.ComboOttieniValore(cmbFiltroUtente), Fn.cnDate(OttieniDataInizio), Fn.cnDate(OttieniDataFine), cbxSoloLavorate.Checked, Fn.ComboOttieniValore(cmbFiltroSettore)))
                        oRpt.SetParameterValue("Responsabile", Me.cmbFiltroUtente.Text)
                        ' The Periodo text uses the same strings that were converted for the
                        ' query, so the printed range matches the data range.
                        oRpt.SetParameterValue("Periodo", "Dal " & OttieniDataInizio() & " al " & OttieniDataFine())
                        oRpt.SetParameterValue("Settore", cmbFiltroSettore.Text)
                        oRpt.SetParameterValue("SommaGennaio", somme(1))
                        oRpt.SetParameterValue("SommaFebbraio", somme(2))
                        oRpt.SetParameterValue("SommaMarzo", somme(3))
                        oRpt.SetParameterValue("SommaAprile", somme(4))
                        oRpt.SetParameterValue("SommaMaggio", somme(5))
                        oRpt.SetParameterValue("SommaGiugno", somme(6))
                        oRpt.SetParameterValue("SommaLuglio", somme(7))
                        oRpt.SetParameterValue("SommaAgosto", somme(8))
                        oRpt.SetParameterValue("SommaSettembre", somme(9))
                        oRpt.SetParameterValue("SommaOttobre", somme(10))
                        oRpt.SetParameterValue("SommaNovembre", somme(11))
                        oRpt.SetParameterValue("SommaDicembre", somme(12))

                        rpt.Visualizzatore.ReportSource = oRpt
                        rpt.ShowDialog()


                    ElseIf Fn.ComboOttieniValore(cmbFiltroSettore) <> "" Then

                        ' For the sector report, only the sector filter and the period reach the
                        ' data query.
                        Dim somme(12) As Double

                        Dim oAtt As New Attivita
                        Dim rpt As New frmReport
                        Dim oRpt As New rptRiepilogoAttivitaAnnualiSettore

                        oRpt.SetDataSource(oAtt.ReportAttivitaAnnualeSettori(somme, Fn.ComboOttieniValore(cmbFiltroSettore), Fn.cnDate(OttieniDataInizio), Fn.cnDate(OttieniDataFine), cbxSoloLavorate.Checked))

                        oRpt.SetParameterValue("Settore", cmbFiltroSettore.Text)
                        oRpt.SetParameterValue("Periodo", "Dal " & OttieniDataInizio() & " al " & OttieniDataFine())
                        oRpt.SetParameterValue("SommaGennaio", somme(1))
                        oRpt.SetParameterValue("SommaFebbraio", somme(2))
                        oRpt.SetParameterValue("SommaMarzo", somme(3))
                        oRpt.SetParameterValue("SommaAprile", somme(4))
                        oRpt.SetParameterValue("SommaMaggio", somme(5))
                        oRpt.SetParameterValue("SommaGiugno", somme(6))
                        oRpt.SetParameterValue("SommaLuglio", somme(7))
                        oRpt.SetParameterValue("SommaAgosto", somme(8))
                        oRpt.SetParameterValue("SommaSettembre", somme(9))
                        oRpt.SetParameterValue("SommaOttobre", somme(10))
                        oRpt.SetParameterValue("SommaNovembre", somme(11))
                        oRpt.SetParameterValue("SommaDicembre", somme(12))

                        rpt.Visualizzatore.ReportSource = oRpt
                        rpt.ShowDialog()


                    Else

                        ' With no user and no sector selected, the general report covers all
                        ' activities in the period.
                        Dim somme(12) As Double

                        Dim oAtt As New Attivita
                        Dim rpt As New frmReport
                        Dim oRpt As New rptRiepilogoAttivitaAnnualiGenerali

                        oRpt.SetDataSource(oAtt.ReportAttivitaAnnualeGenerale(somme, Fn.cnDate(OttieniDataInizio), Fn.cnDate(OttieniDataFine), cbxSoloLavorate.Checked))


                        oRpt.SetParameterValue("Periodo", "Dal " & OttieniDataInizio() & " al " & OttieniDataFine())
                        oRpt.SetParameterValue("SommaGennaio", somme(1))
                        oRpt.SetParameterValue("SommaFebbraio", somme(2))
                        oRpt.SetParameterValue("SommaMarzo", somme(3))
                        oRpt.SetParameterValue("SommaAprile", somme(4))
                        oRpt.SetParameterValue("SommaMaggio", somme(5))
                        oRpt.SetParameterValue("SommaGiugno", somme(6))
                        oRpt.SetParameterValue("SommaLuglio", somme(7))
                        oRpt.SetParameterValue("SommaAgosto", somme(8))
                        oRpt.SetParameterValue("SommaSettembre", somme(9))
                        oRpt.SetParameterValue("SommaOttobre", somme(10))
                        oRpt.SetParameterValue("SommaNovembre", somme(11))
                        oRpt.SetParameterValue("SommaDicembre", somme(12))

                        rpt.Visualizzatore.ReportSource = oRpt
                        rpt.ShowDialog()


                    End If



                End If


            Catch ex As Exception
                ' Any failure is shown as a plain message. Execution then continues, so the
                ' loading label is still hidden.
                MsgBox(ex.Message)
            End Try


        End If


        lblCaricamento.Visible = False

    End Sub

    Function ControllaDati() As Boolean
        ' Only month indices are compared, since both months share the selected year. An equal
        ' start and end month is allowed and gives a single-month report.
        If cmbMeseInizio.SelectedIndex > cmbMeseFine.SelectedIndex Then
            MessageBox.Show("Il mese di fine produzione report deve essere successivo o uguale al mese di inizio produzione report", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            Return True
        End If
    End Function


    Private Sub cmbAnno_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAnno.SelectedIndexChanged
        ' Changing the year resets the month range to the full year, so a previous partial range
        ' does not carry over silently.
        cmbMeseInizio.SelectedIndex = 0
        cmbMeseFine.SelectedIndex = 11
    End Sub

End Class
