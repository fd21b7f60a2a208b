' Shows a chooser of statistics: selecting an entry in the list view displays its description, and
' the Next button or a double-click opens the matching chart or report form modally. On load, a
' database connection is initialized with automatic connection-type selection through a shared
' helper.
Imports Orm.Data

Public Class frmStatistiche

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub lstStatistiche_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstStatistiche.SelectedIndexChanged
        ' With no selection nothing changes, and an item without a Tag leaves the previous
        ' description in place.
        If lstStatistiche.SelectedItems.Count > 0 Then
            If lstStatistiche.SelectedItems(0).Tag IsNot Nothing Then
                lblDescrizione.Text = lstStatistiche.SelectedItems(0).Tag.ToString
            End If

        End If
    End Sub

    Private Sub btnAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvanti.Click
        If lstStatistiche.SelectedItems.Count > 0 Then
            ' Forms are picked by the item's position in the list, so reordering items changes
            ' which form opens; positions above 3 open nothing.
            Select Case lstStatistiche.SelectedItems(0).Index
                Case 0
                    Dim statTorta As New frmStatisticheAttivitaUtentiTorta
                    statTorta.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when closed, so each branch
                    ' disposes it explicitly.
                    statTorta.Dispose()
                Case 1
                    Dim istogr As New frmStatisticheDistribuzioneOraAttivitaIstogramma
                    istogr.ShowDialog()
                    istogr.Dispose()
                Case 2
                    Dim stat As New frmStatisticheVerificaAttivita
                    stat.ShowDialog()
                    stat.Dispose()
                Case 3
                    Dim stat As New frmStatisticheRiepilogoAttivitaAnnuali
                    stat.ShowDialog()
                    stat.Dispose()

            End Select

        End If
    End Sub

    Private Sub lstStatistiche_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstStatistiche.DoubleClick
        ' Double-clicking runs the same dispatch as the Next button.
        btnAvanti_Click(sender, e)
    End Sub

    Private Sub frmStatistiche_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim db As OrmDb = Nothing

        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, db)

    End Sub

End Class
