<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseRicercaIncrociata
    Inherits GALLAREX.GallarexForm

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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterpriseRicercaIncrociata))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdTarsuGestionaleDenunce = New System.Windows.Forms.DataGridView()
        Me.grdTarsuGestionaleOggetti = New System.Windows.Forms.DataGridView()
        Me.txtFiltroAnno = New System.Windows.Forms.MaskedTextBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grdICIGestionaleOggetti = New System.Windows.Forms.DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grdICIGestionaleDichiarazioni = New System.Windows.Forms.DataGridView()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.grdAnagrafeNucleoFamiliare = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grdAnagrafeDati = New System.Windows.Forms.DataGridView()
        Me.Label11 = New System.Windows.Forms.Label()
        CType(Me.grdTarsuGestionaleDenunce, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTarsuGestionaleOggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdICIGestionaleOggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdICIGestionaleDichiarazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAnagrafeNucleoFamiliare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAnagrafeDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(3, -2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ALTRE BANCHE DATI"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(11, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 17)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "GESTIONALE TARSU:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(11, 217)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 17)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "GESTIONALE ICI:"
        '
        'grdTarsuGestionaleDenunce
        '
        Me.grdTarsuGestionaleDenunce.AllowUserToAddRows = False
        Me.grdTarsuGestionaleDenunce.AllowUserToDeleteRows = False
        Me.grdTarsuGestionaleDenunce.AllowUserToResizeRows = False
        Me.grdTarsuGestionaleDenunce.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTarsuGestionaleDenunce.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.grdTarsuGestionaleDenunce.ColumnHeadersHeight = 19
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTarsuGestionaleDenunce.DefaultCellStyle = DataGridViewCellStyle14
        Me.grdTarsuGestionaleDenunce.Location = New System.Drawing.Point(14, 37)
        Me.grdTarsuGestionaleDenunce.MultiSelect = False
        Me.grdTarsuGestionaleDenunce.Name = "grdTarsuGestionaleDenunce"
        Me.grdTarsuGestionaleDenunce.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTarsuGestionaleDenunce.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.grdTarsuGestionaleDenunce.RowHeadersVisible = False
        Me.grdTarsuGestionaleDenunce.RowTemplate.Height = 20
        Me.grdTarsuGestionaleDenunce.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTarsuGestionaleDenunce.Size = New System.Drawing.Size(980, 79)
        Me.grdTarsuGestionaleDenunce.TabIndex = 41
        '
        'grdTarsuGestionaleOggetti
        '
        Me.grdTarsuGestionaleOggetti.AllowUserToAddRows = False
        Me.grdTarsuGestionaleOggetti.AllowUserToDeleteRows = False
        Me.grdTarsuGestionaleOggetti.AllowUserToResizeRows = False
        Me.grdTarsuGestionaleOggetti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTarsuGestionaleOggetti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.grdTarsuGestionaleOggetti.ColumnHeadersHeight = 19
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTarsuGestionaleOggetti.DefaultCellStyle = DataGridViewCellStyle17
        Me.grdTarsuGestionaleOggetti.Location = New System.Drawing.Point(14, 132)
        Me.grdTarsuGestionaleOggetti.MultiSelect = False
        Me.grdTarsuGestionaleOggetti.Name = "grdTarsuGestionaleOggetti"
        Me.grdTarsuGestionaleOggetti.ReadOnly = True
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTarsuGestionaleOggetti.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.grdTarsuGestionaleOggetti.RowHeadersVisible = False
        Me.grdTarsuGestionaleOggetti.RowTemplate.Height = 20
        Me.grdTarsuGestionaleOggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTarsuGestionaleOggetti.Size = New System.Drawing.Size(980, 82)
        Me.grdTarsuGestionaleOggetti.TabIndex = 42
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtFiltroAnno.Location = New System.Drawing.Point(670, 7)
        Me.txtFiltroAnno.Mask = "0000"
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(100, 22)
        Me.txtFiltroAnno.TabIndex = 45
        '
        'btnCerca
        '
        Me.btnCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerca.Location = New System.Drawing.Point(790, 5)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(90, 25)
        Me.btnCerca.TabIndex = 46
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label4.Location = New System.Drawing.Point(626, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 15)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Anno:"
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(412, 7)
        Me.txtFiltroCodiceFiscale.MaxLength = 16
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(189, 22)
        Me.txtFiltroCodiceFiscale.TabIndex = 43
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label5.Location = New System.Drawing.Point(230, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(183, 15)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Codice fiscale o Partita IVA:"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(11, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(165, 16)
        Me.Label30.TabIndex = 55
        Me.Label30.Text = "Elenco denunce:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 119)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(165, 16)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Elenco oggetti:"
        '
        'grdICIGestionaleOggetti
        '
        Me.grdICIGestionaleOggetti.AllowUserToAddRows = False
        Me.grdICIGestionaleOggetti.AllowUserToDeleteRows = False
        Me.grdICIGestionaleOggetti.AllowUserToResizeRows = False
        Me.grdICIGestionaleOggetti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdICIGestionaleOggetti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.grdICIGestionaleOggetti.ColumnHeadersHeight = 19
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdICIGestionaleOggetti.DefaultCellStyle = DataGridViewCellStyle20
        Me.grdICIGestionaleOggetti.Location = New System.Drawing.Point(14, 334)
        Me.grdICIGestionaleOggetti.MultiSelect = False
        Me.grdICIGestionaleOggetti.Name = "grdICIGestionaleOggetti"
        Me.grdICIGestionaleOggetti.ReadOnly = True
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdICIGestionaleOggetti.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.grdICIGestionaleOggetti.RowHeadersVisible = False
        Me.grdICIGestionaleOggetti.RowTemplate.Height = 20
        Me.grdICIGestionaleOggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdICIGestionaleOggetti.Size = New System.Drawing.Size(980, 71)
        Me.grdICIGestionaleOggetti.TabIndex = 58
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 321)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(278, 16)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "Elenco oggetti/agevolazioni:"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(11, 228)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(165, 16)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Elenco denunce:"
        '
        'grdICIGestionaleDichiarazioni
        '
        Me.grdICIGestionaleDichiarazioni.AllowUserToAddRows = False
        Me.grdICIGestionaleDichiarazioni.AllowUserToDeleteRows = False
        Me.grdICIGestionaleDichiarazioni.AllowUserToResizeRows = False
        Me.grdICIGestionaleDichiarazioni.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdICIGestionaleDichiarazioni.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.grdICIGestionaleDichiarazioni.ColumnHeadersHeight = 19
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdICIGestionaleDichiarazioni.DefaultCellStyle = DataGridViewCellStyle23
        Me.grdICIGestionaleDichiarazioni.Location = New System.Drawing.Point(14, 242)
        Me.grdICIGestionaleDichiarazioni.MultiSelect = False
        Me.grdICIGestionaleDichiarazioni.Name = "grdICIGestionaleDichiarazioni"
        Me.grdICIGestionaleDichiarazioni.ReadOnly = True
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdICIGestionaleDichiarazioni.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.grdICIGestionaleDichiarazioni.RowHeadersVisible = False
        Me.grdICIGestionaleDichiarazioni.RowTemplate.Height = 20
        Me.grdICIGestionaleDichiarazioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdICIGestionaleDichiarazioni.Size = New System.Drawing.Size(980, 76)
        Me.grdICIGestionaleDichiarazioni.TabIndex = 57
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCaricamento.Controls.Add(Me.Label42)
        Me.pnlCaricamento.Controls.Add(Me.PictureBox5)
        Me.pnlCaricamento.Location = New System.Drawing.Point(285, 246)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(434, 106)
        Me.pnlCaricamento.TabIndex = 61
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
        'grdAnagrafeNucleoFamiliare
        '
        Me.grdAnagrafeNucleoFamiliare.AllowUserToAddRows = False
        Me.grdAnagrafeNucleoFamiliare.AllowUserToDeleteRows = False
        Me.grdAnagrafeNucleoFamiliare.AllowUserToResizeRows = False
        Me.grdAnagrafeNucleoFamiliare.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAnagrafeNucleoFamiliare.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAnagrafeNucleoFamiliare.ColumnHeadersHeight = 19
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAnagrafeNucleoFamiliare.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdAnagrafeNucleoFamiliare.Location = New System.Drawing.Point(14, 535)
        Me.grdAnagrafeNucleoFamiliare.MultiSelect = False
        Me.grdAnagrafeNucleoFamiliare.Name = "grdAnagrafeNucleoFamiliare"
        Me.grdAnagrafeNucleoFamiliare.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAnagrafeNucleoFamiliare.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdAnagrafeNucleoFamiliare.RowHeadersVisible = False
        Me.grdAnagrafeNucleoFamiliare.RowTemplate.Height = 20
        Me.grdAnagrafeNucleoFamiliare.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAnagrafeNucleoFamiliare.Size = New System.Drawing.Size(980, 78)
        Me.grdAnagrafeNucleoFamiliare.TabIndex = 64
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 522)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(278, 16)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "Nucleo familiare"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(11, 419)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(165, 16)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "Elenco dati:"
        '
        'grdAnagrafeDati
        '
        Me.grdAnagrafeDati.AllowUserToAddRows = False
        Me.grdAnagrafeDati.AllowUserToDeleteRows = False
        Me.grdAnagrafeDati.AllowUserToResizeRows = False
        Me.grdAnagrafeDati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAnagrafeDati.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdAnagrafeDati.ColumnHeadersHeight = 19
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAnagrafeDati.DefaultCellStyle = DataGridViewCellStyle25
        Me.grdAnagrafeDati.Location = New System.Drawing.Point(14, 433)
        Me.grdAnagrafeDati.MultiSelect = False
        Me.grdAnagrafeDati.Name = "grdAnagrafeDati"
        Me.grdAnagrafeDati.ReadOnly = True
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAnagrafeDati.RowHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.grdAnagrafeDati.RowHeadersVisible = False
        Me.grdAnagrafeDati.RowTemplate.Height = 20
        Me.grdAnagrafeDati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAnagrafeDati.Size = New System.Drawing.Size(980, 86)
        Me.grdAnagrafeDati.TabIndex = 63
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(11, 408)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 13)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "ANAGRAFE:"
        '
        'frmEnterpriseRicercaIncrociata
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 617)
        Me.Controls.Add(Me.grdTarsuGestionaleDenunce)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.pnlCaricamento)
        Me.Controls.Add(Me.grdAnagrafeNucleoFamiliare)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.grdAnagrafeDati)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.grdICIGestionaleOggetti)
        Me.Controls.Add(Me.grdICIGestionaleDichiarazioni)
        Me.Controls.Add(Me.grdTarsuGestionaleOggetti)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtFiltroAnno)
        Me.Controls.Add(Me.btnCerca)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFiltroCodiceFiscale)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseRicercaIncrociata"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ricerca incrociata  "
        CType(Me.grdTarsuGestionaleDenunce, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTarsuGestionaleOggetti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdICIGestionaleOggetti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdICIGestionaleDichiarazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAnagrafeNucleoFamiliare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAnagrafeDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Public WithEvents grdTarsuGestionaleDenunce As System.Windows.Forms.DataGridView
    Public WithEvents grdTarsuGestionaleOggetti As System.Windows.Forms.DataGridView
    Public WithEvents txtFiltroAnno As System.Windows.Forms.MaskedTextBox
    Public WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Public WithEvents grdICIGestionaleOggetti As System.Windows.Forms.DataGridView
    Public WithEvents grdICIGestionaleDichiarazioni As System.Windows.Forms.DataGridView
    Public WithEvents grdAnagrafeNucleoFamiliare As System.Windows.Forms.DataGridView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents grdAnagrafeDati As System.Windows.Forms.DataGridView
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
