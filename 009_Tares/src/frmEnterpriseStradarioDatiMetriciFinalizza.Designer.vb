<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseStradarioDatiMetriciFinalizza
    Inherits Tares.TaresForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterpriseStradarioDatiMetriciFinalizza))
        Me.gbxVerificaSomiglianze = New System.Windows.Forms.GroupBox()
        Me.pbarFinalizzazione = New System.Windows.Forms.ProgressBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnDatiMetriciAvviaFinalizzazione = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.bckDatiMetriciFinalizzaStradario = New System.ComponentModel.BackgroundWorker()
        Me.gbxVerificaSomiglianze.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxVerificaSomiglianze
        '
        Me.gbxVerificaSomiglianze.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxVerificaSomiglianze.Controls.Add(Me.pbarFinalizzazione)
        Me.gbxVerificaSomiglianze.Controls.Add(Me.Label7)
        Me.gbxVerificaSomiglianze.Controls.Add(Me.btnDatiMetriciAvviaFinalizzazione)
        Me.gbxVerificaSomiglianze.Controls.Add(Me.Label8)
        Me.gbxVerificaSomiglianze.Location = New System.Drawing.Point(12, 12)
        Me.gbxVerificaSomiglianze.Name = "gbxVerificaSomiglianze"
        Me.gbxVerificaSomiglianze.Size = New System.Drawing.Size(747, 199)
        Me.gbxVerificaSomiglianze.TabIndex = 4
        Me.gbxVerificaSomiglianze.TabStop = False
        '
        'pbarFinalizzazione
        '
        Me.pbarFinalizzazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbarFinalizzazione.Location = New System.Drawing.Point(14, 168)
        Me.pbarFinalizzazione.Name = "pbarFinalizzazione"
        Me.pbarFinalizzazione.Size = New System.Drawing.Size(719, 23)
        Me.pbarFinalizzazione.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(7, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(732, 71)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'btnDatiMetriciAvviaFinalizzazione
        '
        Me.btnDatiMetriciAvviaFinalizzazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciAvviaFinalizzazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciAvviaFinalizzazione.Location = New System.Drawing.Point(257, 103)
        Me.btnDatiMetriciAvviaFinalizzazione.Name = "btnDatiMetriciAvviaFinalizzazione"
        Me.btnDatiMetriciAvviaFinalizzazione.Size = New System.Drawing.Size(232, 42)
        Me.btnDatiMetriciAvviaFinalizzazione.TabIndex = 1
        Me.btnDatiMetriciAvviaFinalizzazione.Text = "AVVIA FINALIZZAZIONE"
        Me.btnDatiMetriciAvviaFinalizzazione.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label8.Location = New System.Drawing.Point(9, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(272, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "FINALIZZAZIONE STRADARIO DATI METRICI"
        '
        'frmEnterpriseStradarioDatiMetriciFinalizza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 217)
        Me.Controls.Add(Me.gbxVerificaSomiglianze)
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.Name = "frmEnterpriseStradarioDatiMetriciFinalizza"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Finalizza stradario da dati metrici"
        Me.gbxVerificaSomiglianze.ResumeLayout(False)
        Me.gbxVerificaSomiglianze.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxVerificaSomiglianze As System.Windows.Forms.GroupBox
    Friend WithEvents pbarFinalizzazione As System.Windows.Forms.ProgressBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnDatiMetriciAvviaFinalizzazione As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents bckDatiMetriciFinalizzaStradario As System.ComponentModel.BackgroundWorker
End Class
