<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatisticheDistribuzioneOraAttivitaIstogramma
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatisticheDistribuzioneOraAttivitaIstogramma))
        Me.crvVisualizzatore = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbFiltroSettore = New System.Windows.Forms.ComboBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAnno = New System.Windows.Forms.ComboBox()
        Me.cmbMese = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDataAssegnazioneAl = New GALLAREX.cntMaskedDateTimePicker()
        Me.txtDataAssegnazioneDal = New GALLAREX.cntMaskedDateTimePicker()
        Me.cmbFiltroResponsabile = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnVisualizza = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'crvVisualizzatore
        '
        Me.crvVisualizzatore.ActiveViewIndex = -1
        Me.crvVisualizzatore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvVisualizzatore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crvVisualizzatore.Location = New System.Drawing.Point(0, 107)
        Me.crvVisualizzatore.Name = "crvVisualizzatore"
        Me.crvVisualizzatore.SelectionFormula = ""
        Me.crvVisualizzatore.Size = New System.Drawing.Size(859, 446)
        Me.crvVisualizzatore.TabIndex = 0
        Me.crvVisualizzatore.ViewTimeSelectionFormula = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(859, 107)
        Me.Panel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroSettore)
        Me.GroupBox1.Controls.Add(Me.Label110)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbAnno)
        Me.GroupBox1.Controls.Add(Me.cmbMese)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDataAssegnazioneAl)
        Me.GroupBox1.Controls.Add(Me.txtDataAssegnazioneDal)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroResponsabile)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.btnVisualizza)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(839, 96)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtri report"
        '
        'cmbFiltroSettore
        '
        Me.cmbFiltroSettore.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbFiltroSettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroSettore.FormattingEnabled = True
        Me.cmbFiltroSettore.Location = New System.Drawing.Point(6, 66)
        Me.cmbFiltroSettore.Name = "cmbFiltroSettore"
        Me.cmbFiltroSettore.Size = New System.Drawing.Size(213, 21)
        Me.cmbFiltroSettore.TabIndex = 99
        '
        'Label110
        '
        Me.Label110.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label110.Location = New System.Drawing.Point(4, 53)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(48, 13)
        Me.Label110.TabIndex = 98
        Me.Label110.Text = "Settore"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(127, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 84
        Me.Label4.Text = "Anno"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Mese"
        '
        'cmbAnno
        '
        Me.cmbAnno.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.FormattingEnabled = True
        Me.cmbAnno.Location = New System.Drawing.Point(129, 26)
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Size = New System.Drawing.Size(57, 21)
        Me.cmbAnno.TabIndex = 82
        '
        'cmbMese
        '
        Me.cmbMese.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbMese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMese.FormattingEnabled = True
        Me.cmbMese.Items.AddRange(New Object() {"", "Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"})
        Me.cmbMese.Location = New System.Drawing.Point(6, 26)
        Me.cmbMese.Name = "cmbMese"
        Me.cmbMese.Size = New System.Drawing.Size(121, 21)
        Me.cmbMese.TabIndex = 81
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(305, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "Data Al"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(193, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Data Dal"
        '
        'txtDataAssegnazioneAl
        '
        Me.txtDataAssegnazioneAl.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtDataAssegnazioneAl.Location = New System.Drawing.Point(304, 23)
        Me.txtDataAssegnazioneAl.Name = "txtDataAssegnazioneAl"
        Me.txtDataAssegnazioneAl.Size = New System.Drawing.Size(119, 27)
        Me.txtDataAssegnazioneAl.TabIndex = 78
        '
        'txtDataAssegnazioneDal
        '
        Me.txtDataAssegnazioneDal.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtDataAssegnazioneDal.Location = New System.Drawing.Point(190, 24)
        Me.txtDataAssegnazioneDal.Name = "txtDataAssegnazioneDal"
        Me.txtDataAssegnazioneDal.Size = New System.Drawing.Size(119, 27)
        Me.txtDataAssegnazioneDal.TabIndex = 77
        '
        'cmbFiltroResponsabile
        '
        Me.cmbFiltroResponsabile.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbFiltroResponsabile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroResponsabile.FormattingEnabled = True
        Me.cmbFiltroResponsabile.Location = New System.Drawing.Point(435, 26)
        Me.cmbFiltroResponsabile.Name = "cmbFiltroResponsabile"
        Me.cmbFiltroResponsabile.Size = New System.Drawing.Size(268, 21)
        Me.cmbFiltroResponsabile.TabIndex = 74
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(432, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(127, 13)
        Me.Label18.TabIndex = 73
        Me.Label18.Text = "Scelta singolo utente"
        '
        'btnVisualizza
        '
        Me.btnVisualizza.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnVisualizza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVisualizza.Location = New System.Drawing.Point(735, 15)
        Me.btnVisualizza.Name = "btnVisualizza"
        Me.btnVisualizza.Size = New System.Drawing.Size(98, 36)
        Me.btnVisualizza.TabIndex = 2
        Me.btnVisualizza.Text = "Visualizza"
        Me.btnVisualizza.UseVisualStyleBackColor = True
        '
        'frmStatisticheDistribuzioneOraAttivitaIstogramma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 553)
        Me.Controls.Add(Me.crvVisualizzatore)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmStatisticheDistribuzioneOraAttivitaIstogramma"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statistiche distribuzione ore"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents crvVisualizzatore As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnVisualizza As System.Windows.Forms.Button
    Friend WithEvents cmbFiltroResponsabile As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDataAssegnazioneAl As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents txtDataAssegnazioneDal As GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAnno As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMese As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFiltroSettore As System.Windows.Forms.ComboBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
End Class
