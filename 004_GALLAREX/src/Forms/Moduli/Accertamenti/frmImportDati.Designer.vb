Namespace Forms.Moduli.Accertamenti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportDati
    Inherits UIElement.Forms.frmImport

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
        Me.cmbMotivazione = New System.Windows.Forms.ComboBox()
        Me.cmbResponsabile = New System.Windows.Forms.ComboBox()
        Me.chkUtilizzaDatiAnagrafe = New System.Windows.Forms.CheckBox()
        Me.txtAnnoAnagrafe = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDataLettera = New cntMaskedDateTimePicker()
        Me.chkCalcolaLuogoDataNascita = New System.Windows.Forms.CheckBox()
        Me.chkRaggruppaPerCF = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.gbpParametriImportazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFileImport
        '
        Me.lstFileImport.Size = New System.Drawing.Size(806, 227)
        '
        'btnRimuovi
        '
        Me.btnRimuovi.Location = New System.Drawing.Point(633, 254)
        '
        'btnAggiungi
        '
        Me.btnAggiungi.Location = New System.Drawing.Point(422, 254)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "File accertamenti|*.xls;*.xlsx"
        '
        'gbpParametriImportazione
        '
        Me.gbpParametriImportazione.Controls.Add(Me.chkRaggruppaPerCF)
        Me.gbpParametriImportazione.Controls.Add(Me.chkCalcolaLuogoDataNascita)
        Me.gbpParametriImportazione.Controls.Add(Me.Label4)
        Me.gbpParametriImportazione.Controls.Add(Me.cmbMotivazione)
        Me.gbpParametriImportazione.Controls.Add(Me.Label3)
        Me.gbpParametriImportazione.Controls.Add(Me.txtDataLettera)
        Me.gbpParametriImportazione.Controls.Add(Me.Label2)
        Me.gbpParametriImportazione.Controls.Add(Me.txtAnnoAnagrafe)
        Me.gbpParametriImportazione.Controls.Add(Me.cmbResponsabile)
        Me.gbpParametriImportazione.Controls.Add(Me.chkUtilizzaDatiAnagrafe)
        Me.gbpParametriImportazione.Location = New System.Drawing.Point(8, 254)
        Me.gbpParametriImportazione.Size = New System.Drawing.Size(272, 176)
        Me.gbpParametriImportazione.Visible = True
        '
        'cmbMotivazione
        '
        Me.cmbMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMotivazione.FormattingEnabled = True
        Me.cmbMotivazione.Location = New System.Drawing.Point(16, 49)
        Me.cmbMotivazione.Name = "cmbMotivazione"
        Me.cmbMotivazione.Size = New System.Drawing.Size(236, 21)
        Me.cmbMotivazione.TabIndex = 11
        '
        'cmbResponsabile
        '
        Me.cmbResponsabile.FormattingEnabled = True
        Me.cmbResponsabile.Location = New System.Drawing.Point(16, 83)
        Me.cmbResponsabile.Name = "cmbResponsabile"
        Me.cmbResponsabile.Size = New System.Drawing.Size(236, 21)
        Me.cmbResponsabile.TabIndex = 13
        '
        'chkUtilizzaDatiAnagrafe
        '
        Me.chkUtilizzaDatiAnagrafe.AutoSize = True
        Me.chkUtilizzaDatiAnagrafe.Location = New System.Drawing.Point(16, 110)
        Me.chkUtilizzaDatiAnagrafe.Name = "chkUtilizzaDatiAnagrafe"
        Me.chkUtilizzaDatiAnagrafe.Size = New System.Drawing.Size(169, 17)
        Me.chkUtilizzaDatiAnagrafe.TabIndex = 14
        Me.chkUtilizzaDatiAnagrafe.Text = "Utilizza dati anagrafe dell'anno"
        Me.chkUtilizzaDatiAnagrafe.UseVisualStyleBackColor = True
        '
        'txtAnnoAnagrafe
        '
        Me.txtAnnoAnagrafe.Location = New System.Drawing.Point(191, 107)
        Me.txtAnnoAnagrafe.MaxLength = 4
        Me.txtAnnoAnagrafe.Name = "txtAnnoAnagrafe"
        Me.txtAnnoAnagrafe.Size = New System.Drawing.Size(61, 20)
        Me.txtAnnoAnagrafe.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Data lettera"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Motivazione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Responsabile"
        '
        'txtDataLettera
        '
        Me.txtDataLettera.Location = New System.Drawing.Point(97, 11)
        Me.txtDataLettera.Name = "txtDataLettera"
        Me.txtDataLettera.Size = New System.Drawing.Size(119, 27)
        Me.txtDataLettera.TabIndex = 12
        '
        'chkCalcolaLuogoDataNascita
        '
        Me.chkCalcolaLuogoDataNascita.AutoSize = True
        Me.chkCalcolaLuogoDataNascita.Location = New System.Drawing.Point(16, 134)
        Me.chkCalcolaLuogoDataNascita.Name = "chkCalcolaLuogoDataNascita"
        Me.chkCalcolaLuogoDataNascita.Size = New System.Drawing.Size(171, 17)
        Me.chkCalcolaLuogoDataNascita.TabIndex = 19
        Me.chkCalcolaLuogoDataNascita.Text = "Calcola luogo e data di nascita"
        Me.chkCalcolaLuogoDataNascita.UseVisualStyleBackColor = True
        '
        'chkRaggruppaPerCF
        '
        Me.chkRaggruppaPerCF.AutoSize = True
        Me.chkRaggruppaPerCF.Location = New System.Drawing.Point(16, 156)
        Me.chkRaggruppaPerCF.Name = "chkRaggruppaPerCF"
        Me.chkRaggruppaPerCF.Size = New System.Drawing.Size(113, 17)
        Me.chkRaggruppaPerCF.TabIndex = 20
        Me.chkRaggruppaPerCF.Text = "Raggruppa per CF"
        Me.chkRaggruppaPerCF.UseVisualStyleBackColor = True
        '
        'frmImportDati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 438)
        Me.Name = "frmImportDati"
        Me.Text = "Import dati cruscotto accertamento"
        Me.GroupBox1.ResumeLayout(False)
        Me.gbpParametriImportazione.ResumeLayout(False)
        Me.gbpParametriImportazione.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents txtDataLettera As cntMaskedDateTimePicker
    Friend WithEvents cmbResponsabile As System.Windows.Forms.ComboBox
    Friend WithEvents chkUtilizzaDatiAnagrafe As System.Windows.Forms.CheckBox
    Friend WithEvents txtAnnoAnagrafe As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkCalcolaLuogoDataNascita As System.Windows.Forms.CheckBox
    Friend WithEvents chkRaggruppaPerCF As System.Windows.Forms.CheckBox
End Class
End Namespace
