<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRiepilogoFlussi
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
    'Può essere modificata esclusivamente in Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.grdTracciatoFlussiPlanimetrie = New System.Windows.Forms.DataGridView
        Me.lblTracciatoPlanimetriNumeroFlussi = New System.Windows.Forms.Label
        Me.btnTracciatoPlanimetrieElimina = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.grdTracciatoCNCRiepilogoFlusso = New System.Windows.Forms.DataGridView
        Me.lblTracciatoCNCNumeroFlussiImportati = New System.Windows.Forms.Label
        Me.btnTracciatoCNCEliminaFlusso = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.grdImmobiliFantasmaRiepilogoFlusso = New System.Windows.Forms.DataGridView
        Me.lblImmobiliFantasmaNumeroFlussiImportati = New System.Windows.Forms.Label
        Me.btnImmobiliFantasmaEliminaFlusso = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.grdCatastoRiepilogoFlussi = New System.Windows.Forms.DataGridView
        Me.lblCatastoNumeroFlussiImportati = New System.Windows.Forms.Label
        Me.btnCatastoEliminaFlusso = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdTracciatoFlussiPlanimetrie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdTracciatoCNCRiepilogoFlusso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdImmobiliFantasmaRiepilogoFlusso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCatastoRiepilogoFlussi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.grdTracciatoFlussiPlanimetrie)
        Me.GroupBox4.Controls.Add(Me.lblTracciatoPlanimetriNumeroFlussi)
        Me.GroupBox4.Controls.Add(Me.btnTracciatoPlanimetrieElimina)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 491)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(924, 153)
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
        Me.Label6.Size = New System.Drawing.Size(209, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "ELENCO FLUSSI PLANIMETRIE"
        '
        'grdTracciatoFlussiPlanimetrie
        '
        Me.grdTracciatoFlussiPlanimetrie.AllowUserToAddRows = False
        Me.grdTracciatoFlussiPlanimetrie.AllowUserToDeleteRows = False
        Me.grdTracciatoFlussiPlanimetrie.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdTracciatoFlussiPlanimetrie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdTracciatoFlussiPlanimetrie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTracciatoFlussiPlanimetrie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTracciatoFlussiPlanimetrie.Location = New System.Drawing.Point(16, 19)
        Me.grdTracciatoFlussiPlanimetrie.Name = "grdTracciatoFlussiPlanimetrie"
        Me.grdTracciatoFlussiPlanimetrie.ReadOnly = True
        Me.grdTracciatoFlussiPlanimetrie.RowHeadersVisible = False
        Me.grdTracciatoFlussiPlanimetrie.RowTemplate.Height = 20
        Me.grdTracciatoFlussiPlanimetrie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTracciatoFlussiPlanimetrie.Size = New System.Drawing.Size(891, 104)
        Me.grdTracciatoFlussiPlanimetrie.TabIndex = 6
        '
        'lblTracciatoPlanimetriNumeroFlussi
        '
        Me.lblTracciatoPlanimetriNumeroFlussi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTracciatoPlanimetriNumeroFlussi.AutoSize = True
        Me.lblTracciatoPlanimetriNumeroFlussi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTracciatoPlanimetriNumeroFlussi.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblTracciatoPlanimetriNumeroFlussi.Location = New System.Drawing.Point(883, 130)
        Me.lblTracciatoPlanimetriNumeroFlussi.Name = "lblTracciatoPlanimetriNumeroFlussi"
        Me.lblTracciatoPlanimetriNumeroFlussi.Size = New System.Drawing.Size(16, 14)
        Me.lblTracciatoPlanimetriNumeroFlussi.TabIndex = 10
        Me.lblTracciatoPlanimetriNumeroFlussi.Text = "0"
        '
        'btnTracciatoPlanimetrieElimina
        '
        Me.btnTracciatoPlanimetrieElimina.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnTracciatoPlanimetrieElimina.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTracciatoPlanimetrieElimina.ForeColor = System.Drawing.Color.Red
        Me.btnTracciatoPlanimetrieElimina.Location = New System.Drawing.Point(342, 123)
        Me.btnTracciatoPlanimetrieElimina.Name = "btnTracciatoPlanimetrieElimina"
        Me.btnTracciatoPlanimetrieElimina.Size = New System.Drawing.Size(240, 28)
        Me.btnTracciatoPlanimetrieElimina.TabIndex = 8
        Me.btnTracciatoPlanimetrieElimina.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnTracciatoPlanimetrieElimina.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(718, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(167, 14)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Numero flussi importati:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.grdTracciatoCNCRiepilogoFlusso)
        Me.GroupBox3.Controls.Add(Me.lblTracciatoCNCNumeroFlussiImportati)
        Me.GroupBox3.Controls.Add(Me.btnTracciatoCNCEliminaFlusso)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 335)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(924, 150)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(13, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(259, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "ELENCO FLUSSI TRACCIATO ANCI/CNC"
        '
        'grdTracciatoCNCRiepilogoFlusso
        '
        Me.grdTracciatoCNCRiepilogoFlusso.AllowUserToAddRows = False
        Me.grdTracciatoCNCRiepilogoFlusso.AllowUserToDeleteRows = False
        Me.grdTracciatoCNCRiepilogoFlusso.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdTracciatoCNCRiepilogoFlusso.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdTracciatoCNCRiepilogoFlusso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTracciatoCNCRiepilogoFlusso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTracciatoCNCRiepilogoFlusso.Location = New System.Drawing.Point(16, 19)
        Me.grdTracciatoCNCRiepilogoFlusso.Name = "grdTracciatoCNCRiepilogoFlusso"
        Me.grdTracciatoCNCRiepilogoFlusso.ReadOnly = True
        Me.grdTracciatoCNCRiepilogoFlusso.RowHeadersVisible = False
        Me.grdTracciatoCNCRiepilogoFlusso.RowTemplate.Height = 20
        Me.grdTracciatoCNCRiepilogoFlusso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTracciatoCNCRiepilogoFlusso.Size = New System.Drawing.Size(891, 101)
        Me.grdTracciatoCNCRiepilogoFlusso.TabIndex = 6
        '
        'lblTracciatoCNCNumeroFlussiImportati
        '
        Me.lblTracciatoCNCNumeroFlussiImportati.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTracciatoCNCNumeroFlussiImportati.AutoSize = True
        Me.lblTracciatoCNCNumeroFlussiImportati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTracciatoCNCNumeroFlussiImportati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblTracciatoCNCNumeroFlussiImportati.Location = New System.Drawing.Point(883, 127)
        Me.lblTracciatoCNCNumeroFlussiImportati.Name = "lblTracciatoCNCNumeroFlussiImportati"
        Me.lblTracciatoCNCNumeroFlussiImportati.Size = New System.Drawing.Size(16, 14)
        Me.lblTracciatoCNCNumeroFlussiImportati.TabIndex = 10
        Me.lblTracciatoCNCNumeroFlussiImportati.Text = "0"
        '
        'btnTracciatoCNCEliminaFlusso
        '
        Me.btnTracciatoCNCEliminaFlusso.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnTracciatoCNCEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTracciatoCNCEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnTracciatoCNCEliminaFlusso.Location = New System.Drawing.Point(342, 120)
        Me.btnTracciatoCNCEliminaFlusso.Name = "btnTracciatoCNCEliminaFlusso"
        Me.btnTracciatoCNCEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnTracciatoCNCEliminaFlusso.TabIndex = 8
        Me.btnTracciatoCNCEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnTracciatoCNCEliminaFlusso.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(718, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(167, 14)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Numero flussi importati:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.grdImmobiliFantasmaRiepilogoFlusso)
        Me.GroupBox2.Controls.Add(Me.lblImmobiliFantasmaNumeroFlussiImportati)
        Me.GroupBox2.Controls.Add(Me.btnImmobiliFantasmaEliminaFlusso)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 177)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(924, 153)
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
        Me.Label3.Size = New System.Drawing.Size(256, 15)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "ELENCO FLUSSI IMMOBILI FANTASMA"
        '
        'grdImmobiliFantasmaRiepilogoFlusso
        '
        Me.grdImmobiliFantasmaRiepilogoFlusso.AllowUserToAddRows = False
        Me.grdImmobiliFantasmaRiepilogoFlusso.AllowUserToDeleteRows = False
        Me.grdImmobiliFantasmaRiepilogoFlusso.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdImmobiliFantasmaRiepilogoFlusso.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdImmobiliFantasmaRiepilogoFlusso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdImmobiliFantasmaRiepilogoFlusso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdImmobiliFantasmaRiepilogoFlusso.Location = New System.Drawing.Point(16, 19)
        Me.grdImmobiliFantasmaRiepilogoFlusso.Name = "grdImmobiliFantasmaRiepilogoFlusso"
        Me.grdImmobiliFantasmaRiepilogoFlusso.ReadOnly = True
        Me.grdImmobiliFantasmaRiepilogoFlusso.RowHeadersVisible = False
        Me.grdImmobiliFantasmaRiepilogoFlusso.RowTemplate.Height = 20
        Me.grdImmobiliFantasmaRiepilogoFlusso.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdImmobiliFantasmaRiepilogoFlusso.Size = New System.Drawing.Size(891, 104)
        Me.grdImmobiliFantasmaRiepilogoFlusso.TabIndex = 6
        '
        'lblImmobiliFantasmaNumeroFlussiImportati
        '
        Me.lblImmobiliFantasmaNumeroFlussiImportati.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblImmobiliFantasmaNumeroFlussiImportati.AutoSize = True
        Me.lblImmobiliFantasmaNumeroFlussiImportati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImmobiliFantasmaNumeroFlussiImportati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblImmobiliFantasmaNumeroFlussiImportati.Location = New System.Drawing.Point(883, 130)
        Me.lblImmobiliFantasmaNumeroFlussiImportati.Name = "lblImmobiliFantasmaNumeroFlussiImportati"
        Me.lblImmobiliFantasmaNumeroFlussiImportati.Size = New System.Drawing.Size(16, 14)
        Me.lblImmobiliFantasmaNumeroFlussiImportati.TabIndex = 10
        Me.lblImmobiliFantasmaNumeroFlussiImportati.Text = "0"
        '
        'btnImmobiliFantasmaEliminaFlusso
        '
        Me.btnImmobiliFantasmaEliminaFlusso.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnImmobiliFantasmaEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImmobiliFantasmaEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnImmobiliFantasmaEliminaFlusso.Location = New System.Drawing.Point(342, 123)
        Me.btnImmobiliFantasmaEliminaFlusso.Name = "btnImmobiliFantasmaEliminaFlusso"
        Me.btnImmobiliFantasmaEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnImmobiliFantasmaEliminaFlusso.TabIndex = 8
        Me.btnImmobiliFantasmaEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnImmobiliFantasmaEliminaFlusso.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(718, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 14)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Numero flussi importati:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.grdCatastoRiepilogoFlussi)
        Me.GroupBox1.Controls.Add(Me.lblCatastoNumeroFlussiImportati)
        Me.GroupBox1.Controls.Add(Me.btnCatastoEliminaFlusso)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(924, 173)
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
        'grdCatastoRiepilogoFlussi
        '
        Me.grdCatastoRiepilogoFlussi.AllowUserToAddRows = False
        Me.grdCatastoRiepilogoFlussi.AllowUserToDeleteRows = False
        Me.grdCatastoRiepilogoFlussi.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdCatastoRiepilogoFlussi.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdCatastoRiepilogoFlussi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCatastoRiepilogoFlussi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdCatastoRiepilogoFlussi.Location = New System.Drawing.Point(16, 19)
        Me.grdCatastoRiepilogoFlussi.Name = "grdCatastoRiepilogoFlussi"
        Me.grdCatastoRiepilogoFlussi.ReadOnly = True
        Me.grdCatastoRiepilogoFlussi.RowHeadersVisible = False
        Me.grdCatastoRiepilogoFlussi.RowTemplate.Height = 20
        Me.grdCatastoRiepilogoFlussi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCatastoRiepilogoFlussi.Size = New System.Drawing.Size(891, 124)
        Me.grdCatastoRiepilogoFlussi.TabIndex = 6
        '
        'lblCatastoNumeroFlussiImportati
        '
        Me.lblCatastoNumeroFlussiImportati.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCatastoNumeroFlussiImportati.AutoSize = True
        Me.lblCatastoNumeroFlussiImportati.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatastoNumeroFlussiImportati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblCatastoNumeroFlussiImportati.Location = New System.Drawing.Point(883, 150)
        Me.lblCatastoNumeroFlussiImportati.Name = "lblCatastoNumeroFlussiImportati"
        Me.lblCatastoNumeroFlussiImportati.Size = New System.Drawing.Size(16, 14)
        Me.lblCatastoNumeroFlussiImportati.TabIndex = 10
        Me.lblCatastoNumeroFlussiImportati.Text = "0"
        '
        'btnCatastoEliminaFlusso
        '
        Me.btnCatastoEliminaFlusso.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCatastoEliminaFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCatastoEliminaFlusso.ForeColor = System.Drawing.Color.Red
        Me.btnCatastoEliminaFlusso.Location = New System.Drawing.Point(342, 143)
        Me.btnCatastoEliminaFlusso.Name = "btnCatastoEliminaFlusso"
        Me.btnCatastoEliminaFlusso.Size = New System.Drawing.Size(240, 28)
        Me.btnCatastoEliminaFlusso.TabIndex = 8
        Me.btnCatastoEliminaFlusso.Text = "ELIMINA FLUSSO SELEZIONATO"
        Me.btnCatastoEliminaFlusso.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(718, 149)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 14)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Numero flussi importati:"
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(845, 643)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 24)
        Me.btnChiudi.TabIndex = 7
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'frmRiepilogoFlussi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 667)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.Name = "frmRiepilogoFlussi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo flussi importati"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdTracciatoFlussiPlanimetrie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdTracciatoCNCRiepilogoFlusso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdImmobiliFantasmaRiepilogoFlusso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdCatastoRiepilogoFlussi, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents grdImmobiliFantasmaRiepilogoFlusso As System.Windows.Forms.DataGridView
    Friend WithEvents lblImmobiliFantasmaNumeroFlussiImportati As System.Windows.Forms.Label
    Friend WithEvents btnImmobiliFantasmaEliminaFlusso As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grdTracciatoCNCRiepilogoFlusso As System.Windows.Forms.DataGridView
    Friend WithEvents lblTracciatoCNCNumeroFlussiImportati As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnTracciatoCNCEliminaFlusso As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grdTracciatoFlussiPlanimetrie As System.Windows.Forms.DataGridView
    Friend WithEvents lblTracciatoPlanimetriNumeroFlussi As System.Windows.Forms.Label
    Friend WithEvents btnTracciatoPlanimetrieElimina As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
