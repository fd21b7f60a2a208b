<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportBonificaBancaDatiDenunceTarsu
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
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportBonificaBancaDatiDenunceTarsu))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabSelezionaElaborazione = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblMessaggio = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblPercentuale = New System.Windows.Forms.Label()
        Me.pbxStatoElaborazione = New System.Windows.Forms.ProgressBar()
        Me.btnAvviaElaborazione1 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnAnnullaElaborazione1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNomeFile = New System.Windows.Forms.TextBox()
        Me.btnSalvaNome = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtElaborazione1MarginePercentualeSup80 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cmbPVFlussoCatastoFabbricati = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkFiltroSoloAttive = New System.Windows.Forms.CheckBox()
        Me.btnSelezionaDeseleziona = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grdElaborazione1FiltroCategorie = New System.Windows.Forms.DataGridView()
        Me.Sel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkElaborazione1IncludiSoloFoglioNumero = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkElaborazione2EscludiSoloFoglioNumero = New System.Windows.Forms.CheckBox()
        Me.grdElaborazione2FiltroCategorie = New System.Windows.Forms.DataGridView()
        Me.elab2Sel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmbPVElaborazione2FlussoCatastoFabbricati = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.chkElaborazione2FiltroSoloAttive = New System.Windows.Forms.CheckBox()
        Me.btnElaborazione2SelezionaDeseleziona = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblElaborazione2Messaggio = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblPercentualeElaborazione2 = New System.Windows.Forms.Label()
        Me.pbxStatoElaborazione2 = New System.Windows.Forms.ProgressBar()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnElaborazione2Avvia = New System.Windows.Forms.Button()
        Me.btnElaborazione2Annulla = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtElaborazione2NomeFile = New System.Windows.Forms.TextBox()
        Me.btnElaborazione2SalvaNome = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFiltroCategoria = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog()
        Me.bckElaborazione1 = New System.ComponentModel.BackgroundWorker()
        Me.bckElaborazione2 = New System.ComponentModel.BackgroundWorker()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbElaborazione1TipoConfrontoIndirizzo = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chkElaborazione1IncludiCivico = New System.Windows.Forms.CheckBox()
        Me.cmbElaborazione2TipoConfrontoIndirizzo = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.chkElaborazione2IncludiCivico = New System.Windows.Forms.CheckBox()
        Me.tabSelezionaElaborazione.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdElaborazione1FiltroCategorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdElaborazione2FiltroCategorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSelezionaElaborazione
        '
        Me.tabSelezionaElaborazione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSelezionaElaborazione.Controls.Add(Me.TabPage1)
        Me.tabSelezionaElaborazione.Controls.Add(Me.TabPage2)
        Me.tabSelezionaElaborazione.Location = New System.Drawing.Point(7, 26)
        Me.tabSelezionaElaborazione.Name = "tabSelezionaElaborazione"
        Me.tabSelezionaElaborazione.SelectedIndex = 0
        Me.tabSelezionaElaborazione.Size = New System.Drawing.Size(887, 517)
        Me.tabSelezionaElaborazione.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(879, 491)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Elaborazione 1 - Incrocio denunce TARSU/Dati metrici TARSU - Dati catastali prese" & _
            "nti"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(878, 90)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.lblMessaggio)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.lblPercentuale)
        Me.GroupBox3.Controls.Add(Me.pbxStatoElaborazione)
        Me.GroupBox3.Controls.Add(Me.btnAvviaElaborazione1)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.btnAnnullaElaborazione1)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 381)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(862, 102)
        Me.GroupBox3.TabIndex = 34
        Me.GroupBox3.TabStop = False
        '
        'lblMessaggio
        '
        Me.lblMessaggio.AutoSize = True
        Me.lblMessaggio.Location = New System.Drawing.Point(96, 60)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(0, 13)
        Me.lblMessaggio.TabIndex = 34
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(211, 18)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "3 - AVVIO ELABORAZIONE"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(812, 58)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(0, 13)
        Me.lblPercentuale.TabIndex = 30
        '
        'pbxStatoElaborazione
        '
        Me.pbxStatoElaborazione.Location = New System.Drawing.Point(12, 74)
        Me.pbxStatoElaborazione.Name = "pbxStatoElaborazione"
        Me.pbxStatoElaborazione.Size = New System.Drawing.Size(839, 23)
        Me.pbxStatoElaborazione.TabIndex = 26
        '
        'btnAvviaElaborazione1
        '
        Me.btnAvviaElaborazione1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaElaborazione1.Location = New System.Drawing.Point(324, 8)
        Me.btnAvviaElaborazione1.Name = "btnAvviaElaborazione1"
        Me.btnAvviaElaborazione1.Size = New System.Drawing.Size(215, 50)
        Me.btnAvviaElaborazione1.TabIndex = 5
        Me.btnAvviaElaborazione1.Text = "AVVIA ELABORAZIONE"
        Me.btnAvviaElaborazione1.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(9, 61)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(87, 13)
        Me.Label17.TabIndex = 27
        Me.Label17.Text = "Avanzamento:"
        '
        'btnAnnullaElaborazione1
        '
        Me.btnAnnullaElaborazione1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaElaborazione1.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaElaborazione1.Location = New System.Drawing.Point(324, 8)
        Me.btnAnnullaElaborazione1.Name = "btnAnnullaElaborazione1"
        Me.btnAnnullaElaborazione1.Size = New System.Drawing.Size(215, 50)
        Me.btnAnnullaElaborazione1.TabIndex = 29
        Me.btnAnnullaElaborazione1.Text = "ANNULLA ELABORAZIONE"
        Me.btnAnnullaElaborazione1.UseVisualStyleBackColor = True
        Me.btnAnnullaElaborazione1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtNomeFile)
        Me.GroupBox2.Controls.Add(Me.btnSalvaNome)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 320)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(862, 55)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(226, 18)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "2 - DESTINAZIONE OUTPUT"
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFile.Location = New System.Drawing.Point(104, 24)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFile.TabIndex = 28
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaNome.Location = New System.Drawing.Point(743, 22)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnSalvaNome.TabIndex = 4
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(24, 27)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(85, 18)
        Me.Label19.TabIndex = 27
        Me.Label19.Text = "Nome file:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbElaborazione1TipoConfrontoIndirizzo)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.chkElaborazione1IncludiCivico)
        Me.GroupBox1.Controls.Add(Me.txtElaborazione1MarginePercentualeSup80)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.cmbPVFlussoCatastoFabbricati)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.chkFiltroSoloAttive)
        Me.GroupBox1.Controls.Add(Me.btnSelezionaDeseleziona)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.grdElaborazione1FiltroCategorie)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtFiltroSezione)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtFiltroNumero)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtFiltroFoglio)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.chkElaborazione1IncludiSoloFoglioNumero)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 97)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(862, 220)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        '
        'txtElaborazione1MarginePercentualeSup80
        '
        Me.txtElaborazione1MarginePercentualeSup80.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElaborazione1MarginePercentualeSup80.Location = New System.Drawing.Point(352, 87)
        Me.txtElaborazione1MarginePercentualeSup80.MaxLength = 3
        Me.txtElaborazione1MarginePercentualeSup80.Name = "txtElaborazione1MarginePercentualeSup80"
        Me.txtElaborazione1MarginePercentualeSup80.Size = New System.Drawing.Size(79, 24)
        Me.txtElaborazione1MarginePercentualeSup80.TabIndex = 59
        Me.txtElaborazione1MarginePercentualeSup80.Text = "0"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(350, 71)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(143, 17)
        Me.Label41.TabIndex = 60
        Me.Label41.Text = "Margine% Sup80%"
        '
        'cmbPVFlussoCatastoFabbricati
        '
        Me.cmbPVFlussoCatastoFabbricati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPVFlussoCatastoFabbricati.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPVFlussoCatastoFabbricati.FormattingEnabled = True
        Me.cmbPVFlussoCatastoFabbricati.Location = New System.Drawing.Point(22, 117)
        Me.cmbPVFlussoCatastoFabbricati.Name = "cmbPVFlussoCatastoFabbricati"
        Me.cmbPVFlussoCatastoFabbricati.Size = New System.Drawing.Size(532, 28)
        Me.cmbPVFlussoCatastoFabbricati.TabIndex = 52
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(18, 102)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(246, 17)
        Me.Label20.TabIndex = 51
        Me.Label20.Text = "Flusso fabbricati catasto SISTER"
        '
        'chkFiltroSoloAttive
        '
        Me.chkFiltroSoloAttive.AutoSize = True
        Me.chkFiltroSoloAttive.Checked = True
        Me.chkFiltroSoloAttive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFiltroSoloAttive.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkFiltroSoloAttive.Location = New System.Drawing.Point(22, 77)
        Me.chkFiltroSoloAttive.Name = "chkFiltroSoloAttive"
        Me.chkFiltroSoloAttive.Size = New System.Drawing.Size(173, 21)
        Me.chkFiltroSoloAttive.TabIndex = 50
        Me.chkFiltroSoloAttive.Text = "Solo posizioni attive"
        Me.chkFiltroSoloAttive.UseVisualStyleBackColor = True
        '
        'btnSelezionaDeseleziona
        '
        Me.btnSelezionaDeseleziona.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelezionaDeseleziona.Location = New System.Drawing.Point(634, 9)
        Me.btnSelezionaDeseleziona.Name = "btnSelezionaDeseleziona"
        Me.btnSelezionaDeseleziona.Size = New System.Drawing.Size(75, 19)
        Me.btnSelezionaDeseleziona.TabIndex = 49
        Me.btnSelezionaDeseleziona.Text = "SEL/DESEL TUTTE"
        Me.btnSelezionaDeseleziona.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(567, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Categorie"
        '
        'grdElaborazione1FiltroCategorie
        '
        Me.grdElaborazione1FiltroCategorie.AllowUserToAddRows = False
        Me.grdElaborazione1FiltroCategorie.AllowUserToDeleteRows = False
        Me.grdElaborazione1FiltroCategorie.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        Me.grdElaborazione1FiltroCategorie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdElaborazione1FiltroCategorie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdElaborazione1FiltroCategorie.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdElaborazione1FiltroCategorie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdElaborazione1FiltroCategorie.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sel})
        Me.grdElaborazione1FiltroCategorie.Location = New System.Drawing.Point(570, 28)
        Me.grdElaborazione1FiltroCategorie.MultiSelect = False
        Me.grdElaborazione1FiltroCategorie.Name = "grdElaborazione1FiltroCategorie"
        Me.grdElaborazione1FiltroCategorie.RowHeadersVisible = False
        Me.grdElaborazione1FiltroCategorie.RowTemplate.Height = 18
        Me.grdElaborazione1FiltroCategorie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdElaborazione1FiltroCategorie.Size = New System.Drawing.Size(281, 186)
        Me.grdElaborazione1FiltroCategorie.TabIndex = 47
        '
        'Sel
        '
        Me.Sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Sel.FalseValue = "False"
        Me.Sel.HeaderText = "Sel"
        Me.Sel.Name = "Sel"
        Me.Sel.TrueValue = "True"
        Me.Sel.Width = 28
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(226, 18)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "1 - PARAMETRI DI VERIFICA"
        '
        'txtFiltroSezione
        '
        Me.txtFiltroSezione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroSezione.Location = New System.Drawing.Point(22, 31)
        Me.txtFiltroSezione.MaxLength = 6
        Me.txtFiltroSezione.Name = "txtFiltroSezione"
        Me.txtFiltroSezione.Size = New System.Drawing.Size(79, 24)
        Me.txtFiltroSezione.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 17)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Sezione"
        '
        'txtFiltroNumero
        '
        Me.txtFiltroNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroNumero.Location = New System.Drawing.Point(242, 31)
        Me.txtFiltroNumero.MaxLength = 6
        Me.txtFiltroNumero.Name = "txtFiltroNumero"
        Me.txtFiltroNumero.Size = New System.Drawing.Size(79, 24)
        Me.txtFiltroNumero.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(240, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 17)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Numero"
        '
        'txtFiltroFoglio
        '
        Me.txtFiltroFoglio.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroFoglio.Location = New System.Drawing.Point(132, 31)
        Me.txtFiltroFoglio.MaxLength = 6
        Me.txtFiltroFoglio.Name = "txtFiltroFoglio"
        Me.txtFiltroFoglio.Size = New System.Drawing.Size(79, 24)
        Me.txtFiltroFoglio.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(132, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 17)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Foglio"
        '
        'chkElaborazione1IncludiSoloFoglioNumero
        '
        Me.chkElaborazione1IncludiSoloFoglioNumero.AutoSize = True
        Me.chkElaborazione1IncludiSoloFoglioNumero.Checked = True
        Me.chkElaborazione1IncludiSoloFoglioNumero.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkElaborazione1IncludiSoloFoglioNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkElaborazione1IncludiSoloFoglioNumero.Location = New System.Drawing.Point(22, 53)
        Me.chkElaborazione1IncludiSoloFoglioNumero.Name = "chkElaborazione1IncludiSoloFoglioNumero"
        Me.chkElaborazione1IncludiSoloFoglioNumero.Size = New System.Drawing.Size(356, 21)
        Me.chkElaborazione1IncludiSoloFoglioNumero.TabIndex = 57
        Me.chkElaborazione1IncludiSoloFoglioNumero.Text = "Includi identificativi con solo Foglio e Numero"
        Me.chkElaborazione1IncludiSoloFoglioNumero.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(879, 491)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Elaborazione 2 - Incrocio denunce TARSU/Dati metrici TARSU - Dati catastali non pre" & _
            "senti"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(6, 10)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(864, 74)
        Me.Label40.TabIndex = 38
        Me.Label40.Text = resources.GetString("Label40.Text")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbElaborazione2TipoConfrontoIndirizzo)
        Me.GroupBox6.Controls.Add(Me.Label38)
        Me.GroupBox6.Controls.Add(Me.chkElaborazione2IncludiCivico)
        Me.GroupBox6.Controls.Add(Me.chkElaborazione2EscludiSoloFoglioNumero)
        Me.GroupBox6.Controls.Add(Me.grdElaborazione2FiltroCategorie)
        Me.GroupBox6.Controls.Add(Me.cmbPVElaborazione2FlussoCatastoFabbricati)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.chkElaborazione2FiltroSoloAttive)
        Me.GroupBox6.Controls.Add(Me.btnElaborazione2SelezionaDeseleziona)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Controls.Add(Me.Label39)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 87)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(862, 208)
        Me.GroupBox6.TabIndex = 37
        Me.GroupBox6.TabStop = False
        '
        'chkElaborazione2EscludiSoloFoglioNumero
        '
        Me.chkElaborazione2EscludiSoloFoglioNumero.AutoSize = True
        Me.chkElaborazione2EscludiSoloFoglioNumero.Checked = True
        Me.chkElaborazione2EscludiSoloFoglioNumero.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkElaborazione2EscludiSoloFoglioNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkElaborazione2EscludiSoloFoglioNumero.Location = New System.Drawing.Point(22, 21)
        Me.chkElaborazione2EscludiSoloFoglioNumero.Name = "chkElaborazione2EscludiSoloFoglioNumero"
        Me.chkElaborazione2EscludiSoloFoglioNumero.Size = New System.Drawing.Size(361, 21)
        Me.chkElaborazione2EscludiSoloFoglioNumero.TabIndex = 61
        Me.chkElaborazione2EscludiSoloFoglioNumero.Text = "Escludi identificativi con solo Foglio e Numero"
        Me.chkElaborazione2EscludiSoloFoglioNumero.UseVisualStyleBackColor = True
        '
        'grdElaborazione2FiltroCategorie
        '
        Me.grdElaborazione2FiltroCategorie.AllowUserToAddRows = False
        Me.grdElaborazione2FiltroCategorie.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.AliceBlue
        Me.grdElaborazione2FiltroCategorie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdElaborazione2FiltroCategorie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdElaborazione2FiltroCategorie.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.elab2Sel})
        Me.grdElaborazione2FiltroCategorie.Location = New System.Drawing.Point(570, 28)
        Me.grdElaborazione2FiltroCategorie.Name = "grdElaborazione2FiltroCategorie"
        Me.grdElaborazione2FiltroCategorie.RowHeadersVisible = False
        Me.grdElaborazione2FiltroCategorie.RowTemplate.Height = 18
        Me.grdElaborazione2FiltroCategorie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdElaborazione2FiltroCategorie.Size = New System.Drawing.Size(281, 174)
        Me.grdElaborazione2FiltroCategorie.TabIndex = 53
        '
        'elab2Sel
        '
        Me.elab2Sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.elab2Sel.FalseValue = "False"
        Me.elab2Sel.HeaderText = "Sel"
        Me.elab2Sel.Name = "elab2Sel"
        Me.elab2Sel.TrueValue = "True"
        Me.elab2Sel.Width = 28
        '
        'cmbPVElaborazione2FlussoCatastoFabbricati
        '
        Me.cmbPVElaborazione2FlussoCatastoFabbricati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPVElaborazione2FlussoCatastoFabbricati.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPVElaborazione2FlussoCatastoFabbricati.FormattingEnabled = True
        Me.cmbPVElaborazione2FlussoCatastoFabbricati.Location = New System.Drawing.Point(22, 94)
        Me.cmbPVElaborazione2FlussoCatastoFabbricati.Name = "cmbPVElaborazione2FlussoCatastoFabbricati"
        Me.cmbPVElaborazione2FlussoCatastoFabbricati.Size = New System.Drawing.Size(532, 28)
        Me.cmbPVElaborazione2FlussoCatastoFabbricati.TabIndex = 52
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(19, 74)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(246, 17)
        Me.Label33.TabIndex = 51
        Me.Label33.Text = "Flusso fabbricati catasto SISTER"
        '
        'chkElaborazione2FiltroSoloAttive
        '
        Me.chkElaborazione2FiltroSoloAttive.AutoSize = True
        Me.chkElaborazione2FiltroSoloAttive.Checked = True
        Me.chkElaborazione2FiltroSoloAttive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkElaborazione2FiltroSoloAttive.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkElaborazione2FiltroSoloAttive.Location = New System.Drawing.Point(22, 45)
        Me.chkElaborazione2FiltroSoloAttive.Name = "chkElaborazione2FiltroSoloAttive"
        Me.chkElaborazione2FiltroSoloAttive.Size = New System.Drawing.Size(173, 21)
        Me.chkElaborazione2FiltroSoloAttive.TabIndex = 50
        Me.chkElaborazione2FiltroSoloAttive.Text = "Solo posizioni attive"
        Me.chkElaborazione2FiltroSoloAttive.UseVisualStyleBackColor = True
        '
        'btnElaborazione2SelezionaDeseleziona
        '
        Me.btnElaborazione2SelezionaDeseleziona.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnElaborazione2SelezionaDeseleziona.Location = New System.Drawing.Point(634, 9)
        Me.btnElaborazione2SelezionaDeseleziona.Name = "btnElaborazione2SelezionaDeseleziona"
        Me.btnElaborazione2SelezionaDeseleziona.Size = New System.Drawing.Size(75, 19)
        Me.btnElaborazione2SelezionaDeseleziona.TabIndex = 49
        Me.btnElaborazione2SelezionaDeseleziona.Text = "SEL/DESEL TUTTE"
        Me.btnElaborazione2SelezionaDeseleziona.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(567, 15)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 13)
        Me.Label34.TabIndex = 48
        Me.Label34.Text = "Categorie"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Red
        Me.Label39.Location = New System.Drawing.Point(6, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(226, 18)
        Me.Label39.TabIndex = 1
        Me.Label39.Text = "1 - PARAMETRI DI VERIFICA"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.lblElaborazione2Messaggio)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.lblPercentualeElaborazione2)
        Me.GroupBox4.Controls.Add(Me.pbxStatoElaborazione2)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.btnElaborazione2Avvia)
        Me.GroupBox4.Controls.Add(Me.btnElaborazione2Annulla)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 380)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(862, 102)
        Me.GroupBox4.TabIndex = 36
        Me.GroupBox4.TabStop = False
        '
        'lblElaborazione2Messaggio
        '
        Me.lblElaborazione2Messaggio.AutoSize = True
        Me.lblElaborazione2Messaggio.Location = New System.Drawing.Point(96, 58)
        Me.lblElaborazione2Messaggio.Name = "lblElaborazione2Messaggio"
        Me.lblElaborazione2Messaggio.Size = New System.Drawing.Size(0, 13)
        Me.lblElaborazione2Messaggio.TabIndex = 35
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(96, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(0, 13)
        Me.Label21.TabIndex = 34
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(6, -3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(211, 18)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "3 - AVVIO ELABORAZIONE"
        '
        'lblPercentualeElaborazione2
        '
        Me.lblPercentualeElaborazione2.AutoSize = True
        Me.lblPercentualeElaborazione2.Location = New System.Drawing.Point(812, 58)
        Me.lblPercentualeElaborazione2.Name = "lblPercentualeElaborazione2"
        Me.lblPercentualeElaborazione2.Size = New System.Drawing.Size(0, 13)
        Me.lblPercentualeElaborazione2.TabIndex = 30
        '
        'pbxStatoElaborazione2
        '
        Me.pbxStatoElaborazione2.Location = New System.Drawing.Point(12, 74)
        Me.pbxStatoElaborazione2.Name = "pbxStatoElaborazione2"
        Me.pbxStatoElaborazione2.Size = New System.Drawing.Size(839, 23)
        Me.pbxStatoElaborazione2.TabIndex = 26
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(9, 61)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(87, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Avanzamento:"
        '
        'btnElaborazione2Avvia
        '
        Me.btnElaborazione2Avvia.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnElaborazione2Avvia.Location = New System.Drawing.Point(324, 8)
        Me.btnElaborazione2Avvia.Name = "btnElaborazione2Avvia"
        Me.btnElaborazione2Avvia.Size = New System.Drawing.Size(215, 50)
        Me.btnElaborazione2Avvia.TabIndex = 5
        Me.btnElaborazione2Avvia.Text = "AVVIA ELABORAZIONE"
        Me.btnElaborazione2Avvia.UseVisualStyleBackColor = True
        '
        'btnElaborazione2Annulla
        '
        Me.btnElaborazione2Annulla.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnElaborazione2Annulla.ForeColor = System.Drawing.Color.Red
        Me.btnElaborazione2Annulla.Location = New System.Drawing.Point(324, 8)
        Me.btnElaborazione2Annulla.Name = "btnElaborazione2Annulla"
        Me.btnElaborazione2Annulla.Size = New System.Drawing.Size(215, 50)
        Me.btnElaborazione2Annulla.TabIndex = 29
        Me.btnElaborazione2Annulla.Text = "ANNULLA ELABORAZIONE"
        Me.btnElaborazione2Annulla.UseVisualStyleBackColor = True
        Me.btnElaborazione2Annulla.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.txtElaborazione2NomeFile)
        Me.GroupBox5.Controls.Add(Me.btnElaborazione2SalvaNome)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 298)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(862, 77)
        Me.GroupBox5.TabIndex = 35
        Me.GroupBox5.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Red
        Me.Label25.Location = New System.Drawing.Point(6, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(226, 18)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "2 - DESTINAZIONE OUTPUT"
        '
        'txtElaborazione2NomeFile
        '
        Me.txtElaborazione2NomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtElaborazione2NomeFile.Location = New System.Drawing.Point(104, 41)
        Me.txtElaborazione2NomeFile.Name = "txtElaborazione2NomeFile"
        Me.txtElaborazione2NomeFile.ReadOnly = True
        Me.txtElaborazione2NomeFile.Size = New System.Drawing.Size(638, 24)
        Me.txtElaborazione2NomeFile.TabIndex = 28
        '
        'btnElaborazione2SalvaNome
        '
        Me.btnElaborazione2SalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnElaborazione2SalvaNome.Location = New System.Drawing.Point(743, 39)
        Me.btnElaborazione2SalvaNome.Name = "btnElaborazione2SalvaNome"
        Me.btnElaborazione2SalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnElaborazione2SalvaNome.TabIndex = 4
        Me.btnElaborazione2SalvaNome.Text = "Salva come..."
        Me.btnElaborazione2SalvaNome.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(24, 44)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(85, 18)
        Me.Label26.TabIndex = 27
        Me.Label26.Text = "Nome file:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(2, -2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(472, 28)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Bonifica banca dati Denunce TARSU"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(27, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(246, 17)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Flusso fabbricati catasto SISTER"
        '
        'txtFiltroCategoria
        '
        Me.txtFiltroCategoria.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroCategoria.Location = New System.Drawing.Point(579, 110)
        Me.txtFiltroCategoria.MaxLength = 6
        Me.txtFiltroCategoria.Name = "txtFiltroCategoria"
        Me.txtFiltroCategoria.Size = New System.Drawing.Size(79, 24)
        Me.txtFiltroCategoria.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(577, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 17)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Categoria"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(358, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 17)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Subalterno"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(27, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Sezione"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(248, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 17)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Numero"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(140, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 17)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Foglio"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(226, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "1 - PARAMETRI DI VERIFICA"
        '
        'dlgSalvaFile
        '
        Me.dlgSalvaFile.Filter = "File CSV|*.csv"
        Me.dlgSalvaFile.Title = "Selezionare il percorso e dare un nome al file CSV"
        '
        'bckElaborazione1
        '
        '
        'bckElaborazione2
        '
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(22, 117)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(532, 28)
        Me.ComboBox1.TabIndex = 52
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(19, 97)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(246, 17)
        Me.Label23.TabIndex = 51
        Me.Label23.Text = "Flusso fabbricati catasto SISTER"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox1.Location = New System.Drawing.Point(22, 70)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(173, 21)
        Me.CheckBox1.TabIndex = 50
        Me.CheckBox1.Text = "Solo posizioni attive"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(634, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 19)
        Me.Button1.TabIndex = 49
        Me.Button1.Text = "SEL/DESEL TUTTE"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(567, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(61, 13)
        Me.Label27.TabIndex = 48
        Me.Label27.Text = "Categorie"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(352, 44)
        Me.TextBox1.MaxLength = 6
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(79, 24)
        Me.TextBox1.TabIndex = 3
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(350, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(87, 17)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "Subalterno"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(22, 44)
        Me.TextBox2.MaxLength = 6
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(79, 24)
        Me.TextBox2.TabIndex = 0
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(19, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(66, 17)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "Sezione"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(242, 44)
        Me.TextBox3.MaxLength = 6
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(79, 24)
        Me.TextBox3.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(240, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 17)
        Me.Label30.TabIndex = 10
        Me.Label30.Text = "Numero"
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(132, 44)
        Me.TextBox4.MaxLength = 6
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(79, 24)
        Me.TextBox4.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(132, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(52, 17)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Foglio"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(6, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(226, 18)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "1 - PARAMETRI DI VERIFICA"
        '
        'cmbElaborazione1TipoConfrontoIndirizzo
        '
        Me.cmbElaborazione1TipoConfrontoIndirizzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElaborazione1TipoConfrontoIndirizzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbElaborazione1TipoConfrontoIndirizzo.FormattingEnabled = True
        Me.cmbElaborazione1TipoConfrontoIndirizzo.Items.AddRange(New Object() {"Confronta stringa indirizzo", "Confronta codice stradario interno"})
        Me.cmbElaborazione1TipoConfrontoIndirizzo.Location = New System.Drawing.Point(21, 170)
        Me.cmbElaborazione1TipoConfrontoIndirizzo.Name = "cmbElaborazione1TipoConfrontoIndirizzo"
        Me.cmbElaborazione1TipoConfrontoIndirizzo.Size = New System.Drawing.Size(342, 28)
        Me.cmbElaborazione1TipoConfrontoIndirizzo.TabIndex = 62
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(18, 152)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(180, 17)
        Me.Label37.TabIndex = 61
        Me.Label37.Text = "Tipo confronto indirizzo"
        '
        'chkElaborazione1IncludiCivico
        '
        Me.chkElaborazione1IncludiCivico.AutoSize = True
        Me.chkElaborazione1IncludiCivico.Checked = True
        Me.chkElaborazione1IncludiCivico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkElaborazione1IncludiCivico.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkElaborazione1IncludiCivico.Location = New System.Drawing.Point(21, 196)
        Me.chkElaborazione1IncludiCivico.Name = "chkElaborazione1IncludiCivico"
        Me.chkElaborazione1IncludiCivico.Size = New System.Drawing.Size(194, 21)
        Me.chkElaborazione1IncludiCivico.TabIndex = 63
        Me.chkElaborazione1IncludiCivico.Text = "Includi confronto civico"
        Me.chkElaborazione1IncludiCivico.UseVisualStyleBackColor = True
        '
        'cmbElaborazione2TipoConfrontoIndirizzo
        '
        Me.cmbElaborazione2TipoConfrontoIndirizzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElaborazione2TipoConfrontoIndirizzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbElaborazione2TipoConfrontoIndirizzo.FormattingEnabled = True
        Me.cmbElaborazione2TipoConfrontoIndirizzo.Items.AddRange(New Object() {"Confronta stringa indirizzo", "Confronta codice stradario interno"})
        Me.cmbElaborazione2TipoConfrontoIndirizzo.Location = New System.Drawing.Point(22, 151)
        Me.cmbElaborazione2TipoConfrontoIndirizzo.Name = "cmbElaborazione2TipoConfrontoIndirizzo"
        Me.cmbElaborazione2TipoConfrontoIndirizzo.Size = New System.Drawing.Size(342, 28)
        Me.cmbElaborazione2TipoConfrontoIndirizzo.TabIndex = 63
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(19, 133)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(180, 17)
        Me.Label38.TabIndex = 62
        Me.Label38.Text = "Tipo confronto indirizzo"
        '
        'chkElaborazione2IncludiCivico
        '
        Me.chkElaborazione2IncludiCivico.AutoSize = True
        Me.chkElaborazione2IncludiCivico.Checked = True
        Me.chkElaborazione2IncludiCivico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkElaborazione2IncludiCivico.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkElaborazione2IncludiCivico.Location = New System.Drawing.Point(22, 177)
        Me.chkElaborazione2IncludiCivico.Name = "chkElaborazione2IncludiCivico"
        Me.chkElaborazione2IncludiCivico.Size = New System.Drawing.Size(194, 21)
        Me.chkElaborazione2IncludiCivico.TabIndex = 64
        Me.chkElaborazione2IncludiCivico.Text = "Includi confronto civico"
        Me.chkElaborazione2IncludiCivico.UseVisualStyleBackColor = True
        '
        'frmReportBonificaBancaDatiDenunceTarsu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(901, 546)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tabSelezionaElaborazione)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.MaximizeBox = False
        Me.Name = "frmReportBonificaBancaDatiDenunceTarsu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bonifica banca dati denunce TARSU"
        Me.tabSelezionaElaborazione.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdElaborazione1FiltroCategorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdElaborazione2FiltroCategorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabSelezionaElaborazione As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCategoria As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents pbxStatoElaborazione As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaElaborazione1 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnAnnullaElaborazione1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnSelezionaDeseleziona As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grdElaborazione1FiltroCategorie As System.Windows.Forms.DataGridView
    Friend WithEvents Sel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents chkFiltroSoloAttive As System.Windows.Forms.CheckBox
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bckElaborazione1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmbPVFlussoCatastoFabbricati As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents bckElaborazione2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblPercentualeElaborazione2 As System.Windows.Forms.Label
    Friend WithEvents pbxStatoElaborazione2 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnElaborazione2Avvia As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnElaborazione2Annulla As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtElaborazione2NomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnElaborazione2SalvaNome As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPVElaborazione2FlussoCatastoFabbricati As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents chkElaborazione2FiltroSoloAttive As System.Windows.Forms.CheckBox
    Friend WithEvents btnElaborazione2SelezionaDeseleziona As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lblElaborazione2Messaggio As System.Windows.Forms.Label
    Friend WithEvents grdElaborazione2FiltroCategorie As System.Windows.Forms.DataGridView
    Friend WithEvents elab2Sel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents chkElaborazione1IncludiSoloFoglioNumero As System.Windows.Forms.CheckBox
    Friend WithEvents chkElaborazione2EscludiSoloFoglioNumero As System.Windows.Forms.CheckBox
    Friend WithEvents txtElaborazione1MarginePercentualeSup80 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents cmbElaborazione1TipoConfrontoIndirizzo As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents chkElaborazione1IncludiCivico As System.Windows.Forms.CheckBox
    Friend WithEvents cmbElaborazione2TipoConfrontoIndirizzo As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents chkElaborazione2IncludiCivico As System.Windows.Forms.CheckBox
End Class
