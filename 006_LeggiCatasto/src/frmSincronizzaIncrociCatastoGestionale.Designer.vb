<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSincronizzaIncrociCatastoGestionale
    Inherits LeggiCatastoForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.pbarStatoIncroci = New System.Windows.Forms.ProgressBar()
        Me.lblPercentuale = New System.Windows.Forms.Label()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.btnAvviaSincronizzazione = New System.Windows.Forms.Button()
        Me.btnAnnullaOperazione = New System.Windows.Forms.Button()
        Me.bckSincronizza = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        Me.lblDescrizione.Location = New System.Drawing.Point(12, 15)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(460, 20)
        Me.lblDescrizione.Text = "Incrocio dei dati del catasto con il gestionale ICI e le altre banche dati"
        Me.pbarStatoIncroci.Location = New System.Drawing.Point(12, 40)
        Me.pbarStatoIncroci.Name = "pbarStatoIncroci"
        Me.pbarStatoIncroci.Size = New System.Drawing.Size(390, 23)
        Me.lblPercentuale.Location = New System.Drawing.Point(410, 44)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(70, 20)
        Me.btnAvviaSincronizzazione.Location = New System.Drawing.Point(292, 75)
        Me.btnAvviaSincronizzazione.Name = "btnAvviaSincronizzazione"
        Me.btnAvviaSincronizzazione.Size = New System.Drawing.Size(180, 30)
        Me.btnAvviaSincronizzazione.Text = "AVVIA SINCRONIZZAZIONE"
        Me.btnAnnullaOperazione.Location = New System.Drawing.Point(292, 75)
        Me.btnAnnullaOperazione.Name = "btnAnnullaOperazione"
        Me.btnAnnullaOperazione.Size = New System.Drawing.Size(180, 30)
        Me.btnAnnullaOperazione.Text = "ANNULLA"
        Me.btnAnnullaOperazione.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 117)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.pbarStatoIncroci)
        Me.Controls.Add(Me.lblPercentuale)
        Me.Controls.Add(Me.btnAvviaSincronizzazione)
        Me.Controls.Add(Me.btnAnnullaOperazione)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.legCatasto
        Me.MaximizeBox = False
        Me.Name = "frmSincronizzaIncrociCatastoGestionale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sincronizzazione Catasto - Gestionale ICI"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pbarStatoIncroci As System.Windows.Forms.ProgressBar
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents btnAvviaSincronizzazione As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaOperazione As System.Windows.Forms.Button
    Friend WithEvents bckSincronizza As System.ComponentModel.BackgroundWorker
End Class
