<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDichiarazioneContitolari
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtLotto = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtProvinciaDomicilio = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtComuneDomicilio = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtCap = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtDomicilio = New System.Windows.Forms.TextBox
        Me.txtImportoDetrazione = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtMesiPossesso = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtPossesso = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblAnnoDichiarazione = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbxAbitazioneProncipale = New System.Windows.Forms.CheckBox
        Me.cbxRiduzione = New System.Windows.Forms.CheckBox
        Me.cbxEscluso = New System.Windows.Forms.CheckBox
        Me.cbxPosseduto = New System.Windows.Forms.CheckBox
        Me.btnConferma = New System.Windows.Forms.Button
        Me.btnAnnulla = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCognome = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtProvinciaNascita = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtComuneNascita = New System.Windows.Forms.TextBox
        Me.txtDataNascita = New Global.GALLAREX.cntMaskedDateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.rdbMaschio = New System.Windows.Forms.RadioButton
        Me.rdbFemmina = New System.Windows.Forms.RadioButton
        Me.rdbPersonaGiuridica = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Lotto"
        '
        'txtLotto
        '
        Me.txtLotto.Location = New System.Drawing.Point(12, 27)
        Me.txtLotto.Name = "txtLotto"
        Me.txtLotto.Size = New System.Drawing.Size(66, 20)
        Me.txtLotto.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(95, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Codice fiscale"
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(96, 27)
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(171, 20)
        Me.txtCodiceFiscale.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(240, 126)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Provincia"
        '
        'txtProvinciaDomicilio
        '
        Me.txtProvinciaDomicilio.Location = New System.Drawing.Point(241, 141)
        Me.txtProvinciaDomicilio.Name = "txtProvinciaDomicilio"
        Me.txtProvinciaDomicilio.Size = New System.Drawing.Size(70, 20)
        Me.txtProvinciaDomicilio.TabIndex = 14
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 126)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(46, 13)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "Comune"
        '
        'txtComuneDomicilio
        '
        Me.txtComuneDomicilio.Location = New System.Drawing.Point(12, 141)
        Me.txtComuneDomicilio.Name = "txtComuneDomicilio"
        Me.txtComuneDomicilio.Size = New System.Drawing.Size(223, 20)
        Me.txtComuneDomicilio.TabIndex = 13
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(433, 90)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(28, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "CAP"
        '
        'txtCap
        '
        Me.txtCap.Location = New System.Drawing.Point(434, 105)
        Me.txtCap.Name = "txtCap"
        Me.txtCap.Size = New System.Drawing.Size(62, 20)
        Me.txtCap.TabIndex = 12
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(11, 90)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(154, 13)
        Me.Label18.TabIndex = 28
        Me.Label18.Text = "Domicilio fiscale (o sede legale)"
        '
        'txtDomicilio
        '
        Me.txtDomicilio.Location = New System.Drawing.Point(12, 105)
        Me.txtDomicilio.Name = "txtDomicilio"
        Me.txtDomicilio.Size = New System.Drawing.Size(392, 20)
        Me.txtDomicilio.TabIndex = 11
        '
        'txtImportoDetrazione
        '
        Me.txtImportoDetrazione.Location = New System.Drawing.Point(254, 188)
        Me.txtImportoDetrazione.Name = "txtImportoDetrazione"
        Me.txtImportoDetrazione.Size = New System.Drawing.Size(123, 20)
        Me.txtImportoDetrazione.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(251, 173)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(193, 13)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "Importo detrazione abitazione principale"
        '
        'txtMesiPossesso
        '
        Me.txtMesiPossesso.Location = New System.Drawing.Point(158, 188)
        Me.txtMesiPossesso.Name = "txtMesiPossesso"
        Me.txtMesiPossesso.Size = New System.Drawing.Size(73, 20)
        Me.txtMesiPossesso.TabIndex = 16
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(155, 173)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 13)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "Mesi possesso"
        '
        'txtPossesso
        '
        Me.txtPossesso.Location = New System.Drawing.Point(12, 186)
        Me.txtPossesso.Name = "txtPossesso"
        Me.txtPossesso.Size = New System.Drawing.Size(125, 20)
        Me.txtPossesso.TabIndex = 15
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 171)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "Possesso (%)"
        '
        'lblAnnoDichiarazione
        '
        Me.lblAnnoDichiarazione.AutoSize = True
        Me.lblAnnoDichiarazione.Location = New System.Drawing.Point(141, 217)
        Me.lblAnnoDichiarazione.Name = "lblAnnoDichiarazione"
        Me.lblAnnoDichiarazione.Size = New System.Drawing.Size(31, 13)
        Me.lblAnnoDichiarazione.TabIndex = 49
        Me.lblAnnoDichiarazione.Text = "2009"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 218)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Situazione al 31 Dicembre"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbxAbitazioneProncipale)
        Me.GroupBox1.Controls.Add(Me.cbxRiduzione)
        Me.GroupBox1.Controls.Add(Me.cbxEscluso)
        Me.GroupBox1.Controls.Add(Me.cbxPosseduto)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 218)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(433, 45)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        '
        'cbxAbitazioneProncipale
        '
        Me.cbxAbitazioneProncipale.AutoSize = True
        Me.cbxAbitazioneProncipale.Location = New System.Drawing.Point(278, 19)
        Me.cbxAbitazioneProncipale.Name = "cbxAbitazioneProncipale"
        Me.cbxAbitazioneProncipale.Size = New System.Drawing.Size(123, 17)
        Me.cbxAbitazioneProncipale.TabIndex = 21
        Me.cbxAbitazioneProncipale.Text = "Abitazione principale"
        Me.cbxAbitazioneProncipale.UseVisualStyleBackColor = True
        '
        'cbxRiduzione
        '
        Me.cbxRiduzione.AutoSize = True
        Me.cbxRiduzione.Location = New System.Drawing.Point(199, 19)
        Me.cbxRiduzione.Name = "cbxRiduzione"
        Me.cbxRiduzione.Size = New System.Drawing.Size(73, 17)
        Me.cbxRiduzione.TabIndex = 20
        Me.cbxRiduzione.Text = "Riduzione"
        Me.cbxRiduzione.UseVisualStyleBackColor = True
        '
        'cbxEscluso
        '
        Me.cbxEscluso.AutoSize = True
        Me.cbxEscluso.Location = New System.Drawing.Point(88, 19)
        Me.cbxEscluso.Name = "cbxEscluso"
        Me.cbxEscluso.Size = New System.Drawing.Size(107, 17)
        Me.cbxEscluso.TabIndex = 19
        Me.cbxEscluso.Text = "Escluso o esente"
        Me.cbxEscluso.UseVisualStyleBackColor = True
        '
        'cbxPosseduto
        '
        Me.cbxPosseduto.AutoSize = True
        Me.cbxPosseduto.Location = New System.Drawing.Point(6, 19)
        Me.cbxPosseduto.Name = "cbxPosseduto"
        Me.cbxPosseduto.Size = New System.Drawing.Size(76, 17)
        Me.cbxPosseduto.TabIndex = 18
        Me.cbxPosseduto.Text = "Posseduto"
        Me.cbxPosseduto.UseVisualStyleBackColor = True
        '
        'btnConferma
        '
        Me.btnConferma.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConferma.Location = New System.Drawing.Point(173, 279)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(138, 30)
        Me.btnConferma.TabIndex = 22
        Me.btnConferma.Text = "Conferma"
        Me.btnConferma.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.Location = New System.Drawing.Point(328, 279)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(138, 30)
        Me.btnAnnulla.TabIndex = 23
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(272, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "Cognome"
        '
        'txtCognome
        '
        Me.txtCognome.Location = New System.Drawing.Point(273, 27)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(171, 20)
        Me.txtCognome.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(455, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(456, 27)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(171, 20)
        Me.txtNome.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(233, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 63
        Me.Label5.Text = "Provincia nascita"
        '
        'txtProvinciaNascita
        '
        Me.txtProvinciaNascita.Location = New System.Drawing.Point(234, 66)
        Me.txtProvinciaNascita.Name = "txtProvinciaNascita"
        Me.txtProvinciaNascita.Size = New System.Drawing.Size(85, 20)
        Me.txtProvinciaNascita.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "Comune nascita"
        '
        'txtComuneNascita
        '
        Me.txtComuneNascita.Location = New System.Drawing.Point(11, 66)
        Me.txtComuneNascita.Name = "txtComuneNascita"
        Me.txtComuneNascita.Size = New System.Drawing.Size(211, 20)
        Me.txtComuneNascita.TabIndex = 5
        '
        'txtDataNascita
        '
        Me.txtDataNascita.Location = New System.Drawing.Point(331, 63)
        Me.txtDataNascita.Name = "txtDataNascita"
        Me.txtDataNascita.ReadOnly = False
        Me.txtDataNascita.Size = New System.Drawing.Size(119, 27)
        Me.txtDataNascita.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(333, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 13)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "Data nascita"
        '
        'rdbMaschio
        '
        Me.rdbMaschio.AutoSize = True
        Me.rdbMaschio.Location = New System.Drawing.Point(456, 53)
        Me.rdbMaschio.Name = "rdbMaschio"
        Me.rdbMaschio.Size = New System.Drawing.Size(65, 17)
        Me.rdbMaschio.TabIndex = 8
        Me.rdbMaschio.TabStop = True
        Me.rdbMaschio.Text = "Maschio"
        Me.rdbMaschio.UseVisualStyleBackColor = True
        '
        'rdbFemmina
        '
        Me.rdbFemmina.AutoSize = True
        Me.rdbFemmina.Location = New System.Drawing.Point(456, 70)
        Me.rdbFemmina.Name = "rdbFemmina"
        Me.rdbFemmina.Size = New System.Drawing.Size(67, 17)
        Me.rdbFemmina.TabIndex = 9
        Me.rdbFemmina.Text = "Femmina"
        Me.rdbFemmina.UseVisualStyleBackColor = True
        '
        'rdbPersonaGiuridica
        '
        Me.rdbPersonaGiuridica.AutoSize = True
        Me.rdbPersonaGiuridica.Location = New System.Drawing.Point(538, 63)
        Me.rdbPersonaGiuridica.Name = "rdbPersonaGiuridica"
        Me.rdbPersonaGiuridica.Size = New System.Drawing.Size(106, 17)
        Me.rdbPersonaGiuridica.TabIndex = 10
        Me.rdbPersonaGiuridica.Text = "Persona giuridica"
        Me.rdbPersonaGiuridica.UseVisualStyleBackColor = True
        '
        'frmDichiarazioneContitolari
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 321)
        Me.Controls.Add(Me.rdbPersonaGiuridica)
        Me.Controls.Add(Me.rdbFemmina)
        Me.Controls.Add(Me.rdbMaschio)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtProvinciaNascita)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtComuneNascita)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCognome)
        Me.Controls.Add(Me.btnConferma)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.lblAnnoDichiarazione)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtImportoDetrazione)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtMesiPossesso)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtPossesso)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtProvinciaDomicilio)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtComuneDomicilio)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtCap)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtDomicilio)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCodiceFiscale)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtLotto)
        Me.Controls.Add(Me.txtDataNascita)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDichiarazioneContitolari"
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contitolari"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLotto As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtProvinciaDomicilio As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtComuneDomicilio As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtCap As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDomicilio As System.Windows.Forms.TextBox
    Friend WithEvents txtImportoDetrazione As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMesiPossesso As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPossesso As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblAnnoDichiarazione As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxAbitazioneProncipale As System.Windows.Forms.CheckBox
    Friend WithEvents cbxRiduzione As System.Windows.Forms.CheckBox
    Friend WithEvents cbxEscluso As System.Windows.Forms.CheckBox
    Friend WithEvents cbxPosseduto As System.Windows.Forms.CheckBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtProvinciaNascita As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtComuneNascita As System.Windows.Forms.TextBox
    Friend WithEvents txtDataNascita As Global.GALLAREX.cntMaskedDateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rdbMaschio As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFemmina As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPersonaGiuridica As System.Windows.Forms.RadioButton
    Public WithEvents btnConferma As System.Windows.Forms.Button
End Class
