<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatisticheVerificaAttivita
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatisticheVerificaAttivita))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAnno = New System.Windows.Forms.ComboBox()
        Me.cmbMese = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.txtDataAssegnazioneAl = New GALLAREX.cntMaskedDateTimePicker()
        Me.txtDataAssegnazioneDal = New GALLAREX.cntMaskedDateTimePicker()
        Me.cmbFiltroSettore = New System.Windows.Forms.ComboBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(135, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Anno"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Mese"
        '
        'cmbAnno
        '
        Me.cmbAnno.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.FormattingEnabled = True
        Me.cmbAnno.Location = New System.Drawing.Point(137, 39)
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Size = New System.Drawing.Size(57, 21)
        Me.cmbAnno.TabIndex = 16
        '
        'cmbMese
        '
        Me.cmbMese.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbMese.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMese.FormattingEnabled = True
        Me.cmbMese.Items.AddRange(New Object() {"", "Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"})
        Me.cmbMese.Location = New System.Drawing.Point(14, 39)
        Me.cmbMese.Name = "cmbMese"
        Me.cmbMese.Size = New System.Drawing.Size(121, 21)
        Me.cmbMese.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(350, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Data al"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(207, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Data dal"
        '
        'btnSalva
        '
        Me.btnSalva.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSalva.Location = New System.Drawing.Point(282, 113)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(159, 39)
        Me.btnSalva.TabIndex = 19
        Me.btnSalva.Text = "SALVA CSV"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'txtDataAssegnazioneAl
        '
        Me.txtDataAssegnazioneAl.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtDataAssegnazioneAl.Location = New System.Drawing.Point(350, 39)
        Me.txtDataAssegnazioneAl.Name = "txtDataAssegnazioneAl"
        Me.txtDataAssegnazioneAl.Size = New System.Drawing.Size(119, 27)
        Me.txtDataAssegnazioneAl.TabIndex = 12
        '
        'txtDataAssegnazioneDal
        '
        Me.txtDataAssegnazioneDal.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtDataAssegnazioneDal.Location = New System.Drawing.Point(204, 39)
        Me.txtDataAssegnazioneDal.Name = "txtDataAssegnazioneDal"
        Me.txtDataAssegnazioneDal.Size = New System.Drawing.Size(119, 27)
        Me.txtDataAssegnazioneDal.TabIndex = 11
        '
        'cmbFiltroSettore
        '
        Me.cmbFiltroSettore.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbFiltroSettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroSettore.FormattingEnabled = True
        Me.cmbFiltroSettore.Location = New System.Drawing.Point(498, 39)
        Me.cmbFiltroSettore.Name = "cmbFiltroSettore"
        Me.cmbFiltroSettore.Size = New System.Drawing.Size(213, 21)
        Me.cmbFiltroSettore.TabIndex = 101
        '
        'Label110
        '
        Me.Label110.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label110.Location = New System.Drawing.Point(496, 26)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(48, 13)
        Me.Label110.TabIndex = 100
        Me.Label110.Text = "Settore"
        '
        'frmStatisticheVerificaAttivita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(722, 190)
        Me.Controls.Add(Me.cmbFiltroSettore)
        Me.Controls.Add(Me.Label110)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbAnno)
        Me.Controls.Add(Me.cmbMese)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDataAssegnazioneAl)
        Me.Controls.Add(Me.txtDataAssegnazioneDal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmStatisticheVerificaAttivita"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statistiche verifica attività"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAnno As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMese As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDataAssegnazioneAl As cntMaskedDateTimePicker
    Friend WithEvents txtDataAssegnazioneDal As cntMaskedDateTimePicker
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents cmbFiltroSettore As System.Windows.Forms.ComboBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
End Class
