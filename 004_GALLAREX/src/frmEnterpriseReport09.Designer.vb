<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseReport09
    Inherits GallarexForm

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSalvaNome = New System.Windows.Forms.Button
        Me.txtNomeFile = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.dlgSalvaFile = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblMessaggio = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblPercentuale = New System.Windows.Forms.Label
        Me.pbxStatoElaborazione = New System.Windows.Forms.ProgressBar
        Me.btnAvviaElaborazione = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnAnnullaElaborazione = New System.Windows.Forms.Button
        Me.bckElaborazione = New System.ComponentModel.BackgroundWorker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNomeFileElencoAziendeEscludere = New System.Windows.Forms.TextBox
        Me.btnSfogliaElencoAziendeEscludere = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.dlgApriFile = New System.Windows.Forms.OpenFileDialog
        Me.chkFiltroEstrazioneDitteIndividuali = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbFiltroFlusso = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbPVFlussoCatastoFabbricati = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtFiltroCodiceFiscalePiva = New System.Windows.Forms.TextBox
        Me.txtFiltroEscludiDenominazione = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtNomeFileElencoAziendeIncludere = New System.Windows.Forms.TextBox
        Me.btnSfogliaElencoAziendeIncludere = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(12, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(854, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "REPORT 9 - VERIFICA PARTITE IVA OPERANTI SUL TERRITORIO"
        '
        'btnSalvaNome
        '
        Me.btnSalvaNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaNome.Location = New System.Drawing.Point(743, 22)
        Me.btnSalvaNome.Name = "btnSalvaNome"
        Me.btnSalvaNome.Size = New System.Drawing.Size(108, 26)
        Me.btnSalvaNome.TabIndex = 29
        Me.btnSalvaNome.Text = "Salva come..."
        Me.btnSalvaNome.UseVisualStyleBackColor = True
        '
        'txtNomeFile
        '
        Me.txtNomeFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFile.Location = New System.Drawing.Point(104, 23)
        Me.txtNomeFile.Name = "txtNomeFile"
        Me.txtNomeFile.ReadOnly = True
        Me.txtNomeFile.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFile.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 18)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Nome file:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtNomeFile)
        Me.GroupBox2.Controls.Add(Me.btnSalvaNome)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 382)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(862, 61)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(226, 18)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "4 - DESTINAZIONE OUTPUT"
        '
        'dlgSalvaFile
        '
        Me.dlgSalvaFile.Filter = "File CSV|*.csv"
        Me.dlgSalvaFile.Title = "Selezionare il percorso e dare un nome al file CSV"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblMessaggio)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.lblPercentuale)
        Me.GroupBox3.Controls.Add(Me.pbxStatoElaborazione)
        Me.GroupBox3.Controls.Add(Me.btnAvviaElaborazione)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.btnAnnullaElaborazione)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 452)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(862, 95)
        Me.GroupBox3.TabIndex = 32
        Me.GroupBox3.TabStop = False
        '
        'lblMessaggio
        '
        Me.lblMessaggio.AutoSize = True
        Me.lblMessaggio.Location = New System.Drawing.Point(96, 48)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(0, 13)
        Me.lblMessaggio.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(211, 18)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "5 - AVVIO ELABORAZIONE"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(812, 46)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(0, 13)
        Me.lblPercentuale.TabIndex = 30
        '
        'pbxStatoElaborazione
        '
        Me.pbxStatoElaborazione.Location = New System.Drawing.Point(12, 62)
        Me.pbxStatoElaborazione.Name = "pbxStatoElaborazione"
        Me.pbxStatoElaborazione.Size = New System.Drawing.Size(839, 23)
        Me.pbxStatoElaborazione.TabIndex = 26
        '
        'btnAvviaElaborazione
        '
        Me.btnAvviaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvviaElaborazione.Location = New System.Drawing.Point(324, 12)
        Me.btnAvviaElaborazione.Name = "btnAvviaElaborazione"
        Me.btnAvviaElaborazione.Size = New System.Drawing.Size(215, 36)
        Me.btnAvviaElaborazione.TabIndex = 25
        Me.btnAvviaElaborazione.Text = "AVVIA ELABORAZIONE"
        Me.btnAvviaElaborazione.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Avanzamento:"
        '
        'btnAnnullaElaborazione
        '
        Me.btnAnnullaElaborazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaElaborazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaElaborazione.Location = New System.Drawing.Point(324, 12)
        Me.btnAnnullaElaborazione.Name = "btnAnnullaElaborazione"
        Me.btnAnnullaElaborazione.Size = New System.Drawing.Size(215, 36)
        Me.btnAnnullaElaborazione.TabIndex = 29
        Me.btnAnnullaElaborazione.Text = "ANNULLA ELABORAZIONE"
        Me.btnAnnullaElaborazione.UseVisualStyleBackColor = True
        Me.btnAnnullaElaborazione.Visible = False
        '
        'bckElaborazione
        '
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNomeFileElencoAziendeEscludere)
        Me.GroupBox1.Controls.Add(Me.btnSfogliaElencoAziendeEscludere)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 226)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(862, 73)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(749, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Consente di selezionare un file di testo dove su ogni riga è presente il Cod.Fisc" & _
            "ale/P.IVA di aziende da escludere dall'elaborazione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "2 - ESCLUDI ELENCO AZIENDE"
        '
        'txtNomeFileElencoAziendeEscludere
        '
        Me.txtNomeFileElencoAziendeEscludere.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFileElencoAziendeEscludere.Location = New System.Drawing.Point(104, 39)
        Me.txtNomeFileElencoAziendeEscludere.Name = "txtNomeFileElencoAziendeEscludere"
        Me.txtNomeFileElencoAziendeEscludere.ReadOnly = True
        Me.txtNomeFileElencoAziendeEscludere.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFileElencoAziendeEscludere.TabIndex = 28
        '
        'btnSfogliaElencoAziendeEscludere
        '
        Me.btnSfogliaElencoAziendeEscludere.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSfogliaElencoAziendeEscludere.Location = New System.Drawing.Point(743, 38)
        Me.btnSfogliaElencoAziendeEscludere.Name = "btnSfogliaElencoAziendeEscludere"
        Me.btnSfogliaElencoAziendeEscludere.Size = New System.Drawing.Size(108, 26)
        Me.btnSfogliaElencoAziendeEscludere.TabIndex = 29
        Me.btnSfogliaElencoAziendeEscludere.Text = "Sfoglia..."
        Me.btnSfogliaElencoAziendeEscludere.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 18)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Nome file:"
        '
        'dlgApriFile
        '
        Me.dlgApriFile.Title = "Selezionare il file di testo con l'elenco di aziende"
        '
        'chkFiltroEstrazioneDitteIndividuali
        '
        Me.chkFiltroEstrazioneDitteIndividuali.AutoSize = True
        Me.chkFiltroEstrazioneDitteIndividuali.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFiltroEstrazioneDitteIndividuali.Location = New System.Drawing.Point(12, 53)
        Me.chkFiltroEstrazioneDitteIndividuali.Name = "chkFiltroEstrazioneDitteIndividuali"
        Me.chkFiltroEstrazioneDitteIndividuali.Size = New System.Drawing.Size(314, 19)
        Me.chkFiltroEstrazioneDitteIndividuali.TabIndex = 31
        Me.chkFiltroEstrazioneDitteIndividuali.Text = "Estrazione Ditte Individuali (C.F. 16 caratteri)"
        Me.chkFiltroEstrazioneDitteIndividuali.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbFiltroFlusso)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.cmbPVFlussoCatastoFabbricati)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.txtFiltroCodiceFiscalePiva)
        Me.GroupBox4.Controls.Add(Me.txtFiltroEscludiDenominazione)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.chkFiltroEstrazioneDitteIndividuali)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 28)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(862, 192)
        Me.GroupBox4.TabIndex = 34
        Me.GroupBox4.TabStop = False
        '
        'cmbFiltroFlusso
        '
        Me.cmbFiltroFlusso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroFlusso.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFiltroFlusso.FormattingEnabled = True
        Me.cmbFiltroFlusso.Location = New System.Drawing.Point(13, 107)
        Me.cmbFiltroFlusso.Name = "cmbFiltroFlusso"
        Me.cmbFiltroFlusso.Size = New System.Drawing.Size(839, 28)
        Me.cmbFiltroFlusso.TabIndex = 40
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(10, 87)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(137, 17)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "Flusso Partite IVA"
        '
        'cmbPVFlussoCatastoFabbricati
        '
        Me.cmbPVFlussoCatastoFabbricati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPVFlussoCatastoFabbricati.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPVFlussoCatastoFabbricati.FormattingEnabled = True
        Me.cmbPVFlussoCatastoFabbricati.Location = New System.Drawing.Point(13, 158)
        Me.cmbPVFlussoCatastoFabbricati.Name = "cmbPVFlussoCatastoFabbricati"
        Me.cmbPVFlussoCatastoFabbricati.Size = New System.Drawing.Size(839, 28)
        Me.cmbPVFlussoCatastoFabbricati.TabIndex = 38
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 138)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(246, 17)
        Me.Label16.TabIndex = 37
        Me.Label16.Text = "Flusso fabbricati catasto SISTER"
        '
        'txtFiltroCodiceFiscalePiva
        '
        Me.txtFiltroCodiceFiscalePiva.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroCodiceFiscalePiva.Location = New System.Drawing.Point(12, 30)
        Me.txtFiltroCodiceFiscalePiva.MaxLength = 16
        Me.txtFiltroCodiceFiscalePiva.Name = "txtFiltroCodiceFiscalePiva"
        Me.txtFiltroCodiceFiscalePiva.Size = New System.Drawing.Size(222, 24)
        Me.txtFiltroCodiceFiscalePiva.TabIndex = 36
        '
        'txtFiltroEscludiDenominazione
        '
        Me.txtFiltroEscludiDenominazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiltroEscludiDenominazione.Location = New System.Drawing.Point(358, 30)
        Me.txtFiltroEscludiDenominazione.Name = "txtFiltroEscludiDenominazione"
        Me.txtFiltroEscludiDenominazione.Size = New System.Drawing.Size(493, 24)
        Me.txtFiltroEscludiDenominazione.TabIndex = 33
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(354, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(288, 18)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Escludi denominazione che contiene:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(252, 18)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "1 - PARAMETRI D'ESTRAZIONE"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(9, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(148, 18)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Cod.Fiscale/P.IVA:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(692, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 13)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "(Es. liquidazione)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.txtNomeFileElencoAziendeIncludere)
        Me.GroupBox5.Controls.Add(Me.btnSfogliaElencoAziendeIncludere)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 302)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(862, 73)
        Me.GroupBox5.TabIndex = 35
        Me.GroupBox5.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(24, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(787, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "Consente di selezionare un file di testo dove su ogni riga è presente il Cod.Fisc" & _
            "ale/P.IVA di aziende da elaborare, se presenti tra le P.IVA"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(235, 18)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "3 - ELABORA SOLO AZIENDE"
        '
        'txtNomeFileElencoAziendeIncludere
        '
        Me.txtNomeFileElencoAziendeIncludere.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFileElencoAziendeIncludere.Location = New System.Drawing.Point(104, 39)
        Me.txtNomeFileElencoAziendeIncludere.Name = "txtNomeFileElencoAziendeIncludere"
        Me.txtNomeFileElencoAziendeIncludere.ReadOnly = True
        Me.txtNomeFileElencoAziendeIncludere.Size = New System.Drawing.Size(638, 24)
        Me.txtNomeFileElencoAziendeIncludere.TabIndex = 28
        '
        'btnSfogliaElencoAziendeIncludere
        '
        Me.btnSfogliaElencoAziendeIncludere.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSfogliaElencoAziendeIncludere.Location = New System.Drawing.Point(743, 38)
        Me.btnSfogliaElencoAziendeIncludere.Name = "btnSfogliaElencoAziendeIncludere"
        Me.btnSfogliaElencoAziendeIncludere.Size = New System.Drawing.Size(108, 26)
        Me.btnSfogliaElencoAziendeIncludere.TabIndex = 29
        Me.btnSfogliaElencoAziendeIncludere.Text = "Sfoglia..."
        Me.btnSfogliaElencoAziendeIncludere.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(24, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 18)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Nome file:"
        '
        'frmEnterpriseReport09
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 555)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnterpriseReport09"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report 9 - Verifica delle Partite IVA"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSalvaNome As System.Windows.Forms.Button
    Friend WithEvents txtNomeFile As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dlgSalvaFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents btnAnnullaElaborazione As System.Windows.Forms.Button
    Friend WithEvents pbxStatoElaborazione As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAvviaElaborazione As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents bckElaborazione As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNomeFileElencoAziendeEscludere As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaElencoAziendeEscludere As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dlgApriFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkFiltroEstrazioneDitteIndividuali As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroEscludiDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscalePiva As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNomeFileElencoAziendeIncludere As System.Windows.Forms.TextBox
    Friend WithEvents btnSfogliaElencoAziendeIncludere As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbPVFlussoCatastoFabbricati As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroFlusso As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
