<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseStradarioBonifica
    Inherits TaresForm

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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkDatiMetriciConCodStradaEnte = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroCodStradaEnte = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroSezione = New System.Windows.Forms.TextBox()
        Me.btnDatiMetriciCambiaPredefinita = New System.Windows.Forms.Button()
        Me.btnDatiMetriciEsportaCsv = New System.Windows.Forms.Button()
        Me.chkDatiMetriciStradeMappature = New System.Windows.Forms.CheckBox()
        Me.btnDatiMetriciVisualizzaMappature = New System.Windows.Forms.Button()
        Me.btnDatiMetriciMappaCon = New System.Windows.Forms.Button()
        Me.btnDatiMetriciEliminaSomiglianze = New System.Windows.Forms.Button()
        Me.lblDatiMetriciNumeroElementi = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkDatiMetriciStradeConSomiglianze = New System.Windows.Forms.CheckBox()
        Me.grdDatiMetriciStradario = New System.Windows.Forms.DataGridView()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtDatiMetriciFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.txtDatiMetriciFiltroSpecifica = New System.Windows.Forms.TextBox()
        Me.btnDatiMetriciMappaSomiglianzeRicerca = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.mnuDatiMetrici = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnDatiMetriciInizializzaStradario = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnDatiMetriciFinalizzaStradario = New System.Windows.Forms.ToolStripMenuItem()
        Me.bckICIGeneraStradario = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdDatiMetriciStradario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuDatiMetrici.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.chkDatiMetriciConCodStradaEnte)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroCodStradaEnte)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroNumero)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroFoglio)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroSezione)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciCambiaPredefinita)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciEsportaCsv)
        Me.GroupBox3.Controls.Add(Me.chkDatiMetriciStradeMappature)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciVisualizzaMappature)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciMappaCon)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciEliminaSomiglianze)
        Me.GroupBox3.Controls.Add(Me.lblDatiMetriciNumeroElementi)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.chkDatiMetriciStradeConSomiglianze)
        Me.GroupBox3.Controls.Add(Me.grdDatiMetriciStradario)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroDenominazione)
        Me.GroupBox3.Controls.Add(Me.txtDatiMetriciFiltroSpecifica)
        Me.GroupBox3.Controls.Add(Me.btnDatiMetriciMappaSomiglianzeRicerca)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 37)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(956, 588)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        '
        'chkDatiMetriciConCodStradaEnte
        '
        Me.chkDatiMetriciConCodStradaEnte.AutoSize = True
        Me.chkDatiMetriciConCodStradaEnte.Location = New System.Drawing.Point(647, 60)
        Me.chkDatiMetriciConCodStradaEnte.Name = "chkDatiMetriciConCodStradaEnte"
        Me.chkDatiMetriciConCodStradaEnte.Size = New System.Drawing.Size(156, 17)
        Me.chkDatiMetriciConCodStradaEnte.TabIndex = 26
        Me.chkDatiMetriciConCodStradaEnte.Text = "Strade con Cod.StradaEnte"
        Me.chkDatiMetriciConCodStradaEnte.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(540, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Cod.StradaEnte"
        '
        'txtDatiMetriciFiltroCodStradaEnte
        '
        Me.txtDatiMetriciFiltroCodStradaEnte.Location = New System.Drawing.Point(543, 50)
        Me.txtDatiMetriciFiltroCodStradaEnte.Name = "txtDatiMetriciFiltroCodStradaEnte"
        Me.txtDatiMetriciFiltroCodStradaEnte.Size = New System.Drawing.Size(76, 20)
        Me.txtDatiMetriciFiltroCodStradaEnte.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(461, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Numero"
        '
        'txtDatiMetriciFiltroNumero
        '
        Me.txtDatiMetriciFiltroNumero.Location = New System.Drawing.Point(464, 50)
        Me.txtDatiMetriciFiltroNumero.Name = "txtDatiMetriciFiltroNumero"
        Me.txtDatiMetriciFiltroNumero.Size = New System.Drawing.Size(55, 20)
        Me.txtDatiMetriciFiltroNumero.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(397, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Foglio"
        '
        'txtDatiMetriciFiltroFoglio
        '
        Me.txtDatiMetriciFiltroFoglio.Location = New System.Drawing.Point(400, 50)
        Me.txtDatiMetriciFiltroFoglio.Name = "txtDatiMetriciFiltroFoglio"
        Me.txtDatiMetriciFiltroFoglio.Size = New System.Drawing.Size(55, 20)
        Me.txtDatiMetriciFiltroFoglio.TabIndex = 20
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(333, 36)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 13)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "Sezione"
        '
        'txtDatiMetriciFiltroSezione
        '
        Me.txtDatiMetriciFiltroSezione.Location = New System.Drawing.Point(336, 50)
        Me.txtDatiMetriciFiltroSezione.Name = "txtDatiMetriciFiltroSezione"
        Me.txtDatiMetriciFiltroSezione.Size = New System.Drawing.Size(55, 20)
        Me.txtDatiMetriciFiltroSezione.TabIndex = 18
        '
        'btnDatiMetriciCambiaPredefinita
        '
        Me.btnDatiMetriciCambiaPredefinita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciCambiaPredefinita.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciCambiaPredefinita.Location = New System.Drawing.Point(357, 563)
        Me.btnDatiMetriciCambiaPredefinita.Name = "btnDatiMetriciCambiaPredefinita"
        Me.btnDatiMetriciCambiaPredefinita.Size = New System.Drawing.Size(137, 21)
        Me.btnDatiMetriciCambiaPredefinita.TabIndex = 17
        Me.btnDatiMetriciCambiaPredefinita.Text = "CAMBIA PREDEFINITA"
        Me.btnDatiMetriciCambiaPredefinita.UseVisualStyleBackColor = True
        '
        'btnDatiMetriciEsportaCsv
        '
        Me.btnDatiMetriciEsportaCsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciEsportaCsv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciEsportaCsv.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDatiMetriciEsportaCsv.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnDatiMetriciEsportaCsv.Location = New System.Drawing.Point(14, 563)
        Me.btnDatiMetriciEsportaCsv.Name = "btnDatiMetriciEsportaCsv"
        Me.btnDatiMetriciEsportaCsv.Size = New System.Drawing.Size(173, 23)
        Me.btnDatiMetriciEsportaCsv.TabIndex = 16
        Me.btnDatiMetriciEsportaCsv.Text = "ESPORTA CSV"
        Me.btnDatiMetriciEsportaCsv.UseVisualStyleBackColor = True
        '
        'chkDatiMetriciStradeMappature
        '
        Me.chkDatiMetriciStradeMappature.AutoSize = True
        Me.chkDatiMetriciStradeMappature.Location = New System.Drawing.Point(647, 41)
        Me.chkDatiMetriciStradeMappature.Name = "chkDatiMetriciStradeMappature"
        Me.chkDatiMetriciStradeMappature.Size = New System.Drawing.Size(131, 17)
        Me.chkDatiMetriciStradeMappature.TabIndex = 15
        Me.chkDatiMetriciStradeMappature.Text = "Strade con mappature"
        Me.chkDatiMetriciStradeMappature.UseVisualStyleBackColor = True
        '
        'btnDatiMetriciVisualizzaMappature
        '
        Me.btnDatiMetriciVisualizzaMappature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciVisualizzaMappature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciVisualizzaMappature.Location = New System.Drawing.Point(608, 563)
        Me.btnDatiMetriciVisualizzaMappature.Name = "btnDatiMetriciVisualizzaMappature"
        Me.btnDatiMetriciVisualizzaMappature.Size = New System.Drawing.Size(173, 21)
        Me.btnDatiMetriciVisualizzaMappature.TabIndex = 14
        Me.btnDatiMetriciVisualizzaMappature.Text = "VISUALIZZA MAPPATURE (F3)"
        Me.btnDatiMetriciVisualizzaMappature.UseVisualStyleBackColor = True
        '
        'btnDatiMetriciMappaCon
        '
        Me.btnDatiMetriciMappaCon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciMappaCon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciMappaCon.Location = New System.Drawing.Point(500, 563)
        Me.btnDatiMetriciMappaCon.Name = "btnDatiMetriciMappaCon"
        Me.btnDatiMetriciMappaCon.Size = New System.Drawing.Size(103, 21)
        Me.btnDatiMetriciMappaCon.TabIndex = 13
        Me.btnDatiMetriciMappaCon.Text = "MAPPA CON (F2)"
        Me.btnDatiMetriciMappaCon.UseVisualStyleBackColor = True
        '
        'btnDatiMetriciEliminaSomiglianze
        '
        Me.btnDatiMetriciEliminaSomiglianze.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatiMetriciEliminaSomiglianze.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciEliminaSomiglianze.Location = New System.Drawing.Point(785, 563)
        Me.btnDatiMetriciEliminaSomiglianze.Name = "btnDatiMetriciEliminaSomiglianze"
        Me.btnDatiMetriciEliminaSomiglianze.Size = New System.Drawing.Size(157, 21)
        Me.btnDatiMetriciEliminaSomiglianze.TabIndex = 12
        Me.btnDatiMetriciEliminaSomiglianze.Text = "ELIMINA SOMIGLIANZE (F5)"
        Me.btnDatiMetriciEliminaSomiglianze.UseVisualStyleBackColor = True
        '
        'lblDatiMetriciNumeroElementi
        '
        Me.lblDatiMetriciNumeroElementi.AutoSize = True
        Me.lblDatiMetriciNumeroElementi.Location = New System.Drawing.Point(138, 72)
        Me.lblDatiMetriciNumeroElementi.Name = "lblDatiMetriciNumeroElementi"
        Me.lblDatiMetriciNumeroElementi.Size = New System.Drawing.Size(13, 13)
        Me.lblDatiMetriciNumeroElementi.TabIndex = 11
        Me.lblDatiMetriciNumeroElementi.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(11, 72)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(128, 13)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "Num.Elementi visualizzati:"
        '
        'chkDatiMetriciStradeConSomiglianze
        '
        Me.chkDatiMetriciStradeConSomiglianze.AutoSize = True
        Me.chkDatiMetriciStradeConSomiglianze.Location = New System.Drawing.Point(647, 23)
        Me.chkDatiMetriciStradeConSomiglianze.Name = "chkDatiMetriciStradeConSomiglianze"
        Me.chkDatiMetriciStradeConSomiglianze.Size = New System.Drawing.Size(135, 17)
        Me.chkDatiMetriciStradeConSomiglianze.TabIndex = 9
        Me.chkDatiMetriciStradeConSomiglianze.Text = "Strade con somiglianze"
        Me.chkDatiMetriciStradeConSomiglianze.UseVisualStyleBackColor = True
        '
        'grdDatiMetriciStradario
        '
        Me.grdDatiMetriciStradario.AllowUserToAddRows = False
        Me.grdDatiMetriciStradario.AllowUserToDeleteRows = False
        Me.grdDatiMetriciStradario.AllowUserToResizeRows = False
        Me.grdDatiMetriciStradario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDatiMetriciStradario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDatiMetriciStradario.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdDatiMetriciStradario.Location = New System.Drawing.Point(14, 85)
        Me.grdDatiMetriciStradario.MultiSelect = False
        Me.grdDatiMetriciStradario.Name = "grdDatiMetriciStradario"
        Me.grdDatiMetriciStradario.RowHeadersVisible = False
        Me.grdDatiMetriciStradario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDatiMetriciStradario.Size = New System.Drawing.Size(928, 477)
        Me.grdDatiMetriciStradario.TabIndex = 8
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(97, 36)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 13)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Denominazione"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(9, 36)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(51, 13)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Specifica"
        '
        'txtDatiMetriciFiltroDenominazione
        '
        Me.txtDatiMetriciFiltroDenominazione.Location = New System.Drawing.Point(100, 50)
        Me.txtDatiMetriciFiltroDenominazione.Name = "txtDatiMetriciFiltroDenominazione"
        Me.txtDatiMetriciFiltroDenominazione.Size = New System.Drawing.Size(209, 20)
        Me.txtDatiMetriciFiltroDenominazione.TabIndex = 5
        '
        'txtDatiMetriciFiltroSpecifica
        '
        Me.txtDatiMetriciFiltroSpecifica.Location = New System.Drawing.Point(12, 50)
        Me.txtDatiMetriciFiltroSpecifica.Name = "txtDatiMetriciFiltroSpecifica"
        Me.txtDatiMetriciFiltroSpecifica.Size = New System.Drawing.Size(81, 20)
        Me.txtDatiMetriciFiltroSpecifica.TabIndex = 4
        '
        'btnDatiMetriciMappaSomiglianzeRicerca
        '
        Me.btnDatiMetriciMappaSomiglianzeRicerca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatiMetriciMappaSomiglianzeRicerca.Location = New System.Drawing.Point(807, 42)
        Me.btnDatiMetriciMappaSomiglianzeRicerca.Name = "btnDatiMetriciMappaSomiglianzeRicerca"
        Me.btnDatiMetriciMappaSomiglianzeRicerca.Size = New System.Drawing.Size(135, 28)
        Me.btnDatiMetriciMappaSomiglianzeRicerca.TabIndex = 3
        Me.btnDatiMetriciMappaSomiglianzeRicerca.Text = "CERCA"
        Me.btnDatiMetriciMappaSomiglianzeRicerca.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label31.Location = New System.Drawing.Point(9, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(476, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Consente di mappare strade che sono le stesse ma hanno nome diverso"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label32.Location = New System.Drawing.Point(9, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(171, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "MAPPATURA SOMIGLIANZE"
        '
        'mnuDatiMetrici
        '
        Me.mnuDatiMetrici.BackColor = System.Drawing.SystemColors.Control
        Me.mnuDatiMetrici.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.mnuDatiMetrici.Location = New System.Drawing.Point(0, 0)
        Me.mnuDatiMetrici.Name = "mnuDatiMetrici"
        Me.mnuDatiMetrici.Size = New System.Drawing.Size(984, 24)
        Me.mnuDatiMetrici.TabIndex = 4
        Me.mnuDatiMetrici.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsmnDatiMetriciInizializzaStradario, Me.tlsmnDatiMetriciFinalizzaStradario})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(52, 20)
        Me.ToolStripMenuItem1.Text = "Azioni"
        '
        'tlsmnDatiMetriciInizializzaStradario
        '
        Me.tlsmnDatiMetriciInizializzaStradario.Name = "tlsmnDatiMetriciInizializzaStradario"
        Me.tlsmnDatiMetriciInizializzaStradario.Size = New System.Drawing.Size(195, 22)
        Me.tlsmnDatiMetriciInizializzaStradario.Text = "Inizializza stradario"
        '
        'tlsmnDatiMetriciFinalizzaStradario
        '
        Me.tlsmnDatiMetriciFinalizzaStradario.Name = "tlsmnDatiMetriciFinalizzaStradario"
        Me.tlsmnDatiMetriciFinalizzaStradario.Size = New System.Drawing.Size(195, 22)
        Me.tlsmnDatiMetriciFinalizzaStradario.Text = "Finalizzazione stradario"
        '
        'frmEnterpriseStradarioBonifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 662)
        Me.Controls.Add(Me.mnuDatiMetrici)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = Global.Tares.My.Resources.Resources.TaresIcona
        Me.KeyPreview = True
        Me.Name = "frmEnterpriseStradarioBonifica"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stradario - Codifica / Bonifica"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdDatiMetriciStradario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuDatiMetrici.ResumeLayout(False)
        Me.mnuDatiMetrici.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bckICIGeneraStradario As System.ComponentModel.BackgroundWorker
    Friend WithEvents mnuDatiMetrici As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsmnDatiMetriciInizializzaStradario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDatiMetriciConCodStradaEnte As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroCodStradaEnte As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents btnDatiMetriciCambiaPredefinita As System.Windows.Forms.Button
    Friend WithEvents btnDatiMetriciEsportaCsv As System.Windows.Forms.Button
    Friend WithEvents chkDatiMetriciStradeMappature As System.Windows.Forms.CheckBox
    Friend WithEvents btnDatiMetriciVisualizzaMappature As System.Windows.Forms.Button
    Friend WithEvents btnDatiMetriciMappaCon As System.Windows.Forms.Button
    Friend WithEvents btnDatiMetriciEliminaSomiglianze As System.Windows.Forms.Button
    Friend WithEvents lblDatiMetriciNumeroElementi As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkDatiMetriciStradeConSomiglianze As System.Windows.Forms.CheckBox
    Friend WithEvents grdDatiMetriciStradario As System.Windows.Forms.DataGridView
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtDatiMetriciFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents txtDatiMetriciFiltroSpecifica As System.Windows.Forms.TextBox
    Friend WithEvents btnDatiMetriciMappaSomiglianzeRicerca As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents tlsmnDatiMetriciFinalizzaStradario As System.Windows.Forms.ToolStripMenuItem
End Class
