''' <summary>
''' This form gathers filter parameters for a verification run, checks them, and runs the run on a
''' BackgroundWorker through the object held in myElab, which writes its output to the chosen file.
''' The start button validates with ControllaParametri, locks the inputs and passes eleven text
''' values to the worker. The worker calls AvviaVerifica and returns a success flag with a message.
''' Progress events from myElab are moved onto the UI thread to update the bar and labels. On
''' completion the inputs are unlocked and a summary is built from myElab's counters; closing is
''' refused while the worker is busy.
''' </summary>
Public Class frmEnterpriseReport28
	''' <summary>
	''' Declared WithEvents so myElab_AvanzamentoElaborazione can handle its progress event. The
	''' same instance is reused for every run, so the counters read after completion belong to the
	''' last run.
	''' </summary>
	Private WithEvents myElab As New Report28VerificaRedditiPosizioniTARSU

	Private Sub frmEnterpriseReport20_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		' Both connections are set up on load, before any run can start.
		InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)
		InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
	End Sub

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub
	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
		' The path is copied only when the user confirms, so cancelling the dialog keeps the
		' previous text.
		If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
			txtNomeFile.Text = dlgSalvaFile.FileName
		End If
	End Sub
	Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
		If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
			' Annulla only requests a stop, and the worker keeps running until myElab returns.
			' RunWorkerCompleted then reads ElaborazioneAnnullata to report the cancellation.
			myElab.Annulla()
			lblMessaggio.Text = "Annullamento in corso"
		End If
	End Sub

	''' <summary>
	''' Checks run in order, and the first failure shows a message, focuses its control and returns
	''' False. The denuncia year and the component range are optional, while the anagrafe year,
	''' income year, amount and file name are required. The letter, codice fiscale and tributo
	''' fields are not checked. For example, an anagrafe year of "20a4" passes the empty check but
	''' fails isLong.
	''' </summary>
	Public Function ControllaParametri() As Boolean

        ' And evaluates both sides, so isLong runs even on empty text, but the False left side
        ' keeps the whole condition False.
        If txtPVAnnoDenuncia.Text.Trim() <> "" And Not isLong(txtPVAnnoDenuncia.Text, False) Then
            MessageBox.Show("L'anno denuncia da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoDenuncia.Focus()
            Return False
        End If
        If txtPVAnnoAnagrafe.Text.Trim() = "" Then
            MessageBox.Show("Inserire l'anno di anagrafe", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoAnagrafe.Focus()
            Return False
        End If
        ' The non-empty test always holds here, because the check above has already returned on
        ' empty text.
        If txtPVAnnoAnagrafe.Text.Trim() <> "" And Not isLong(txtPVAnnoAnagrafe.Text, False) Then
            MessageBox.Show("L'anno anagrafe da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoAnagrafe.Focus()
            Return False
        End If
		If txtPVAnnoRedditi.Text.Trim() = "" Then
			MessageBox.Show("Inserire l'anno dei redditi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtPVAnnoRedditi.Focus()
			Return False
		End If
        If txtPVAnnoRedditi.Text.Trim() <> "" And Not isLong(txtPVAnnoRedditi.Text, False) Then
            MessageBox.Show("L'anno redditi da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnnoRedditi.Focus()
            Return False
        End If
		If txtPVMaxImportoRedditoEsenzione.Text.Trim() = "" Then
			MessageBox.Show("Impostare il valore di reddito da controllare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtPVMaxImportoRedditoEsenzione.Focus()
			Return False
		End If
		If Not isDouble(txtPVMaxImportoRedditoEsenzione.Text.Trim()) Then
			MessageBox.Show("Il valore di reddito deve essere un importo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtPVMaxImportoRedditoEsenzione.Focus()
			Return False
		End If
        If txtPVNumeroCompDa.Text.Trim() <> "" And Not isLong(txtPVNumeroCompDa.Text, False) Then
            MessageBox.Show("N°comp.da deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVNumeroCompDa.Focus()
            Return False
        End If
        If txtPVNumeroCompA.Text.Trim() <> "" And Not isLong(txtPVNumeroCompA.Text, False) Then
            MessageBox.Show("N°comp.a deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVNumeroCompA.Focus()
            Return False
        End If
        If txtNomeFile.Text.Trim() = "" Then
			MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnSalvaNome.Focus()
			Return False
		End If
		Return True

	End Function

	Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
		If ControllaParametri() = True Then
			btnAnnullaElaborazione.Visible = True
			btnAvviaElaborazione.Visible = False
			btnSalvaNome.Enabled = False
			txtPVAnnoDenuncia.Enabled = False
			txtPVAnnoAnagrafe.Enabled = False
			txtPVAnnoRedditi.Enabled = False
			txtPVMaxImportoRedditoEsenzione.Enabled = False
			txtPVLetteraDa.Enabled = False
			txtPVLetteraA.Enabled = False
			txtPVCodiceFiscale.Enabled = False
			txtPVNumeroCompDa.Enabled = False
			txtPVNumeroCompA.Enabled = False
			txtPVFiltroCodiceTributo.Enabled = False


			' The array order must match the argument order used in DoWork: indexes 0 to 10,
			' ending with the file name. The values are copied as strings now, so the worker never
			' reads the controls.
			bckElaborazione.RunWorkerAsync(New Object() {txtPVAnnoDenuncia.Text, txtPVAnnoAnagrafe.Text, txtPVAnnoRedditi.Text, txtPVMaxImportoRedditoEsenzione.Text, txtPVLetteraDa.Text, txtPVLetteraA.Text, txtPVCodiceFiscale.Text, txtPVNumeroCompDa.Text, txtPVNumeroCompA.Text, txtPVFiltroCodiceTributo.Text, txtNomeFile.Text})
		End If
	End Sub

	Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
		Try
			' This runs on the worker thread. Any exception is caught and packed into e.Result, so
			' the completed handler reads the result array instead of e.Error.
			myElab.AvviaVerifica(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7), e.Argument(8), e.Argument(9), e.Argument(10))
			e.Result = New Object() {True, ""}
		Catch ex As Exception
			e.Result = New Object() {False, ex.Message}
		End Try

	End Sub

	Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
		btnAnnullaElaborazione.Visible = False
		btnAvviaElaborazione.Visible = True
		btnSalvaNome.Enabled = True
		txtPVAnnoDenuncia.Enabled = True
		txtPVAnnoAnagrafe.Enabled = True
		txtPVAnnoRedditi.Enabled = True
		txtPVMaxImportoRedditoEsenzione.Enabled = True
		txtPVLetteraDa.Enabled = True
		txtPVLetteraA.Enabled = True
		txtPVCodiceFiscale.Enabled = True
		txtPVNumeroCompDa.Enabled = True
		txtPVNumeroCompA.Enabled = True
		txtPVFiltroCodiceTributo.Enabled = True
		' The file name is cleared, so ControllaParametri forces a new file choice before the next
		' run.
		txtNomeFile.Clear()
		lblPercentuale.Text = ""
		pbxStatoElaborazione.Value = 0
		lblMessaggio.Text = ""
		' The flag is True both for a finished run and for a cancelled one, and
		' ElaborazioneAnnullata tells them apart.
		If e.Result(0) Then
			If myElab.ElaborazioneAnnullata Then
				MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Else
				MessageBox.Show("Elaborazione conclusa con successo:" & vbNewLine & " - Verificate " & myElab.NumeroRecordElaborare & " denunce " & " - Esportati " & myElab.NumeroDenunceRedditoSuperiore & " denunce che superano il reddito " & " - Esportati " & myElab.NumeroDenunceRedditoInferiore & " denunce inferiori al reddito " & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		Else
			MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub

	Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
		' The event arrives on the worker thread, so the handler calls itself again through Invoke
		' on the UI thread and waits for it to finish.
		If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf Me.myElab_AvanzamentoElaborazione)) 'rif funz principale
		Else
			' Maximum is set before Value, so Value is always compared against the current total.
			pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
			pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso della riga " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & ", riscontrati " & myElab.NumeroDenunceRedditoSuperiore.ToString & " denunce che superano il reddito, " & myElab.NumeroDenunceRedditoInferiore.ToString & " denunce inferiori al reddito e " & myElab.NumeroErrori.ToString & " errori "
            ' `/` produces a Double, so there is no integer truncation. For 37 of 150: 37/150*100
            ' = 24.666…, which rounds to 24.67 and shows as "24.67%" in the current culture's
            ' decimal format.
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))
		End If
	End Sub

	Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' The form cannot close mid-run, so the user must cancel or wait for completion.
		If bckElaborazione.IsBusy Then
			MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
			e.Cancel = True
		End If

	End Sub

End Class
