<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatisticheRiepilogoAttivitaAnnuali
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatisticheRiepilogoAttivitaAnnuali))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAnno = New System.Windows.Forms.ComboBox()
        Me.cmbMeseInizio = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbMeseFine = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbFiltroUtente = New System.Windows.Forms.ComboBox()
        Me.cbxSoloLavorate = New System.Windows.Forms.CheckBox()
        Me.rdbCSV = New System.Windows.Forms.RadioButton()
        Me.rdbCrystalReport = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.lblCaricamento = New System.Windows.Forms.Label()
        Me.cmbFiltroSettore = New System.Windows.Forms.ComboBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(267, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Anno"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Mese inizio"
        '
        'cmbAnno
        '
        Me.cmbAnno.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbAnno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnno.FormattingEnabled = True
        Me.cmbAnno.Location = New System.Drawing.Point(269, 41)
        Me.cmbAnno.Name = "cmbAnno"
        Me.cmbAnno.Size = New System.Drawing.Size(57, 21)
        Me.cmbAnno.TabIndex = 20
        '
        'cmbMeseInizio
        '
        Me.cmbMeseInizio.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbMeseInizio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeseInizio.FormattingEnabled = True
        Me.cmbMeseInizio.Items.AddRange(New Object() {"Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"})
        Me.cmbMeseInizio.Location = New System.Drawing.Point(15, 41)
        Me.cmbMeseInizio.Name = "cmbMeseInizio"
        Me.cmbMeseInizio.Size = New System.Drawing.Size(121, 21)
        Me.cmbMeseInizio.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(139, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Mese fine"
        '
        'cmbMeseFine
        '
        Me.cmbMeseFine.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbMeseFine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeseFine.FormattingEnabled = True
        Me.cmbMeseFine.Items.AddRange(New Object() {"Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"})
        Me.cmbMeseFine.Location = New System.Drawing.Point(142, 41)
        Me.cmbMeseFine.Name = "cmbMeseFine"
        Me.cmbMeseFine.Size = New System.Drawing.Size(121, 21)
        Me.cmbMeseFine.TabIndex = 23
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(346, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Scelta singolo utente"
        '
        'cmbFiltroUtente
        '
        Me.cmbFiltroUtente.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbFiltroUtente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroUtente.FormattingEnabled = True
        Me.cmbFiltroUtente.Location = New System.Drawing.Point(349, 41)
        Me.cmbFiltroUtente.Name = "cmbFiltroUtente"
        Me.cmbFiltroUtente.Size = New System.Drawing.Size(221, 21)
        Me.cmbFiltroUtente.TabIndex = 25
        '
        'cbxSoloLavorate
        '
        Me.cbxSoloLavorate.AutoSize = True
        Me.cbxSoloLavorate.Checked = True
        Me.cbxSoloLavorate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxSoloLavorate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxSoloLavorate.Location = New System.Drawing.Point(15, 103)
        Me.cbxSoloLavorate.Name = "cbxSoloLavorate"
        Me.cbxSoloLavorate.Size = New System.Drawing.Size(260, 22)
        Me.cbxSoloLavorate.TabIndex = 27
        Me.cbxSoloLavorate.Text = "Visualizza solo attività lavorate"
        Me.cbxSoloLavorate.UseVisualStyleBackColor = True
        '
        'rdbCSV
        '
        Me.rdbCSV.AutoSize = True
        Me.rdbCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbCSV.Location = New System.Drawing.Point(15, 203)
        Me.rdbCSV.Name = "rdbCSV"
        Me.rdbCSV.Size = New System.Drawing.Size(59, 22)
        Me.rdbCSV.TabIndex = 28
        Me.rdbCSV.Text = "CSV"
        Me.rdbCSV.UseVisualStyleBackColor = True
        '
        'rdbCrystalReport
        '
        Me.rdbCrystalReport.AutoSize = True
        Me.rdbCrystalReport.Checked = True
        Me.rdbCrystalReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbCrystalReport.Location = New System.Drawing.Point(114, 203)
        Me.rdbCrystalReport.Name = "rdbCrystalReport"
        Me.rdbCrystalReport.Size = New System.Drawing.Size(135, 22)
        Me.rdbCrystalReport.TabIndex = 29
        Me.rdbCrystalReport.TabStop = True
        Me.rdbCrystalReport.Text = "Crystal Report"
        Me.rdbCrystalReport.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(12, 182)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(139, 18)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Produci report in:"
        '
        'btnSalva
        '
        Me.btnSalva.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSalva.Location = New System.Drawing.Point(321, 253)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(159, 39)
        Me.btnSalva.TabIndex = 32
        Me.btnSalva.Text = "VISUALIZZA"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'lblCaricamento
        '
        Me.lblCaricamento.AutoSize = True
        Me.lblCaricamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaricamento.ForeColor = System.Drawing.Color.Red
        Me.lblCaricamento.Location = New System.Drawing.Point(332, 201)
        Me.lblCaricamento.Name = "lblCaricamento"
        Me.lblCaricamento.Size = New System.Drawing.Size(226, 24)
        Me.lblCaricamento.TabIndex = 33
        Me.lblCaricamento.Text = "Caricamento in corso..."
        Me.lblCaricamento.Visible = False
        '
        'cmbFiltroSettore
        '
        Me.cmbFiltroSettore.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbFiltroSettore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroSettore.FormattingEnabled = True
        Me.cmbFiltroSettore.Location = New System.Drawing.Point(576, 41)
        Me.cmbFiltroSettore.Name = "cmbFiltroSettore"
        Me.cmbFiltroSettore.Size = New System.Drawing.Size(213, 21)
        Me.cmbFiltroSettore.TabIndex = 99
        '
        'Label110
        '
        Me.Label110.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label110.Location = New System.Drawing.Point(574, 28)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(48, 13)
        Me.Label110.TabIndex = 98
        Me.Label110.Text = "Settore"
        '
        'frmStatisticheRiepilogoAttivitaAnnuali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 304)
        Me.Controls.Add(Me.cmbFiltroSettore)
        Me.Controls.Add(Me.Label110)
        Me.Controls.Add(Me.lblCaricamento)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.rdbCrystalReport)
        Me.Controls.Add(Me.rdbCSV)
        Me.Controls.Add(Me.cbxSoloLavorate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbFiltroUtente)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbMeseFine)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbAnno)
        Me.Controls.Add(Me.cmbMeseInizio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmStatisticheRiepilogoAttivitaAnnuali"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo attività annuali"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAnno As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMeseInizio As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbMeseFine As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroUtente As System.Windows.Forms.ComboBox
    Friend WithEvents cbxSoloLavorate As System.Windows.Forms.CheckBox
    Friend WithEvents rdbCSV As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCrystalReport As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents lblCaricamento As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroSettore As System.Windows.Forms.ComboBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
End Class
