<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEsploraImmobiliFantasma
    Inherits LeggiCatasto.LeggiCatastoForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEsploraImmobiliFantasma))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtFiltroDataNascita = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFiltroComuneNascita = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFiltroProtocolloAvviso = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.txtFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnApriFileAvviso = New System.Windows.Forms.Button()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblNumeroIncroci = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grdImmobiliFantasma = New System.Windows.Forms.DataGridView()
        Me.ctxMenuSoggetti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGALLAREXSoggetti = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnGALLAREXIdentificativo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdImmobiliFantasma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuSoggetti.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtFiltroDataNascita)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtFiltroComuneNascita)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtFiltroProtocolloAvviso)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.btnCerca)
        Me.Panel1.Controls.Add(Me.btnSvuotaFiltri)
        Me.Panel1.Controls.Add(Me.txtFiltroDenominazione)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtFiltroSubalterno)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtFiltroNumero)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtFiltroFoglio)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtFiltroSezione)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(7, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(951, 92)
        Me.Panel1.TabIndex = 0
        '
        'txtFiltroDataNascita
        '
        Me.txtFiltroDataNascita.Location = New System.Drawing.Point(150, 61)
        Me.txtFiltroDataNascita.Mask = "00/00/0000"
        Me.txtFiltroDataNascita.Name = "txtFiltroDataNascita"
        Me.txtFiltroDataNascita.Size = New System.Drawing.Size(100, 20)
        Me.txtFiltroDataNascita.TabIndex = 20
        Me.txtFiltroDataNascita.ValidatingType = GetType(Date)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(147, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Data nascita"
        '
        'txtFiltroComuneNascita
        '
        Me.txtFiltroComuneNascita.Location = New System.Drawing.Point(304, 62)
        Me.txtFiltroComuneNascita.Name = "txtFiltroComuneNascita"
        Me.txtFiltroComuneNascita.Size = New System.Drawing.Size(242, 20)
        Me.txtFiltroComuneNascita.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(301, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Comune nascita"
        '
        'txtFiltroProtocolloAvviso
        '
        Me.txtFiltroProtocolloAvviso.Location = New System.Drawing.Point(4, 61)
        Me.txtFiltroProtocolloAvviso.Name = "txtFiltroProtocolloAvviso"
        Me.txtFiltroProtocolloAvviso.Size = New System.Drawing.Size(124, 20)
        Me.txtFiltroProtocolloAvviso.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(1, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Protocollo Avviso"
        '
        'btnCerca
        '
        Me.btnCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerca.Location = New System.Drawing.Point(806, 21)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(100, 35)
        Me.btnCerca.TabIndex = 14
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.BackgroundImage = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(905, 21)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(40, 35)
        Me.btnSvuotaFiltri.TabIndex = 13
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'txtFiltroDenominazione
        '
        Me.txtFiltroDenominazione.Location = New System.Drawing.Point(304, 21)
        Me.txtFiltroDenominazione.Name = "txtFiltroDenominazione"
        Me.txtFiltroDenominazione.Size = New System.Drawing.Size(448, 20)
        Me.txtFiltroDenominazione.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(301, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(203, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Cognome - Nome / Denominazione"
        '
        'txtFiltroSubalterno
        '
        Me.txtFiltroSubalterno.Location = New System.Drawing.Point(223, 21)
        Me.txtFiltroSubalterno.Name = "txtFiltroSubalterno"
        Me.txtFiltroSubalterno.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroSubalterno.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(220, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Subalterno"
        '
        'txtFiltroNumero
        '
        Me.txtFiltroNumero.Location = New System.Drawing.Point(150, 21)
        Me.txtFiltroNumero.Name = "txtFiltroNumero"
        Me.txtFiltroNumero.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroNumero.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(147, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Numero"
        '
        'txtFiltroFoglio
        '
        Me.txtFiltroFoglio.Location = New System.Drawing.Point(77, 21)
        Me.txtFiltroFoglio.Name = "txtFiltroFoglio"
        Me.txtFiltroFoglio.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroFoglio.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(74, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Foglio"
        '
        'txtFiltroSezione
        '
        Me.txtFiltroSezione.Location = New System.Drawing.Point(4, 21)
        Me.txtFiltroSezione.Name = "txtFiltroSezione"
        Me.txtFiltroSezione.Size = New System.Drawing.Size(61, 20)
        Me.txtFiltroSezione.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sezione"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Azure
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnApriFileAvviso)
        Me.Panel2.Controls.Add(Me.pnlCaricamento)
        Me.Panel2.Controls.Add(Me.lblNumeroIncroci)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.grdImmobiliFantasma)
        Me.Panel2.Location = New System.Drawing.Point(7, 102)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(951, 576)
        Me.Panel2.TabIndex = 1
        '
        'btnApriFileAvviso
        '
        Me.btnApriFileAvviso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApriFileAvviso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApriFileAvviso.Image = My.Resources.Resources.pdf
        Me.btnApriFileAvviso.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnApriFileAvviso.Location = New System.Drawing.Point(786, 539)
        Me.btnApriFileAvviso.Name = "btnApriFileAvviso"
        Me.btnApriFileAvviso.Size = New System.Drawing.Size(158, 36)
        Me.btnApriFileAvviso.TabIndex = 41
        Me.btnApriFileAvviso.Text = "APRI FILE AVVISO"
        Me.btnApriFileAvviso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnApriFileAvviso.UseVisualStyleBackColor = True
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label52)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Location = New System.Drawing.Point(257, 234)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 40
        Me.pnlCaricamento.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(108, 32)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(215, 36)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "CARICAMENTO IN CORSO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTENDERE PREGO"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(313, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(119, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'lblNumeroIncroci
        '
        Me.lblNumeroIncroci.AutoSize = True
        Me.lblNumeroIncroci.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroIncroci.Location = New System.Drawing.Point(81, -1)
        Me.lblNumeroIncroci.Name = "lblNumeroIncroci"
        Me.lblNumeroIncroci.Size = New System.Drawing.Size(122, 13)
        Me.lblNumeroIncroci.TabIndex = 27
        Me.lblNumeroIncroci.Text = "0 incroci visualizzati"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(3, -1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "RISULTATI"
        '
        'grdImmobiliFantasma
        '
        Me.grdImmobiliFantasma.AllowUserToAddRows = False
        Me.grdImmobiliFantasma.AllowUserToDeleteRows = False
        Me.grdImmobiliFantasma.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdImmobiliFantasma.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdImmobiliFantasma.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdImmobiliFantasma.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdImmobiliFantasma.ContextMenuStrip = Me.ctxMenuSoggetti
        Me.grdImmobiliFantasma.Location = New System.Drawing.Point(4, 12)
        Me.grdImmobiliFantasma.MultiSelect = False
        Me.grdImmobiliFantasma.Name = "grdImmobiliFantasma"
        Me.grdImmobiliFantasma.ReadOnly = True
        Me.grdImmobiliFantasma.RowHeadersVisible = False
        Me.grdImmobiliFantasma.RowTemplate.Height = 20
        Me.grdImmobiliFantasma.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdImmobiliFantasma.Size = New System.Drawing.Size(940, 526)
        Me.grdImmobiliFantasma.TabIndex = 25
        '
        'ctxMenuSoggetti
        '
        Me.ctxMenuSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGALLAREXSoggetti, Me.btnGALLAREXIdentificativo})
        Me.ctxMenuSoggetti.Name = "ctxSoggettiMenu"
        Me.ctxMenuSoggetti.Size = New System.Drawing.Size(318, 70)
        '
        'btnGALLAREXSoggetti
        '
        Me.btnGALLAREXSoggetti.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXSoggetti.Name = "btnGALLAREXSoggetti"
        Me.btnGALLAREXSoggetti.Size = New System.Drawing.Size(317, 22)
        Me.btnGALLAREXSoggetti.Text = "Apri ricerca denominazione in GE.DA.T."
        '
        'btnGALLAREXIdentificativo
        '
        Me.btnGALLAREXIdentificativo.Image = My.Resources.Resources.gallarex
        Me.btnGALLAREXIdentificativo.Name = "btnGALLAREXIdentificativo"
        Me.btnGALLAREXIdentificativo.Size = New System.Drawing.Size(317, 22)
        Me.btnGALLAREXIdentificativo.Text = "Apri ricerca identificativo catastale in GE.DA.T."
        '
        'frmEsploraImmobiliFantasma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 682)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.Name = "frmEsploraImmobiliFantasma"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esplora immobili fantasma con rendita presunta"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdImmobiliFantasma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuSoggetti.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblNumeroIncroci As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grdImmobiliFantasma As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ctxMenuSoggetti As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnGALLAREXSoggetti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtFiltroDataNascita As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroComuneNascita As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroProtocolloAvviso As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnApriFileAvviso As System.Windows.Forms.Button
    Friend WithEvents btnGALLAREXIdentificativo As System.Windows.Forms.ToolStripMenuItem
End Class
