<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelezionaDatiIncrocio
    Inherits LeggiCatastoForm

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
    'Non modificarla mai nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbFlussoFabbricati = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAnnoUtenzeElettriche = New System.Windows.Forms.TextBox()
        Me.txtAnnoUtenzeGas = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAnnoAnagrafeResidenti = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAnnoVersamentiICI = New System.Windows.Forms.TextBox()
        Me.lblAnnoVersamentiICI = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkGestICI = New System.Windows.Forms.CheckBox()
        Me.chkIncrocioDOCFA = New System.Windows.Forms.CheckBox()
        Me.chkIncrocioPlanimetrie = New System.Windows.Forms.CheckBox()
        Me.chkIncrocioAltre = New System.Windows.Forms.CheckBox()
        Me.lblAnnoVersamentiTasi = New System.Windows.Forms.Label()
        Me.txtAnnoVersamentiTasi = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(431, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Selezionare i flussi o gli anni di riferimento per le banche dati da incrociare"
        '
        'cmbFlussoFabbricati
        '
        Me.cmbFlussoFabbricati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFlussoFabbricati.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFlussoFabbricati.FormattingEnabled = True
        Me.cmbFlussoFabbricati.Location = New System.Drawing.Point(33, 54)
        Me.cmbFlussoFabbricati.Name = "cmbFlussoFabbricati"
        Me.cmbFlussoFabbricati.Size = New System.Drawing.Size(478, 24)
        Me.cmbFlussoFabbricati.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(86, 363)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(161, 27)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.ForeColor = System.Drawing.Color.Red
        Me.btnAnnulla.Location = New System.Drawing.Point(282, 363)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(161, 27)
        Me.btnAnnulla.TabIndex = 3
        Me.btnAnnulla.Text = "ANNULLA"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Flusso catasto fabbricati (obbligatorio)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Utenze elettriche"
        '
        'txtAnnoUtenzeElettriche
        '
        Me.txtAnnoUtenzeElettriche.Location = New System.Drawing.Point(33, 110)
        Me.txtAnnoUtenzeElettriche.MaxLength = 4
        Me.txtAnnoUtenzeElettriche.Name = "txtAnnoUtenzeElettriche"
        Me.txtAnnoUtenzeElettriche.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnoUtenzeElettriche.TabIndex = 6
        '
        'txtAnnoUtenzeGas
        '
        Me.txtAnnoUtenzeGas.Location = New System.Drawing.Point(224, 110)
        Me.txtAnnoUtenzeGas.MaxLength = 4
        Me.txtAnnoUtenzeGas.Name = "txtAnnoUtenzeGas"
        Me.txtAnnoUtenzeGas.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnoUtenzeGas.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(221, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Utenze gas"
        '
        'txtAnnoAnagrafeResidenti
        '
        Me.txtAnnoAnagrafeResidenti.Location = New System.Drawing.Point(411, 110)
        Me.txtAnnoAnagrafeResidenti.MaxLength = 4
        Me.txtAnnoAnagrafeResidenti.Name = "txtAnnoAnagrafeResidenti"
        Me.txtAnnoAnagrafeResidenti.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnoAnagrafeResidenti.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(408, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Anagrafe residenti"
        '
        'txtAnnoVersamentiICI
        '
        Me.txtAnnoVersamentiICI.Location = New System.Drawing.Point(33, 167)
        Me.txtAnnoVersamentiICI.MaxLength = 4
        Me.txtAnnoVersamentiICI.Name = "txtAnnoVersamentiICI"
        Me.txtAnnoVersamentiICI.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnoVersamentiICI.TabIndex = 11
        '
        'lblAnnoVersamentiICI
        '
        Me.lblAnnoVersamentiICI.AutoSize = True
        Me.lblAnnoVersamentiICI.Location = New System.Drawing.Point(30, 154)
        Me.lblAnnoVersamentiICI.Name = "lblAnnoVersamentiICI"
        Me.lblAnnoVersamentiICI.Size = New System.Drawing.Size(75, 13)
        Me.lblAnnoVersamentiICI.TabIndex = 11
        Me.lblAnnoVersamentiICI.Text = "Versamenti ICI"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(15, 218)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(502, 30)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Consente di evitare elaborazioni inutili poichè magari è cambiata solo una banca d" & _
    "ati e non si necessita di sincronizzare tutto"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 203)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(177, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Esegui solo passaggi specifici"
        '
        'chkGestICI
        '
        Me.chkGestICI.AutoSize = True
        Me.chkGestICI.Location = New System.Drawing.Point(33, 249)
        Me.chkGestICI.Name = "chkGestICI"
        Me.chkGestICI.Size = New System.Drawing.Size(144, 17)
        Me.chkGestICI.TabIndex = 19
        Me.chkGestICI.Tag = ""
        Me.chkGestICI.Text = "Incrocia Catasto-Gest.ICI"
        Me.chkGestICI.UseVisualStyleBackColor = True
        '
        'chkIncrocioDOCFA
        '
        Me.chkIncrocioDOCFA.AutoSize = True
        Me.chkIncrocioDOCFA.Location = New System.Drawing.Point(33, 272)
        Me.chkIncrocioDOCFA.Name = "chkIncrocioDOCFA"
        Me.chkIncrocioDOCFA.Size = New System.Drawing.Size(129, 17)
        Me.chkIncrocioDOCFA.TabIndex = 21
        Me.chkIncrocioDOCFA.Text = "Incrocio con i DOCFA"
        Me.chkIncrocioDOCFA.UseVisualStyleBackColor = True
        '
        'chkIncrocioPlanimetrie
        '
        Me.chkIncrocioPlanimetrie.AutoSize = True
        Me.chkIncrocioPlanimetrie.Location = New System.Drawing.Point(33, 295)
        Me.chkIncrocioPlanimetrie.Name = "chkIncrocioPlanimetrie"
        Me.chkIncrocioPlanimetrie.Size = New System.Drawing.Size(190, 17)
        Me.chkIncrocioPlanimetrie.TabIndex = 22
        Me.chkIncrocioPlanimetrie.Text = "Incrocio con le vecchie planimetrie"
        Me.chkIncrocioPlanimetrie.UseVisualStyleBackColor = True
        '
        'chkIncrocioAltre
        '
        Me.chkIncrocioAltre.AutoSize = True
        Me.chkIncrocioAltre.Location = New System.Drawing.Point(33, 319)
        Me.chkIncrocioAltre.Name = "chkIncrocioAltre"
        Me.chkIncrocioAltre.Size = New System.Drawing.Size(395, 17)
        Me.chkIncrocioAltre.TabIndex = 23
        Me.chkIncrocioAltre.Text = "Incrocio con le altre banche dati (Anagrafe Residenti, Utenze, Locazioni, ecc.)"
        Me.chkIncrocioAltre.UseVisualStyleBackColor = True
        '
        'lblAnnoVersamentiTasi
        '
        Me.lblAnnoVersamentiTasi.AutoSize = True
        Me.lblAnnoVersamentiTasi.Location = New System.Drawing.Point(221, 154)
        Me.lblAnnoVersamentiTasi.Name = "lblAnnoVersamentiTasi"
        Me.lblAnnoVersamentiTasi.Size = New System.Drawing.Size(86, 13)
        Me.lblAnnoVersamentiTasi.TabIndex = 24
        Me.lblAnnoVersamentiTasi.Text = "Versamenti TASI"
        '
        'txtAnnoVersamentiTasi
        '
        Me.txtAnnoVersamentiTasi.Location = New System.Drawing.Point(224, 167)
        Me.txtAnnoVersamentiTasi.MaxLength = 4
        Me.txtAnnoVersamentiTasi.Name = "txtAnnoVersamentiTasi"
        Me.txtAnnoVersamentiTasi.Size = New System.Drawing.Size(100, 20)
        Me.txtAnnoVersamentiTasi.TabIndex = 25
        '
        'frmSelezionaDatiIncrocio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 403)
        Me.Controls.Add(Me.txtAnnoVersamentiTasi)
        Me.Controls.Add(Me.lblAnnoVersamentiTasi)
        Me.Controls.Add(Me.chkIncrocioAltre)
        Me.Controls.Add(Me.chkIncrocioPlanimetrie)
        Me.Controls.Add(Me.chkIncrocioDOCFA)
        Me.Controls.Add(Me.chkGestICI)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtAnnoVersamentiICI)
        Me.Controls.Add(Me.lblAnnoVersamentiICI)
        Me.Controls.Add(Me.txtAnnoAnagrafeResidenti)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtAnnoUtenzeGas)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAnnoUtenzeElettriche)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cmbFlussoFabbricati)
        Me.Controls.Add(Me.Label1)
        Me.Icon = My.Resources.Resources.legCatasto
        Me.MaximizeBox = False
        Me.Name = "frmSelezionaDatiIncrocio"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleziona i dati da incrociare"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFlussoFabbricati As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoUtenzeElettriche As System.Windows.Forms.TextBox
    Friend WithEvents txtAnnoUtenzeGas As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoAnagrafeResidenti As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoVersamentiICI As System.Windows.Forms.TextBox
    Friend WithEvents lblAnnoVersamentiICI As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkGestICI As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncrocioDOCFA As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncrocioPlanimetrie As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncrocioAltre As System.Windows.Forms.CheckBox
    Friend WithEvents lblAnnoVersamentiTasi As System.Windows.Forms.Label
    Friend WithEvents txtAnnoVersamentiTasi As System.Windows.Forms.TextBox
End Class
