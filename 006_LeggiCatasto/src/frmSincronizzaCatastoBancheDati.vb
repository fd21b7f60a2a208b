''' <summary>
''' Lets the user pick which sources to synchronize (Docfa, TARES data, floor plans), runs the
''' chosen syncs on a background worker, shows their progress and allows cancellation. The start
''' button clears the cancel flag on the shared Sincronizzazione instance and starts the worker.
''' DoWork runs each checked sync and hands back an {error flag, message} array. That instance
''' reports progress through SettaProgresso. RunWorkerCompleted reads the array, shows the outcome,
''' swaps the buttons back and refreshes the status labels.
''' </summary>
Public Class frmSincronizzaCatastoBancheDati

    ''' <summary>
    ''' Shared by the UI thread and the worker: the cancel button writes AnnullaOperazione on it and
    ''' the completion handler reads it.
    ''' </summary>
    Private mySinc As New Sincronizzazione
    Private Const MESSAGGIO_NON_CONNESSO As String = "Non connesso"

    Private Sub frmSincronizzaIncroci_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            SettaStatoSincronizzazione()
        Catch ex As Exception
            MessageBox.Show("Errore:" & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the form alive while the worker can still call SettaProgresso on
    ''' its controls.
    ''' </summary>
    Private Sub frmSincronizzaIncroci_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If (bckSincronizzaCatastoGestionale.IsBusy) Then
            MessageBox.Show("E' in corso la procedura di sincronizzazione." & vbCrLf & "Fare click sul pulsante ANNULLA per terminare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

    Private Sub bckSincronizzaCatastoGestionale_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckSincronizzaCatastoGestionale.DoWork

        Try
            ' The progress delegate is assigned on every run, before any sync method is called.
            mySinc.SettaProgresso = New Sincronizzazione.SettaProgressoDelegato(AddressOf SettaProgresso)
            If chkDocfa.Checked Then
                ' Docfa and TARES run only when their product connection is valid and either the
                ' force box is ticked or the source is not already marked as synchronized; floor
                ' plans below skip the connection check.
                If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LEGGI_CATASTO_DOCFA) AndAlso (chkForzaSincronizzazione.Checked Or (Not Sincronizzazione.CatastoDocfaSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati)))) Then
                    mySinc.SincronizzaCatastoDocfa()
                End If
            End If
            If chkLeggiDatiTares.Checked Then
                If (LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LEGGI_DATI_TARES) AndAlso (chkForzaSincronizzazione.Checked Or (Not Sincronizzazione.CatastoLeggiDatiTaresSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati)))) Then
                    mySinc.SincronizzaCatastoLeggiDatiTares()
                End If
            End If
            If chkPlanimetrie.Checked Then
                If (chkForzaSincronizzazione.Checked Or (Not Sincronizzazione.CatastoPlanimetrieSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati))) Then
                    mySinc.SincronizzaCatastoPlanimetrie()
                End If
            End If
            ' Element 0 is the error flag and element 1 the message; the completion handler relies
            ' on this layout.
            e.Result = New Object() {False, ""}

        Catch ex As Exception
            e.Result = New Object() {True, ex.Message}
        End Try

    End Sub

    ''' <summary>
    ''' Called from the worker thread, so every control update goes through Fn.EseguiThreadForm with
    ''' the form as target.
    ''' </summary>
    Public Sub SettaProgresso(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String)
        Fn.EseguiThreadForm(Me, Sub()
                                    ' Maximum is set before Value so the new value falls inside
                                    ' the updated range.
                                    pbarStatoIncroci.Maximum = max
                                    pbarStatoIncroci.Value = corrente
                                    pbarStatoIncroci.Refresh()
                                    ' VB "/" divides as Double, so corrente 25 and max 200 gives
                                    ' 0.125, which becomes 12.5 before comma formatting; max 0
                                    ' yields infinity or NaN rather than an exception.
                                    lblPercentuale.Text = Fn.FormattaVirgola(Math.Round((corrente / max) * 100, 2).ToString) & " %"
                                    lblDescrizione.Text = descrizione
                                    lblDescrizione.Refresh()
                                End Sub)
    End Sub

    Private Sub bckSincronizzaCatastoGestionale_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckSincronizzaCatastoGestionale.RunWorkerCompleted

        ' The Nothing check comes first because e.Result(0) is evaluated late-bound and converted
        ' to Boolean.
        If ((Not e.Result Is Nothing) AndAlso e.Result(0)) Then
            MessageBox.Show("Si è verificato il seguente errore durante l'incrocio dei dati:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf (mySinc.AnnullaOperazione) Then
            MessageBox.Show("Sincronizzazione annullata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show("Sincronizzazione avvenuta con successo", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        btnAnnullaOperazione.Visible = False
        btnAvviaSincronizzazione.Visible = True
        SettaStatoSincronizzazione()

    End Sub

    Private Sub btnAvviaSincronizzazione_Click(sender As Object, e As EventArgs) Handles btnAvviaSincronizzazione.Click
        ' The flag is cleared before starting so a cancel from an earlier run does not carry over.
        mySinc.AnnullaOperazione = False
        btnAnnullaOperazione.Visible = True
        btnAvviaSincronizzazione.Visible = False
        bckSincronizzaCatastoGestionale.RunWorkerAsync()
    End Sub

    Private Sub btnAnnullaOperazione_Click(sender As Object, e As EventArgs) Handles btnAnnullaOperazione.Click
        If (MessageBox.Show("Annullare l'operazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
            ' Only the flag is set; the worker keeps running until the sync code finishes and
            ' returns.
            mySinc.AnnullaOperazione = True
        End If
    End Sub

    ''' <summary>
    ''' Each source starts as "not synchronized"; a missing product connection replaces that label's
    ''' text, otherwise a positive sync check swaps which label is visible.
    ''' </summary>
    Public Sub SettaStatoSincronizzazione()
        lblDocfaSincronizzato.Visible = False
        lblDocfaNonSincronizzato.Visible = True
        If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LEGGI_CATASTO_DOCFA) Then
            lblDocfaNonSincronizzato.Text = MESSAGGIO_NON_CONNESSO
        ElseIf Sincronizzazione.CatastoDocfaSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati) Then
            lblDocfaSincronizzato.Visible = True
            lblDocfaNonSincronizzato.Visible = False
        End If
        lblDatiTaresSincronizzato.Visible = False
        lblDatiTaresNonSincronizzato.Visible = True
        If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LEGGI_DATI_TARES) Then
            lblDatiTaresNonSincronizzato.Text = MESSAGGIO_NON_CONNESSO
        ElseIf Sincronizzazione.CatastoLeggiDatiTaresSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati) Then
            lblDatiTaresSincronizzato.Visible = True
            lblDatiTaresNonSincronizzato.Visible = False
        End If
        lblPlanimetrieSincronizzate.Visible = False
        lblPlanimetrieNonSincronizzate.Visible = True
        If Sincronizzazione.CatastoPlanimetrieSincronizzati(Sincronizzazione.SyncType.CatastoBancheDati) Then
            lblPlanimetrieSincronizzate.Visible = True
            lblPlanimetrieNonSincronizzate.Visible = False
        End If

    End Sub

End Class
