<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseDichiarazioniRedditiAnaliticheRicerca
    Inherits GALLAREX.GallarexForm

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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterpriseDichiarazioniRedditiAnaliticheRicerca))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabU = New System.Windows.Forms.TabPage()
        Me.lblQUADRORB = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblNumeroUPFDettagliNormalizzati = New System.Windows.Forms.Label()
        Me.grdUPFDettagliContabiliRedditiNormalizzati = New System.Windows.Forms.DataGridView()
        Me.lblNumeroUPFQuadroRB = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.grdUPFQuadroRB = New System.Windows.Forms.DataGridView()
        Me.lblNumeroUPFDettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grdUPFDettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdUPF = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tab5 = New System.Windows.Forms.TabPage()
        Me.lblNumero750DettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grd750DettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grd750 = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tab6 = New System.Windows.Forms.TabPage()
        Me.lblNumero760DettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grd760DettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grd760 = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tab3 = New System.Windows.Forms.TabPage()
        Me.lblQUADROB = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblNumero730DettagliNormalizzati = New System.Windows.Forms.Label()
        Me.grd730DettagliContabiliRedditiNormalizzati = New System.Windows.Forms.DataGridView()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblNumero730QuadroRB = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.grd730QuadroRB = New System.Windows.Forms.DataGridView()
        Me.lblNumero730DettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grd730DettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grd730 = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tabI = New System.Windows.Forms.TabPage()
        Me.lblNumeroIVADettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grdIVADettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.grdIVA = New System.Windows.Forms.DataGridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tab8 = New System.Windows.Forms.TabPage()
        Me.lblNumero760BDettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grd760BDettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.grd760B = New System.Windows.Forms.DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tabS = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblNumero770DettagliNormalizzati = New System.Windows.Forms.Label()
        Me.grd770DettagliContabiliRedditiNormalizzati = New System.Windows.Forms.DataGridView()
        Me.lblNumero770SDettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grd770SDettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.grd770S = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tab9 = New System.Windows.Forms.TabPage()
        Me.lblNumeroCNMDettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grdCNMDettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.grdCNM = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tabP = New System.Windows.Forms.TabPage()
        Me.lblNumeroIRAPDettagliContabiliRedditi = New System.Windows.Forms.Label()
        Me.grdIRAPDettagliContabiliRedditi = New System.Windows.Forms.DataGridView()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.grdIRAP = New System.Windows.Forms.DataGridView()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFiltroCognome = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtFiltroNome = New System.Windows.Forms.TextBox()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.tabU.SuspendLayout()
        CType(Me.grdUPFDettagliContabiliRedditiNormalizzati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdUPFQuadroRB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdUPFDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdUPF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab5.SuspendLayout()
        CType(Me.grd750DettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grd750, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab6.SuspendLayout()
        CType(Me.grd760DettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grd760, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab3.SuspendLayout()
        CType(Me.grd730DettagliContabiliRedditiNormalizzati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd730QuadroRB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd730DettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grd730, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabI.SuspendLayout()
        CType(Me.grdIVADettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdIVA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab8.SuspendLayout()
        CType(Me.grd760BDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grd760B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabS.SuspendLayout()
        CType(Me.grd770DettagliContabiliRedditiNormalizzati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd770SDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.grd770S, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab9.SuspendLayout()
        CType(Me.grdCNMDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.grdCNM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabP.SuspendLayout()
        CType(Me.grdIRAPDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.grdIRAP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabU)
        Me.TabControl1.Controls.Add(Me.tab5)
        Me.TabControl1.Controls.Add(Me.tab6)
        Me.TabControl1.Controls.Add(Me.tab3)
        Me.TabControl1.Controls.Add(Me.tabI)
        Me.TabControl1.Controls.Add(Me.tab8)
        Me.TabControl1.Controls.Add(Me.tabS)
        Me.TabControl1.Controls.Add(Me.tab9)
        Me.TabControl1.Controls.Add(Me.tabP)
        Me.TabControl1.Location = New System.Drawing.Point(2, 65)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(980, 643)
        Me.TabControl1.TabIndex = 0
        '
        'tabU
        '
        Me.tabU.Controls.Add(Me.lblQUADRORB)
        Me.tabU.Controls.Add(Me.Label16)
        Me.tabU.Controls.Add(Me.lblNumeroUPFDettagliNormalizzati)
        Me.tabU.Controls.Add(Me.grdUPFDettagliContabiliRedditiNormalizzati)
        Me.tabU.Controls.Add(Me.lblNumeroUPFQuadroRB)
        Me.tabU.Controls.Add(Me.Label15)
        Me.tabU.Controls.Add(Me.Label14)
        Me.tabU.Controls.Add(Me.grdUPFQuadroRB)
        Me.tabU.Controls.Add(Me.lblNumeroUPFDettagliContabiliRedditi)
        Me.tabU.Controls.Add(Me.grdUPFDettagliContabiliRedditi)
        Me.tabU.Controls.Add(Me.Panel2)
        Me.tabU.Location = New System.Drawing.Point(4, 22)
        Me.tabU.Name = "tabU"
        Me.tabU.Padding = New System.Windows.Forms.Padding(3)
        Me.tabU.Size = New System.Drawing.Size(972, 617)
        Me.tabU.TabIndex = 0
        Me.tabU.Text = "Modello Unico PF"
        Me.tabU.UseVisualStyleBackColor = True
        '
        'lblQUADRORB
        '
        Me.lblQUADRORB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQUADRORB.AutoSize = True
        Me.lblQUADRORB.BackColor = System.Drawing.Color.Yellow
        Me.lblQUADRORB.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQUADRORB.ForeColor = System.Drawing.Color.Black
        Me.lblQUADRORB.Location = New System.Drawing.Point(777, 389)
        Me.lblQUADRORB.Name = "lblQUADRORB"
        Me.lblQUADRORB.Size = New System.Drawing.Size(132, 22)
        Me.lblQUADRORB.TabIndex = 20
        Me.lblQUADRORB.Text = "QUADRO RB"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(4, 192)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 13)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "Dettagli Normalizzati"
        '
        'lblNumeroUPFDettagliNormalizzati
        '
        Me.lblNumeroUPFDettagliNormalizzati.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroUPFDettagliNormalizzati.AutoSize = True
        Me.lblNumeroUPFDettagliNormalizzati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroUPFDettagliNormalizzati.ForeColor = System.Drawing.Color.Red
        Me.lblNumeroUPFDettagliNormalizzati.Location = New System.Drawing.Point(3, 179)
        Me.lblNumeroUPFDettagliNormalizzati.Name = "lblNumeroUPFDettagliNormalizzati"
        Me.lblNumeroUPFDettagliNormalizzati.Size = New System.Drawing.Size(143, 14)
        Me.lblNumeroUPFDettagliNormalizzati.TabIndex = 18
        Me.lblNumeroUPFDettagliNormalizzati.Text = "Selezionare una riga"
        '
        'grdUPFDettagliContabiliRedditiNormalizzati
        '
        Me.grdUPFDettagliContabiliRedditiNormalizzati.AllowUserToAddRows = False
        Me.grdUPFDettagliContabiliRedditiNormalizzati.AllowUserToDeleteRows = False
        Me.grdUPFDettagliContabiliRedditiNormalizzati.AllowUserToResizeRows = False
        Me.grdUPFDettagliContabiliRedditiNormalizzati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUPFDettagliContabiliRedditiNormalizzati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUPFDettagliContabiliRedditiNormalizzati.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdUPFDettagliContabiliRedditiNormalizzati.Location = New System.Drawing.Point(5, 208)
        Me.grdUPFDettagliContabiliRedditiNormalizzati.MultiSelect = False
        Me.grdUPFDettagliContabiliRedditiNormalizzati.Name = "grdUPFDettagliContabiliRedditiNormalizzati"
        Me.grdUPFDettagliContabiliRedditiNormalizzati.ReadOnly = True
        Me.grdUPFDettagliContabiliRedditiNormalizzati.RowHeadersVisible = False
        Me.grdUPFDettagliContabiliRedditiNormalizzati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUPFDettagliContabiliRedditiNormalizzati.Size = New System.Drawing.Size(963, 177)
        Me.grdUPFDettagliContabiliRedditiNormalizzati.TabIndex = 17
        '
        'lblNumeroUPFQuadroRB
        '
        Me.lblNumeroUPFQuadroRB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroUPFQuadroRB.AutoSize = True
        Me.lblNumeroUPFQuadroRB.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroUPFQuadroRB.ForeColor = System.Drawing.Color.Red
        Me.lblNumeroUPFQuadroRB.Location = New System.Drawing.Point(512, 388)
        Me.lblNumeroUPFQuadroRB.Name = "lblNumeroUPFQuadroRB"
        Me.lblNumeroUPFQuadroRB.Size = New System.Drawing.Size(143, 14)
        Me.lblNumeroUPFQuadroRB.TabIndex = 16
        Me.lblNumeroUPFQuadroRB.Text = "Selezionare una riga"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(512, 401)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Quadro RB"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 401)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Dettagli"
        '
        'grdUPFQuadroRB
        '
        Me.grdUPFQuadroRB.AllowUserToAddRows = False
        Me.grdUPFQuadroRB.AllowUserToDeleteRows = False
        Me.grdUPFQuadroRB.AllowUserToResizeRows = False
        Me.grdUPFQuadroRB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUPFQuadroRB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUPFQuadroRB.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdUPFQuadroRB.Location = New System.Drawing.Point(515, 416)
        Me.grdUPFQuadroRB.MultiSelect = False
        Me.grdUPFQuadroRB.Name = "grdUPFQuadroRB"
        Me.grdUPFQuadroRB.ReadOnly = True
        Me.grdUPFQuadroRB.RowHeadersVisible = False
        Me.grdUPFQuadroRB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUPFQuadroRB.Size = New System.Drawing.Size(453, 195)
        Me.grdUPFQuadroRB.TabIndex = 6
        '
        'lblNumeroUPFDettagliContabiliRedditi
        '
        Me.lblNumeroUPFDettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroUPFDettagliContabiliRedditi.AutoSize = True
        Me.lblNumeroUPFDettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroUPFDettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumeroUPFDettagliContabiliRedditi.Location = New System.Drawing.Point(3, 388)
        Me.lblNumeroUPFDettagliContabiliRedditi.Name = "lblNumeroUPFDettagliContabiliRedditi"
        Me.lblNumeroUPFDettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumeroUPFDettagliContabiliRedditi.TabIndex = 5
        Me.lblNumeroUPFDettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grdUPFDettagliContabiliRedditi
        '
        Me.grdUPFDettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grdUPFDettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grdUPFDettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grdUPFDettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdUPFDettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUPFDettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdUPFDettagliContabiliRedditi.Location = New System.Drawing.Point(5, 417)
        Me.grdUPFDettagliContabiliRedditi.MultiSelect = False
        Me.grdUPFDettagliContabiliRedditi.Name = "grdUPFDettagliContabiliRedditi"
        Me.grdUPFDettagliContabiliRedditi.ReadOnly = True
        Me.grdUPFDettagliContabiliRedditi.RowHeadersVisible = False
        Me.grdUPFDettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUPFDettagliContabiliRedditi.Size = New System.Drawing.Size(504, 194)
        Me.grdUPFDettagliContabiliRedditi.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.LightYellow
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Location = New System.Drawing.Point(5, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(963, 173)
        Me.Panel2.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.grdUPF)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(959, 165)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'grdUPF
        '
        Me.grdUPF.AllowUserToAddRows = False
        Me.grdUPF.AllowUserToDeleteRows = False
        Me.grdUPF.AllowUserToResizeRows = False
        Me.grdUPF.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUPF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUPF.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdUPF.Location = New System.Drawing.Point(9, 17)
        Me.grdUPF.MultiSelect = False
        Me.grdUPF.Name = "grdUPF"
        Me.grdUPF.ReadOnly = True
        Me.grdUPF.RowHeadersVisible = False
        Me.grdUPF.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUPF.Size = New System.Drawing.Size(944, 142)
        Me.grdUPF.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "RISULTATI RICERCA"
        '
        'tab5
        '
        Me.tab5.Controls.Add(Me.lblNumero750DettagliContabiliRedditi)
        Me.tab5.Controls.Add(Me.grd750DettagliContabiliRedditi)
        Me.tab5.Controls.Add(Me.Panel3)
        Me.tab5.Location = New System.Drawing.Point(4, 22)
        Me.tab5.Name = "tab5"
        Me.tab5.Padding = New System.Windows.Forms.Padding(3)
        Me.tab5.Size = New System.Drawing.Size(972, 617)
        Me.tab5.TabIndex = 1
        Me.tab5.Text = "Modello 750"
        Me.tab5.UseVisualStyleBackColor = True
        '
        'lblNumero750DettagliContabiliRedditi
        '
        Me.lblNumero750DettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumero750DettagliContabiliRedditi.AutoSize = True
        Me.lblNumero750DettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero750DettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumero750DettagliContabiliRedditi.Location = New System.Drawing.Point(5, 237)
        Me.lblNumero750DettagliContabiliRedditi.Name = "lblNumero750DettagliContabiliRedditi"
        Me.lblNumero750DettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumero750DettagliContabiliRedditi.TabIndex = 7
        Me.lblNumero750DettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grd750DettagliContabiliRedditi
        '
        Me.grd750DettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grd750DettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grd750DettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grd750DettagliContabiliRedditi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd750DettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd750DettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle5
        Me.grd750DettagliContabiliRedditi.Location = New System.Drawing.Point(7, 251)
        Me.grd750DettagliContabiliRedditi.MultiSelect = False
        Me.grd750DettagliContabiliRedditi.Name = "grd750DettagliContabiliRedditi"
        Me.grd750DettagliContabiliRedditi.ReadOnly = True
        Me.grd750DettagliContabiliRedditi.RowHeadersVisible = False
        Me.grd750DettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd750DettagliContabiliRedditi.Size = New System.Drawing.Size(962, 209)
        Me.grd750DettagliContabiliRedditi.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.LightYellow
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Location = New System.Drawing.Point(3, 6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(966, 231)
        Me.Panel3.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.grd750)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(959, 224)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'grd750
        '
        Me.grd750.AllowUserToAddRows = False
        Me.grd750.AllowUserToDeleteRows = False
        Me.grd750.AllowUserToResizeRows = False
        Me.grd750.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd750.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd750.DefaultCellStyle = DataGridViewCellStyle14
        Me.grd750.Location = New System.Drawing.Point(9, 17)
        Me.grd750.MultiSelect = False
        Me.grd750.Name = "grd750"
        Me.grd750.ReadOnly = True
        Me.grd750.RowHeadersVisible = False
        Me.grd750.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd750.Size = New System.Drawing.Size(944, 201)
        Me.grd750.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "RISULTATI RICERCA"
        '
        'tab6
        '
        Me.tab6.Controls.Add(Me.lblNumero760DettagliContabiliRedditi)
        Me.tab6.Controls.Add(Me.grd760DettagliContabiliRedditi)
        Me.tab6.Controls.Add(Me.Panel4)
        Me.tab6.Location = New System.Drawing.Point(4, 22)
        Me.tab6.Name = "tab6"
        Me.tab6.Size = New System.Drawing.Size(972, 617)
        Me.tab6.TabIndex = 2
        Me.tab6.Text = "Modello 760"
        Me.tab6.UseVisualStyleBackColor = True
        '
        'lblNumero760DettagliContabiliRedditi
        '
        Me.lblNumero760DettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumero760DettagliContabiliRedditi.AutoSize = True
        Me.lblNumero760DettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero760DettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumero760DettagliContabiliRedditi.Location = New System.Drawing.Point(3, 237)
        Me.lblNumero760DettagliContabiliRedditi.Name = "lblNumero760DettagliContabiliRedditi"
        Me.lblNumero760DettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumero760DettagliContabiliRedditi.TabIndex = 9
        Me.lblNumero760DettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grd760DettagliContabiliRedditi
        '
        Me.grd760DettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grd760DettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grd760DettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grd760DettagliContabiliRedditi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd760DettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd760DettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle6
        Me.grd760DettagliContabiliRedditi.Location = New System.Drawing.Point(5, 251)
        Me.grd760DettagliContabiliRedditi.MultiSelect = False
        Me.grd760DettagliContabiliRedditi.Name = "grd760DettagliContabiliRedditi"
        Me.grd760DettagliContabiliRedditi.ReadOnly = True
        Me.grd760DettagliContabiliRedditi.RowHeadersVisible = False
        Me.grd760DettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd760DettagliContabiliRedditi.Size = New System.Drawing.Size(961, 209)
        Me.grd760DettagliContabiliRedditi.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.LightYellow
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.GroupBox3)
        Me.Panel4.Location = New System.Drawing.Point(6, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(960, 229)
        Me.Panel4.TabIndex = 5
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.grd760)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(954, 220)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'grd760
        '
        Me.grd760.AllowUserToAddRows = False
        Me.grd760.AllowUserToDeleteRows = False
        Me.grd760.AllowUserToResizeRows = False
        Me.grd760.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd760.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd760.DefaultCellStyle = DataGridViewCellStyle15
        Me.grd760.Location = New System.Drawing.Point(9, 17)
        Me.grd760.MultiSelect = False
        Me.grd760.Name = "grd760"
        Me.grd760.ReadOnly = True
        Me.grd760.RowHeadersVisible = False
        Me.grd760.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd760.Size = New System.Drawing.Size(939, 197)
        Me.grd760.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(143, 14)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "RISULTATI RICERCA"
        '
        'tab3
        '
        Me.tab3.Controls.Add(Me.lblQUADROB)
        Me.tab3.Controls.Add(Me.Label19)
        Me.tab3.Controls.Add(Me.lblNumero730DettagliNormalizzati)
        Me.tab3.Controls.Add(Me.grd730DettagliContabiliRedditiNormalizzati)
        Me.tab3.Controls.Add(Me.Label18)
        Me.tab3.Controls.Add(Me.lblNumero730QuadroRB)
        Me.tab3.Controls.Add(Me.Label17)
        Me.tab3.Controls.Add(Me.grd730QuadroRB)
        Me.tab3.Controls.Add(Me.lblNumero730DettagliContabiliRedditi)
        Me.tab3.Controls.Add(Me.grd730DettagliContabiliRedditi)
        Me.tab3.Controls.Add(Me.Panel5)
        Me.tab3.Location = New System.Drawing.Point(4, 22)
        Me.tab3.Name = "tab3"
        Me.tab3.Size = New System.Drawing.Size(972, 617)
        Me.tab3.TabIndex = 3
        Me.tab3.Text = "Modello 730"
        Me.tab3.UseVisualStyleBackColor = True
        '
        'lblQUADROB
        '
        Me.lblQUADROB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQUADROB.AutoSize = True
        Me.lblQUADROB.BackColor = System.Drawing.Color.Yellow
        Me.lblQUADROB.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQUADROB.ForeColor = System.Drawing.Color.Black
        Me.lblQUADROB.Location = New System.Drawing.Point(790, 390)
        Me.lblQUADROB.Name = "lblQUADROB"
        Me.lblQUADROB.Size = New System.Drawing.Size(118, 22)
        Me.lblQUADROB.TabIndex = 24
        Me.lblQUADROB.Text = "QUADRO B"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(5, 192)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(102, 13)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Dettagli Normalizzati"
        '
        'lblNumero730DettagliNormalizzati
        '
        Me.lblNumero730DettagliNormalizzati.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumero730DettagliNormalizzati.AutoSize = True
        Me.lblNumero730DettagliNormalizzati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero730DettagliNormalizzati.ForeColor = System.Drawing.Color.Red
        Me.lblNumero730DettagliNormalizzati.Location = New System.Drawing.Point(4, 179)
        Me.lblNumero730DettagliNormalizzati.Name = "lblNumero730DettagliNormalizzati"
        Me.lblNumero730DettagliNormalizzati.Size = New System.Drawing.Size(143, 14)
        Me.lblNumero730DettagliNormalizzati.TabIndex = 22
        Me.lblNumero730DettagliNormalizzati.Text = "Selezionare una riga"
        '
        'grd730DettagliContabiliRedditiNormalizzati
        '
        Me.grd730DettagliContabiliRedditiNormalizzati.AllowUserToAddRows = False
        Me.grd730DettagliContabiliRedditiNormalizzati.AllowUserToDeleteRows = False
        Me.grd730DettagliContabiliRedditiNormalizzati.AllowUserToResizeRows = False
        Me.grd730DettagliContabiliRedditiNormalizzati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd730DettagliContabiliRedditiNormalizzati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd730DettagliContabiliRedditiNormalizzati.DefaultCellStyle = DataGridViewCellStyle16
        Me.grd730DettagliContabiliRedditiNormalizzati.Location = New System.Drawing.Point(6, 208)
        Me.grd730DettagliContabiliRedditiNormalizzati.MultiSelect = False
        Me.grd730DettagliContabiliRedditiNormalizzati.Name = "grd730DettagliContabiliRedditiNormalizzati"
        Me.grd730DettagliContabiliRedditiNormalizzati.ReadOnly = True
        Me.grd730DettagliContabiliRedditiNormalizzati.RowHeadersVisible = False
        Me.grd730DettagliContabiliRedditiNormalizzati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd730DettagliContabiliRedditiNormalizzati.Size = New System.Drawing.Size(963, 177)
        Me.grd730DettagliContabiliRedditiNormalizzati.TabIndex = 21
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(4, 403)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 13)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Dettagli"
        '
        'lblNumero730QuadroRB
        '
        Me.lblNumero730QuadroRB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumero730QuadroRB.AutoSize = True
        Me.lblNumero730QuadroRB.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero730QuadroRB.ForeColor = System.Drawing.Color.Red
        Me.lblNumero730QuadroRB.Location = New System.Drawing.Point(513, 390)
        Me.lblNumero730QuadroRB.Name = "lblNumero730QuadroRB"
        Me.lblNumero730QuadroRB.Size = New System.Drawing.Size(143, 14)
        Me.lblNumero730QuadroRB.TabIndex = 19
        Me.lblNumero730QuadroRB.Text = "Selezionare una riga"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(513, 403)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 13)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Quadro BC, BD"
        '
        'grd730QuadroRB
        '
        Me.grd730QuadroRB.AllowUserToAddRows = False
        Me.grd730QuadroRB.AllowUserToDeleteRows = False
        Me.grd730QuadroRB.AllowUserToResizeRows = False
        Me.grd730QuadroRB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd730QuadroRB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd730QuadroRB.DefaultCellStyle = DataGridViewCellStyle17
        Me.grd730QuadroRB.Location = New System.Drawing.Point(516, 418)
        Me.grd730QuadroRB.MultiSelect = False
        Me.grd730QuadroRB.Name = "grd730QuadroRB"
        Me.grd730QuadroRB.ReadOnly = True
        Me.grd730QuadroRB.RowHeadersVisible = False
        Me.grd730QuadroRB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd730QuadroRB.Size = New System.Drawing.Size(453, 194)
        Me.grd730QuadroRB.TabIndex = 17
        '
        'lblNumero730DettagliContabiliRedditi
        '
        Me.lblNumero730DettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumero730DettagliContabiliRedditi.AutoSize = True
        Me.lblNumero730DettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero730DettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumero730DettagliContabiliRedditi.Location = New System.Drawing.Point(5, 389)
        Me.lblNumero730DettagliContabiliRedditi.Name = "lblNumero730DettagliContabiliRedditi"
        Me.lblNumero730DettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumero730DettagliContabiliRedditi.TabIndex = 11
        Me.lblNumero730DettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grd730DettagliContabiliRedditi
        '
        Me.grd730DettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grd730DettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grd730DettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grd730DettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grd730DettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd730DettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle18
        Me.grd730DettagliContabiliRedditi.Location = New System.Drawing.Point(7, 418)
        Me.grd730DettagliContabiliRedditi.MultiSelect = False
        Me.grd730DettagliContabiliRedditi.Name = "grd730DettagliContabiliRedditi"
        Me.grd730DettagliContabiliRedditi.ReadOnly = True
        Me.grd730DettagliContabiliRedditi.RowHeadersVisible = False
        Me.grd730DettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd730DettagliContabiliRedditi.Size = New System.Drawing.Size(504, 194)
        Me.grd730DettagliContabiliRedditi.TabIndex = 10
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.Color.LightYellow
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.GroupBox4)
        Me.Panel5.Location = New System.Drawing.Point(8, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(957, 173)
        Me.Panel5.TabIndex = 6
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.grd730)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(949, 165)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        '
        'grd730
        '
        Me.grd730.AllowUserToAddRows = False
        Me.grd730.AllowUserToDeleteRows = False
        Me.grd730.AllowUserToResizeRows = False
        Me.grd730.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd730.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd730.DefaultCellStyle = DataGridViewCellStyle20
        Me.grd730.Location = New System.Drawing.Point(6, 17)
        Me.grd730.MultiSelect = False
        Me.grd730.Name = "grd730"
        Me.grd730.ReadOnly = True
        Me.grd730.RowHeadersVisible = False
        Me.grd730.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd730.Size = New System.Drawing.Size(937, 142)
        Me.grd730.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 14)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "RISULTATI RICERCA"
        '
        'tabI
        '
        Me.tabI.Controls.Add(Me.lblNumeroIVADettagliContabiliRedditi)
        Me.tabI.Controls.Add(Me.grdIVADettagliContabiliRedditi)
        Me.tabI.Controls.Add(Me.Panel6)
        Me.tabI.Location = New System.Drawing.Point(4, 22)
        Me.tabI.Name = "tabI"
        Me.tabI.Size = New System.Drawing.Size(972, 617)
        Me.tabI.TabIndex = 4
        Me.tabI.Text = "Modello IVA"
        Me.tabI.UseVisualStyleBackColor = True
        '
        'lblNumeroIVADettagliContabiliRedditi
        '
        Me.lblNumeroIVADettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroIVADettagliContabiliRedditi.AutoSize = True
        Me.lblNumeroIVADettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroIVADettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumeroIVADettagliContabiliRedditi.Location = New System.Drawing.Point(5, 252)
        Me.lblNumeroIVADettagliContabiliRedditi.Name = "lblNumeroIVADettagliContabiliRedditi"
        Me.lblNumeroIVADettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumeroIVADettagliContabiliRedditi.TabIndex = 13
        Me.lblNumeroIVADettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grdIVADettagliContabiliRedditi
        '
        Me.grdIVADettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grdIVADettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grdIVADettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grdIVADettagliContabiliRedditi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIVADettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdIVADettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle22
        Me.grdIVADettagliContabiliRedditi.Location = New System.Drawing.Point(7, 266)
        Me.grdIVADettagliContabiliRedditi.MultiSelect = False
        Me.grdIVADettagliContabiliRedditi.Name = "grdIVADettagliContabiliRedditi"
        Me.grdIVADettagliContabiliRedditi.ReadOnly = True
        Me.grdIVADettagliContabiliRedditi.RowHeadersVisible = False
        Me.grdIVADettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIVADettagliContabiliRedditi.Size = New System.Drawing.Size(961, 196)
        Me.grdIVADettagliContabiliRedditi.TabIndex = 12
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.Color.LightYellow
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.GroupBox5)
        Me.Panel6.Location = New System.Drawing.Point(5, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(963, 248)
        Me.Panel6.TabIndex = 7
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.grdIVA)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(953, 240)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        '
        'grdIVA
        '
        Me.grdIVA.AllowUserToAddRows = False
        Me.grdIVA.AllowUserToDeleteRows = False
        Me.grdIVA.AllowUserToResizeRows = False
        Me.grdIVA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIVA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdIVA.DefaultCellStyle = DataGridViewCellStyle19
        Me.grdIVA.Location = New System.Drawing.Point(7, 17)
        Me.grdIVA.MultiSelect = False
        Me.grdIVA.Name = "grdIVA"
        Me.grdIVA.ReadOnly = True
        Me.grdIVA.RowHeadersVisible = False
        Me.grdIVA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIVA.Size = New System.Drawing.Size(938, 217)
        Me.grdIVA.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(143, 14)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "RISULTATI RICERCA"
        '
        'tab8
        '
        Me.tab8.Controls.Add(Me.lblNumero760BDettagliContabiliRedditi)
        Me.tab8.Controls.Add(Me.grd760BDettagliContabiliRedditi)
        Me.tab8.Controls.Add(Me.Panel1)
        Me.tab8.Location = New System.Drawing.Point(4, 22)
        Me.tab8.Name = "tab8"
        Me.tab8.Size = New System.Drawing.Size(972, 617)
        Me.tab8.TabIndex = 5
        Me.tab8.Text = "Modello 760 Bis"
        Me.tab8.UseVisualStyleBackColor = True
        '
        'lblNumero760BDettagliContabiliRedditi
        '
        Me.lblNumero760BDettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumero760BDettagliContabiliRedditi.AutoSize = True
        Me.lblNumero760BDettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero760BDettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumero760BDettagliContabiliRedditi.Location = New System.Drawing.Point(5, 403)
        Me.lblNumero760BDettagliContabiliRedditi.Name = "lblNumero760BDettagliContabiliRedditi"
        Me.lblNumero760BDettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumero760BDettagliContabiliRedditi.TabIndex = 15
        Me.lblNumero760BDettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grd760BDettagliContabiliRedditi
        '
        Me.grd760BDettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grd760BDettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grd760BDettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grd760BDettagliContabiliRedditi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd760BDettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd760BDettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle21
        Me.grd760BDettagliContabiliRedditi.Location = New System.Drawing.Point(7, 417)
        Me.grd760BDettagliContabiliRedditi.MultiSelect = False
        Me.grd760BDettagliContabiliRedditi.Name = "grd760BDettagliContabiliRedditi"
        Me.grd760BDettagliContabiliRedditi.ReadOnly = True
        Me.grd760BDettagliContabiliRedditi.RowHeadersVisible = False
        Me.grd760BDettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd760BDettagliContabiliRedditi.Size = New System.Drawing.Size(961, 196)
        Me.grd760BDettagliContabiliRedditi.TabIndex = 14
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.LightYellow
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(966, 400)
        Me.Panel1.TabIndex = 7
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.grd760B)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(957, 389)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        '
        'grd760B
        '
        Me.grd760B.AllowUserToAddRows = False
        Me.grd760B.AllowUserToDeleteRows = False
        Me.grd760B.AllowUserToResizeRows = False
        Me.grd760B.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd760B.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd760B.DefaultCellStyle = DataGridViewCellStyle7
        Me.grd760B.Location = New System.Drawing.Point(9, 17)
        Me.grd760B.MultiSelect = False
        Me.grd760B.Name = "grd760B"
        Me.grd760B.ReadOnly = True
        Me.grd760B.RowHeadersVisible = False
        Me.grd760B.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd760B.Size = New System.Drawing.Size(942, 366)
        Me.grd760B.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(143, 14)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "RISULTATI RICERCA"
        '
        'tabS
        '
        Me.tabS.Controls.Add(Me.Label20)
        Me.tabS.Controls.Add(Me.lblNumero770DettagliNormalizzati)
        Me.tabS.Controls.Add(Me.grd770DettagliContabiliRedditiNormalizzati)
        Me.tabS.Controls.Add(Me.lblNumero770SDettagliContabiliRedditi)
        Me.tabS.Controls.Add(Me.grd770SDettagliContabiliRedditi)
        Me.tabS.Controls.Add(Me.Panel7)
        Me.tabS.Location = New System.Drawing.Point(4, 22)
        Me.tabS.Name = "tabS"
        Me.tabS.Size = New System.Drawing.Size(972, 617)
        Me.tabS.TabIndex = 6
        Me.tabS.Text = "Modello 770/S"
        Me.tabS.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(5, 201)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(102, 13)
        Me.Label20.TabIndex = 26
        Me.Label20.Text = "Dettagli Normalizzati"
        '
        'lblNumero770DettagliNormalizzati
        '
        Me.lblNumero770DettagliNormalizzati.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumero770DettagliNormalizzati.AutoSize = True
        Me.lblNumero770DettagliNormalizzati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero770DettagliNormalizzati.ForeColor = System.Drawing.Color.Red
        Me.lblNumero770DettagliNormalizzati.Location = New System.Drawing.Point(4, 188)
        Me.lblNumero770DettagliNormalizzati.Name = "lblNumero770DettagliNormalizzati"
        Me.lblNumero770DettagliNormalizzati.Size = New System.Drawing.Size(143, 14)
        Me.lblNumero770DettagliNormalizzati.TabIndex = 25
        Me.lblNumero770DettagliNormalizzati.Text = "Selezionare una riga"
        '
        'grd770DettagliContabiliRedditiNormalizzati
        '
        Me.grd770DettagliContabiliRedditiNormalizzati.AllowUserToAddRows = False
        Me.grd770DettagliContabiliRedditiNormalizzati.AllowUserToDeleteRows = False
        Me.grd770DettagliContabiliRedditiNormalizzati.AllowUserToResizeRows = False
        Me.grd770DettagliContabiliRedditiNormalizzati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd770DettagliContabiliRedditiNormalizzati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd770DettagliContabiliRedditiNormalizzati.DefaultCellStyle = DataGridViewCellStyle8
        Me.grd770DettagliContabiliRedditiNormalizzati.Location = New System.Drawing.Point(6, 217)
        Me.grd770DettagliContabiliRedditiNormalizzati.MultiSelect = False
        Me.grd770DettagliContabiliRedditiNormalizzati.Name = "grd770DettagliContabiliRedditiNormalizzati"
        Me.grd770DettagliContabiliRedditiNormalizzati.ReadOnly = True
        Me.grd770DettagliContabiliRedditiNormalizzati.RowHeadersVisible = False
        Me.grd770DettagliContabiliRedditiNormalizzati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd770DettagliContabiliRedditiNormalizzati.Size = New System.Drawing.Size(963, 177)
        Me.grd770DettagliContabiliRedditiNormalizzati.TabIndex = 24
        '
        'lblNumero770SDettagliContabiliRedditi
        '
        Me.lblNumero770SDettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumero770SDettagliContabiliRedditi.AutoSize = True
        Me.lblNumero770SDettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero770SDettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumero770SDettagliContabiliRedditi.Location = New System.Drawing.Point(5, 404)
        Me.lblNumero770SDettagliContabiliRedditi.Name = "lblNumero770SDettagliContabiliRedditi"
        Me.lblNumero770SDettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumero770SDettagliContabiliRedditi.TabIndex = 17
        Me.lblNumero770SDettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grd770SDettagliContabiliRedditi
        '
        Me.grd770SDettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grd770SDettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grd770SDettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grd770SDettagliContabiliRedditi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd770SDettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd770SDettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle9
        Me.grd770SDettagliContabiliRedditi.Location = New System.Drawing.Point(7, 418)
        Me.grd770SDettagliContabiliRedditi.MultiSelect = False
        Me.grd770SDettagliContabiliRedditi.Name = "grd770SDettagliContabiliRedditi"
        Me.grd770SDettagliContabiliRedditi.ReadOnly = True
        Me.grd770SDettagliContabiliRedditi.RowHeadersVisible = False
        Me.grd770SDettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd770SDettagliContabiliRedditi.Size = New System.Drawing.Size(961, 196)
        Me.grd770SDettagliContabiliRedditi.TabIndex = 16
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.Color.LightYellow
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.GroupBox7)
        Me.Panel7.Location = New System.Drawing.Point(6, 5)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(960, 173)
        Me.Panel7.TabIndex = 8
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.grd770S)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(952, 165)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        '
        'grd770S
        '
        Me.grd770S.AllowUserToAddRows = False
        Me.grd770S.AllowUserToDeleteRows = False
        Me.grd770S.AllowUserToResizeRows = False
        Me.grd770S.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd770S.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd770S.DefaultCellStyle = DataGridViewCellStyle10
        Me.grd770S.Location = New System.Drawing.Point(9, 17)
        Me.grd770S.MultiSelect = False
        Me.grd770S.Name = "grd770S"
        Me.grd770S.ReadOnly = True
        Me.grd770S.RowHeadersVisible = False
        Me.grd770S.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd770S.Size = New System.Drawing.Size(937, 142)
        Me.grd770S.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(143, 14)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "RISULTATI RICERCA"
        '
        'tab9
        '
        Me.tab9.Controls.Add(Me.lblNumeroCNMDettagliContabiliRedditi)
        Me.tab9.Controls.Add(Me.grdCNMDettagliContabiliRedditi)
        Me.tab9.Controls.Add(Me.Panel8)
        Me.tab9.Location = New System.Drawing.Point(4, 22)
        Me.tab9.Name = "tab9"
        Me.tab9.Size = New System.Drawing.Size(972, 617)
        Me.tab9.TabIndex = 7
        Me.tab9.Text = "Modello consolidato nazionale e mondiale"
        Me.tab9.UseVisualStyleBackColor = True
        '
        'lblNumeroCNMDettagliContabiliRedditi
        '
        Me.lblNumeroCNMDettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroCNMDettagliContabiliRedditi.AutoSize = True
        Me.lblNumeroCNMDettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroCNMDettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumeroCNMDettagliContabiliRedditi.Location = New System.Drawing.Point(5, 252)
        Me.lblNumeroCNMDettagliContabiliRedditi.Name = "lblNumeroCNMDettagliContabiliRedditi"
        Me.lblNumeroCNMDettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumeroCNMDettagliContabiliRedditi.TabIndex = 19
        Me.lblNumeroCNMDettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grdCNMDettagliContabiliRedditi
        '
        Me.grdCNMDettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grdCNMDettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grdCNMDettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grdCNMDettagliContabiliRedditi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCNMDettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdCNMDettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle11
        Me.grdCNMDettagliContabiliRedditi.Location = New System.Drawing.Point(7, 266)
        Me.grdCNMDettagliContabiliRedditi.MultiSelect = False
        Me.grdCNMDettagliContabiliRedditi.Name = "grdCNMDettagliContabiliRedditi"
        Me.grdCNMDettagliContabiliRedditi.ReadOnly = True
        Me.grdCNMDettagliContabiliRedditi.RowHeadersVisible = False
        Me.grdCNMDettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCNMDettagliContabiliRedditi.Size = New System.Drawing.Size(961, 196)
        Me.grdCNMDettagliContabiliRedditi.TabIndex = 18
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BackColor = System.Drawing.Color.LightYellow
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.GroupBox8)
        Me.Panel8.Location = New System.Drawing.Point(5, 5)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(963, 244)
        Me.Panel8.TabIndex = 9
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.grdCNM)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(953, 234)
        Me.GroupBox8.TabIndex = 8
        Me.GroupBox8.TabStop = False
        '
        'grdCNM
        '
        Me.grdCNM.AllowUserToAddRows = False
        Me.grdCNM.AllowUserToDeleteRows = False
        Me.grdCNM.AllowUserToResizeRows = False
        Me.grdCNM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCNM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdCNM.DefaultCellStyle = DataGridViewCellStyle12
        Me.grdCNM.Location = New System.Drawing.Point(9, 17)
        Me.grdCNM.MultiSelect = False
        Me.grdCNM.Name = "grdCNM"
        Me.grdCNM.ReadOnly = True
        Me.grdCNM.RowHeadersVisible = False
        Me.grdCNM.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCNM.Size = New System.Drawing.Size(938, 211)
        Me.grdCNM.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(143, 14)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "RISULTATI RICERCA"
        '
        'tabP
        '
        Me.tabP.Controls.Add(Me.lblNumeroIRAPDettagliContabiliRedditi)
        Me.tabP.Controls.Add(Me.grdIRAPDettagliContabiliRedditi)
        Me.tabP.Controls.Add(Me.Panel9)
        Me.tabP.Location = New System.Drawing.Point(4, 22)
        Me.tabP.Name = "tabP"
        Me.tabP.Size = New System.Drawing.Size(972, 617)
        Me.tabP.TabIndex = 8
        Me.tabP.Text = "Modello IRAP"
        Me.tabP.UseVisualStyleBackColor = True
        '
        'lblNumeroIRAPDettagliContabiliRedditi
        '
        Me.lblNumeroIRAPDettagliContabiliRedditi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroIRAPDettagliContabiliRedditi.AutoSize = True
        Me.lblNumeroIRAPDettagliContabiliRedditi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroIRAPDettagliContabiliRedditi.ForeColor = System.Drawing.Color.Red
        Me.lblNumeroIRAPDettagliContabiliRedditi.Location = New System.Drawing.Point(5, 254)
        Me.lblNumeroIRAPDettagliContabiliRedditi.Name = "lblNumeroIRAPDettagliContabiliRedditi"
        Me.lblNumeroIRAPDettagliContabiliRedditi.Size = New System.Drawing.Size(143, 14)
        Me.lblNumeroIRAPDettagliContabiliRedditi.TabIndex = 21
        Me.lblNumeroIRAPDettagliContabiliRedditi.Text = "Selezionare una riga"
        '
        'grdIRAPDettagliContabiliRedditi
        '
        Me.grdIRAPDettagliContabiliRedditi.AllowUserToAddRows = False
        Me.grdIRAPDettagliContabiliRedditi.AllowUserToDeleteRows = False
        Me.grdIRAPDettagliContabiliRedditi.AllowUserToResizeRows = False
        Me.grdIRAPDettagliContabiliRedditi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIRAPDettagliContabiliRedditi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdIRAPDettagliContabiliRedditi.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdIRAPDettagliContabiliRedditi.Location = New System.Drawing.Point(7, 268)
        Me.grdIRAPDettagliContabiliRedditi.MultiSelect = False
        Me.grdIRAPDettagliContabiliRedditi.Name = "grdIRAPDettagliContabiliRedditi"
        Me.grdIRAPDettagliContabiliRedditi.ReadOnly = True
        Me.grdIRAPDettagliContabiliRedditi.RowHeadersVisible = False
        Me.grdIRAPDettagliContabiliRedditi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIRAPDettagliContabiliRedditi.Size = New System.Drawing.Size(961, 196)
        Me.grdIRAPDettagliContabiliRedditi.TabIndex = 20
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BackColor = System.Drawing.Color.LightYellow
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.GroupBox9)
        Me.Panel9.Location = New System.Drawing.Point(3, 5)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(966, 246)
        Me.Panel9.TabIndex = 10
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.grdIRAP)
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(958, 238)
        Me.GroupBox9.TabIndex = 9
        Me.GroupBox9.TabStop = False
        '
        'grdIRAP
        '
        Me.grdIRAP.AllowUserToAddRows = False
        Me.grdIRAP.AllowUserToDeleteRows = False
        Me.grdIRAP.AllowUserToResizeRows = False
        Me.grdIRAP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIRAP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!)
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdIRAP.DefaultCellStyle = DataGridViewCellStyle26
        Me.grdIRAP.Location = New System.Drawing.Point(9, 17)
        Me.grdIRAP.MultiSelect = False
        Me.grdIRAP.Name = "grdIRAP"
        Me.grdIRAP.ReadOnly = True
        Me.grdIRAP.RowHeadersVisible = False
        Me.grdIRAP.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIRAP.Size = New System.Drawing.Size(943, 215)
        Me.grdIRAP.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(143, 14)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "RISULTATI RICERCA"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(479, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Denominazione"
        '
        'txtFiltroDenominazione
        '
        Me.txtFiltroDenominazione.Location = New System.Drawing.Point(482, 25)
        Me.txtFiltroDenominazione.Name = "txtFiltroDenominazione"
        Me.txtFiltroDenominazione.Size = New System.Drawing.Size(257, 20)
        Me.txtFiltroDenominazione.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Codice fiscale"
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(6, 25)
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(161, 20)
        Me.txtFiltroCodiceFiscale.TabIndex = 12
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Image = My.Resources.Resources.erase1
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(943, 17)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(35, 34)
        Me.btnSvuotaFiltri.TabIndex = 41
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'btnRicerca
        '
        Me.btnRicerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRicerca.Location = New System.Drawing.Point(850, 17)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(94, 34)
        Me.btnRicerca.TabIndex = 40
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(185, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "Cognome"
        '
        'txtFiltroCognome
        '
        Me.txtFiltroCognome.Location = New System.Drawing.Point(188, 25)
        Me.txtFiltroCognome.Name = "txtFiltroCognome"
        Me.txtFiltroCognome.Size = New System.Drawing.Size(130, 20)
        Me.txtFiltroCognome.TabIndex = 42
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(331, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 45
        Me.Label13.Text = "Nome"
        '
        'txtFiltroNome
        '
        Me.txtFiltroNome.Location = New System.Drawing.Point(334, 25)
        Me.txtFiltroNome.Name = "txtFiltroNome"
        Me.txtFiltroNome.Size = New System.Drawing.Size(130, 20)
        Me.txtFiltroNome.TabIndex = 44
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox5)
        Me.pnlCaricamento.Location = New System.Drawing.Point(275, 272)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 46
        Me.pnlCaricamento.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(108, 32)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(215, 36)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "CARICAMENTO IN CORSO" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ATTENDERE PREGO"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(313, 3)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(119, 100)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5.TabIndex = 27
        Me.PictureBox5.TabStop = False
        '
        'frmEnterpriseDichiarazioniRedditiAnaliticheRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 711)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtFiltroNome)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtFiltroCognome)
        Me.Controls.Add(Me.btnSvuotaFiltri)
        Me.Controls.Add(Me.btnRicerca)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtFiltroDenominazione)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFiltroCodiceFiscale)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseDichiarazioniRedditiAnaliticheRicerca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dichiarazioni analitiche dei redditi"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.tabU.ResumeLayout(False)
        Me.tabU.PerformLayout()
        CType(Me.grdUPFDettagliContabiliRedditiNormalizzati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdUPFQuadroRB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdUPFDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdUPF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab5.ResumeLayout(False)
        Me.tab5.PerformLayout()
        CType(Me.grd750DettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grd750, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab6.ResumeLayout(False)
        Me.tab6.PerformLayout()
        CType(Me.grd760DettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grd760, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab3.ResumeLayout(False)
        Me.tab3.PerformLayout()
        CType(Me.grd730DettagliContabiliRedditiNormalizzati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd730QuadroRB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd730DettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grd730, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabI.ResumeLayout(False)
        Me.tabI.PerformLayout()
        CType(Me.grdIVADettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.grdIVA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab8.ResumeLayout(False)
        Me.tab8.PerformLayout()
        CType(Me.grd760BDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grd760B, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabS.ResumeLayout(False)
        Me.tabS.PerformLayout()
        CType(Me.grd770DettagliContabiliRedditiNormalizzati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd770SDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.grd770S, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab9.ResumeLayout(False)
        Me.tab9.PerformLayout()
        CType(Me.grdCNMDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.grdCNM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabP.ResumeLayout(False)
        Me.tabP.PerformLayout()
        CType(Me.grdIRAPDettagliContabiliRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.grdIRAP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabU As System.Windows.Forms.TabPage
    Friend WithEvents tab5 As System.Windows.Forms.TabPage
    Friend WithEvents tab6 As System.Windows.Forms.TabPage
    Friend WithEvents tab3 As System.Windows.Forms.TabPage
    Friend WithEvents tabI As System.Windows.Forms.TabPage
    Friend WithEvents tab8 As System.Windows.Forms.TabPage
    Friend WithEvents tabS As System.Windows.Forms.TabPage
    Friend WithEvents tab9 As System.Windows.Forms.TabPage
    Friend WithEvents tabP As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents btnRicerca As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdUPF As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grd750 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grd760 As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grd730 As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdIVA As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents grd760B As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents grd770S As System.Windows.Forms.DataGridView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCNM As System.Windows.Forms.DataGridView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents grdIRAP As System.Windows.Forms.DataGridView
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNome As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents grdUPFDettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumeroUPFDettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents lblNumero750DettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents grd750DettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumero760DettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents grd760DettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumero730DettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents grd730DettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumeroIVADettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents grdIVADettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumero760BDettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents grd760BDettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumero770SDettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents grd770SDettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumeroCNMDettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents grdCNMDettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumeroIRAPDettagliContabiliRedditi As System.Windows.Forms.Label
    Friend WithEvents grdIRAPDettagliContabiliRedditi As System.Windows.Forms.DataGridView
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents grdUPFQuadroRB As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumeroUPFQuadroRB As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblNumero730QuadroRB As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents grd730QuadroRB As System.Windows.Forms.DataGridView
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblNumeroUPFDettagliNormalizzati As System.Windows.Forms.Label
    Friend WithEvents grdUPFDettagliContabiliRedditiNormalizzati As System.Windows.Forms.DataGridView
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblNumero730DettagliNormalizzati As System.Windows.Forms.Label
    Friend WithEvents grd730DettagliContabiliRedditiNormalizzati As System.Windows.Forms.DataGridView
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblNumero770DettagliNormalizzati As System.Windows.Forms.Label
    Friend WithEvents grd770DettagliContabiliRedditiNormalizzati As System.Windows.Forms.DataGridView
    Friend WithEvents lblQUADRORB As System.Windows.Forms.Label
    Friend WithEvents lblQUADROB As System.Windows.Forms.Label
End Class
