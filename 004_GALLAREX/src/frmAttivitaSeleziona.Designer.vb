<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttivitaSeleziona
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAttivitaSeleziona))
        Me.grdAttivita = New System.Windows.Forms.DataGridView()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbxDaFare = New System.Windows.Forms.CheckBox()
        Me.cmbFiltroAttivitaStato = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtFiltroAnno = New System.Windows.Forms.MaskedTextBox()
        Me.cbxScadute = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFiltroProtocolloTributi = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFiltroProtocolloGenerale = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.txtFiltroDataScadenza = New GALLAREX.cntMaskedDateTimePicker()
        Me.btnSeleziona = New System.Windows.Forms.Button()
        CType(Me.grdAttivita, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdAttivita
        '
        Me.grdAttivita.AllowUserToAddRows = False
        Me.grdAttivita.AllowUserToDeleteRows = False
        Me.grdAttivita.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAttivita.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAttivita.Location = New System.Drawing.Point(6, 69)
        Me.grdAttivita.MultiSelect = False
        Me.grdAttivita.Name = "grdAttivita"
        Me.grdAttivita.ReadOnly = True
        Me.grdAttivita.RowHeadersVisible = False
        Me.grdAttivita.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAttivita.Size = New System.Drawing.Size(713, 341)
        Me.grdAttivita.TabIndex = 5
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(644, 415)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 44
        Me.btnChiudi.TabStop = False
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cbxDaFare)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroAttivitaStato)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAnno)
        Me.GroupBox1.Controls.Add(Me.cbxScadute)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtFiltroProtocolloTributi)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtFiltroProtocolloGenerale)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.btnCerca)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDataScadenza)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(713, 60)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtri ricerca"
        '
        'cbxDaFare
        '
        Me.cbxDaFare.AutoSize = True
        Me.cbxDaFare.Checked = True
        Me.cbxDaFare.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxDaFare.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxDaFare.Location = New System.Drawing.Point(563, 9)
        Me.cbxDaFare.Name = "cbxDaFare"
        Me.cbxDaFare.Size = New System.Drawing.Size(64, 18)
        Me.cbxDaFare.TabIndex = 91
        Me.cbxDaFare.Text = "Da fare"
        Me.cbxDaFare.UseVisualStyleBackColor = True
        '
        'cmbFiltroAttivitaStato
        '
        Me.cmbFiltroAttivitaStato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroAttivitaStato.FormattingEnabled = True
        Me.cmbFiltroAttivitaStato.Location = New System.Drawing.Point(330, 26)
        Me.cmbFiltroAttivitaStato.Name = "cmbFiltroAttivitaStato"
        Me.cmbFiltroAttivitaStato.Size = New System.Drawing.Size(121, 21)
        Me.cmbFiltroAttivitaStato.TabIndex = 79
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(327, 13)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(100, 13)
        Me.Label40.TabIndex = 78
        Me.Label40.Text = "Stato Avanzamento"
        '
        'txtFiltroAnno
        '
        Me.txtFiltroAnno.Location = New System.Drawing.Point(232, 27)
        Me.txtFiltroAnno.Mask = "0000"
        Me.txtFiltroAnno.Name = "txtFiltroAnno"
        Me.txtFiltroAnno.Size = New System.Drawing.Size(50, 20)
        Me.txtFiltroAnno.TabIndex = 75
        '
        'cbxScadute
        '
        Me.cbxScadute.AutoSize = True
        Me.cbxScadute.Location = New System.Drawing.Point(459, 37)
        Me.cbxScadute.Name = "cbxScadute"
        Me.cbxScadute.Size = New System.Drawing.Size(99, 17)
        Me.cbxScadute.TabIndex = 77
        Me.cbxScadute.Text = "Attività scadute"
        Me.cbxScadute.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(229, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(94, 13)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Anno di riferimento"
        '
        'txtFiltroProtocolloTributi
        '
        Me.txtFiltroProtocolloTributi.Location = New System.Drawing.Point(113, 27)
        Me.txtFiltroProtocolloTributi.Name = "txtFiltroProtocolloTributi"
        Me.txtFiltroProtocolloTributi.Size = New System.Drawing.Size(100, 20)
        Me.txtFiltroProtocolloTributi.TabIndex = 74
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(109, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(119, 13)
        Me.Label15.TabIndex = 73
        Me.Label15.Text = "Protocollo Ufficio Tributi"
        '
        'txtFiltroProtocolloGenerale
        '
        Me.txtFiltroProtocolloGenerale.Location = New System.Drawing.Point(7, 27)
        Me.txtFiltroProtocolloGenerale.Name = "txtFiltroProtocolloGenerale"
        Me.txtFiltroProtocolloGenerale.Size = New System.Drawing.Size(100, 20)
        Me.txtFiltroProtocolloGenerale.TabIndex = 72
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(4, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(100, 13)
        Me.Label39.TabIndex = 71
        Me.Label39.Text = "Protocollo Generale"
        '
        'btnCerca
        '
        Me.btnCerca.Location = New System.Drawing.Point(560, 26)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(75, 31)
        Me.btnCerca.TabIndex = 0
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'txtFiltroDataScadenza
        '
        Me.txtFiltroDataScadenza.Location = New System.Drawing.Point(451, 7)
        Me.txtFiltroDataScadenza.Name = "txtFiltroDataScadenza"
        Me.txtFiltroDataScadenza.Size = New System.Drawing.Size(109, 28)
        Me.txtFiltroDataScadenza.TabIndex = 90
        '
        'btnSeleziona
        '
        Me.btnSeleziona.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSeleziona.Location = New System.Drawing.Point(307, 416)
        Me.btnSeleziona.Name = "btnSeleziona"
        Me.btnSeleziona.Size = New System.Drawing.Size(110, 28)
        Me.btnSeleziona.TabIndex = 46
        Me.btnSeleziona.Text = "SELEZIONA"
        Me.btnSeleziona.UseVisualStyleBackColor = True
        '
        'frmAttivitaSeleziona
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 449)
        Me.Controls.Add(Me.btnSeleziona)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.grdAttivita)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MinimizeBox = False
        Me.Name = "frmAttivitaSeleziona"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleziona attività"
        CType(Me.grdAttivita, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdAttivita As System.Windows.Forms.DataGridView
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents btnSeleziona As System.Windows.Forms.Button
    Friend WithEvents txtFiltroAnno As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroProtocolloTributi As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroProtocolloGenerale As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cbxScadute As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFiltroAttivitaStato As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cbxDaFare As System.Windows.Forms.CheckBox
    Friend WithEvents txtFiltroDataScadenza As GALLAREX.cntMaskedDateTimePicker
End Class
