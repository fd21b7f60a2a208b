''' <summary>
''' Shows the floor-plan records of one Docfa import in a grid and opens the selected one on
''' request. Carica must run first: it opens the products database connection, fills the grid
''' through Docfa.RicercaPlanimetrie, formats the columns and shows the protocol number. The open
''' button passes the hidden import id, the file name and the sheet number of the selected row to
''' Docfa.MostraPlanimetria.
''' </summary>
Public Class frmDocfaPlanimetrie

    Sub Carica(ByVal IDImportIdDocfa As String, ByVal IDDocfa As String)
        Dim docfa As New Docfa

        Dichiarazioni.InizializzaConnessioneDatabaseProdotti()

        ' The grid column names come from the unqualified field names in this list, and both
        ' SettaGrigliaPlanimetrie and the open button look them up by name, so renaming or
        ' dropping a field here breaks those lookups.
        Fn.GrigliaRiempi(grdPlanimetrie, docfa.RicercaPlanimetrie("Schede.fIDImport,DatiCensuari.SezioneUrbana,DatiCensuari.Foglio,DatiCensuari.Numero,DatiCensuari.Subalterno,Schede.NomeFilePlanimetrico,Schede.NumeroScheda,Schede.Scala", "DatiCensuari.SezioneUrbana,DatiCensuari.Foglio,DatiCensuari.Numero,DatiCensuari.Subalterno", IDImportIdDocfa))
        ' Must follow the fill, because it indexes columns that exist only once the data is bound.
        SettaGrigliaPlanimetrie()
        lblNumeroProtocolloDocfa.Text = IDDocfa

    End Sub

    Private Sub btnApriPlanimetria_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApriPlanimetria.Click
        If grdPlanimetrie.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga corrispondente alla planimetria da visualizzare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Try
                Dim docfa As New Docfa
                ' Only the first selected row is used. Any error, including an empty cell whose
                ' ToString throws, ends up in the message box below.
                docfa.MostraPlanimetria(grdPlanimetrie.SelectedRows(0).Cells("fIDImport").Value.ToString, grdPlanimetrie.SelectedRows(0).Cells("NomeFilePlanimetrico").Value.ToString, grdPlanimetrie.SelectedRows(0).Cells("NumeroScheda").Value.ToString)
            Catch ex As Exception

                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Sub SettaGrigliaPlanimetrie()

        With grdPlanimetrie


            ' Hidden but kept, since the open button still reads it from the selected row.
            .Columns("fIDImport").Visible = False

            .Columns("SezioneUrbana").HeaderText = "Sezione"
            .Columns("SezioneUrbana").Width = 50

            .Columns("Foglio").HeaderText = "Foglio"
            .Columns("Foglio").Width = 50

            .Columns("Numero").HeaderText = "Numero"
            .Columns("Numero").Width = 50


            .Columns("Subalterno").HeaderText = "Subalterno"
            .Columns("Subalterno").Width = 70


            .Columns("NomeFilePlanimetrico").HeaderText = "Planimetria"
            .Columns("NomeFilePlanimetrico").Width = 176

            .Columns("NumeroScheda").HeaderText = "Nr.Scheda"
            .Columns("NumeroScheda").Width = 60

            .Columns("Scala").HeaderText = "Scala"
            .Columns("Scala").Width = 45

        End With

    End Sub

    Private Sub frmDocfaPlanimetrie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
