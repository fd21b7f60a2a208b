<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCatastoImport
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
        Me.lvwFile = New System.Windows.Forms.ListView()
        Me.btnAggiungi = New System.Windows.Forms.Button()
        Me.btnRimuovi = New System.Windows.Forms.Button()
        Me.btnAvviaImport = New System.Windows.Forms.Button()
        Me.lblStato = New System.Windows.Forms.Label()
        Me.bckImport = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        Me.lvwFile.View = System.Windows.Forms.View.Details
        Me.lvwFile.FullRowSelect = True
        Me.lvwFile.Columns.Add("Fornitura", 150)
        Me.lvwFile.Columns.Add("Cartella", 300)
        Me.lvwFile.Columns.Add("Stato", 200)
        Me.lvwFile.Location = New System.Drawing.Point(12, 12)
        Me.lvwFile.Name = "lvwFile"
        Me.lvwFile.Size = New System.Drawing.Size(680, 260)
        Me.btnAggiungi.Location = New System.Drawing.Point(12, 280)
        Me.btnAggiungi.Name = "btnAggiungi"
        Me.btnAggiungi.Size = New System.Drawing.Size(130, 30)
        Me.btnAggiungi.Text = "AGGIUNGI FILES"
        Me.btnRimuovi.Location = New System.Drawing.Point(150, 280)
        Me.btnRimuovi.Name = "btnRimuovi"
        Me.btnRimuovi.Size = New System.Drawing.Size(130, 30)
        Me.btnRimuovi.Text = "RIMUOVI"
        Me.btnAvviaImport.Location = New System.Drawing.Point(562, 280)
        Me.btnAvviaImport.Name = "btnAvviaImport"
        Me.btnAvviaImport.Size = New System.Drawing.Size(130, 30)
        Me.btnAvviaImport.Text = "AVVIA IMPORT"
        Me.lblStato.Location = New System.Drawing.Point(12, 320)
        Me.lblStato.Name = "lblStato"
        Me.lblStato.Size = New System.Drawing.Size(680, 20)
        Me.bckImport.WorkerReportsProgress = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 350)
        Me.Controls.Add(Me.lvwFile)
        Me.Controls.Add(Me.btnAggiungi)
        Me.Controls.Add(Me.btnRimuovi)
        Me.Controls.Add(Me.btnAvviaImport)
        Me.Controls.Add(Me.lblStato)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.legCatasto
        Me.MaximizeBox = False
        Me.Name = "frmCatastoImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import flussi del catasto"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lvwFile As System.Windows.Forms.ListView
    Friend WithEvents btnAggiungi As System.Windows.Forms.Button
    Friend WithEvents btnRimuovi As System.Windows.Forms.Button
    Friend WithEvents btnAvviaImport As System.Windows.Forms.Button
    Friend WithEvents lblStato As System.Windows.Forms.Label
    Friend WithEvents bckImport As System.ComponentModel.BackgroundWorker
End Class
