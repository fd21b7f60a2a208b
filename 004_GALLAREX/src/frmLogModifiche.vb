' Searches log records by user, operation and date range and shows them in a grid. Loading the
' form first sets up the database connection. Search checks the dates, fills the grid from
' Log.OttieniLog, then relabels the columns, so the column setup must run after each fill.
Imports Orm
Imports Orm.Data
Imports Orm.Query
Imports Orm.Extensions

Public Class frmLogModifiche

    Public Function ControllaDati() As Boolean
        ' An empty date counts as no bound, and only non-empty text must pass Fn.ValidaData; And
        ' does not short-circuit, so ValidaData still runs on empty text.
        If txtDal.Text <> "" And Not Fn.ValidaData(txtDal.Text) Then
            MessageBox.Show("La data Dal non è valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDal.Focus()
            Return False
        ElseIf txtAl.Text <> "" And Not Fn.ValidaData(txtAl.Text) Then
            MessageBox.Show("La data Al non è valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAl.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    Public Sub SettaGriglia()
        With grdLog
            ' Needs at least seven columns in the filled grid; fewer raise an index error.
            .Columns(0).Visible = False
            .Columns(1).HeaderText = "Data"
            .Columns(2).HeaderText = "Operazione"
            .Columns(3).HeaderText = "Username"
            .Columns(4).HeaderText = "Denominazione"
            .Columns(5).HeaderText = "Nome"
            .Columns(6).HeaderText = "Cognome"
        End With
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnCerca_Click(sender As Object, e As EventArgs) Handles btnCerca.Click
        If Me.ControllaDati Then
            Fn.GrigliaRiempi(Me.grdLog, Log.OttieniLog(Me.txtUtente.Text, Me.txtOperazione.Text, Me.txtDal.Text, Me.txtAl.Text))
            Me.SettaGriglia()
        End If
    End Sub

    Private Sub frmLogModifiche_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
    End Sub
End Class
