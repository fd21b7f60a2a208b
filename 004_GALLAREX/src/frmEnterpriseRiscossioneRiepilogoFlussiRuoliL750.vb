''' <summary>
''' Lists imported flows in a grid and lets the user delete selected ones. On load the database
''' connection is opened first, then CaricaRiepilogo fills the grid from
''' RiscossioneRuolo750.RicercaRiepilogoFlussi ordered by Data descending, shows the row count and
''' formats the columns. Deleting calls RiscossioneRuolo750.EliminaFlusso and then refills the grid
''' through that same CaricaRiepilogo path.
''' </summary>
Public Class frmEnterpriseRiscossioneRiepilogoFlussiRuoliL750


    Private Sub frmEnterpriseRiscossioneRiepilogoFlussiRuoliL750_Load(sender As Object, _
                                                                      e As System.EventArgs) _
                                                                        Handles MyBase.Load

        ' The connection is set up before CaricaRiepilogo, which queries through
        ' RiscossioneRuolo750 straight after.
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        Call CaricaRiepilogo()

    End Sub

    Sub CaricaRiepilogo()

        ' The date column is built by Dichiarazioni.DB.fDateR on Data and aliased DataCaricamento,
        ' the name SettaGrigliaFlussi looks it up by.
        Call Fn.GrigliaRiempi(Me.grdRiepilogoFlussi, _
                              RiscossioneRuolo750.RicercaRiepilogoFlussi( _
                            "IDImportRiscossione,NomeFile," & Dichiarazioni.DB.fDateR("Data") & " DataCaricamento,NumeroRigheFile", _
                                                                 "Data DESC"))

        ' The label shows how many rows the grid holds after the fill.
        Me.lblNumeroFlussiImportati.Text = Me.grdRiepilogoFlussi.Rows.Count.ToString

        ' Runs after every fill because it addresses columns by the aliases in the field list
        ' above.
        Call SettaGrigliaFlussi()

    End Sub

    Sub SettaGrigliaFlussi()

        Me.grdRiepilogoFlussi.Columns("IDImportRiscossione").Width = 100
        Me.grdRiepilogoFlussi.Columns("IDImportRiscossione").HeaderText = "Codice Flusso"

        Me.grdRiepilogoFlussi.Columns("NomeFile").Width = 250
        Me.grdRiepilogoFlussi.Columns("NomeFile").HeaderText = "Nome file"

        Me.grdRiepilogoFlussi.Columns("DataCaricamento").Width = 230
        Me.grdRiepilogoFlussi.Columns("DataCaricamento").HeaderText = "Data Caricamento"

        Me.grdRiepilogoFlussi.Columns("NumeroRigheFile").Width = 250
        Me.grdRiepilogoFlussi.Columns("NumeroRigheFile").HeaderText = "N°Righe file"

    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, _
                                e As System.EventArgs) _
                                Handles btnChiudi.Click

        Me.Close()

    End Sub

    Private Sub btnEliminaFlusso_Click(sender As System.Object, _
                                       e As System.EventArgs) _
                                       Handles btnEliminaFlusso.Click


        ' With no selected rows the button does nothing and asks nothing.
        If Me.grdRiepilogoFlussi.SelectedRows.Count > 0 Then


            If MessageBox.Show("Eliminare il flusso/i selezionato/i?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then


                For Each selectedRow As DataGridViewRow In Me.grdRiepilogoFlussi.SelectedRows


                    ' The IDImportRiscossione cell is passed as text, so an empty cell fails on
                    ' ToString.
                    Call RiscossioneRuolo750.EliminaFlusso(Me.grdRiepilogoFlussi.SelectedRows.Item(0).Cells("IDImportRiscossione").Value.ToString)

                    ' Refilling after each deletion keeps the grid and the count label in step
                    ' with the stored flows.
                    Call CaricaRiepilogo()


                Next


            End If


        End If


    End Sub


End Class
