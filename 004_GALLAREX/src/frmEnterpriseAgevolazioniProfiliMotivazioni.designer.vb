<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseAgevolazioniProfiliMotivazioni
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
        Me.gbxCercaAttivita = New System.Windows.Forms.GroupBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.txtCercaDescrizione = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdProfili = New System.Windows.Forms.DataGridView()
        Me.grdMotivazioniProfilo = New System.Windows.Forms.DataGridView()
        Me.Selezionato = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.gbxCercaAttivita.SuspendLayout()
        CType(Me.grdProfili, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMotivazioniProfilo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxCercaAttivita
        '
        Me.gbxCercaAttivita.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCercaAttivita.Controls.Add(Me.btnCerca)
        Me.gbxCercaAttivita.Controls.Add(Me.txtCercaDescrizione)
        Me.gbxCercaAttivita.Controls.Add(Me.Label1)
        Me.gbxCercaAttivita.Controls.Add(Me.grdProfili)
        Me.gbxCercaAttivita.Location = New System.Drawing.Point(7, 3)
        Me.gbxCercaAttivita.Name = "gbxCercaAttivita"
        Me.gbxCercaAttivita.Size = New System.Drawing.Size(605, 244)
        Me.gbxCercaAttivita.TabIndex = 45
        Me.gbxCercaAttivita.TabStop = False
        Me.gbxCercaAttivita.Text = "Elenco profili"
        '
        'btnCerca
        '
        Me.btnCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerca.Location = New System.Drawing.Point(481, 20)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(75, 23)
        Me.btnCerca.TabIndex = 3
        Me.btnCerca.Text = "Cerca"
        Me.btnCerca.UseVisualStyleBackColor = True
        '
        'txtCercaDescrizione
        '
        Me.txtCercaDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCercaDescrizione.Location = New System.Drawing.Point(88, 22)
        Me.txtCercaDescrizione.Name = "txtCercaDescrizione"
        Me.txtCercaDescrizione.Size = New System.Drawing.Size(381, 20)
        Me.txtCercaDescrizione.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Descrizione"
        '
        'grdProfili
        '
        Me.grdProfili.AllowUserToAddRows = False
        Me.grdProfili.AllowUserToDeleteRows = False
        Me.grdProfili.AllowUserToResizeRows = False
        Me.grdProfili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdProfili.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdProfili.Location = New System.Drawing.Point(14, 52)
        Me.grdProfili.MultiSelect = False
        Me.grdProfili.Name = "grdProfili"
        Me.grdProfili.ReadOnly = True
        Me.grdProfili.RowHeadersVisible = False
        Me.grdProfili.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdProfili.Size = New System.Drawing.Size(576, 174)
        Me.grdProfili.TabIndex = 0
        '
        'grdMotivazioniProfilo
        '
        Me.grdMotivazioniProfilo.AllowUserToAddRows = False
        Me.grdMotivazioniProfilo.AllowUserToDeleteRows = False
        Me.grdMotivazioniProfilo.AllowUserToResizeRows = False
        Me.grdMotivazioniProfilo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMotivazioniProfilo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMotivazioniProfilo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Selezionato})
        Me.grdMotivazioniProfilo.Location = New System.Drawing.Point(9, 274)
        Me.grdMotivazioniProfilo.MultiSelect = False
        Me.grdMotivazioniProfilo.Name = "grdMotivazioniProfilo"
        Me.grdMotivazioniProfilo.RowHeadersVisible = False
        Me.grdMotivazioniProfilo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMotivazioniProfilo.Size = New System.Drawing.Size(600, 159)
        Me.grdMotivazioniProfilo.TabIndex = 46
        '
        'Selezionato
        '
        Me.Selezionato.DataPropertyName = "Selezionato"
        Me.Selezionato.FalseValue = "N"
        Me.Selezionato.HeaderText = "Selezionato"
        Me.Selezionato.Name = "Selezionato"
        Me.Selezionato.TrueValue = "S"
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(534, 443)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 47
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 250)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(222, 15)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "ELENCO MOTIVAZIONI ABILITATE"
        '
        'frmEnterpriseAgevolazioniProfiliMotivazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 486)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.grdMotivazioniProfilo)
        Me.Controls.Add(Me.gbxCercaAttivita)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseAgevolazioniProfiliMotivazioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Associazione Profili/Motivazioni"
        Me.gbxCercaAttivita.ResumeLayout(False)
        Me.gbxCercaAttivita.PerformLayout()
        CType(Me.grdProfili, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMotivazioniProfilo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxCercaAttivita As System.Windows.Forms.GroupBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents txtCercaDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdProfili As System.Windows.Forms.DataGridView
    Friend WithEvents grdMotivazioniProfilo As System.Windows.Forms.DataGridView
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Selezionato As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
