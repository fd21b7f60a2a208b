<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRiepilogoFlussi
    Inherits Tares.TaresForm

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblCatastoNumeroFlussiImportati = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCatastoEliminaFlusso = New System.Windows.Forms.Button
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.grdCatastoRiepilogoFlussi = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.grdIDatiMetriciFlusso = New System.Windows.Forms.DataGridView
        Me.lblDatiMetriciNumeroFlussiImportati = New System.Windows.Forms.Label
        Me.btnDatiMetriciEliminaFlusso = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblNumOggetti = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblNumDenunce = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblNumContribuenti = New System.Windows.Forms.Label
        Me.btnGestionaleEliminaFlusso = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.grdDocfaFlussi = New System.Windows.Forms.DataGridView
        Me.lblDocfaNumeroFlussiImportati = New System.Windows.Forms.Label
        Me.btnDocfaEliminaFlusso = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        CType(Me.grdCatastoRiepilogoFlussi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdIDatiMetriciFlusso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdDocfaFlussi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCatastoNumeroFlussiImportati
        '
        Me.lblCatastoNumeroFlussiImportati.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCatastoNumeroFlussiImportati.AutoSize = True
        Me.lblCatastoNumeroFlussiImportati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatastoNumeroFlussiImportati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblCatastoNumeroFlussiImportati.Location = New System.Drawing.Point(818, 151)
        Me.lblCatastoNumeroFlussiImportati.Name = "lblCatastoNumeroFlussiImportati"
        Me.lblCatastoNumeroFlussiImportati.Size = New System.Drawing.Size(16, 14)
        Me.lblCatastoNumeroFlussiImportati.TabIndex = 10
        Me.lblCatastoNumeroFlussiImportati.Text = "0"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(653, 150)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 14)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Numero flussi importati:"
        '
        'btnCatastoEliminaFlusso
        '
        Me.btnCatastoEliminaFlusso.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCatastoEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCatastoEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnCatastoEliminaFlusso.Location = New System.Drawing.Point(309, 144)
        Me.btnCatastoEliminaFlusso.Name = "btnCatastoEliminaFlusso"
        Me.btnCatastoEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnCatastoEliminaFlusso.TabIndex = 8
        Me.btnCatastoEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnCatastoEliminaFlusso.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(780, 617)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 24)
        Me.btnChiudi.TabIndex = 7
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'grdCatastoRiepilogoFlussi
        '
        Me.grdCatastoRiepilogoFlussi.AllowUserToAddRows = False
        Me.grdCatastoRiepilogoFlussi.AllowUserToDeleteRows = False
        Me.grdCatastoRiepilogoFlussi.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdCatastoRiepilogoFlussi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdCatastoRiepilogoFlussi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCatastoRiepilogoFlussi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCatastoRiepilogoFlussi.Location = New System.Drawing.Point(16, 19)
        Me.grdCatastoRiepilogoFlussi.Name = "grdCatastoRiepilogoFlussi"
        Me.grdCatastoRiepilogoFlussi.ReadOnly = True
        Me.grdCatastoRiepilogoFlussi.RowHeadersVisible = False
        Me.grdCatastoRiepilogoFlussi.RowTemplate.Height = 20
        Me.grdCatastoRiepilogoFlussi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCatastoRiepilogoFlussi.Size = New System.Drawing.Size(826, 123)
        Me.grdCatastoRiepilogoFlussi.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.grdCatastoRiepilogoFlussi)
        Me.GroupBox1.Controls.Add(Me.lblCatastoNumeroFlussiImportati)
        Me.GroupBox1.Controls.Add(Me.btnCatastoEliminaFlusso)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 81)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(859, 177)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(13, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "ELENCO FLUSSI CATASTO"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.grdIDatiMetriciFlusso)
        Me.GroupBox2.Controls.Add(Me.lblDatiMetriciNumeroFlussiImportati)
        Me.GroupBox2.Controls.Add(Me.btnDatiMetriciEliminaFlusso)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 260)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(859, 176)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(13, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 15)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "ELENCO FLUSSI DATI METRICI"
        '
        'grdIDatiMetriciFlusso
        '
        Me.grdIDatiMetriciFlusso.AllowUserToAddRows = False
        Me.grdIDatiMetriciFlusso.AllowUserToDeleteRows = False
        Me.grdIDatiMetriciFlusso.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdIDatiMetriciFlusso.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdIDatiMetriciFlusso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIDatiMetriciFlusso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIDatiMetriciFlusso.Location = New System.Drawing.Point(16, 19)
        Me.grdIDatiMetriciFlusso.Name = "grdIDatiMetriciFlusso"
        Me.grdIDatiMetriciFlusso.ReadOnly = True
        Me.grdIDatiMetriciFlusso.RowHeadersVisible = False
        Me.grdIDatiMetriciFlusso.RowTemplate.Height = 20
        Me.grdIDatiMetriciFlusso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIDatiMetriciFlusso.Size = New System.Drawing.Size(826, 123)
        Me.grdIDatiMetriciFlusso.TabIndex = 6
        '
        'lblDatiMetriciNumeroFlussiImportati
        '
        Me.lblDatiMetriciNumeroFlussiImportati.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDatiMetriciNumeroFlussiImportati.AutoSize = True
        Me.lblDatiMetriciNumeroFlussiImportati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatiMetriciNumeroFlussiImportati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblDatiMetriciNumeroFlussiImportati.Location = New System.Drawing.Point(818, 151)
        Me.lblDatiMetriciNumeroFlussiImportati.Name = "lblDatiMetriciNumeroFlussiImportati"
        Me.lblDatiMetriciNumeroFlussiImportati.Size = New System.Drawing.Size(16, 14)
        Me.lblDatiMetriciNumeroFlussiImportati.TabIndex = 10
        Me.lblDatiMetriciNumeroFlussiImportati.Text = "0"
        '
        'btnDatiMetriciEliminaFlusso
        '
        Me.btnDatiMetriciEliminaFlusso.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDatiMetriciEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDatiMetriciEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnDatiMetriciEliminaFlusso.Location = New System.Drawing.Point(309, 143)
        Me.btnDatiMetriciEliminaFlusso.Name = "btnDatiMetriciEliminaFlusso"
        Me.btnDatiMetriciEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnDatiMetriciEliminaFlusso.TabIndex = 8
        Me.btnDatiMetriciEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnDatiMetriciEliminaFlusso.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(653, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 14)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Numero flussi importati:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblNumOggetti)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.lblNumDenunce)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lblNumContribuenti)
        Me.GroupBox3.Controls.Add(Me.btnGestionaleEliminaFlusso)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(859, 81)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        '
        'lblNumOggetti
        '
        Me.lblNumOggetti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumOggetti.AutoSize = True
        Me.lblNumOggetti.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumOggetti.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumOggetti.Location = New System.Drawing.Point(790, 27)
        Me.lblNumOggetti.Name = "lblNumOggetti"
        Me.lblNumOggetti.Size = New System.Drawing.Size(16, 14)
        Me.lblNumOggetti.TabIndex = 15
        Me.lblNumOggetti.Text = "0"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(676, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(117, 14)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "N° righe oggetti:"
        '
        'lblNumDenunce
        '
        Me.lblNumDenunce.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumDenunce.AutoSize = True
        Me.lblNumDenunce.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumDenunce.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumDenunce.Location = New System.Drawing.Point(482, 27)
        Me.lblNumDenunce.Name = "lblNumDenunce"
        Me.lblNumDenunce.Size = New System.Drawing.Size(16, 14)
        Me.lblNumDenunce.TabIndex = 13
        Me.lblNumDenunce.Text = "0"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(360, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(126, 14)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "N° righe denunce:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(13, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(300, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "DATI PROVENIENTI DAL GESTIONALE TARSU" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblNumContribuenti
        '
        Me.lblNumContribuenti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumContribuenti.AutoSize = True
        Me.lblNumContribuenti.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumContribuenti.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumContribuenti.Location = New System.Drawing.Point(160, 27)
        Me.lblNumContribuenti.Name = "lblNumContribuenti"
        Me.lblNumContribuenti.Size = New System.Drawing.Size(16, 14)
        Me.lblNumContribuenti.TabIndex = 10
        Me.lblNumContribuenti.Text = "0"
        '
        'btnGestionaleEliminaFlusso
        '
        Me.btnGestionaleEliminaFlusso.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGestionaleEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionaleEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnGestionaleEliminaFlusso.Location = New System.Drawing.Point(309, 48)
        Me.btnGestionaleEliminaFlusso.Name = "btnGestionaleEliminaFlusso"
        Me.btnGestionaleEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnGestionaleEliminaFlusso.TabIndex = 8
        Me.btnGestionaleEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnGestionaleEliminaFlusso.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 14)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "N° righe contribuenti:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.grdDocfaFlussi)
        Me.GroupBox4.Controls.Add(Me.lblDocfaNumeroFlussiImportati)
        Me.GroupBox4.Controls.Add(Me.btnDocfaEliminaFlusso)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 438)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(859, 176)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(13, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(163, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "ELENCO FLUSSI DOCFA"
        '
        'grdDocfaFlussi
        '
        Me.grdDocfaFlussi.AllowUserToAddRows = False
        Me.grdDocfaFlussi.AllowUserToDeleteRows = False
        Me.grdDocfaFlussi.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdDocfaFlussi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdDocfaFlussi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDocfaFlussi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDocfaFlussi.Location = New System.Drawing.Point(16, 19)
        Me.grdDocfaFlussi.Name = "grdDocfaFlussi"
        Me.grdDocfaFlussi.ReadOnly = True
        Me.grdDocfaFlussi.RowHeadersVisible = False
        Me.grdDocfaFlussi.RowTemplate.Height = 20
        Me.grdDocfaFlussi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDocfaFlussi.Size = New System.Drawing.Size(826, 123)
        Me.grdDocfaFlussi.TabIndex = 6
        '
        'lblDocfaNumeroFlussiImportati
        '
        Me.lblDocfaNumeroFlussiImportati.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocfaNumeroFlussiImportati.AutoSize = True
        Me.lblDocfaNumeroFlussiImportati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaNumeroFlussiImportati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblDocfaNumeroFlussiImportati.Location = New System.Drawing.Point(818, 151)
        Me.lblDocfaNumeroFlussiImportati.Name = "lblDocfaNumeroFlussiImportati"
        Me.lblDocfaNumeroFlussiImportati.Size = New System.Drawing.Size(16, 14)
        Me.lblDocfaNumeroFlussiImportati.TabIndex = 10
        Me.lblDocfaNumeroFlussiImportati.Text = "0"
        '
        'btnDocfaEliminaFlusso
        '
        Me.btnDocfaEliminaFlusso.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDocfaEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDocfaEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnDocfaEliminaFlusso.Location = New System.Drawing.Point(309, 143)
        Me.btnDocfaEliminaFlusso.Name = "btnDocfaEliminaFlusso"
        Me.btnDocfaEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnDocfaEliminaFlusso.TabIndex = 8
        Me.btnDocfaEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnDocfaEliminaFlusso.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(653, 150)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(167, 14)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Numero flussi importati:"
        '
        'frmRiepilogoFlussi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(869, 642)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Icon = Global.Tares.My.Resources.Resources.TaresIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRiepilogoFlussi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo flussi importati"
        CType(Me.grdCatastoRiepilogoFlussi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdIDatiMetriciFlusso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdDocfaFlussi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCatastoNumeroFlussiImportati As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCatastoEliminaFlusso As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents grdCatastoRiepilogoFlussi As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdIDatiMetriciFlusso As System.Windows.Forms.DataGridView
    Friend WithEvents lblDatiMetriciNumeroFlussiImportati As System.Windows.Forms.Label
    Friend WithEvents btnDatiMetriciEliminaFlusso As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNumContribuenti As System.Windows.Forms.Label
    Friend WithEvents btnGestionaleEliminaFlusso As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblNumOggetti As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblNumDenunce As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grdDocfaFlussi As System.Windows.Forms.DataGridView
    Friend WithEvents lblDocfaNumeroFlussiImportati As System.Windows.Forms.Label
    Friend WithEvents btnDocfaEliminaFlusso As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
