<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigurazioneDatiEnte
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNomeComune = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtProvinciaComune = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRipartizione = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtIndirizzo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRecapiti = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPeriodiRicevimento = New System.Windows.Forms.TextBox
        Me.btnAnnulla = New System.Windows.Forms.Button
        Me.btnSalva = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 171
        Me.Label2.Text = "Nome comune"
        '
        'txtNomeComune
        '
        Me.txtNomeComune.Location = New System.Drawing.Point(12, 23)
        Me.txtNomeComune.Name = "txtNomeComune"
        Me.txtNomeComune.Size = New System.Drawing.Size(588, 20)
        Me.txtNomeComune.TabIndex = 170
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 173
        Me.Label1.Text = "Provincia comune"
        '
        'txtProvinciaComune
        '
        Me.txtProvinciaComune.Location = New System.Drawing.Point(12, 79)
        Me.txtProvinciaComune.Name = "txtProvinciaComune"
        Me.txtProvinciaComune.Size = New System.Drawing.Size(588, 20)
        Me.txtProvinciaComune.TabIndex = 172
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 175
        Me.Label3.Text = "Ripartizione"
        '
        'txtRipartizione
        '
        Me.txtRipartizione.Location = New System.Drawing.Point(14, 139)
        Me.txtRipartizione.Name = "txtRipartizione"
        Me.txtRipartizione.Size = New System.Drawing.Size(588, 20)
        Me.txtRipartizione.TabIndex = 174
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 178)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 177
        Me.Label4.Text = "Indirizzo"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Location = New System.Drawing.Point(14, 194)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Size = New System.Drawing.Size(588, 20)
        Me.txtIndirizzo.TabIndex = 176
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 236)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 179
        Me.Label5.Text = "Recapiti"
        '
        'txtRecapiti
        '
        Me.txtRecapiti.Location = New System.Drawing.Point(12, 252)
        Me.txtRecapiti.Name = "txtRecapiti"
        Me.txtRecapiti.Size = New System.Drawing.Size(588, 20)
        Me.txtRecapiti.TabIndex = 178
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 287)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 181
        Me.Label6.Text = "Periodi ricevimento"
        '
        'txtPeriodiRicevimento
        '
        Me.txtPeriodiRicevimento.Location = New System.Drawing.Point(12, 303)
        Me.txtPeriodiRicevimento.Name = "txtPeriodiRicevimento"
        Me.txtPeriodiRicevimento.Size = New System.Drawing.Size(588, 20)
        Me.txtPeriodiRicevimento.TabIndex = 180
        '
        'btnAnnulla
        '
        Me.btnAnnulla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.Image = My.Resources.Resources.Cancel
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAnnulla.Location = New System.Drawing.Point(306, 335)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(74, 53)
        Me.btnAnnulla.TabIndex = 183
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'btnSalva
        '
        Me.btnSalva.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSalva.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalva.Image = My.Resources.Resources.Save
        Me.btnSalva.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSalva.Location = New System.Drawing.Point(237, 335)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(74, 53)
        Me.btnSalva.TabIndex = 182
        Me.btnSalva.Text = "SALVA"
        Me.btnSalva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'frmConfigurazioneDatiEnte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 393)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPeriodiRicevimento)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRecapiti)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRipartizione)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProvinciaComune)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNomeComune)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmConfigurazioneDatiEnte"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurazione Dati Ente"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNomeComune As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProvinciaComune As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRipartizione As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRecapiti As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPeriodiRicevimento As System.Windows.Forms.TextBox
    Public WithEvents btnAnnulla As System.Windows.Forms.Button
    Public WithEvents btnSalva As System.Windows.Forms.Button
End Class
