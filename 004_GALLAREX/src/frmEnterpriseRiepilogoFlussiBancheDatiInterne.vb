''' <summary>
''' Shows summary data for internal data flows and lets the user delete the ICI or TARSU/TIA data.
''' On load it sets up the database connection, then fills five grids from the summary methods of
''' the ICI, TARSU and ISEE classes, some of them per year. Each delete button asks for
''' confirmation, deletes through a separate import class, and then reloads every grid.
''' </summary>
Public Class frmEnterpriseRiepilogoFlussiBancheDatiInterne

    Private Sub frmEnterpriseRiepilogoFlussiBancheDatiInterne_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before CaricaRiepilogoFlussi, so the connection is set up before any grid is
        ' filled.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        CaricaRiepilogoFlussi()
    End Sub

    ''' <summary>
    ''' Refills all five grids on every call, even after only one dataset was deleted. Widths are
    ''' set by column name after each fill, so each returned table must contain those columns.
    ''' </summary>
    Public Sub CaricaRiepilogoFlussi()

        Fn.GrigliaRiempi(grdRiepilogoGestionaleICI, ICIGestionaleImportPiuTipologie.OttieniRiepilogoFlussi)
        grdRiepilogoGestionaleICI.Columns("Tabella").Width = 210
        grdRiepilogoGestionaleICI.Columns("Numero").Width = 150

        Fn.GrigliaRiempi(grdRiepilogoGestionaleICIAnno, ICIGestionaleImportPiuTipologie.OttieniRiepilogoFlussiAnno)
        grdRiepilogoGestionaleICIAnno.Columns("Anno").Width = 100
        grdRiepilogoGestionaleICIAnno.Columns("Tabella").Width = 125
        grdRiepilogoGestionaleICIAnno.Columns("Numero").Width = 100

        Fn.GrigliaRiempi(grdRiepilogoGestionaleTarsu, TARSUGestionaleImportPiuTipologie.OttieniRiepilogoFlussi)
        grdRiepilogoGestionaleTarsu.Columns("Tabella").Width = 210
        grdRiepilogoGestionaleTarsu.Columns("Numero").Width = 150

        Fn.GrigliaRiempi(grdRiepilogoGestionaleTarsuAnno, TARSUGestionaleImportPiuTipologie.OttieniRiepilogoFlussiAnno)
        grdRiepilogoGestionaleTarsuAnno.Columns("Anno").Width = 100
        grdRiepilogoGestionaleTarsuAnno.Columns("Tabella").Width = 125
        grdRiepilogoGestionaleTarsuAnno.Columns("Numero").Width = 100

        ' The ISEE summary is sized only by Anno and Numero; it has no Tabella column.
        Fn.GrigliaRiempi(grdRiepilogoAnagrafeISEE, AnagrafeISEEFileLAC.OttieniRiepilogoFlussi)
        grdRiepilogoAnagrafeISEE.Columns("Anno").Width = 200
        grdRiepilogoAnagrafeISEE.Columns("Numero").Width = 125

    End Sub

    Private Sub btnEliminaDatiGestionaleICI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaDatiGestionaleICI.Click

        Dim rispostaUtente As DialogResult

        rispostaUtente = MessageBox.Show("Eliminare tutti i dati esistenti nel sistema relativi al Gestionale ICI?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Any answer other than Yes leaves the data and the grids untouched.
        If rispostaUtente = Windows.Forms.DialogResult.Yes Then
            ' Deletes through ICIGestionaleImportAnciCNC, while the grids are filled from
            ' ICIGestionaleImportPiuTipologie.
            Dim gestionaleICIImportAnciCNC As New ICIGestionaleImportAnciCNC
            gestionaleICIImportAnciCNC.EliminaDati()

            ' Reloads the grids so the summaries show the state after deletion.
            CaricaRiepilogoFlussi()

        End If

    End Sub

    Private Sub btnEliminaDatiGestionaleTarsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaDatiGestionaleTarsu.Click

        Dim rispostaUtente As DialogResult

        rispostaUtente = MessageBox.Show("Eliminare tutti i dati esistenti nel sistema relativi al Gestionale TARSU/TIA?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If rispostaUtente = Windows.Forms.DialogResult.Yes Then
            ' Deletes through TARSUGestionaleImportFileUnicoExcel, then reloads the grids the same
            ' way as the ICI button.
            Dim gestionaleTarsuExcel As New TARSUGestionaleImportFileUnicoExcel
            gestionaleTarsuExcel.EliminaDati()

            CaricaRiepilogoFlussi()

        End If

    End Sub


End Class
