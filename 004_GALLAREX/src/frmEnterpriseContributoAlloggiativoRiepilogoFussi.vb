''' <summary>
''' Lists imported flows in a grid, shows their count and lets the user delete one. On load the
''' database connection is opened before the grid is filled. A deletion asks for confirmation,
''' removes the flow identified by the selected row's IDImport, then reloads the grid and count.
''' </summary>
Public Class frmEnterpriseContributoAlloggiativoRiepilogoFussi

#Region " METODI PRIVATI "

    Public Sub CaricaRiepilogo()

        ' SettaGrigliaFlussi looks up the columns by name, so it runs only after the grid has been
        ' filled.
        Fn.GrigliaRiempi(grdRiepilogoFlussi, ContributoAlloggiativo.OttieniRiepilogoFlussi())
        Me.lblNumeroFlussiImportati.Text = Me.grdRiepilogoFlussi.Rows.Count.ToString()

        SettaGrigliaFlussi()

    End Sub

    Public Sub SettaGrigliaFlussi()

        With Me.grdRiepilogoFlussi
            ' Requires the bound data to contain IDImport, NomeFile and DataImport columns.
            .Columns("IDImport").HeaderText = "Codice flusso"
            .Columns("IDImport").Width = 100
            .Columns("NomeFile").HeaderText = "Nome file"
            .Columns("NomeFile").Width = 480
            .Columns("DataImport").HeaderText = "Importato il"
            .Columns("DataImport").Width = 250
        End With

    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click

        Me.Close()

    End Sub

    Private Sub btnEliminaFlusso_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminaFlusso.Click

        ' With no selected row nothing happens; with several, only the first is deleted.
        If Me.grdRiepilogoFlussi.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il flusso selezionato, l'operazione potrebbe durare alcuni minuti?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ContributoAlloggiativo.EliminaFlusso(Me.grdRiepilogoFlussi.SelectedRows(0).Cells("IDImport").Value.ToString())
                ' Reloading refreshes both the grid and the count label.
                CaricaRiepilogo()
            End If
        End If

    End Sub

    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Const APRI_SENZA_LOGIN As Integer = 2

        Dichiarazioni.InizializzaConnessioneDatabase(APRI_SENZA_LOGIN, Nothing)
        CaricaRiepilogo()

    End Sub

#End Region

End Class
