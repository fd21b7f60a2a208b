<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseStradarioDatiMetriciInizializza
    Inherits TaresForm

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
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
        Me.gbxVerificaSomiglianze = New System.Windows.Forms.GroupBox()
        Me.pbarCalcoloStradeSimili = New System.Windows.Forms.ProgressBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnDatiMetriciVerificaSomiglianze = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbxAvviaCreazioneStradario = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDatiMetriciAvviaGenerazione = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bckDatiMetriciControllaSomiglianze = New System.ComponentModel.BackgroundWorker()
        Me.gbxAssociazioneIdentificativi = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDatiMetriciStradarioAssociaIdentificativi = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbxVerificaSomiglianze.SuspendLayout()
        Me.gbxAvviaCreazioneStradario.SuspendLayout()
        Me.gbxAssociazioneIdentificativi.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxVerificaSomiglianze
        '
        Me.gbxVerificaSomiglianze.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxVerificaSomiglianze.Controls.Add(Me.pbarCalcoloStradeSimili)
        Me.gbxVerificaSomiglianze.Controls.Add(Me.Label7)
        Me.gbxVerificaSomiglianze.Controls.Add(Me.btnDatiMetriciVerificaSomiglianze)
        Me.gbxVerificaSomiglianze.Controls.Add(Me.Label8)
        Me.gbxVerificaSomiglianze.Location = New System.Drawing.Point(11, 209)
        Me.gbxVerificaSomiglianze.Name = "gbxVerificaSomiglianze"
        Me.gbxVerificaSomiglianze.Size = New System.Drawing.Size(865, 102)
        Me.gbxVerificaSomiglianze.TabIndex = 4
        Me.gbxVerificaSomiglianze.TabStop = False
        '
        'pbarCalcoloStradeSimili
        '
        Me.pbarCalcoloStradeSimili.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbarCalcoloStradeSimili.Location = New System.Drawing.Point(14, 71)
        Me.pbarCalcoloStradeSimili.Name = "pbarCalcoloStradeSimili"
        Me.pbarCalcoloStradeSimili.Size = New System.Drawing.Size(837, 23)
        Me.pbarCalcoloStradeSimili.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(9, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(583, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Analizza i nomi delle strade inserite nello stradario Generato alla ricerca di qu" & _
            "elle simili"
        '
        'btnDatiMetriciVerificaSomiglianze
        '
        Me.btnDatiMetriciVerificaSomiglianze.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciVerificaSomiglianze.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciVerificaSomiglianze.Location = New System.Drawing.Point(337, 34)
        Me.btnDatiMetriciVerificaSomiglianze.Name = "btnDatiMetriciVerificaSomiglianze"
        Me.btnDatiMetriciVerificaSomiglianze.Size = New System.Drawing.Size(191, 25)
        Me.btnDatiMetriciVerificaSomiglianze.TabIndex = 1
        Me.btnDatiMetriciVerificaSomiglianze.Text = "AVVIA VERIFICA"
        Me.btnDatiMetriciVerificaSomiglianze.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label8.Location = New System.Drawing.Point(9, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(151, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "VERIFICA SOMIGLIANZE"
        '
        'gbxAvviaCreazioneStradario
        '
        Me.gbxAvviaCreazioneStradario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxAvviaCreazioneStradario.Controls.Add(Me.Label2)
        Me.gbxAvviaCreazioneStradario.Controls.Add(Me.btnDatiMetriciAvviaGenerazione)
        Me.gbxAvviaCreazioneStradario.Controls.Add(Me.Label1)
        Me.gbxAvviaCreazioneStradario.Location = New System.Drawing.Point(11, 10)
        Me.gbxAvviaCreazioneStradario.Name = "gbxAvviaCreazioneStradario"
        Me.gbxAvviaCreazioneStradario.Size = New System.Drawing.Size(865, 78)
        Me.gbxAvviaCreazioneStradario.TabIndex = 3
        Me.gbxAvviaCreazioneStradario.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(9, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(778, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Elimina lo stradario esistente ed avvia la generazione a partire dagli indirizzi " & _
            "presenti nella banca Dati Metrici SISTER"
        '
        'btnDatiMetriciAvviaGenerazione
        '
        Me.btnDatiMetriciAvviaGenerazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciAvviaGenerazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciAvviaGenerazione.Location = New System.Drawing.Point(337, 39)
        Me.btnDatiMetriciAvviaGenerazione.Name = "btnDatiMetriciAvviaGenerazione"
        Me.btnDatiMetriciAvviaGenerazione.Size = New System.Drawing.Size(191, 25)
        Me.btnDatiMetriciAvviaGenerazione.TabIndex = 1
        Me.btnDatiMetriciAvviaGenerazione.Text = "AVVIA GENERAZIONE"
        Me.btnDatiMetriciAvviaGenerazione.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(9, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "AVVIA CREAZIONE STRADARIO"
        '
        'bckDatiMetriciControllaSomiglianze
        '
        '
        'gbxAssociazioneIdentificativi
        '
        Me.gbxAssociazioneIdentificativi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxAssociazioneIdentificativi.Controls.Add(Me.Label3)
        Me.gbxAssociazioneIdentificativi.Controls.Add(Me.btnDatiMetriciStradarioAssociaIdentificativi)
        Me.gbxAssociazioneIdentificativi.Controls.Add(Me.Label4)
        Me.gbxAssociazioneIdentificativi.Location = New System.Drawing.Point(11, 108)
        Me.gbxAssociazioneIdentificativi.Name = "gbxAssociazioneIdentificativi"
        Me.gbxAssociazioneIdentificativi.Size = New System.Drawing.Size(865, 78)
        Me.gbxAssociazioneIdentificativi.TabIndex = 5
        Me.gbxAssociazioneIdentificativi.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(9, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(842, 30)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Associa Sezione, Foglio e Numero agli indirizzi dello stradario, per aiutare a ca" & _
            "pire la parte di territorio a cui fa riferimento quell'indirizzo"
        '
        'btnDatiMetriciStradarioAssociaIdentificativi
        '
        Me.btnDatiMetriciStradarioAssociaIdentificativi.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciStradarioAssociaIdentificativi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciStradarioAssociaIdentificativi.Location = New System.Drawing.Point(337, 48)
        Me.btnDatiMetriciStradarioAssociaIdentificativi.Name = "btnDatiMetriciStradarioAssociaIdentificativi"
        Me.btnDatiMetriciStradarioAssociaIdentificativi.Size = New System.Drawing.Size(191, 25)
        Me.btnDatiMetriciStradarioAssociaIdentificativi.TabIndex = 1
        Me.btnDatiMetriciStradarioAssociaIdentificativi.Text = "AVVIA GENERAZIONE"
        Me.btnDatiMetriciStradarioAssociaIdentificativi.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(9, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(235, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "AVVIA ASSOCIAZIONE IDENTIFICATIVI"
        '
        'frmEnterpriseStradarioDatiMetriciInizializza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(887, 318)
        Me.Controls.Add(Me.gbxAssociazioneIdentificativi)
        Me.Controls.Add(Me.gbxVerificaSomiglianze)
        Me.Controls.Add(Me.gbxAvviaCreazioneStradario)
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.Name = "frmEnterpriseStradarioDatiMetriciInizializza"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inizializza stradario da dati metrici"
        Me.gbxVerificaSomiglianze.ResumeLayout(False)
        Me.gbxVerificaSomiglianze.PerformLayout()
        Me.gbxAvviaCreazioneStradario.ResumeLayout(False)
        Me.gbxAvviaCreazioneStradario.PerformLayout()
        Me.gbxAssociazioneIdentificativi.ResumeLayout(False)
        Me.gbxAssociazioneIdentificativi.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxVerificaSomiglianze As System.Windows.Forms.GroupBox
    Friend WithEvents pbarCalcoloStradeSimili As System.Windows.Forms.ProgressBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnDatiMetriciVerificaSomiglianze As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gbxAvviaCreazioneStradario As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDatiMetriciAvviaGenerazione As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bckDatiMetriciControllaSomiglianze As System.ComponentModel.BackgroundWorker
    Friend WithEvents gbxAssociazioneIdentificativi As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDatiMetriciStradarioAssociaIdentificativi As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
