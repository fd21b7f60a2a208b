<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmDocfa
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
        Me.lblIdentificativo = New System.Windows.Forms.Label()
        Me.lblSezione = New System.Windows.Forms.Label()
        Me.lblFoglio = New System.Windows.Forms.Label()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.lblDenominatore = New System.Windows.Forms.Label()
        Me.lblSubalterno = New System.Windows.Forms.Label()
        Me.grdDocfa = New System.Windows.Forms.DataGridView()
        CType(Me.grdDocfa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblIdentificativo.AutoSize = True
        Me.lblIdentificativo.Location = New System.Drawing.Point(12, 15)
        Me.lblIdentificativo.Name = "lblIdentificativo"
        Me.lblIdentificativo.Text = "Sez. / Foglio / Numero / Den. / Sub."
        Me.lblSezione.Location = New System.Drawing.Point(220, 15)
        Me.lblSezione.Name = "lblSezione"
        Me.lblSezione.Size = New System.Drawing.Size(60, 16)
        Me.lblFoglio.Location = New System.Drawing.Point(285, 15)
        Me.lblFoglio.Name = "lblFoglio"
        Me.lblFoglio.Size = New System.Drawing.Size(60, 16)
        Me.lblNumero.Location = New System.Drawing.Point(350, 15)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(60, 16)
        Me.lblDenominatore.Location = New System.Drawing.Point(415, 15)
        Me.lblDenominatore.Name = "lblDenominatore"
        Me.lblDenominatore.Size = New System.Drawing.Size(60, 16)
        Me.lblSubalterno.Location = New System.Drawing.Point(480, 15)
        Me.lblSubalterno.Name = "lblSubalterno"
        Me.lblSubalterno.Size = New System.Drawing.Size(60, 16)
        Me.grdDocfa.AllowUserToAddRows = False
        Me.grdDocfa.AllowUserToDeleteRows = False
        Me.grdDocfa.ReadOnly = True
        Me.grdDocfa.MultiSelect = False
        Me.grdDocfa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDocfa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDocfa.Location = New System.Drawing.Point(12, 40)
        Me.grdDocfa.Name = "grdDocfa"
        Me.grdDocfa.Size = New System.Drawing.Size(660, 260)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 312)
        Me.Controls.Add(Me.lblIdentificativo)
        Me.Controls.Add(Me.lblSezione)
        Me.Controls.Add(Me.lblFoglio)
        Me.Controls.Add(Me.lblNumero)
        Me.Controls.Add(Me.lblDenominatore)
        Me.Controls.Add(Me.lblSubalterno)
        Me.Controls.Add(Me.grdDocfa)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.Name = "frmDocfa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pratiche Docfa dell'immobile"
        CType(Me.grdDocfa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblIdentificativo As System.Windows.Forms.Label
    Friend WithEvents lblSezione As System.Windows.Forms.Label
    Friend WithEvents lblFoglio As System.Windows.Forms.Label
    Friend WithEvents lblNumero As System.Windows.Forms.Label
    Friend WithEvents lblDenominatore As System.Windows.Forms.Label
    Friend WithEvents lblSubalterno As System.Windows.Forms.Label
    Friend WithEvents grdDocfa As System.Windows.Forms.DataGridView
End Class
