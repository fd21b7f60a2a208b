Namespace Forms.Moduli.Accertamenti
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLettere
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLettere))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFiltroAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFiltroDescrizione = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdModelli = New System.Windows.Forms.DataGridView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnSfogliaCartellaModello = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPathModelloLettere = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.cmbMotivazione = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.btnAnteprimaModello = New System.Windows.Forms.Button()
        Me.btnEsporta = New System.Windows.Forms.Button()
        Me.crud = New GALLAREX.CRUDContainer()
        Me.btnMoltiplicaPerAnno = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbFiltroMotivazione = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdModelli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbFiltroMotivazione)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtFiltroAnnoRiferimento)
        Me.GroupBox1.Controls.Add(Me.btnSvuotaFiltri)
        Me.GroupBox1.Controls.Add(Me.btnCerca)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtFiltroDescrizione)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(916, 80)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "FILTRI DI RICERCA"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 175
        Me.Label6.Text = "Anno riferimento"
        '
        'txtFiltroAnnoRiferimento
        '
        Me.txtFiltroAnnoRiferimento.Location = New System.Drawing.Point(6, 40)
        Me.txtFiltroAnnoRiferimento.MaxLength = 4
        Me.txtFiltroAnnoRiferimento.Name = "txtFiltroAnnoRiferimento"
        Me.txtFiltroAnnoRiferimento.Size = New System.Drawing.Size(80, 20)
        Me.txtFiltroAnnoRiferimento.TabIndex = 174
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltri.Image = CType(resources.GetObject("btnSvuotaFiltri.Image"), System.Drawing.Image)
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(872, 21)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(38, 39)
        Me.btnSvuotaFiltri.TabIndex = 173
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        '
        'btnCerca
        '
        Me.btnCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerca.Image = CType(resources.GetObject("btnCerca.Image"), System.Drawing.Image)
        Me.btnCerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCerca.Location = New System.Drawing.Point(789, 21)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(84, 39)
        Me.btnCerca.TabIndex = 172
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(99, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 171
        Me.Label4.Text = "Descrizione"
        '
        'txtFiltroDescrizione
        '
        Me.txtFiltroDescrizione.Location = New System.Drawing.Point(102, 40)
        Me.txtFiltroDescrizione.Name = "txtFiltroDescrizione"
        Me.txtFiltroDescrizione.Size = New System.Drawing.Size(173, 20)
        Me.txtFiltroDescrizione.TabIndex = 170
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.grdModelli)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(916, 186)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "RISULTATI"
        '
        'grdModelli
        '
        Me.grdModelli.AllowUserToAddRows = False
        Me.grdModelli.AllowUserToDeleteRows = False
        Me.grdModelli.AllowUserToResizeRows = False
        Me.grdModelli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdModelli.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdModelli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdModelli.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdModelli.Location = New System.Drawing.Point(6, 19)
        Me.grdModelli.MultiSelect = False
        Me.grdModelli.Name = "grdModelli"
        Me.grdModelli.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdModelli.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdModelli.RowHeadersVisible = False
        Me.grdModelli.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdModelli.Size = New System.Drawing.Size(904, 161)
        Me.grdModelli.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnSfogliaCartellaModello)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtPathModelloLettere)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtAnnoRiferimento)
        Me.GroupBox3.Controls.Add(Me.cmbMotivazione)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtDescrizione)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 279)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(916, 138)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DETTAGLI"
        '
        'btnSfogliaCartellaModello
        '
        Me.btnSfogliaCartellaModello.Location = New System.Drawing.Point(619, 111)
        Me.btnSfogliaCartellaModello.Name = "btnSfogliaCartellaModello"
        Me.btnSfogliaCartellaModello.Size = New System.Drawing.Size(60, 21)
        Me.btnSfogliaCartellaModello.TabIndex = 176
        Me.btnSfogliaCartellaModello.Text = "Sfoglia..."
        Me.btnSfogliaCartellaModello.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(308, 13)
        Me.Label5.TabIndex = 175
        Me.Label5.Text = "Cartella da cui importare il modello (se non scelto in precedenza)"
        '
        'txtPathModelloLettere
        '
        Me.txtPathModelloLettere.Location = New System.Drawing.Point(41, 112)
        Me.txtPathModelloLettere.Name = "txtPathModelloLettere"
        Me.txtPathModelloLettere.Size = New System.Drawing.Size(577, 20)
        Me.txtPathModelloLettere.TabIndex = 174
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(586, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 173
        Me.Label1.Text = "Anno"
        '
        'txtAnnoRiferimento
        '
        Me.txtAnnoRiferimento.Location = New System.Drawing.Point(589, 73)
        Me.txtAnnoRiferimento.MaxLength = 4
        Me.txtAnnoRiferimento.Name = "txtAnnoRiferimento"
        Me.txtAnnoRiferimento.Size = New System.Drawing.Size(90, 20)
        Me.txtAnnoRiferimento.TabIndex = 172
        '
        'cmbMotivazione
        '
        Me.cmbMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMotivazione.FormattingEnabled = True
        Me.cmbMotivazione.Location = New System.Drawing.Point(41, 72)
        Me.cmbMotivazione.Name = "cmbMotivazione"
        Me.cmbMotivazione.Size = New System.Drawing.Size(524, 21)
        Me.cmbMotivazione.TabIndex = 171
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "Motivazione"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 169
        Me.Label2.Text = "Descrizione"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Location = New System.Drawing.Point(41, 33)
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(638, 20)
        Me.txtDescrizione.TabIndex = 168
        '
        'btnAnteprimaModello
        '
        Me.btnAnteprimaModello.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnteprimaModello.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnteprimaModello.Image = Global.GALLAREX.My.Resources.Resources.modello
        Me.btnAnteprimaModello.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAnteprimaModello.Location = New System.Drawing.Point(837, 428)
        Me.btnAnteprimaModello.Name = "btnAnteprimaModello"
        Me.btnAnteprimaModello.Size = New System.Drawing.Size(91, 53)
        Me.btnAnteprimaModello.TabIndex = 4
        Me.btnAnteprimaModello.Text = "ANTEPRIMA"
        Me.btnAnteprimaModello.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnteprimaModello.UseVisualStyleBackColor = True
        '
        'btnEsporta
        '
        Me.btnEsporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEsporta.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEsporta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsporta.Location = New System.Drawing.Point(12, 448)
        Me.btnEsporta.Name = "btnEsporta"
        Me.btnEsporta.Size = New System.Drawing.Size(91, 33)
        Me.btnEsporta.TabIndex = 5
        Me.btnEsporta.Text = "ESPORTA"
        Me.btnEsporta.UseVisualStyleBackColor = True
        '
        'crud
        '
        Me.crud.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.crud.Location = New System.Drawing.Point(285, 428)
        Me.crud.Name = "crud"
        Me.crud.OldOperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.crud.OperazioneRichiesta = GALLAREX.OperazioneRichiestaForm.Ricerca
        Me.crud.Size = New System.Drawing.Size(371, 53)
        Me.crud.TabIndex = 0
        '
        'btnMoltiplicaPerAnno
        '
        Me.btnMoltiplicaPerAnno.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMoltiplicaPerAnno.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnMoltiplicaPerAnno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoltiplicaPerAnno.Location = New System.Drawing.Point(12, 430)
        Me.btnMoltiplicaPerAnno.Name = "btnMoltiplicaPerAnno"
        Me.btnMoltiplicaPerAnno.Size = New System.Drawing.Size(91, 19)
        Me.btnMoltiplicaPerAnno.TabIndex = 6
        Me.btnMoltiplicaPerAnno.Text = "MOLTIPLICA"
        Me.ToolTip1.SetToolTip(Me.btnMoltiplicaPerAnno, "Permette di creare N copie dello stesso modello per determinati anni di riferimento" & _
                "")
        Me.btnMoltiplicaPerAnno.UseVisualStyleBackColor = True
        '
        'cmbFiltroMotivazione
        '
        Me.cmbFiltroMotivazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroMotivazione.FormattingEnabled = True
        Me.cmbFiltroMotivazione.Location = New System.Drawing.Point(290, 39)
        Me.cmbFiltroMotivazione.Name = "cmbFiltroMotivazione"
        Me.cmbFiltroMotivazione.Size = New System.Drawing.Size(481, 21)
        Me.cmbFiltroMotivazione.TabIndex = 177
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(287, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 176
        Me.Label7.Text = "Motivazione"
        '
        'frmLettere
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(940, 492)
        Me.Controls.Add(Me.btnMoltiplicaPerAnno)
        Me.Controls.Add(Me.btnEsporta)
        Me.Controls.Add(Me.btnAnteprimaModello)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.crud)
        Me.Icon = Global.GALLAREX.My.Resources.Resources.gallarexIcona
        Me.Name = "frmLettere"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modelli lettere"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdModelli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents crud As GALLAREX.CRUDContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdModelli As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents cmbMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents btnSfogliaCartellaModello As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPathModelloLettere As System.Windows.Forms.TextBox
    Friend WithEvents btnAnteprimaModello As System.Windows.Forms.Button
    Friend WithEvents btnEsporta As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents btnMoltiplicaPerAnno As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbFiltroMotivazione As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
End Namespace
