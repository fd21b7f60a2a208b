<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseSincronizzazione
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterpriseSincronizzazione))
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lnkRedditi = New System.Windows.Forms.Label()
        Me.lnkDocfa = New System.Windows.Forms.Label()
        Me.pbxRedditi = New System.Windows.Forms.PictureBox()
        Me.pbxIci = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lnkICI = New System.Windows.Forms.Label()
        Me.lnkTarsu = New System.Windows.Forms.Label()
        Me.pbxSuccessioni = New System.Windows.Forms.PictureBox()
        Me.pbxTarsu = New System.Windows.Forms.PictureBox()
        Me.pbxLocazioni = New System.Windows.Forms.PictureBox()
        Me.pbxDocfa = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lnkRuolo = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.pbxRuolo = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblUESincronizzato = New System.Windows.Forms.Label()
        Me.lblUENonSincronizzato = New System.Windows.Forms.Label()
        Me.lblUGSincronizzato = New System.Windows.Forms.Label()
        Me.lblUGNonSincronizzato = New System.Windows.Forms.Label()
        Me.lblUISincronizzato = New System.Windows.Forms.Label()
        Me.lblUINonSincronizzato = New System.Windows.Forms.Label()
        Me.lblLocazioniSincronizzato = New System.Windows.Forms.Label()
        Me.lblLocazioniNonSincronizzato = New System.Windows.Forms.Label()
        Me.lblSuccessioniSincronizzato = New System.Windows.Forms.Label()
        Me.lblSuccessioniNonSincronizzato = New System.Windows.Forms.Label()
        Me.lblRuoloSincronizzato = New System.Windows.Forms.Label()
        Me.lblRuoloNonSincronizzato = New System.Windows.Forms.Label()
        Me.lblTarsuSincronizzato = New System.Windows.Forms.Label()
        Me.lblTarsuNonSincronizzato = New System.Windows.Forms.Label()
        Me.lblDocfaSincronizzato = New System.Windows.Forms.Label()
        Me.lblDocfaNonSincronizzato = New System.Windows.Forms.Label()
        Me.lblICISincronizzato = New System.Windows.Forms.Label()
        Me.lblICINonSincronizzato = New System.Windows.Forms.Label()
        Me.lblRedditiSincronizzato = New System.Windows.Forms.Label()
        Me.lblRedditiNonSincronizzato = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnAvviaSincronizzazione = New System.Windows.Forms.Button()
        Me.pbarSincronizzazione = New System.Windows.Forms.ProgressBar()
        Me.lblMessaggioSincronizzazione = New System.Windows.Forms.Label()
        Me.btnAnnullaSincronizzazione = New System.Windows.Forms.Button()
        Me.bckSincronizzazione = New System.ComponentModel.BackgroundWorker()
        Me.lblPIVASincronizzato = New System.Windows.Forms.Label()
        Me.lblPIVANonSincronizzato = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblBonificiSincronizzato = New System.Windows.Forms.Label()
        Me.lblBonificiNonSincronizzato = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.chkUtenzeElettriche = New System.Windows.Forms.CheckBox()
        Me.chkUtenzeGas = New System.Windows.Forms.CheckBox()
        Me.chkUtenzeIdriche = New System.Windows.Forms.CheckBox()
        Me.chkLocazioni = New System.Windows.Forms.CheckBox()
        Me.chkSuccessioni = New System.Windows.Forms.CheckBox()
        Me.chkPartiteIVA = New System.Windows.Forms.CheckBox()
        Me.chkRuolo = New System.Windows.Forms.CheckBox()
        Me.chkDatiMetriciTarsu = New System.Windows.Forms.CheckBox()
        Me.chkDocfa = New System.Windows.Forms.CheckBox()
        Me.chkVariazioniICI = New System.Windows.Forms.CheckBox()
        Me.chkDichiarazioneRedditi = New System.Windows.Forms.CheckBox()
        Me.chkBonifici = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLogNomeFile = New System.Windows.Forms.TextBox()
        Me.btnLogSalvaNome = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkForzaSincronizzazione = New System.Windows.Forms.CheckBox()
        Me.pnlCaricamentoInCorso = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        CType(Me.pbxRedditi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxIci, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxSuccessioni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTarsu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLocazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxDocfa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRuolo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.pnlCaricamentoInCorso.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(63, 147)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 13)
        Me.Label18.TabIndex = 64
        Me.Label18.Text = "LOCAZIONI:"
        '
        'lnkRedditi
        '
        Me.lnkRedditi.AutoSize = True
        Me.lnkRedditi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkRedditi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkRedditi.ForeColor = System.Drawing.Color.Blue
        Me.lnkRedditi.Location = New System.Drawing.Point(474, 180)
        Me.lnkRedditi.Name = "lnkRedditi"
        Me.lnkRedditi.Size = New System.Drawing.Size(184, 13)
        Me.lnkRedditi.TabIndex = 50
        Me.lnkRedditi.Text = "DICHIARAZIONI DEI REDDITI:"
        '
        'lnkDocfa
        '
        Me.lnkDocfa.AutoSize = True
        Me.lnkDocfa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkDocfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDocfa.ForeColor = System.Drawing.Color.Blue
        Me.lnkDocfa.Location = New System.Drawing.Point(474, 118)
        Me.lnkDocfa.Name = "lnkDocfa"
        Me.lnkDocfa.Size = New System.Drawing.Size(52, 13)
        Me.lnkDocfa.TabIndex = 67
        Me.lnkDocfa.Text = "DOCFA:"
        '
        'pbxRedditi
        '
        Me.pbxRedditi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRedditi.Image = CType(resources.GetObject("pbxRedditi.Image"), System.Drawing.Image)
        Me.pbxRedditi.Location = New System.Drawing.Point(447, 173)
        Me.pbxRedditi.Name = "pbxRedditi"
        Me.pbxRedditi.Size = New System.Drawing.Size(25, 25)
        Me.pbxRedditi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxRedditi.TabIndex = 47
        Me.pbxRedditi.TabStop = False
        '
        'pbxIci
        '
        Me.pbxIci.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxIci.Image = My.Resources.Resources.LeggiICI
        Me.pbxIci.Location = New System.Drawing.Point(447, 142)
        Me.pbxIci.Name = "pbxIci"
        Me.pbxIci.Size = New System.Drawing.Size(25, 25)
        Me.pbxIci.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxIci.TabIndex = 48
        Me.pbxIci.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(63, 180)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(94, 13)
        Me.Label19.TabIndex = 65
        Me.Label19.Text = "SUCCESSIONI:"
        '
        'lnkICI
        '
        Me.lnkICI.AutoSize = True
        Me.lnkICI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkICI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkICI.ForeColor = System.Drawing.Color.Blue
        Me.lnkICI.Location = New System.Drawing.Point(474, 147)
        Me.lnkICI.Name = "lnkICI"
        Me.lnkICI.Size = New System.Drawing.Size(144, 13)
        Me.lnkICI.TabIndex = 51
        Me.lnkICI.Text = "VARIAZIONI NOTAI ICI:"
        '
        'lnkTarsu
        '
        Me.lnkTarsu.AutoSize = True
        Me.lnkTarsu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkTarsu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTarsu.ForeColor = System.Drawing.Color.Blue
        Me.lnkTarsu.Location = New System.Drawing.Point(474, 89)
        Me.lnkTarsu.Name = "lnkTarsu"
        Me.lnkTarsu.Size = New System.Drawing.Size(141, 13)
        Me.lnkTarsu.TabIndex = 52
        Me.lnkTarsu.Text = "DATI METRICI TARSU:"
        '
        'pbxSuccessioni
        '
        Me.pbxSuccessioni.Image = My.Resources.Resources._1254730910_Users
        Me.pbxSuccessioni.Location = New System.Drawing.Point(22, 173)
        Me.pbxSuccessioni.Name = "pbxSuccessioni"
        Me.pbxSuccessioni.Size = New System.Drawing.Size(25, 25)
        Me.pbxSuccessioni.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxSuccessioni.TabIndex = 63
        Me.pbxSuccessioni.TabStop = False
        '
        'pbxTarsu
        '
        Me.pbxTarsu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTarsu.Image = My.Resources.Resources.Tarsu
        Me.pbxTarsu.Location = New System.Drawing.Point(447, 82)
        Me.pbxTarsu.Name = "pbxTarsu"
        Me.pbxTarsu.Size = New System.Drawing.Size(25, 25)
        Me.pbxTarsu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxTarsu.TabIndex = 49
        Me.pbxTarsu.TabStop = False
        '
        'pbxLocazioni
        '
        Me.pbxLocazioni.Image = My.Resources.Resources.locazioni
        Me.pbxLocazioni.Location = New System.Drawing.Point(22, 142)
        Me.pbxLocazioni.Name = "pbxLocazioni"
        Me.pbxLocazioni.Size = New System.Drawing.Size(25, 25)
        Me.pbxLocazioni.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxLocazioni.TabIndex = 62
        Me.pbxLocazioni.TabStop = False
        '
        'pbxDocfa
        '
        Me.pbxDocfa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxDocfa.Image = My.Resources.Resources.docfa
        Me.pbxDocfa.Location = New System.Drawing.Point(447, 112)
        Me.pbxDocfa.Name = "pbxDocfa"
        Me.pbxDocfa.Size = New System.Drawing.Size(25, 25)
        Me.pbxDocfa.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxDocfa.TabIndex = 66
        Me.pbxDocfa.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.water
        Me.PictureBox1.Location = New System.Drawing.Point(22, 112)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 83
        Me.PictureBox1.TabStop = False
        '
        'lnkRuolo
        '
        Me.lnkRuolo.AutoSize = True
        Me.lnkRuolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkRuolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkRuolo.ForeColor = System.Drawing.Color.Blue
        Me.lnkRuolo.Location = New System.Drawing.Point(474, 59)
        Me.lnkRuolo.Name = "lnkRuolo"
        Me.lnkRuolo.Size = New System.Drawing.Size(54, 13)
        Me.lnkRuolo.TabIndex = 76
        Me.lnkRuolo.Text = "RUOLO:"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.Test_Tubes_128x128
        Me.PictureBox8.Location = New System.Drawing.Point(22, 82)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox8.TabIndex = 73
        Me.PictureBox8.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(63, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "UTENZE ELETTRICHE:"
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = My.Resources.Resources.utenzeelettriche
        Me.PictureBox12.Location = New System.Drawing.Point(22, 52)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox12.TabIndex = 84
        Me.PictureBox12.TabStop = False
        '
        'pbxRuolo
        '
        Me.pbxRuolo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRuolo.Image = My.Resources.Resources.leggiRuoloIcona
        Me.pbxRuolo.Location = New System.Drawing.Point(447, 52)
        Me.pbxRuolo.Name = "pbxRuolo"
        Me.pbxRuolo.Size = New System.Drawing.Size(25, 25)
        Me.pbxRuolo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxRuolo.TabIndex = 75
        Me.pbxRuolo.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(63, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "UTENZE GAS:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(63, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 13)
        Me.Label3.TabIndex = 86
        Me.Label3.Text = "UTENZE IDRICHE:"
        '
        'lblUESincronizzato
        '
        Me.lblUESincronizzato.AutoSize = True
        Me.lblUESincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUESincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblUESincronizzato.Location = New System.Drawing.Point(202, 60)
        Me.lblUESincronizzato.Name = "lblUESincronizzato"
        Me.lblUESincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblUESincronizzato.TabIndex = 89
        Me.lblUESincronizzato.Text = "Sincronizzato"
        Me.lblUESincronizzato.Visible = False
        '
        'lblUENonSincronizzato
        '
        Me.lblUENonSincronizzato.AutoSize = True
        Me.lblUENonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUENonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblUENonSincronizzato.Location = New System.Drawing.Point(202, 60)
        Me.lblUENonSincronizzato.Name = "lblUENonSincronizzato"
        Me.lblUENonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblUENonSincronizzato.TabIndex = 88
        Me.lblUENonSincronizzato.Text = "Non sincronizzato"
        '
        'lblUGSincronizzato
        '
        Me.lblUGSincronizzato.AutoSize = True
        Me.lblUGSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUGSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblUGSincronizzato.Location = New System.Drawing.Point(149, 89)
        Me.lblUGSincronizzato.Name = "lblUGSincronizzato"
        Me.lblUGSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblUGSincronizzato.TabIndex = 92
        Me.lblUGSincronizzato.Text = "Sincronizzato"
        Me.lblUGSincronizzato.Visible = False
        '
        'lblUGNonSincronizzato
        '
        Me.lblUGNonSincronizzato.AutoSize = True
        Me.lblUGNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUGNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblUGNonSincronizzato.Location = New System.Drawing.Point(149, 89)
        Me.lblUGNonSincronizzato.Name = "lblUGNonSincronizzato"
        Me.lblUGNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblUGNonSincronizzato.TabIndex = 91
        Me.lblUGNonSincronizzato.Text = "Non sincronizzato"
        '
        'lblUISincronizzato
        '
        Me.lblUISincronizzato.AutoSize = True
        Me.lblUISincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUISincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblUISincronizzato.Location = New System.Drawing.Point(174, 118)
        Me.lblUISincronizzato.Name = "lblUISincronizzato"
        Me.lblUISincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblUISincronizzato.TabIndex = 94
        Me.lblUISincronizzato.Text = "Sincronizzato"
        Me.lblUISincronizzato.Visible = False
        '
        'lblUINonSincronizzato
        '
        Me.lblUINonSincronizzato.AutoSize = True
        Me.lblUINonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUINonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblUINonSincronizzato.Location = New System.Drawing.Point(174, 118)
        Me.lblUINonSincronizzato.Name = "lblUINonSincronizzato"
        Me.lblUINonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblUINonSincronizzato.TabIndex = 93
        Me.lblUINonSincronizzato.Text = "Non sincronizzato"
        '
        'lblLocazioniSincronizzato
        '
        Me.lblLocazioniSincronizzato.AutoSize = True
        Me.lblLocazioniSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocazioniSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblLocazioniSincronizzato.Location = New System.Drawing.Point(136, 147)
        Me.lblLocazioniSincronizzato.Name = "lblLocazioniSincronizzato"
        Me.lblLocazioniSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblLocazioniSincronizzato.TabIndex = 96
        Me.lblLocazioniSincronizzato.Text = "Sincronizzato"
        Me.lblLocazioniSincronizzato.Visible = False
        '
        'lblLocazioniNonSincronizzato
        '
        Me.lblLocazioniNonSincronizzato.AutoSize = True
        Me.lblLocazioniNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocazioniNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblLocazioniNonSincronizzato.Location = New System.Drawing.Point(136, 147)
        Me.lblLocazioniNonSincronizzato.Name = "lblLocazioniNonSincronizzato"
        Me.lblLocazioniNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblLocazioniNonSincronizzato.TabIndex = 95
        Me.lblLocazioniNonSincronizzato.Text = "Non sincronizzato"
        '
        'lblSuccessioniSincronizzato
        '
        Me.lblSuccessioniSincronizzato.AutoSize = True
        Me.lblSuccessioniSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuccessioniSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblSuccessioniSincronizzato.Location = New System.Drawing.Point(154, 180)
        Me.lblSuccessioniSincronizzato.Name = "lblSuccessioniSincronizzato"
        Me.lblSuccessioniSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblSuccessioniSincronizzato.TabIndex = 98
        Me.lblSuccessioniSincronizzato.Text = "Sincronizzato"
        Me.lblSuccessioniSincronizzato.Visible = False
        '
        'lblSuccessioniNonSincronizzato
        '
        Me.lblSuccessioniNonSincronizzato.AutoSize = True
        Me.lblSuccessioniNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuccessioniNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblSuccessioniNonSincronizzato.Location = New System.Drawing.Point(154, 180)
        Me.lblSuccessioniNonSincronizzato.Name = "lblSuccessioniNonSincronizzato"
        Me.lblSuccessioniNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblSuccessioniNonSincronizzato.TabIndex = 97
        Me.lblSuccessioniNonSincronizzato.Text = "Non sincronizzato"
        '
        'lblRuoloSincronizzato
        '
        Me.lblRuoloSincronizzato.AutoSize = True
        Me.lblRuoloSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuoloSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblRuoloSincronizzato.Location = New System.Drawing.Point(523, 59)
        Me.lblRuoloSincronizzato.Name = "lblRuoloSincronizzato"
        Me.lblRuoloSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblRuoloSincronizzato.TabIndex = 100
        Me.lblRuoloSincronizzato.Text = "Sincronizzato"
        Me.lblRuoloSincronizzato.Visible = False
        '
        'lblRuoloNonSincronizzato
        '
        Me.lblRuoloNonSincronizzato.AutoSize = True
        Me.lblRuoloNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuoloNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblRuoloNonSincronizzato.Location = New System.Drawing.Point(523, 59)
        Me.lblRuoloNonSincronizzato.Name = "lblRuoloNonSincronizzato"
        Me.lblRuoloNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblRuoloNonSincronizzato.TabIndex = 99
        Me.lblRuoloNonSincronizzato.Text = "Non sincronizzato"
        '
        'lblTarsuSincronizzato
        '
        Me.lblTarsuSincronizzato.AutoSize = True
        Me.lblTarsuSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarsuSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblTarsuSincronizzato.Location = New System.Drawing.Point(612, 89)
        Me.lblTarsuSincronizzato.Name = "lblTarsuSincronizzato"
        Me.lblTarsuSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblTarsuSincronizzato.TabIndex = 102
        Me.lblTarsuSincronizzato.Text = "Sincronizzato"
        Me.lblTarsuSincronizzato.Visible = False
        '
        'lblTarsuNonSincronizzato
        '
        Me.lblTarsuNonSincronizzato.AutoSize = True
        Me.lblTarsuNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarsuNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblTarsuNonSincronizzato.Location = New System.Drawing.Point(612, 89)
        Me.lblTarsuNonSincronizzato.Name = "lblTarsuNonSincronizzato"
        Me.lblTarsuNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblTarsuNonSincronizzato.TabIndex = 101
        Me.lblTarsuNonSincronizzato.Text = "Non sincronizzato"
        '
        'lblDocfaSincronizzato
        '
        Me.lblDocfaSincronizzato.AutoSize = True
        Me.lblDocfaSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblDocfaSincronizzato.Location = New System.Drawing.Point(523, 118)
        Me.lblDocfaSincronizzato.Name = "lblDocfaSincronizzato"
        Me.lblDocfaSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblDocfaSincronizzato.TabIndex = 104
        Me.lblDocfaSincronizzato.Text = "Sincronizzato"
        Me.lblDocfaSincronizzato.Visible = False
        '
        'lblDocfaNonSincronizzato
        '
        Me.lblDocfaNonSincronizzato.AutoSize = True
        Me.lblDocfaNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblDocfaNonSincronizzato.Location = New System.Drawing.Point(523, 118)
        Me.lblDocfaNonSincronizzato.Name = "lblDocfaNonSincronizzato"
        Me.lblDocfaNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblDocfaNonSincronizzato.TabIndex = 103
        Me.lblDocfaNonSincronizzato.Text = "Non sincronizzato"
        '
        'lblICISincronizzato
        '
        Me.lblICISincronizzato.AutoSize = True
        Me.lblICISincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblICISincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblICISincronizzato.Location = New System.Drawing.Point(612, 147)
        Me.lblICISincronizzato.Name = "lblICISincronizzato"
        Me.lblICISincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblICISincronizzato.TabIndex = 106
        Me.lblICISincronizzato.Text = "Sincronizzato"
        Me.lblICISincronizzato.Visible = False
        '
        'lblICINonSincronizzato
        '
        Me.lblICINonSincronizzato.AutoSize = True
        Me.lblICINonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblICINonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblICINonSincronizzato.Location = New System.Drawing.Point(612, 147)
        Me.lblICINonSincronizzato.Name = "lblICINonSincronizzato"
        Me.lblICINonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblICINonSincronizzato.TabIndex = 105
        Me.lblICINonSincronizzato.Text = "Non sincronizzato"
        '
        'lblRedditiSincronizzato
        '
        Me.lblRedditiSincronizzato.AutoSize = True
        Me.lblRedditiSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRedditiSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblRedditiSincronizzato.Location = New System.Drawing.Point(655, 180)
        Me.lblRedditiSincronizzato.Name = "lblRedditiSincronizzato"
        Me.lblRedditiSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblRedditiSincronizzato.TabIndex = 108
        Me.lblRedditiSincronizzato.Text = "Sincronizzato"
        Me.lblRedditiSincronizzato.Visible = False
        '
        'lblRedditiNonSincronizzato
        '
        Me.lblRedditiNonSincronizzato.AutoSize = True
        Me.lblRedditiNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRedditiNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblRedditiNonSincronizzato.Location = New System.Drawing.Point(655, 180)
        Me.lblRedditiNonSincronizzato.Name = "lblRedditiNonSincronizzato"
        Me.lblRedditiNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblRedditiNonSincronizzato.TabIndex = 107
        Me.lblRedditiNonSincronizzato.Text = "Non sincronizzato"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(19, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(581, 29)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "STATO SINCRONIZZAZIONE BANCHE DATI"
        '
        'btnAvviaSincronizzazione
        '
        Me.btnAvviaSincronizzazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAvviaSincronizzazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaSincronizzazione.Location = New System.Drawing.Point(241, 297)
        Me.btnAvviaSincronizzazione.Name = "btnAvviaSincronizzazione"
        Me.btnAvviaSincronizzazione.Size = New System.Drawing.Size(302, 55)
        Me.btnAvviaSincronizzazione.TabIndex = 110
        Me.btnAvviaSincronizzazione.Text = "AVVIA SINCRONIZZAZIONE"
        Me.btnAvviaSincronizzazione.UseVisualStyleBackColor = True
        '
        'pbarSincronizzazione
        '
        Me.pbarSincronizzazione.Location = New System.Drawing.Point(22, 386)
        Me.pbarSincronizzazione.Name = "pbarSincronizzazione"
        Me.pbarSincronizzazione.Size = New System.Drawing.Size(741, 23)
        Me.pbarSincronizzazione.TabIndex = 111
        '
        'lblMessaggioSincronizzazione
        '
        Me.lblMessaggioSincronizzazione.AutoSize = True
        Me.lblMessaggioSincronizzazione.Location = New System.Drawing.Point(19, 370)
        Me.lblMessaggioSincronizzazione.Name = "lblMessaggioSincronizzazione"
        Me.lblMessaggioSincronizzazione.Size = New System.Drawing.Size(38, 13)
        Me.lblMessaggioSincronizzazione.TabIndex = 112
        Me.lblMessaggioSincronizzazione.Text = "Pronto"
        '
        'btnAnnullaSincronizzazione
        '
        Me.btnAnnullaSincronizzazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnnullaSincronizzazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaSincronizzazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaSincronizzazione.Location = New System.Drawing.Point(241, 297)
        Me.btnAnnullaSincronizzazione.Name = "btnAnnullaSincronizzazione"
        Me.btnAnnullaSincronizzazione.Size = New System.Drawing.Size(302, 55)
        Me.btnAnnullaSincronizzazione.TabIndex = 113
        Me.btnAnnullaSincronizzazione.Text = "ANNULLA SINCRONIZZAZIONE"
        Me.btnAnnullaSincronizzazione.UseVisualStyleBackColor = True
        '
        'lblPIVASincronizzato
        '
        Me.lblPIVASincronizzato.AutoSize = True
        Me.lblPIVASincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPIVASincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblPIVASincronizzato.Location = New System.Drawing.Point(154, 211)
        Me.lblPIVASincronizzato.Name = "lblPIVASincronizzato"
        Me.lblPIVASincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblPIVASincronizzato.TabIndex = 117
        Me.lblPIVASincronizzato.Text = "Sincronizzato"
        Me.lblPIVASincronizzato.Visible = False
        '
        'lblPIVANonSincronizzato
        '
        Me.lblPIVANonSincronizzato.AutoSize = True
        Me.lblPIVANonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPIVANonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblPIVANonSincronizzato.Location = New System.Drawing.Point(154, 211)
        Me.lblPIVANonSincronizzato.Name = "lblPIVANonSincronizzato"
        Me.lblPIVANonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblPIVANonSincronizzato.TabIndex = 116
        Me.lblPIVANonSincronizzato.Text = "Non sincronizzato"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(63, 211)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 13)
        Me.Label7.TabIndex = 115
        Me.Label7.Text = "PARTITE IVA:"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.partIVA
        Me.PictureBox2.Location = New System.Drawing.Point(22, 204)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 114
        Me.PictureBox2.TabStop = False
        '
        'lblBonificiSincronizzato
        '
        Me.lblBonificiSincronizzato.AutoSize = True
        Me.lblBonificiSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBonificiSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblBonificiSincronizzato.Location = New System.Drawing.Point(544, 211)
        Me.lblBonificiSincronizzato.Name = "lblBonificiSincronizzato"
        Me.lblBonificiSincronizzato.Size = New System.Drawing.Size(83, 13)
        Me.lblBonificiSincronizzato.TabIndex = 121
        Me.lblBonificiSincronizzato.Text = "Sincronizzato"
        Me.lblBonificiSincronizzato.Visible = False
        '
        'lblBonificiNonSincronizzato
        '
        Me.lblBonificiNonSincronizzato.AutoSize = True
        Me.lblBonificiNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBonificiNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblBonificiNonSincronizzato.Location = New System.Drawing.Point(544, 211)
        Me.lblBonificiNonSincronizzato.Name = "lblBonificiNonSincronizzato"
        Me.lblBonificiNonSincronizzato.Size = New System.Drawing.Size(108, 13)
        Me.lblBonificiNonSincronizzato.TabIndex = 120
        Me.lblBonificiNonSincronizzato.Text = "Non sincronizzato"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(474, 211)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 119
        Me.Label8.Text = "BONIFICI:"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.bonifici
        Me.PictureBox3.Location = New System.Drawing.Point(447, 204)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 118
        Me.PictureBox3.TabStop = False
        '
        'chkUtenzeElettriche
        '
        Me.chkUtenzeElettriche.AutoSize = True
        Me.chkUtenzeElettriche.Checked = True
        Me.chkUtenzeElettriche.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUtenzeElettriche.Location = New System.Drawing.Point(4, 57)
        Me.chkUtenzeElettriche.Name = "chkUtenzeElettriche"
        Me.chkUtenzeElettriche.Size = New System.Drawing.Size(15, 14)
        Me.chkUtenzeElettriche.TabIndex = 122
        Me.chkUtenzeElettriche.UseVisualStyleBackColor = True
        '
        'chkUtenzeGas
        '
        Me.chkUtenzeGas.AutoSize = True
        Me.chkUtenzeGas.Checked = True
        Me.chkUtenzeGas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUtenzeGas.Location = New System.Drawing.Point(4, 88)
        Me.chkUtenzeGas.Name = "chkUtenzeGas"
        Me.chkUtenzeGas.Size = New System.Drawing.Size(15, 14)
        Me.chkUtenzeGas.TabIndex = 123
        Me.chkUtenzeGas.UseVisualStyleBackColor = True
        '
        'chkUtenzeIdriche
        '
        Me.chkUtenzeIdriche.AutoSize = True
        Me.chkUtenzeIdriche.Checked = True
        Me.chkUtenzeIdriche.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUtenzeIdriche.Location = New System.Drawing.Point(4, 117)
        Me.chkUtenzeIdriche.Name = "chkUtenzeIdriche"
        Me.chkUtenzeIdriche.Size = New System.Drawing.Size(15, 14)
        Me.chkUtenzeIdriche.TabIndex = 124
        Me.chkUtenzeIdriche.UseVisualStyleBackColor = True
        '
        'chkLocazioni
        '
        Me.chkLocazioni.AutoSize = True
        Me.chkLocazioni.Checked = True
        Me.chkLocazioni.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLocazioni.Location = New System.Drawing.Point(4, 147)
        Me.chkLocazioni.Name = "chkLocazioni"
        Me.chkLocazioni.Size = New System.Drawing.Size(15, 14)
        Me.chkLocazioni.TabIndex = 125
        Me.chkLocazioni.UseVisualStyleBackColor = True
        '
        'chkSuccessioni
        '
        Me.chkSuccessioni.AutoSize = True
        Me.chkSuccessioni.Checked = True
        Me.chkSuccessioni.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSuccessioni.Location = New System.Drawing.Point(4, 179)
        Me.chkSuccessioni.Name = "chkSuccessioni"
        Me.chkSuccessioni.Size = New System.Drawing.Size(15, 14)
        Me.chkSuccessioni.TabIndex = 126
        Me.chkSuccessioni.UseVisualStyleBackColor = True
        '
        'chkPartiteIVA
        '
        Me.chkPartiteIVA.AutoSize = True
        Me.chkPartiteIVA.Checked = True
        Me.chkPartiteIVA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPartiteIVA.Location = New System.Drawing.Point(4, 210)
        Me.chkPartiteIVA.Name = "chkPartiteIVA"
        Me.chkPartiteIVA.Size = New System.Drawing.Size(15, 14)
        Me.chkPartiteIVA.TabIndex = 127
        Me.chkPartiteIVA.UseVisualStyleBackColor = True
        '
        'chkRuolo
        '
        Me.chkRuolo.AutoSize = True
        Me.chkRuolo.Checked = True
        Me.chkRuolo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRuolo.Location = New System.Drawing.Point(429, 57)
        Me.chkRuolo.Name = "chkRuolo"
        Me.chkRuolo.Size = New System.Drawing.Size(15, 14)
        Me.chkRuolo.TabIndex = 128
        Me.chkRuolo.UseVisualStyleBackColor = True
        '
        'chkDatiMetriciTarsu
        '
        Me.chkDatiMetriciTarsu.AutoSize = True
        Me.chkDatiMetriciTarsu.Checked = True
        Me.chkDatiMetriciTarsu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDatiMetriciTarsu.Location = New System.Drawing.Point(429, 88)
        Me.chkDatiMetriciTarsu.Name = "chkDatiMetriciTarsu"
        Me.chkDatiMetriciTarsu.Size = New System.Drawing.Size(15, 14)
        Me.chkDatiMetriciTarsu.TabIndex = 129
        Me.chkDatiMetriciTarsu.UseVisualStyleBackColor = True
        '
        'chkDocfa
        '
        Me.chkDocfa.AutoSize = True
        Me.chkDocfa.Checked = True
        Me.chkDocfa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDocfa.Location = New System.Drawing.Point(429, 118)
        Me.chkDocfa.Name = "chkDocfa"
        Me.chkDocfa.Size = New System.Drawing.Size(15, 14)
        Me.chkDocfa.TabIndex = 130
        Me.chkDocfa.UseVisualStyleBackColor = True
        '
        'chkVariazioniICI
        '
        Me.chkVariazioniICI.AutoSize = True
        Me.chkVariazioniICI.Checked = True
        Me.chkVariazioniICI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVariazioniICI.Location = New System.Drawing.Point(429, 147)
        Me.chkVariazioniICI.Name = "chkVariazioniICI"
        Me.chkVariazioniICI.Size = New System.Drawing.Size(15, 14)
        Me.chkVariazioniICI.TabIndex = 131
        Me.chkVariazioniICI.UseVisualStyleBackColor = True
        '
        'chkDichiarazioneRedditi
        '
        Me.chkDichiarazioneRedditi.AutoSize = True
        Me.chkDichiarazioneRedditi.Checked = True
        Me.chkDichiarazioneRedditi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDichiarazioneRedditi.Location = New System.Drawing.Point(429, 179)
        Me.chkDichiarazioneRedditi.Name = "chkDichiarazioneRedditi"
        Me.chkDichiarazioneRedditi.Size = New System.Drawing.Size(15, 14)
        Me.chkDichiarazioneRedditi.TabIndex = 132
        Me.chkDichiarazioneRedditi.UseVisualStyleBackColor = True
        '
        'chkBonifici
        '
        Me.chkBonifici.AutoSize = True
        Me.chkBonifici.Checked = True
        Me.chkBonifici.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBonifici.Location = New System.Drawing.Point(429, 210)
        Me.chkBonifici.Name = "chkBonifici"
        Me.chkBonifici.Size = New System.Drawing.Size(15, 14)
        Me.chkBonifici.TabIndex = 133
        Me.chkBonifici.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(1, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(350, 13)
        Me.Label5.TabIndex = 134
        Me.Label5.Text = "Selezionare con una spunta le banche dati da sincronizzare:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtLogNomeFile)
        Me.GroupBox2.Controls.Add(Me.btnLogSalvaNome)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 241)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(766, 50)
        Me.GroupBox2.TabIndex = 135
        Me.GroupBox2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(218, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "- LOG ERRORI SINCRONIZZAZIONE"
        '
        'txtLogNomeFile
        '
        Me.txtLogNomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogNomeFile.Location = New System.Drawing.Point(74, 18)
        Me.txtLogNomeFile.Name = "txtLogNomeFile"
        Me.txtLogNomeFile.ReadOnly = True
        Me.txtLogNomeFile.Size = New System.Drawing.Size(579, 24)
        Me.txtLogNomeFile.TabIndex = 28
        '
        'btnLogSalvaNome
        '
        Me.btnLogSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogSalvaNome.Location = New System.Drawing.Point(653, 17)
        Me.btnLogSalvaNome.Name = "btnLogSalvaNome"
        Me.btnLogSalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnLogSalvaNome.TabIndex = 29
        Me.btnLogSalvaNome.Text = "Salva come..."
        Me.btnLogSalvaNome.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 15)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Nome file:"
        '
        'chkForzaSincronizzazione
        '
        Me.chkForzaSincronizzazione.AutoSize = True
        Me.chkForzaSincronizzazione.Location = New System.Drawing.Point(241, 352)
        Me.chkForzaSincronizzazione.Name = "chkForzaSincronizzazione"
        Me.chkForzaSincronizzazione.Size = New System.Drawing.Size(301, 17)
        Me.chkForzaSincronizzazione.TabIndex = 136
        Me.chkForzaSincronizzazione.Text = "Forza sincronizzazione per le banche dati già sincronizzate"
        Me.chkForzaSincronizzazione.UseVisualStyleBackColor = True
        '
        'pnlCaricamentoInCorso
        '
        Me.pnlCaricamentoInCorso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCaricamentoInCorso.Controls.Add(Me.Label10)
        Me.pnlCaricamentoInCorso.Controls.Add(Me.PictureBox4)
        Me.pnlCaricamentoInCorso.Location = New System.Drawing.Point(160, 297)
        Me.pnlCaricamentoInCorso.Name = "pnlCaricamentoInCorso"
        Me.pnlCaricamentoInCorso.Size = New System.Drawing.Size(465, 72)
        Me.pnlCaricamentoInCorso.TabIndex = 137
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(98, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(269, 28)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "CARICAMENTO IN CORSO..."
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox4.Image = My.Resources.Resources.ajax_loader_blue_64
        Me.PictureBox4.Location = New System.Drawing.Point(17, 5)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(67, 67)
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'frmEnterpriseSincronizzazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 412)
        Me.Controls.Add(Me.pnlCaricamentoInCorso)
        Me.Controls.Add(Me.chkForzaSincronizzazione)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkBonifici)
        Me.Controls.Add(Me.chkDichiarazioneRedditi)
        Me.Controls.Add(Me.chkVariazioniICI)
        Me.Controls.Add(Me.chkDocfa)
        Me.Controls.Add(Me.chkDatiMetriciTarsu)
        Me.Controls.Add(Me.chkRuolo)
        Me.Controls.Add(Me.chkPartiteIVA)
        Me.Controls.Add(Me.chkSuccessioni)
        Me.Controls.Add(Me.chkLocazioni)
        Me.Controls.Add(Me.chkUtenzeIdriche)
        Me.Controls.Add(Me.chkUtenzeGas)
        Me.Controls.Add(Me.chkUtenzeElettriche)
        Me.Controls.Add(Me.lblBonificiSincronizzato)
        Me.Controls.Add(Me.lblBonificiNonSincronizzato)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.lblPIVASincronizzato)
        Me.Controls.Add(Me.lblPIVANonSincronizzato)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblMessaggioSincronizzazione)
        Me.Controls.Add(Me.pbarSincronizzazione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblRedditiSincronizzato)
        Me.Controls.Add(Me.lblRedditiNonSincronizzato)
        Me.Controls.Add(Me.lblICISincronizzato)
        Me.Controls.Add(Me.lblICINonSincronizzato)
        Me.Controls.Add(Me.lblDocfaSincronizzato)
        Me.Controls.Add(Me.lblDocfaNonSincronizzato)
        Me.Controls.Add(Me.lblTarsuSincronizzato)
        Me.Controls.Add(Me.lblTarsuNonSincronizzato)
        Me.Controls.Add(Me.lblRuoloSincronizzato)
        Me.Controls.Add(Me.lblRuoloNonSincronizzato)
        Me.Controls.Add(Me.lblSuccessioniSincronizzato)
        Me.Controls.Add(Me.lblSuccessioniNonSincronizzato)
        Me.Controls.Add(Me.lblLocazioniSincronizzato)
        Me.Controls.Add(Me.lblLocazioniNonSincronizzato)
        Me.Controls.Add(Me.lblUISincronizzato)
        Me.Controls.Add(Me.lblUINonSincronizzato)
        Me.Controls.Add(Me.lblUGSincronizzato)
        Me.Controls.Add(Me.lblUGNonSincronizzato)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lnkRuolo)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.pbxRuolo)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lnkRedditi)
        Me.Controls.Add(Me.lnkDocfa)
        Me.Controls.Add(Me.pbxRedditi)
        Me.Controls.Add(Me.pbxIci)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.lnkICI)
        Me.Controls.Add(Me.lnkTarsu)
        Me.Controls.Add(Me.pbxSuccessioni)
        Me.Controls.Add(Me.pbxTarsu)
        Me.Controls.Add(Me.pbxLocazioni)
        Me.Controls.Add(Me.pbxDocfa)
        Me.Controls.Add(Me.lblUESincronizzato)
        Me.Controls.Add(Me.lblUENonSincronizzato)
        Me.Controls.Add(Me.btnAvviaSincronizzazione)
        Me.Controls.Add(Me.btnAnnullaSincronizzazione)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseSincronizzazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sincronizzazioni Banche Dati"
        CType(Me.pbxRedditi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxIci, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxSuccessioni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTarsu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLocazioni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxDocfa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRuolo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlCaricamentoInCorso.ResumeLayout(False)
        Me.pnlCaricamentoInCorso.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lnkRedditi As System.Windows.Forms.Label
    Friend WithEvents lnkDocfa As System.Windows.Forms.Label
    Friend WithEvents pbxRedditi As System.Windows.Forms.PictureBox
    Friend WithEvents pbxIci As System.Windows.Forms.PictureBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lnkICI As System.Windows.Forms.Label
    Friend WithEvents lnkTarsu As System.Windows.Forms.Label
    Friend WithEvents pbxSuccessioni As System.Windows.Forms.PictureBox
    Friend WithEvents pbxTarsu As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLocazioni As System.Windows.Forms.PictureBox
    Friend WithEvents pbxDocfa As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkRuolo As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRuolo As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblUESincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblUENonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblUGSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblUGNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblUISincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblUINonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblLocazioniSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblLocazioniNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblSuccessioniSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblSuccessioniNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblRuoloSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblRuoloNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblTarsuSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblTarsuNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblDocfaSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblDocfaNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblICISincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblICINonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblRedditiSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblRedditiNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAvviaSincronizzazione As System.Windows.Forms.Button
    Friend WithEvents pbarSincronizzazione As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMessaggioSincronizzazione As System.Windows.Forms.Label
    Friend WithEvents btnAnnullaSincronizzazione As System.Windows.Forms.Button
    Friend WithEvents bckSincronizzazione As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblPIVASincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblPIVANonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBonificiSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblBonificiNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents chkUtenzeElettriche As System.Windows.Forms.CheckBox
    Friend WithEvents chkUtenzeGas As System.Windows.Forms.CheckBox
    Friend WithEvents chkUtenzeIdriche As System.Windows.Forms.CheckBox
    Friend WithEvents chkLocazioni As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuccessioni As System.Windows.Forms.CheckBox
    Friend WithEvents chkPartiteIVA As System.Windows.Forms.CheckBox
    Friend WithEvents chkRuolo As System.Windows.Forms.CheckBox
    Friend WithEvents chkDatiMetriciTarsu As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocfa As System.Windows.Forms.CheckBox
    Friend WithEvents chkVariazioniICI As System.Windows.Forms.CheckBox
    Friend WithEvents chkDichiarazioneRedditi As System.Windows.Forms.CheckBox
    Friend WithEvents chkBonifici As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLogNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnLogSalvaNome As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkForzaSincronizzazione As System.Windows.Forms.CheckBox
    Friend WithEvents pnlCaricamentoInCorso As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
End Class
