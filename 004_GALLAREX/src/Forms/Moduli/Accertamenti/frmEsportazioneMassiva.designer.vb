Namespace Forms.Moduli.Accertamenti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsportazioneMassiva
    Inherits GallarexForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bckBacground = New System.ComponentModel.BackgroundWorker()
        Me.lblDescrizioneAvanzamento = New System.Windows.Forms.Label()
        Me.pbarAvanzamento = New System.Windows.Forms.ProgressBar()
        Me.btnAnnullaElaborazione = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPercorsoDestinazione = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'bckBacground
        '
        Me.bckBacground.WorkerSupportsCancellation = True
        '
        'lblDescrizioneAvanzamento
        '
        Me.lblDescrizioneAvanzamento.AutoSize = True
        Me.lblDescrizioneAvanzamento.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescrizioneAvanzamento.Location = New System.Drawing.Point(15, 244)
        Me.lblDescrizioneAvanzamento.Name = "lblDescrizioneAvanzamento"
        Me.lblDescrizioneAvanzamento.Size = New System.Drawing.Size(12, 14)
        Me.lblDescrizioneAvanzamento.TabIndex = 0
        Me.lblDescrizioneAvanzamento.Text = "-"
        '
        'pbarAvanzamento
        '
        Me.pbarAvanzamento.Location = New System.Drawing.Point(16, 263)
        Me.pbarAvanzamento.Name = "pbarAvanzamento"
        Me.pbarAvanzamento.Size = New System.Drawing.Size(574, 23)
        Me.pbarAvanzamento.TabIndex = 1
        '
        'btnAnnullaElaborazione
        '
        Me.btnAnnullaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaElaborazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaElaborazione.Location = New System.Drawing.Point(196, 164)
        Me.btnAnnullaElaborazione.Name = "btnAnnullaElaborazione"
        Me.btnAnnullaElaborazione.Size = New System.Drawing.Size(215, 36)
        Me.btnAnnullaElaborazione.TabIndex = 30
        Me.btnAnnullaElaborazione.Text = "ANNULLA ELABORAZIONE"
        Me.btnAnnullaElaborazione.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(13, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(443, 28)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Esportazione massiva PDF lettere"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(201, 18)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Percorso di destinazione:"
        '
        'lblPercorsoDestinazione
        '
        Me.lblPercorsoDestinazione.AutoSize = True
        Me.lblPercorsoDestinazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercorsoDestinazione.Location = New System.Drawing.Point(15, 111)
        Me.lblPercorsoDestinazione.Name = "lblPercorsoDestinazione"
        Me.lblPercorsoDestinazione.Size = New System.Drawing.Size(104, 17)
        Me.lblPercorsoDestinazione.TabIndex = 33
        Me.lblPercorsoDestinazione.Text = "C:\MioPercorso"
        '
        'frmEsportazioneMassiva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 298)
        Me.Controls.Add(Me.lblPercorsoDestinazione)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAnnullaElaborazione)
        Me.Controls.Add(Me.pbarAvanzamento)
        Me.Controls.Add(Me.lblDescrizioneAvanzamento)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmEsportazioneMassiva"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esportazione massiva PDF lettere"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bckBacground As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblDescrizioneAvanzamento As System.Windows.Forms.Label
    Friend WithEvents pbarAvanzamento As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAnnullaElaborazione As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPercorsoDestinazione As System.Windows.Forms.Label
End Class
End Namespace
