<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVisualizzazioneStoricaCatastoGestionaleICI
    Inherits LeggiCatasto.LeggiCatastoForm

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCatastoTitNumeroRisultati = New System.Windows.Forms.Label
        Me.lblCatastoNumeroRisultati = New System.Windows.Forms.Label
        Me.grdCatastoTitolarita = New System.Windows.Forms.DataGridView
        Me.grdCatasto = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblGestionaleICINumeroRisultati = New System.Windows.Forms.Label
        Me.grdICI = New System.Windows.Forms.DataGridView
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblNumero = New System.Windows.Forms.Label
        Me.lblSezione = New System.Windows.Forms.Label
        Me.lblFoglio = New System.Windows.Forms.Label
        Me.lblSubalterno = New System.Windows.Forms.Label
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCatastoTitolarita, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCatasto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdICI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.lblCatastoTitNumeroRisultati)
        Me.GroupBox3.Controls.Add(Me.lblCatastoNumeroRisultati)
        Me.GroupBox3.Controls.Add(Me.grdCatastoTitolarita)
        Me.GroupBox3.Controls.Add(Me.grdCatasto)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 21)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(833, 284)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "CATASTO"
        '
        'lblCatastoTitNumeroRisultati
        '
        Me.lblCatastoTitNumeroRisultati.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCatastoTitNumeroRisultati.AutoSize = True
        Me.lblCatastoTitNumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatastoTitNumeroRisultati.Location = New System.Drawing.Point(696, 129)
        Me.lblCatastoTitNumeroRisultati.Name = "lblCatastoTitNumeroRisultati"
        Me.lblCatastoTitNumeroRisultati.Size = New System.Drawing.Size(131, 13)
        Me.lblCatastoTitNumeroRisultati.TabIndex = 32
        Me.lblCatastoTitNumeroRisultati.Text = "0 elementi visualizzati"
        '
        'lblCatastoNumeroRisultati
        '
        Me.lblCatastoNumeroRisultati.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCatastoNumeroRisultati.AutoSize = True
        Me.lblCatastoNumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatastoNumeroRisultati.Location = New System.Drawing.Point(696, 19)
        Me.lblCatastoNumeroRisultati.Name = "lblCatastoNumeroRisultati"
        Me.lblCatastoNumeroRisultati.Size = New System.Drawing.Size(131, 13)
        Me.lblCatastoNumeroRisultati.TabIndex = 32
        Me.lblCatastoNumeroRisultati.Text = "0 elementi visualizzati"
        '
        'grdCatastoTitolarita
        '
        Me.grdCatastoTitolarita.AllowUserToAddRows = False
        Me.grdCatastoTitolarita.AllowUserToDeleteRows = False
        Me.grdCatastoTitolarita.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdCatastoTitolarita.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdCatastoTitolarita.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCatastoTitolarita.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCatastoTitolarita.Location = New System.Drawing.Point(9, 145)
        Me.grdCatastoTitolarita.MultiSelect = False
        Me.grdCatastoTitolarita.Name = "grdCatastoTitolarita"
        Me.grdCatastoTitolarita.ReadOnly = True
        Me.grdCatastoTitolarita.RowHeadersVisible = False
        Me.grdCatastoTitolarita.RowTemplate.Height = 20
        Me.grdCatastoTitolarita.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCatastoTitolarita.Size = New System.Drawing.Size(818, 123)
        Me.grdCatastoTitolarita.TabIndex = 31
        '
        'grdCatasto
        '
        Me.grdCatasto.AllowUserToAddRows = False
        Me.grdCatasto.AllowUserToDeleteRows = False
        Me.grdCatasto.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdCatasto.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdCatasto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCatasto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCatasto.Location = New System.Drawing.Point(9, 35)
        Me.grdCatasto.MultiSelect = False
        Me.grdCatasto.Name = "grdCatasto"
        Me.grdCatasto.ReadOnly = True
        Me.grdCatasto.RowHeadersVisible = False
        Me.grdCatasto.RowTemplate.Height = 20
        Me.grdCatasto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCatasto.Size = New System.Drawing.Size(818, 93)
        Me.grdCatasto.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 15)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "VISUALIZZAZIONE STORICA"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(6, 127)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(142, 15)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "ELENCO TITOLARITA"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblGestionaleICINumeroRisultati)
        Me.GroupBox1.Controls.Add(Me.grdICI)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 304)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(833, 294)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(6, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "GESTIONALE ICI"
        '
        'lblGestionaleICINumeroRisultati
        '
        Me.lblGestionaleICINumeroRisultati.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGestionaleICINumeroRisultati.AutoSize = True
        Me.lblGestionaleICINumeroRisultati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGestionaleICINumeroRisultati.Location = New System.Drawing.Point(696, 19)
        Me.lblGestionaleICINumeroRisultati.Name = "lblGestionaleICINumeroRisultati"
        Me.lblGestionaleICINumeroRisultati.Size = New System.Drawing.Size(131, 13)
        Me.lblGestionaleICINumeroRisultati.TabIndex = 32
        Me.lblGestionaleICINumeroRisultati.Text = "0 elementi visualizzati"
        '
        'grdICI
        '
        Me.grdICI.AllowUserToAddRows = False
        Me.grdICI.AllowUserToDeleteRows = False
        Me.grdICI.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdICI.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdICI.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdICI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdICI.Location = New System.Drawing.Point(9, 35)
        Me.grdICI.MultiSelect = False
        Me.grdICI.Name = "grdICI"
        Me.grdICI.ReadOnly = True
        Me.grdICI.RowHeadersVisible = False
        Me.grdICI.RowTemplate.Height = 20
        Me.grdICI.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdICI.Size = New System.Drawing.Size(818, 257)
        Me.grdICI.TabIndex = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(6, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(185, 15)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "VISUALIZZAZIONE STORICA"
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(759, 602)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 14
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(15, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 15)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "SEZIONE:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(184, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 15)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "FOGLIO:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(366, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 15)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "NUMERO:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(553, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 15)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "SUBALTERNO:"
        '
        'lblNumero
        '
        Me.lblNumero.AutoSize = True
        Me.lblNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero.ForeColor = System.Drawing.Color.Black
        Me.lblNumero.Location = New System.Drawing.Point(444, 3)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(12, 15)
        Me.lblNumero.TabIndex = 19
        Me.lblNumero.Text = "-"
        '
        'lblSezione
        '
        Me.lblSezione.AutoSize = True
        Me.lblSezione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSezione.ForeColor = System.Drawing.Color.Black
        Me.lblSezione.Location = New System.Drawing.Point(91, 3)
        Me.lblSezione.Name = "lblSezione"
        Me.lblSezione.Size = New System.Drawing.Size(12, 15)
        Me.lblSezione.TabIndex = 19
        Me.lblSezione.Text = "-"
        '
        'lblFoglio
        '
        Me.lblFoglio.AutoSize = True
        Me.lblFoglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFoglio.ForeColor = System.Drawing.Color.Black
        Me.lblFoglio.Location = New System.Drawing.Point(251, 3)
        Me.lblFoglio.Name = "lblFoglio"
        Me.lblFoglio.Size = New System.Drawing.Size(12, 15)
        Me.lblFoglio.TabIndex = 19
        Me.lblFoglio.Text = "-"
        '
        'lblSubalterno
        '
        Me.lblSubalterno.AutoSize = True
        Me.lblSubalterno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubalterno.ForeColor = System.Drawing.Color.Black
        Me.lblSubalterno.Location = New System.Drawing.Point(661, 3)
        Me.lblSubalterno.Name = "lblSubalterno"
        Me.lblSubalterno.Size = New System.Drawing.Size(12, 15)
        Me.lblSubalterno.TabIndex = 19
        Me.lblSubalterno.Text = "-"
        '
        'frmVisualizzazioneStoricaCatastoGestionaleICI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(852, 633)
        Me.Controls.Add(Me.lblSubalterno)
        Me.Controls.Add(Me.lblFoglio)
        Me.Controls.Add(Me.lblSezione)
        Me.Controls.Add(Me.lblNumero)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.Name = "frmVisualizzazioneStoricaCatastoGestionaleICI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizzazione Storica"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdCatastoTitolarita, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCatasto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdICI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCatasto As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents grdCatastoTitolarita As System.Windows.Forms.DataGridView
    Friend WithEvents lblCatastoNumeroRisultati As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCatastoTitNumeroRisultati As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblGestionaleICINumeroRisultati As System.Windows.Forms.Label
    Friend WithEvents grdICI As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblNumero As System.Windows.Forms.Label
    Friend WithEvents lblSezione As System.Windows.Forms.Label
    Friend WithEvents lblFoglio As System.Windows.Forms.Label
    Friend WithEvents lblSubalterno As System.Windows.Forms.Label
End Class
