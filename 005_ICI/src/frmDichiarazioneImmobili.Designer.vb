<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDichiarazioneImmobili
    Inherits ICIForm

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLotto = New System.Windows.Forms.TextBox()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTipoImmobile = New System.Windows.Forms.ComboBox()
        Me.txtSezione = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFoglio = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtParticella = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSubalterno = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAnno = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtProtocollo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtClasse = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCategoria = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rdbStoricoSI = New System.Windows.Forms.RadioButton()
        Me.rdbStoricoNo = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtValore = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtPossesso = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMesiPossesso = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMesiEsclusione = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtMesiDetrazione = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtMesiRiduzione = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtImportoDetrazione = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblAnnoDichiarazione = New System.Windows.Forms.Label()
        Me.cbxPosseduto = New System.Windows.Forms.CheckBox()
        Me.cbxEscluso = New System.Windows.Forms.CheckBox()
        Me.cbxRiduzione = New System.Windows.Forms.CheckBox()
        Me.cbxAbitazioneProncipale = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbxCessione = New System.Windows.Forms.CheckBox()
        Me.cbxAcquisto = New System.Windows.Forms.CheckBox()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.rtfANnotazioni = New System.Windows.Forms.RichTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnConferma = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Lotto"
        '
        'txtLotto
        '
        Me.txtLotto.Location = New System.Drawing.Point(15, 31)
        Me.txtLotto.Name = "txtLotto"
        Me.txtLotto.Size = New System.Drawing.Size(100, 20)
        Me.txtLotto.TabIndex = 1
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Location = New System.Drawing.Point(443, 31)
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.Size = New System.Drawing.Size(340, 20)
        Me.txtIndirizzo.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(440, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Indirizzo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(129, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tipo immobile"
        '
        'cmbTipoImmobile
        '
        Me.cmbTipoImmobile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoImmobile.FormattingEnabled = True
        Me.cmbTipoImmobile.Items.AddRange(New Object() {"Terreno agricolo", "Area fabbricabile", "Fabbricato"})
        Me.cmbTipoImmobile.Location = New System.Drawing.Point(132, 31)
        Me.cmbTipoImmobile.Name = "cmbTipoImmobile"
        Me.cmbTipoImmobile.Size = New System.Drawing.Size(298, 21)
        Me.cmbTipoImmobile.TabIndex = 2
        '
        'txtSezione
        '
        Me.txtSezione.Location = New System.Drawing.Point(15, 77)
        Me.txtSezione.Name = "txtSezione"
        Me.txtSezione.Size = New System.Drawing.Size(68, 20)
        Me.txtSezione.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Sezione"
        '
        'txtFoglio
        '
        Me.txtFoglio.Location = New System.Drawing.Point(95, 77)
        Me.txtFoglio.Name = "txtFoglio"
        Me.txtFoglio.Size = New System.Drawing.Size(68, 20)
        Me.txtFoglio.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(92, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Foglio"
        '
        'txtParticella
        '
        Me.txtParticella.Location = New System.Drawing.Point(176, 77)
        Me.txtParticella.Name = "txtParticella"
        Me.txtParticella.Size = New System.Drawing.Size(68, 20)
        Me.txtParticella.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(173, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Particella"
        '
        'txtSubalterno
        '
        Me.txtSubalterno.Location = New System.Drawing.Point(257, 77)
        Me.txtSubalterno.Name = "txtSubalterno"
        Me.txtSubalterno.Size = New System.Drawing.Size(68, 20)
        Me.txtSubalterno.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(254, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Subalterno"
        '
        'txtAnno
        '
        Me.txtAnno.Location = New System.Drawing.Point(604, 77)
        Me.txtAnno.Name = "txtAnno"
        Me.txtAnno.Size = New System.Drawing.Size(68, 20)
        Me.txtAnno.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(601, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Anno"
        '
        'txtProtocollo
        '
        Me.txtProtocollo.Location = New System.Drawing.Point(523, 77)
        Me.txtProtocollo.Name = "txtProtocollo"
        Me.txtProtocollo.Size = New System.Drawing.Size(68, 20)
        Me.txtProtocollo.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(520, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Protocollo"
        '
        'txtClasse
        '
        Me.txtClasse.Location = New System.Drawing.Point(442, 77)
        Me.txtClasse.Name = "txtClasse"
        Me.txtClasse.Size = New System.Drawing.Size(68, 20)
        Me.txtClasse.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(439, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Classe"
        '
        'txtCategoria
        '
        Me.txtCategoria.Location = New System.Drawing.Point(362, 77)
        Me.txtCategoria.Name = "txtCategoria"
        Me.txtCategoria.Size = New System.Drawing.Size(68, 20)
        Me.txtCategoria.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(359, 62)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Categoria"
        '
        'rdbStoricoSI
        '
        Me.rdbStoricoSI.AutoSize = True
        Me.rdbStoricoSI.Location = New System.Drawing.Point(15, 132)
        Me.rdbStoricoSI.Name = "rdbStoricoSI"
        Me.rdbStoricoSI.Size = New System.Drawing.Size(34, 17)
        Me.rdbStoricoSI.TabIndex = 12
        Me.rdbStoricoSI.Text = "Si"
        Me.rdbStoricoSI.UseVisualStyleBackColor = True
        '
        'rdbStoricoNo
        '
        Me.rdbStoricoNo.AutoSize = True
        Me.rdbStoricoNo.Checked = True
        Me.rdbStoricoNo.Location = New System.Drawing.Point(55, 132)
        Me.rdbStoricoNo.Name = "rdbStoricoNo"
        Me.rdbStoricoNo.Size = New System.Drawing.Size(39, 17)
        Me.rdbStoricoNo.TabIndex = 13
        Me.rdbStoricoNo.TabStop = True
        Me.rdbStoricoNo.Text = "No"
        Me.rdbStoricoNo.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Immobile storico"
        '
        'txtValore
        '
        Me.txtValore.Location = New System.Drawing.Point(116, 129)
        Me.txtValore.Name = "txtValore"
        Me.txtValore.Size = New System.Drawing.Size(125, 20)
        Me.txtValore.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(113, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Valore"
        '
        'txtPossesso
        '
        Me.txtPossesso.Location = New System.Drawing.Point(360, 131)
        Me.txtPossesso.Name = "txtPossesso"
        Me.txtPossesso.Size = New System.Drawing.Size(125, 20)
        Me.txtPossesso.TabIndex = 17
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(357, 116)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Possesso (%)"
        '
        'txtMesiPossesso
        '
        Me.txtMesiPossesso.Location = New System.Drawing.Point(506, 133)
        Me.txtMesiPossesso.Name = "txtMesiPossesso"
        Me.txtMesiPossesso.Size = New System.Drawing.Size(73, 20)
        Me.txtMesiPossesso.TabIndex = 18
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(503, 118)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Mesi possesso"
        '
        'txtMesiEsclusione
        '
        Me.txtMesiEsclusione.Location = New System.Drawing.Point(602, 133)
        Me.txtMesiEsclusione.Name = "txtMesiEsclusione"
        Me.txtMesiEsclusione.Size = New System.Drawing.Size(73, 20)
        Me.txtMesiEsclusione.TabIndex = 19
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(599, 118)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 13)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Mesi esclusione"
        '
        'txtMesiDetrazione
        '
        Me.txtMesiDetrazione.Location = New System.Drawing.Point(111, 187)
        Me.txtMesiDetrazione.Name = "txtMesiDetrazione"
        Me.txtMesiDetrazione.Size = New System.Drawing.Size(73, 20)
        Me.txtMesiDetrazione.TabIndex = 21
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(108, 172)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 13)
        Me.Label18.TabIndex = 38
        Me.Label18.Text = "Mesi detrazione"
        '
        'txtMesiRiduzione
        '
        Me.txtMesiRiduzione.Location = New System.Drawing.Point(15, 187)
        Me.txtMesiRiduzione.Name = "txtMesiRiduzione"
        Me.txtMesiRiduzione.Size = New System.Drawing.Size(73, 20)
        Me.txtMesiRiduzione.TabIndex = 20
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 172)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(74, 13)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "Mesi riduzione"
        '
        'txtImportoDetrazione
        '
        Me.txtImportoDetrazione.Location = New System.Drawing.Point(196, 187)
        Me.txtImportoDetrazione.Name = "txtImportoDetrazione"
        Me.txtImportoDetrazione.Size = New System.Drawing.Size(125, 20)
        Me.txtImportoDetrazione.TabIndex = 22
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(195, 172)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(94, 13)
        Me.Label20.TabIndex = 40
        Me.Label20.Text = "Importo detrazione"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(382, 218)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(130, 13)
        Me.Label21.TabIndex = 41
        Me.Label21.Text = "Situazione al 31 Dicembre"
        '
        'lblAnnoDichiarazione
        '
        Me.lblAnnoDichiarazione.AutoSize = True
        Me.lblAnnoDichiarazione.Location = New System.Drawing.Point(509, 217)
        Me.lblAnnoDichiarazione.Name = "lblAnnoDichiarazione"
        Me.lblAnnoDichiarazione.Size = New System.Drawing.Size(31, 13)
        Me.lblAnnoDichiarazione.TabIndex = 42
        Me.lblAnnoDichiarazione.Text = "2009"
        '
        'cbxPosseduto
        '
        Me.cbxPosseduto.AutoSize = True
        Me.cbxPosseduto.Location = New System.Drawing.Point(9, 19)
        Me.cbxPosseduto.Name = "cbxPosseduto"
        Me.cbxPosseduto.Size = New System.Drawing.Size(76, 17)
        Me.cbxPosseduto.TabIndex = 26
        Me.cbxPosseduto.Text = "Posseduto"
        Me.cbxPosseduto.UseVisualStyleBackColor = True
        '
        'cbxEscluso
        '
        Me.cbxEscluso.AutoSize = True
        Me.cbxEscluso.Location = New System.Drawing.Point(91, 19)
        Me.cbxEscluso.Name = "cbxEscluso"
        Me.cbxEscluso.Size = New System.Drawing.Size(107, 17)
        Me.cbxEscluso.TabIndex = 27
        Me.cbxEscluso.Text = "Escluso o esente"
        Me.cbxEscluso.UseVisualStyleBackColor = True
        '
        'cbxRiduzione
        '
        Me.cbxRiduzione.AutoSize = True
        Me.cbxRiduzione.Location = New System.Drawing.Point(202, 19)
        Me.cbxRiduzione.Name = "cbxRiduzione"
        Me.cbxRiduzione.Size = New System.Drawing.Size(73, 17)
        Me.cbxRiduzione.TabIndex = 28
        Me.cbxRiduzione.Text = "Riduzione"
        Me.cbxRiduzione.UseVisualStyleBackColor = True
        '
        'cbxAbitazioneProncipale
        '
        Me.cbxAbitazioneProncipale.AutoSize = True
        Me.cbxAbitazioneProncipale.Location = New System.Drawing.Point(281, 19)
        Me.cbxAbitazioneProncipale.Name = "cbxAbitazioneProncipale"
        Me.cbxAbitazioneProncipale.Size = New System.Drawing.Size(123, 17)
        Me.cbxAbitazioneProncipale.TabIndex = 29
        Me.cbxAbitazioneProncipale.Text = "Abitazione principale"
        Me.cbxAbitazioneProncipale.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbxAbitazioneProncipale)
        Me.GroupBox1.Controls.Add(Me.cbxRiduzione)
        Me.GroupBox1.Controls.Add(Me.cbxEscluso)
        Me.GroupBox1.Controls.Add(Me.cbxPosseduto)
        Me.GroupBox1.Location = New System.Drawing.Point(379, 218)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(407, 45)
        Me.GroupBox1.TabIndex = 47
        Me.GroupBox1.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(21, 218)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(66, 13)
        Me.Label22.TabIndex = 48
        Me.Label22.Text = "Estremi titolo"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbxCessione)
        Me.GroupBox2.Controls.Add(Me.cbxAcquisto)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 218)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(169, 45)
        Me.GroupBox2.TabIndex = 49
        Me.GroupBox2.TabStop = False
        '
        'cbxCessione
        '
        Me.cbxCessione.AutoSize = True
        Me.cbxCessione.Location = New System.Drawing.Point(91, 19)
        Me.cbxCessione.Name = "cbxCessione"
        Me.cbxCessione.Size = New System.Drawing.Size(69, 17)
        Me.cbxCessione.TabIndex = 25
        Me.cbxCessione.Text = "Cessione"
        Me.cbxCessione.UseVisualStyleBackColor = True
        '
        'cbxAcquisto
        '
        Me.cbxAcquisto.AutoSize = True
        Me.cbxAcquisto.Location = New System.Drawing.Point(9, 19)
        Me.cbxAcquisto.Name = "cbxAcquisto"
        Me.cbxAcquisto.Size = New System.Drawing.Size(67, 17)
        Me.cbxAcquisto.TabIndex = 24
        Me.cbxAcquisto.Text = "Acquisto"
        Me.cbxAcquisto.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.Location = New System.Drawing.Point(406, 352)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(138, 30)
        Me.btnAnnulla.TabIndex = 32
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'rtfANnotazioni
        '
        Me.rtfANnotazioni.Location = New System.Drawing.Point(13, 288)
        Me.rtfANnotazioni.Name = "rtfANnotazioni"
        Me.rtfANnotazioni.Size = New System.Drawing.Size(768, 58)
        Me.rtfANnotazioni.TabIndex = 30
        Me.rtfANnotazioni.Text = ""
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(17, 272)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 13)
        Me.Label23.TabIndex = 52
        Me.Label23.Text = "Annotazioni"
        '
        'btnConferma
        '
        Me.btnConferma.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConferma.Location = New System.Drawing.Point(250, 352)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(138, 30)
        Me.btnConferma.TabIndex = 31
        Me.btnConferma.Text = "Conferma"
        Me.btnConferma.UseVisualStyleBackColor = True
        '
        'frmDichiarazioneImmobili
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 387)
        Me.Controls.Add(Me.btnConferma)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.rtfANnotazioni)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblAnnoDichiarazione)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtMesiDetrazione)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtMesiRiduzione)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtImportoDetrazione)
        Me.Controls.Add(Me.txtMesiEsclusione)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtMesiPossesso)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtPossesso)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtValore)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.rdbStoricoNo)
        Me.Controls.Add(Me.rdbStoricoSI)
        Me.Controls.Add(Me.txtAnno)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtProtocollo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtClasse)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtCategoria)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtSubalterno)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtParticella)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtFoglio)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSezione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbTipoImmobile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtIndirizzo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtLotto)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDichiarazioneImmobili"
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Immobili"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLotto As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoImmobile As System.Windows.Forms.ComboBox
    Friend WithEvents txtSezione As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtParticella As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtProtocollo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtClasse As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCategoria As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents rdbStoricoSI As System.Windows.Forms.RadioButton
    Friend WithEvents rdbStoricoNo As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtValore As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPossesso As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtMesiPossesso As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMesiEsclusione As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMesiDetrazione As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMesiRiduzione As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtImportoDetrazione As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblAnnoDichiarazione As System.Windows.Forms.Label
    Friend WithEvents cbxPosseduto As System.Windows.Forms.CheckBox
    Friend WithEvents cbxEscluso As System.Windows.Forms.CheckBox
    Friend WithEvents cbxRiduzione As System.Windows.Forms.CheckBox
    Friend WithEvents cbxAbitazioneProncipale As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxCessione As System.Windows.Forms.CheckBox
    Friend WithEvents cbxAcquisto As System.Windows.Forms.CheckBox
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents rtfANnotazioni As System.Windows.Forms.RichTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents btnConferma As System.Windows.Forms.Button
End Class
