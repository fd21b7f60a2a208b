<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseReport25
    Inherits GallarexForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSalvaNome = New System.Windows.Forms.Button()
        Me.txtNomeFile = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtIntervalliComponentiSuperficie = New System.Windows.Forms.TextBox()
        Me.txtFiltroCodiceRelazioneFiglio = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFiltroAnno = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroFascia = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblMessaggio = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblPercentuale = New System.Windows.Forms.Label()
        Me.pbxStatoElaborazione = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaElaborazione = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnAnnullaElaborazione = New System.Windows.Forms.Button()
        Me.bckElaborazione = New System.ComponentModel.BackgroundWorker()
        Me.dlgApriFile = New System.Windows.Forms.OpenFileDialog()
        Me.cmbPVFlussoCatastoFabbricati = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.SuspendLayout
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Verdana", 16!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(1, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(673, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "REPORT 25 - VERIFICA CONTRIBUTO ALLOGGIATIVO"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "1 - PARAMETRI DI VERIFICA"
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaNome.Location = New System.Drawing.Point(743, 18)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnSalvaNome.TabIndex = 29
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = true
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFile.Location = New System.Drawing.Point(104, 19)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = true
        Me.txtNomeFile.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFile.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 18)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Nome file:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbPVFlussoCatastoFabbricati)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtIntervalliComponentiSuperficie)
        Me.GroupBox1.Controls.Add(Me.txtFiltroCodiceRelazioneFiglio)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAnno)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtFiltroFascia)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(862, 140)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = false
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(209, 101)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(174, 30)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Impostare nel formato componenti da-componenti a-superficie"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(205, 67)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(175, 40)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Intervalli superficie componenti nucleo:"
        '
        'txtIntervalliComponentiSuperficie
        '
        Me.txtIntervalliComponentiSuperficie.Location = New System.Drawing.Point(386, 66)
        Me.txtIntervalliComponentiSuperficie.Multiline = true
        Me.txtIntervalliComponentiSuperficie.Name = "txtIntervalliComponentiSuperficie"
        Me.txtIntervalliComponentiSuperficie.Size = New System.Drawing.Size(465, 68)
        Me.txtIntervalliComponentiSuperficie.TabIndex = 34
        Me.txtIntervalliComponentiSuperficie.Tag = ""
        Me.txtIntervalliComponentiSuperficie.Text = "1-2-40"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"3-4-60"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"5-5-75"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"6-999-95"
        '
        'txtFiltroCodiceRelazioneFiglio
        '
        Me.txtFiltroCodiceRelazioneFiglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroCodiceRelazioneFiglio.Location = New System.Drawing.Point(386, 35)
        Me.txtFiltroCodiceRelazioneFiglio.MaxLength = 4
        Me.txtFiltroCodiceRelazioneFiglio.Name = "txtFiltroCodiceRelazioneFiglio"
        Me.txtFiltroCodiceRelazioneFiglio.Size = New System.Drawing.Size(41, 24)
        Me.txtFiltroCodiceRelazioneFiglio.TabIndex = 33
        Me.txtFiltroCodiceRelazioneFiglio.Text = "3"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(202, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(178, 17)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "CodiceRelazione Figlio:"
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroAnno.Location = New System.Drawing.Point(104, 83)
        Me.txtFiltroAnno.MaxLength = 4
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(92, 24)
        Me.txtFiltroAnno.TabIndex = 31
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 17)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Anno:"
        '
        'txtFiltroFascia
        '
        Me.txtFiltroFascia.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroFascia.Location = New System.Drawing.Point(104, 33)
        Me.txtFiltroFascia.Name = "txtFiltroFascia"
        Me.txtFiltroFascia.Size = New System.Drawing.Size(92, 24)
        Me.txtFiltroFascia.TabIndex = 29
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 17)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Fascia:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtNomeFile)
        Me.GroupBox2.Controls.Add(Me.btnSalvaNome)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 187)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(862, 51)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = false
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(226, 18)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "2 - DESTINAZIONE OUTPUT"
        '
        'dlgSalvaFile
        '
        Me.dlgSalvaFile.Filter = "File CSV|*.csv"
        Me.dlgSalvaFile.Title = "Selezionare il percorso e dare un nome al file CSV"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblMessaggio)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.lblPercentuale)
        Me.GroupBox3.Controls.Add(Me.pbxStatoElaborazione)
        Me.GroupBox3.Controls.Add(Me.btnAvviaElaborazione)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.btnAnnullaElaborazione)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 254)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(862, 122)
        Me.GroupBox3.TabIndex = 32
        Me.GroupBox3.TabStop = false
        '
        'lblMessaggio
        '
        Me.lblMessaggio.AutoSize = true
        Me.lblMessaggio.Location = New System.Drawing.Point(96, 71)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(0, 13)
        Me.lblMessaggio.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(211, 18)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "3 - AVVIO ELABORAZIONE"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = true
        Me.lblPercentuale.Location = New System.Drawing.Point(812, 69)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(0, 13)
        Me.lblPercentuale.TabIndex = 30
        '
        'pbxStatoElaborazione
        '
        Me.pbxStatoElaborazione.Location = New System.Drawing.Point(12, 85)
        Me.pbxStatoElaborazione.Name = "pbxStatoElaborazione"
        Me.pbxStatoElaborazione.Size = New System.Drawing.Size(839, 23)
        Me.pbxStatoElaborazione.TabIndex = 26
        '
        'btnAvviaElaborazione
        '
        Me.btnAvviaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaElaborazione.Location = New System.Drawing.Point(324, 21)
        Me.btnAvviaElaborazione.Name = "btnAvviaElaborazione"
        Me.btnAvviaElaborazione.Size = New System.Drawing.Size(215, 50)
        Me.btnAvviaElaborazione.TabIndex = 25
        Me.btnAvviaElaborazione.Text = "AVVIA ELABORAZIONE"
        Me.btnAvviaElaborazione.UseVisualStyleBackColor = true
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Avanzamento:"
        '
        'btnAnnullaElaborazione
        '
        Me.btnAnnullaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaElaborazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaElaborazione.Location = New System.Drawing.Point(324, 21)
        Me.btnAnnullaElaborazione.Name = "btnAnnullaElaborazione"
        Me.btnAnnullaElaborazione.Size = New System.Drawing.Size(215, 50)
        Me.btnAnnullaElaborazione.TabIndex = 29
        Me.btnAnnullaElaborazione.Text = "ANNULLA ELABORAZIONE"
        Me.btnAnnullaElaborazione.UseVisualStyleBackColor = true
        Me.btnAnnullaElaborazione.Visible = false
        '
        'bckElaborazione
        '
        '
        'dlgApriFile
        '
        Me.dlgApriFile.Title = "Selezionare il file di testo con l'elenco dei nuclei familiari"
        '
        'cmbPVFlussoCatastoFabbricati
        '
        Me.cmbPVFlussoCatastoFabbricati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPVFlussoCatastoFabbricati.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPVFlussoCatastoFabbricati.FormattingEnabled = true
        Me.cmbPVFlussoCatastoFabbricati.Location = New System.Drawing.Point(433, 31)
        Me.cmbPVFlussoCatastoFabbricati.Name = "cmbPVFlussoCatastoFabbricati"
        Me.cmbPVFlussoCatastoFabbricati.Size = New System.Drawing.Size(418, 28)
        Me.cmbPVFlussoCatastoFabbricati.TabIndex = 38
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(430, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(246, 17)
        Me.Label14.TabIndex = 37
        Me.Label14.Text = "Flusso fabbricati catasto SISTER"
        '
        'frmEnterpriseReport25
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 390)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmEnterpriseReport25"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report 25 - Verifica contributo alloggiativo"
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents btnAnnullaElaborazione As System.Windows.Forms.Button
    Friend WithEvents pbxStatoElaborazione As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaElaborazione As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents bckElaborazione As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents dlgApriFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtFiltroFascia As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceRelazioneFiglio As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtIntervalliComponentiSuperficie As System.Windows.Forms.TextBox
    Friend WithEvents cmbPVFlussoCatastoFabbricati As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
