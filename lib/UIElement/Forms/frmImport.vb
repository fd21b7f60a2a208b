Imports SharedUtils.Contracts
Imports SharedUtils.Utils

Namespace UIElement.Forms
    ''' <summary>
    ''' Generic import screen: the user picks the files, each is checked through the IImport,
    ''' the importable ones are imported one after the other off the UI thread with the
    ''' import's messages and a progress bar shown, and the result is reported at the end.
    ''' Derived forms add their parameters to gbpParametriImportazione and hook
    ''' CanContinueImport, which runs before the import starts and can stop it.
    ''' </summary>
    Partial Public Class frmImport

        Private ReadOnly _import As IImport
        Private _inCorso As Boolean

        Public Sub New(ByVal imp As IImport)
            InitializeComponent()
            _import = imp
        End Sub

        ''' <summary>The import this form runs.</summary>
        Protected Friend ReadOnly Property CurrentImport As IImport
            Get
                Return _import
            End Get
        End Property

        ''' <summary>Run before the import starts; False stops it.</summary>
        Protected Friend Property CanContinueImport As Func(Of Boolean)

        Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
            If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                For Each f In OpenFileDialog1.FileNames
                    AggiungiFile(f)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Adds a file to the list after CheckFile; a file the import reports as a fatal error
        ''' stays in the list, marked as not importable, and is skipped.
        ''' </summary>
        Friend Sub AggiungiFile(fileName As String)
            For Each it As ListViewItem In lstFileImport.Items
                If String.Equals(it.Text, fileName, StringComparison.OrdinalIgnoreCase) Then Return
            Next
            Dim stato As ImportState
            Dim testo As String
            Try
                stato = _import.CheckFile(fileName, String.Empty, String.Empty)
                testo = If(stato = ImportState.ErroreFatale, "Non importabile", "Da importare")
            Catch ex As Exception
                stato = ImportState.ErroreFatale
                testo = "Non importabile: " & ex.Message
            End Try
            Dim item As New ListViewItem(New String() {fileName, testo}) With {.Tag = stato}
            If stato = ImportState.ErroreFatale Then item.ForeColor = Color.Red
            lstFileImport.Items.Add(item)
        End Sub

        Private Sub btnRimuovi_Click(sender As Object, e As EventArgs) Handles btnRimuovi.Click
            For Each it As ListViewItem In lstFileImport.SelectedItems.Cast(Of ListViewItem).ToList()
                lstFileImport.Items.Remove(it)
            Next
        End Sub

        Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
            _import.Canceled = True
            lblMessaggio.Text = "Annullamento in corso..."
        End Sub

        Private Async Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
            Dim daImportare = lstFileImport.Items.Cast(Of ListViewItem).Where(Function(it) CType(it.Tag, ImportState) <> ImportState.ErroreFatale).ToList()
            If daImportare.Count = 0 Then
                MessageBox.Show("Nessun file da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If CanContinueImport IsNot Nothing AndAlso Not CanContinueImport.Invoke() Then Return

            ImpostaInCorso(True)
            _import.Canceled = False
            _import.ImportMessage = Sub(msg, file) MostraMessaggio(msg, file)
            pbImport.Minimum = 0
            pbImport.Maximum = daImportare.Count
            pbImport.Value = 0

            Dim importati = 0
            Dim falliti = 0
            For Each it In daImportare
                Dim fileName = it.Text
                it.SubItems(1).Text = "Importazione in corso"
                Dim errore As Exception = Nothing
                Try
                    Await Task.Run(Sub() _import.ExecuteImport(fileName))
                Catch ex As Exception
                    errore = ex
                End Try
                If errore Is Nothing Then
                    importati += 1
                    it.SubItems(1).Text = "Importato"
                    it.ForeColor = Color.DarkGreen
                Else
                    falliti += 1
                    it.SubItems(1).Text = "Errore: " & errore.Message
                    it.ForeColor = Color.Red
                End If
                pbImport.Value += 1
                If _import.Canceled Then Exit For
            Next

            Dim esito = String.Format("Importazione terminata: {0} file importati, {1} non importati, {2} errori di riga.", importati, falliti, _import.ErrorsNumber)
            If _import.Canceled Then esito = "Importazione annullata. " & esito
            lblMessaggio.Text = esito
            ImpostaInCorso(False)
            MessageBox.Show(esito, "Importazione", MessageBoxButtons.OK, If(falliti = 0, MessageBoxIcon.Information, MessageBoxIcon.Warning))
        End Sub

        ''' <summary>The import calls this from its own thread.</summary>
        Private Sub MostraMessaggio(msg As String, fileName As String)
            Dim testo = IO.Path.GetFileName(fileName) & ": " & msg
            If InvokeRequired Then
                ' a message that arrives after the end doesn't cover the result
                BeginInvoke(New Action(Sub() If _inCorso Then lblMessaggio.Text = testo))
            Else
                lblMessaggio.Text = testo
            End If
        End Sub

        Private Sub ImpostaInCorso(inCorso As Boolean)
            _inCorso = inCorso
            btnImporta.Enabled = Not inCorso
            btnAggiungi.Enabled = Not inCorso
            btnRimuovi.Enabled = Not inCorso
            gbpParametriImportazione.Enabled = Not inCorso
            btnAnnulla.Enabled = inCorso
        End Sub

        Private Sub frmImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            If _inCorso Then
                MessageBox.Show("Attendere la fine dell'importazione o annullarla", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
            End If
        End Sub
    End Class
End Namespace
