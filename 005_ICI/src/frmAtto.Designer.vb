<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAtto
    Inherits ICI.ICIForm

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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEsitoNota = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDataPresentazione = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDataValidita = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAnno = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtProgressivo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTipoNota = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblSoggettiNumero = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnSoggettoVisualizza = New System.Windows.Forms.Button()
        Me.grdListaSoggetti = New System.Windows.Forms.DataGridView()
        Me.ctxMenuIntestatari = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitmIntestatariApriRicercaIncrociataGepra = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblImmobiliNumero = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnImmobileVisualizza = New System.Windows.Forms.Button()
        Me.grdListaImmobile = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDataRegistrazione = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNumeroRep = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTipoRegistrazione = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDataRegDifferita = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSedeRogante = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDenominazione = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.btnStampa = New System.Windows.Forms.Button()
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdListaSoggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuIntestatari.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdListaImmobile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtEsitoNota)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtDataPresentazione)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDataValidita)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtAnno)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtProgressivo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNumero)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtTipoNota)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 66)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(8, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(114, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "NOTA ORDINARIA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(564, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Esito nota"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 13
        '
        'txtEsitoNota
        '
        Me.txtEsitoNota.Location = New System.Drawing.Point(565, 29)
        Me.txtEsitoNota.Name = "txtEsitoNota"
        Me.txtEsitoNota.Size = New System.Drawing.Size(187, 20)
        Me.txtEsitoNota.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(415, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(143, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Data presentazione atto"
        '
        'txtDataPresentazione
        '
        Me.txtDataPresentazione.Location = New System.Drawing.Point(417, 29)
        Me.txtDataPresentazione.Name = "txtDataPresentazione"
        Me.txtDataPresentazione.Size = New System.Drawing.Size(103, 20)
        Me.txtDataPresentazione.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(292, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Data validità atto"
        '
        'txtDataValidita
        '
        Me.txtDataValidita.Location = New System.Drawing.Point(294, 29)
        Me.txtDataValidita.Name = "txtDataValidita"
        Me.txtDataValidita.Size = New System.Drawing.Size(103, 20)
        Me.txtDataValidita.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(230, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Anno"
        '
        'txtAnno
        '
        Me.txtAnno.Location = New System.Drawing.Point(232, 29)
        Me.txtAnno.Name = "txtAnno"
        Me.txtAnno.Size = New System.Drawing.Size(56, 20)
        Me.txtAnno.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(168, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Prog."
        '
        'txtProgressivo
        '
        Me.txtProgressivo.Location = New System.Drawing.Point(170, 29)
        Me.txtProgressivo.Name = "txtProgressivo"
        Me.txtProgressivo.Size = New System.Drawing.Size(56, 20)
        Me.txtProgressivo.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(69, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Numero"
        '
        'txtNumero
        '
        Me.txtNumero.Location = New System.Drawing.Point(71, 29)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(89, 20)
        Me.txtNumero.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Tipo"
        '
        'txtTipoNota
        '
        Me.txtTipoNota.Location = New System.Drawing.Point(9, 29)
        Me.txtTipoNota.Name = "txtTipoNota"
        Me.txtTipoNota.Size = New System.Drawing.Size(55, 20)
        Me.txtTipoNota.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSoggettiNumero)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.btnSoggettoVisualizza)
        Me.GroupBox2.Controls.Add(Me.grdListaSoggetti)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 207)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(760, 168)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'lblSoggettiNumero
        '
        Me.lblSoggettiNumero.AutoSize = True
        Me.lblSoggettiNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoggettiNumero.Location = New System.Drawing.Point(123, 0)
        Me.lblSoggettiNumero.Name = "lblSoggettiNumero"
        Me.lblSoggettiNumero.Size = New System.Drawing.Size(129, 13)
        Me.lblSoggettiNumero.TabIndex = 39
        Me.lblSoggettiNumero.Text = "0 soggetti visualizzati"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label16.Location = New System.Drawing.Point(8, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(109, 13)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "LISTA SOGGETTI"
        '
        'btnSoggettoVisualizza
        '
        Me.btnSoggettoVisualizza.Location = New System.Drawing.Point(492, 145)
        Me.btnSoggettoVisualizza.Name = "btnSoggettoVisualizza"
        Me.btnSoggettoVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnSoggettoVisualizza.TabIndex = 35
        Me.btnSoggettoVisualizza.Text = "VISUALIZZA"
        Me.btnSoggettoVisualizza.UseVisualStyleBackColor = True
        '
        'grdListaSoggetti
        '
        Me.grdListaSoggetti.AllowUserToAddRows = False
        Me.grdListaSoggetti.AllowUserToDeleteRows = False
        Me.grdListaSoggetti.AllowUserToResizeRows = False
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.LightBlue
        Me.grdListaSoggetti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle29
        Me.grdListaSoggetti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdListaSoggetti.ContextMenuStrip = Me.ctxMenuIntestatari
        Me.grdListaSoggetti.Location = New System.Drawing.Point(9, 15)
        Me.grdListaSoggetti.MultiSelect = False
        Me.grdListaSoggetti.Name = "grdListaSoggetti"
        Me.grdListaSoggetti.ReadOnly = True
        Me.grdListaSoggetti.RowHeadersVisible = False
        Me.grdListaSoggetti.RowTemplate.Height = 20
        Me.grdListaSoggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdListaSoggetti.Size = New System.Drawing.Size(743, 130)
        Me.grdListaSoggetti.TabIndex = 1
        '
        'ctxMenuIntestatari
        '
        Me.ctxMenuIntestatari.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitmIntestatariApriRicercaIncrociataGepra, Me.btnNotaSoggettiGALLAREXCruscottoAccertamento})
        Me.ctxMenuIntestatari.Name = "ctxMenuIntestatari"
        Me.ctxMenuIntestatari.Size = New System.Drawing.Size(367, 74)
        '
        'tsitmIntestatariApriRicercaIncrociataGepra
        '
        Me.tsitmIntestatariApriRicercaIncrociataGepra.Image = My.Resources.Resources.gallarex
        Me.tsitmIntestatariApriRicercaIncrociataGepra.Name = "tsitmIntestatariApriRicercaIncrociataGepra"
        Me.tsitmIntestatariApriRicercaIncrociataGepra.Size = New System.Drawing.Size(366, 24)
        Me.tsitmIntestatariApriRicercaIncrociataGepra.Text = "Apri ricerca codice fiscale in GE.DA.T."
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblImmobiliNumero)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.btnImmobileVisualizza)
        Me.GroupBox3.Controls.Add(Me.grdListaImmobile)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 381)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(760, 165)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'lblImmobiliNumero
        '
        Me.lblImmobiliNumero.AutoSize = True
        Me.lblImmobiliNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImmobiliNumero.Location = New System.Drawing.Point(117, -1)
        Me.lblImmobiliNumero.Name = "lblImmobiliNumero"
        Me.lblImmobiliNumero.Size = New System.Drawing.Size(128, 13)
        Me.lblImmobiliNumero.TabIndex = 40
        Me.lblImmobiliNumero.Text = "0 immobili visualizzati"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label17.Location = New System.Drawing.Point(10, -1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(102, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "LISTA IMMOBILI"
        '
        'btnImmobileVisualizza
        '
        Me.btnImmobileVisualizza.Location = New System.Drawing.Point(492, 139)
        Me.btnImmobileVisualizza.Name = "btnImmobileVisualizza"
        Me.btnImmobileVisualizza.Size = New System.Drawing.Size(262, 22)
        Me.btnImmobileVisualizza.TabIndex = 35
        Me.btnImmobileVisualizza.Text = "VISUALIZZA"
        Me.btnImmobileVisualizza.UseVisualStyleBackColor = True
        '
        'grdListaImmobile
        '
        Me.grdListaImmobile.AllowUserToAddRows = False
        Me.grdListaImmobile.AllowUserToDeleteRows = False
        Me.grdListaImmobile.AllowUserToResizeRows = False
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.LightBlue
        Me.grdListaImmobile.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle30
        Me.grdListaImmobile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdListaImmobile.Location = New System.Drawing.Point(9, 19)
        Me.grdListaImmobile.MultiSelect = False
        Me.grdListaImmobile.Name = "grdListaImmobile"
        Me.grdListaImmobile.ReadOnly = True
        Me.grdListaImmobile.RowHeadersVisible = False
        Me.grdListaImmobile.RowTemplate.Height = 20
        Me.grdListaImmobile.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdListaImmobile.Size = New System.Drawing.Size(743, 120)
        Me.grdListaImmobile.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Data reg in.att."
        '
        'txtDataRegistrazione
        '
        Me.txtDataRegistrazione.Location = New System.Drawing.Point(6, 40)
        Me.txtDataRegistrazione.Name = "txtDataRegistrazione"
        Me.txtDataRegistrazione.Size = New System.Drawing.Size(103, 20)
        Me.txtDataRegistrazione.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(127, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Numero Rep."
        '
        'txtNumeroRep
        '
        Me.txtNumeroRep.Location = New System.Drawing.Point(129, 40)
        Me.txtNumeroRep.Name = "txtNumeroRep"
        Me.txtNumeroRep.Size = New System.Drawing.Size(100, 20)
        Me.txtNumeroRep.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(247, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(108, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Tipo registrazione"
        '
        'txtTipoRegistrazione
        '
        Me.txtTipoRegistrazione.Location = New System.Drawing.Point(249, 40)
        Me.txtTipoRegistrazione.Name = "txtTipoRegistrazione"
        Me.txtTipoRegistrazione.Size = New System.Drawing.Size(250, 20)
        Me.txtTipoRegistrazione.TabIndex = 19
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(512, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(107, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Data reg. differita"
        '
        'txtDataRegDifferita
        '
        Me.txtDataRegDifferita.Location = New System.Drawing.Point(514, 40)
        Me.txtDataRegDifferita.Name = "txtDataRegDifferita"
        Me.txtDataRegDifferita.Size = New System.Drawing.Size(103, 20)
        Me.txtDataRegDifferita.TabIndex = 21
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.txtDataRegDifferita)
        Me.GroupBox4.Controls.Add(Me.txtSedeRogante)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtTipoRegistrazione)
        Me.GroupBox4.Controls.Add(Me.txtDenominazione)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.txtNumeroRep)
        Me.GroupBox4.Controls.Add(Me.txtCodiceFiscale)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtDataRegistrazione)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 78)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(760, 123)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(8, 2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 13)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "DATI ATTO"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(462, 63)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Sede rogante"
        '
        'txtSedeRogante
        '
        Me.txtSedeRogante.Location = New System.Drawing.Point(464, 78)
        Me.txtSedeRogante.Name = "txtSedeRogante"
        Me.txtSedeRogante.Size = New System.Drawing.Size(284, 20)
        Me.txtSedeRogante.TabIndex = 27
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(197, 63)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(93, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Denominazione"
        '
        'txtDenominazione
        '
        Me.txtDenominazione.Location = New System.Drawing.Point(199, 78)
        Me.txtDenominazione.Name = "txtDenominazione"
        Me.txtDenominazione.Size = New System.Drawing.Size(250, 20)
        Me.txtDenominazione.TabIndex = 25
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Codice Fiscale"
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(9, 78)
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(138, 20)
        Me.txtCodiceFiscale.TabIndex = 23
        '
        'btnStampa
        '
        Me.btnStampa.Location = New System.Drawing.Point(315, 550)
        Me.btnStampa.Name = "btnStampa"
        Me.btnStampa.Size = New System.Drawing.Size(154, 23)
        Me.btnStampa.TabIndex = 4
        Me.btnStampa.Text = "STAMPA NOTA"
        Me.btnStampa.UseVisualStyleBackColor = True
        '
        'btnNotaSoggettiGALLAREXCruscottoAccertamento
        '
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Image = My.Resources.Resources.gallarex
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Name = "btnNotaSoggettiGALLAREXCruscottoAccertamento"
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Size = New System.Drawing.Size(366, 24)
        Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Text = "Invia soggetto a Cruscotto di Accertamento"
        '
        'frmAtto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 575)
        Me.Controls.Add(Me.btnStampa)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.MaximizeBox = False
        Me.Name = "frmAtto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizzazione Nota"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdListaSoggetti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxMenuIntestatari.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdListaImmobile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTipoNota As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDataValidita As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtProgressivo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTipoRegistrazione As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroRep As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDataRegistrazione As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEsitoNota As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDataPresentazione As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDataRegDifferita As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSedeRogante As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents grdListaSoggetti As System.Windows.Forms.DataGridView
    Friend WithEvents grdListaImmobile As System.Windows.Forms.DataGridView
    Friend WithEvents btnSoggettoVisualizza As System.Windows.Forms.Button
    Friend WithEvents btnImmobileVisualizza As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblSoggettiNumero As System.Windows.Forms.Label
    Friend WithEvents lblImmobiliNumero As System.Windows.Forms.Label
    Friend WithEvents btnStampa As System.Windows.Forms.Button
    Friend WithEvents ctxMenuIntestatari As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitmIntestatariApriRicercaIncrociataGepra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNotaSoggettiGALLAREXCruscottoAccertamento As System.Windows.Forms.ToolStripMenuItem
End Class
