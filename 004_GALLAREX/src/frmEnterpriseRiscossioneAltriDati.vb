''' <summary>
''' On load, fills three grids with FR5, FR7 and FR8 records from RiscossioneStato, puts each grid's
''' row count in its tab title, then hides technical columns.
''' </summary>
Public Class frmEnterpriseRiscossioneAltriDati

    Private Sub frmEnterpriseRiscossioneAltriDati_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' All three searches get the same "*" and empty-string arguments.
        grdFR5.DataSource = RiscossioneStato.RicercaFR5("*", "")
        tabFR5.Text = "FR5 - Quietanze (" & grdFR5.Rows.Count.ToString & ")"

        grdFR7.DataSource = RiscossioneStato.RicercaFR7("*", "")
        tabFR7.Text = "FR7 - Richieste annullamento" & " (" & grdFR7.Rows.Count.ToString & ")"

        grdFR8.DataSource = RiscossioneStato.RicercaFR8("*", "")
        tabFR8.Text = "FR8 - Movimentazione partite" & " (" & grdFR8.Rows.Count.ToString & ")"

        ' Called only after all three grids are bound, since it hides columns by name.
        SettaGriglia()

    End Sub

    ''' <summary>
    ''' Hides key, import-link and record-type columns; each name must match a column of the bound
    ''' data.
    ''' </summary>
    Sub SettaGriglia()

        With grdFR5

            .Columns("IDQuietanza").Visible = False
            .Columns("fIDImportRiscossione").Visible = False
            .Columns("TipoRecord").Visible = False

        End With

        With grdFR7

            .Columns("IDRichiestaAnnullamento").Visible = False
            .Columns("fIDImportRiscossione").Visible = False
            .Columns("TipoRecord").Visible = False

        End With

        With grdFR8

            .Columns("IDMovimentazionePartite").Visible = False
            .Columns("fIDImportRiscossione").Visible = False
            .Columns("TipoRecord").Visible = False

        End With

    End Sub


End Class
