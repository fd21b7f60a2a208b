<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseAgevolazioniMotivazioni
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
        Me.tabTributiAtti = New System.Windows.Forms.TabControl
        Me.tabpMotivazioni = New System.Windows.Forms.TabPage
        Me.btnEliminaMotivazioni = New System.Windows.Forms.Button
        Me.btnAnnullaMotivazioni = New System.Windows.Forms.Button
        Me.btnSalvaMotivazioni = New System.Windows.Forms.Button
        Me.btnModificaMotivazioni = New System.Windows.Forms.Button
        Me.btnNuovoMotivazioni = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtNomeMotivazione = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.gbxCercaTributo = New System.Windows.Forms.GroupBox
        Me.btnCercaMotivazione = New System.Windows.Forms.Button
        Me.txtCercaNomeMotivazione = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvMotivazione = New System.Windows.Forms.DataGridView
        Me.tabpImportiAnnui = New System.Windows.Forms.TabPage
        Me.lblImportiAnnuiNomeMotivazione = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnEliminaImportoAnnuo = New System.Windows.Forms.Button
        Me.btnAnnullaImportoAnnuo = New System.Windows.Forms.Button
        Me.btnSalvaImportoAnnuo = New System.Windows.Forms.Button
        Me.btnModificaImportoAnnuo = New System.Windows.Forms.Button
        Me.btnNuovoImportoAnnuo = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtContributo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtImportoMinimo = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAnno = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtImporto = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.gbxCercaAtto = New System.Windows.Forms.GroupBox
        Me.txtCercaAnno = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnCercaImportoAnnuo = New System.Windows.Forms.Button
        Me.dgvMotivazioneIA = New System.Windows.Forms.DataGridView
        Me.tabpRequisitiControllare = New System.Windows.Forms.TabPage
        Me.btnMotivReqAnnModifica = New System.Windows.Forms.Button
        Me.btnMotivReqAnnElimina = New System.Windows.Forms.Button
        Me.btnMotivReqAnnAnnulla = New System.Windows.Forms.Button
        Me.btnMotivReqAnnSalva = New System.Windows.Forms.Button
        Me.btnMotivReqAnnNuovo = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdMotivazioneRADettaglio = New System.Windows.Forms.DataGridView
        Me.IDRequisitoAbilitato = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NomeRequisito = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AbilitatoCalcoloEsitoDomandaAutomatico = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Parametri = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ordinamento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Selezionato = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.txtMotivazioneRAAnno = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtMotivazioneRAFiltroAnno = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnMotivazioneRACerca = New System.Windows.Forms.Button
        Me.grdMotivazioneRA = New System.Windows.Forms.DataGridView
        Me.lblRequisitiAnnuiNomeMotivazione = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.txtContributoPercentuale = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tabTributiAtti.SuspendLayout()
        Me.tabpMotivazioni.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbxCercaTributo.SuspendLayout()
        CType(Me.dgvMotivazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpImportiAnnui.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gbxCercaAtto.SuspendLayout()
        CType(Me.dgvMotivazioneIA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabpRequisitiControllare.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdMotivazioneRADettaglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdMotivazioneRA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'tabTributiAtti
        Me.tabTributiAtti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabTributiAtti.Controls.Add(Me.tabpMotivazioni)
        Me.tabTributiAtti.Controls.Add(Me.tabpImportiAnnui)
        Me.tabTributiAtti.Controls.Add(Me.tabpRequisitiControllare)
        Me.tabTributiAtti.Location = New System.Drawing.Point(4, 2)
        Me.tabTributiAtti.Name = "tabTributiAtti"
        Me.tabTributiAtti.SelectedIndex = 0
        Me.tabTributiAtti.Size = New System.Drawing.Size(775, 622)
        Me.tabTributiAtti.TabIndex = 0
        'tabpMotivazioni
        Me.tabpMotivazioni.Controls.Add(Me.btnEliminaMotivazioni)
        Me.tabpMotivazioni.Controls.Add(Me.btnAnnullaMotivazioni)
        Me.tabpMotivazioni.Controls.Add(Me.btnSalvaMotivazioni)
        Me.tabpMotivazioni.Controls.Add(Me.btnModificaMotivazioni)
        Me.tabpMotivazioni.Controls.Add(Me.btnNuovoMotivazioni)
        Me.tabpMotivazioni.Controls.Add(Me.GroupBox2)
        Me.tabpMotivazioni.Controls.Add(Me.gbxCercaTributo)
        Me.tabpMotivazioni.Location = New System.Drawing.Point(4, 22)
        Me.tabpMotivazioni.Name = "tabpMotivazioni"
        Me.tabpMotivazioni.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpMotivazioni.Size = New System.Drawing.Size(767, 596)
        Me.tabpMotivazioni.TabIndex = 0
        Me.tabpMotivazioni.Text = "Motivazioni                        "
        Me.tabpMotivazioni.UseVisualStyleBackColor = True
        'btnEliminaMotivazioni
        Me.btnEliminaMotivazioni.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEliminaMotivazioni.Location = New System.Drawing.Point(514, 548)
        Me.btnEliminaMotivazioni.Name = "btnEliminaMotivazioni"
        Me.btnEliminaMotivazioni.Size = New System.Drawing.Size(75, 38)
        Me.btnEliminaMotivazioni.TabIndex = 48
        Me.btnEliminaMotivazioni.Text = "ELIMINA"
        Me.btnEliminaMotivazioni.UseVisualStyleBackColor = True
        'btnAnnullaMotivazioni
        Me.btnAnnullaMotivazioni.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAnnullaMotivazioni.Enabled = False
        Me.btnAnnullaMotivazioni.Location = New System.Drawing.Point(430, 548)
        Me.btnAnnullaMotivazioni.Name = "btnAnnullaMotivazioni"
        Me.btnAnnullaMotivazioni.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnullaMotivazioni.TabIndex = 47
        Me.btnAnnullaMotivazioni.Text = "ANNULLA"
        Me.btnAnnullaMotivazioni.UseVisualStyleBackColor = True
        'btnSalvaMotivazioni
        Me.btnSalvaMotivazioni.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSalvaMotivazioni.Enabled = False
        Me.btnSalvaMotivazioni.Location = New System.Drawing.Point(346, 548)
        Me.btnSalvaMotivazioni.Name = "btnSalvaMotivazioni"
        Me.btnSalvaMotivazioni.Size = New System.Drawing.Size(75, 38)
        Me.btnSalvaMotivazioni.TabIndex = 46
        Me.btnSalvaMotivazioni.Text = "SALVA"
        Me.btnSalvaMotivazioni.UseVisualStyleBackColor = True
        'btnModificaMotivazioni
        Me.btnModificaMotivazioni.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnModificaMotivazioni.Location = New System.Drawing.Point(262, 548)
        Me.btnModificaMotivazioni.Name = "btnModificaMotivazioni"
        Me.btnModificaMotivazioni.Size = New System.Drawing.Size(75, 38)
        Me.btnModificaMotivazioni.TabIndex = 45
        Me.btnModificaMotivazioni.Text = "MODIFICA"
        Me.btnModificaMotivazioni.UseVisualStyleBackColor = True
        'btnNuovoMotivazioni
        Me.btnNuovoMotivazioni.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNuovoMotivazioni.Location = New System.Drawing.Point(178, 548)
        Me.btnNuovoMotivazioni.Name = "btnNuovoMotivazioni"
        Me.btnNuovoMotivazioni.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovoMotivazioni.TabIndex = 44
        Me.btnNuovoMotivazioni.Text = "NUOVO"
        Me.btnNuovoMotivazioni.UseVisualStyleBackColor = True
        'GroupBox2
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtNomeMotivazione)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 476)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(764, 63)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dati"
        'txtNomeMotivazione
        Me.txtNomeMotivazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNomeMotivazione.Enabled = False
        Me.txtNomeMotivazione.Location = New System.Drawing.Point(122, 20)
        Me.txtNomeMotivazione.MaxLength = 100
        Me.txtNomeMotivazione.Name = "txtNomeMotivazione"
        Me.txtNomeMotivazione.Size = New System.Drawing.Size(593, 20)
        Me.txtNomeMotivazione.TabIndex = 4
        'Label2
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nome motivazione"
        'gbxCercaTributo
        Me.gbxCercaTributo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCercaTributo.Controls.Add(Me.btnCercaMotivazione)
        Me.gbxCercaTributo.Controls.Add(Me.txtCercaNomeMotivazione)
        Me.gbxCercaTributo.Controls.Add(Me.Label1)
        Me.gbxCercaTributo.Controls.Add(Me.dgvMotivazione)
        Me.gbxCercaTributo.Location = New System.Drawing.Point(3, 11)
        Me.gbxCercaTributo.Name = "gbxCercaTributo"
        Me.gbxCercaTributo.Size = New System.Drawing.Size(761, 459)
        Me.gbxCercaTributo.TabIndex = 0
        Me.gbxCercaTributo.TabStop = False
        Me.gbxCercaTributo.Text = "Elenco motivazioni"
        'btnCercaMotivazione
        Me.btnCercaMotivazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCercaMotivazione.Location = New System.Drawing.Point(681, 17)
        Me.btnCercaMotivazione.Name = "btnCercaMotivazione"
        Me.btnCercaMotivazione.Size = New System.Drawing.Size(75, 23)
        Me.btnCercaMotivazione.TabIndex = 6
        Me.btnCercaMotivazione.Text = "Cerca"
        Me.btnCercaMotivazione.UseVisualStyleBackColor = True
        'txtCercaNomeMotivazione
        Me.txtCercaNomeMotivazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCercaNomeMotivazione.Location = New System.Drawing.Point(106, 19)
        Me.txtCercaNomeMotivazione.MaxLength = 100
        Me.txtCercaNomeMotivazione.Name = "txtCercaNomeMotivazione"
        Me.txtCercaNomeMotivazione.Size = New System.Drawing.Size(565, 20)
        Me.txtCercaNomeMotivazione.TabIndex = 5
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Nome motivazione"
        'dgvMotivazione
        Me.dgvMotivazione.AllowUserToAddRows = False
        Me.dgvMotivazione.AllowUserToDeleteRows = False
        Me.dgvMotivazione.AllowUserToResizeRows = False
        Me.dgvMotivazione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMotivazione.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMotivazione.Location = New System.Drawing.Point(6, 50)
        Me.dgvMotivazione.MultiSelect = False
        Me.dgvMotivazione.Name = "dgvMotivazione"
        Me.dgvMotivazione.ReadOnly = True
        Me.dgvMotivazione.RowHeadersVisible = False
        Me.dgvMotivazione.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMotivazione.Size = New System.Drawing.Size(750, 398)
        Me.dgvMotivazione.TabIndex = 0
        'tabpImportiAnnui
        Me.tabpImportiAnnui.Controls.Add(Me.lblImportiAnnuiNomeMotivazione)
        Me.tabpImportiAnnui.Controls.Add(Me.Label5)
        Me.tabpImportiAnnui.Controls.Add(Me.btnEliminaImportoAnnuo)
        Me.tabpImportiAnnui.Controls.Add(Me.btnAnnullaImportoAnnuo)
        Me.tabpImportiAnnui.Controls.Add(Me.btnSalvaImportoAnnuo)
        Me.tabpImportiAnnui.Controls.Add(Me.btnModificaImportoAnnuo)
        Me.tabpImportiAnnui.Controls.Add(Me.btnNuovoImportoAnnuo)
        Me.tabpImportiAnnui.Controls.Add(Me.GroupBox3)
        Me.tabpImportiAnnui.Controls.Add(Me.gbxCercaAtto)
        Me.tabpImportiAnnui.Location = New System.Drawing.Point(4, 22)
        Me.tabpImportiAnnui.Name = "tabpImportiAnnui"
        Me.tabpImportiAnnui.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpImportiAnnui.Size = New System.Drawing.Size(767, 596)
        Me.tabpImportiAnnui.TabIndex = 1
        Me.tabpImportiAnnui.Text = "Importi Annui                          "
        Me.tabpImportiAnnui.UseVisualStyleBackColor = True
        'lblImportiAnnuiNomeMotivazione
        Me.lblImportiAnnuiNomeMotivazione.AutoSize = True
        Me.lblImportiAnnuiNomeMotivazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImportiAnnuiNomeMotivazione.ForeColor = System.Drawing.Color.Red
        Me.lblImportiAnnuiNomeMotivazione.Location = New System.Drawing.Point(280, 9)
        Me.lblImportiAnnuiNomeMotivazione.Name = "lblImportiAnnuiNomeMotivazione"
        Me.lblImportiAnnuiNomeMotivazione.Size = New System.Drawing.Size(43, 16)
        Me.lblImportiAnnuiNomeMotivazione.TabIndex = 57
        Me.lblImportiAnnuiNomeMotivazione.Text = "INPS"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(268, 15)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "ELENCO IMPORTI ANNUI MOTIVAZIONE:"
        'btnEliminaImportoAnnuo
        Me.btnEliminaImportoAnnuo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnEliminaImportoAnnuo.Location = New System.Drawing.Point(514, 548)
        Me.btnEliminaImportoAnnuo.Name = "btnEliminaImportoAnnuo"
        Me.btnEliminaImportoAnnuo.Size = New System.Drawing.Size(75, 38)
        Me.btnEliminaImportoAnnuo.TabIndex = 90
        Me.btnEliminaImportoAnnuo.Text = "ELIMINA"
        Me.btnEliminaImportoAnnuo.UseVisualStyleBackColor = True
        'btnAnnullaImportoAnnuo
        Me.btnAnnullaImportoAnnuo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAnnullaImportoAnnuo.Enabled = False
        Me.btnAnnullaImportoAnnuo.Location = New System.Drawing.Point(430, 548)
        Me.btnAnnullaImportoAnnuo.Name = "btnAnnullaImportoAnnuo"
        Me.btnAnnullaImportoAnnuo.Size = New System.Drawing.Size(75, 38)
        Me.btnAnnullaImportoAnnuo.TabIndex = 60
        Me.btnAnnullaImportoAnnuo.Text = "ANNULLA"
        Me.btnAnnullaImportoAnnuo.UseVisualStyleBackColor = True
        'btnSalvaImportoAnnuo
        Me.btnSalvaImportoAnnuo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSalvaImportoAnnuo.Enabled = False
        Me.btnSalvaImportoAnnuo.Location = New System.Drawing.Point(346, 548)
        Me.btnSalvaImportoAnnuo.Name = "btnSalvaImportoAnnuo"
        Me.btnSalvaImportoAnnuo.Size = New System.Drawing.Size(75, 38)
        Me.btnSalvaImportoAnnuo.TabIndex = 50
        Me.btnSalvaImportoAnnuo.Text = "SALVA"
        Me.btnSalvaImportoAnnuo.UseVisualStyleBackColor = True
        'btnModificaImportoAnnuo
        Me.btnModificaImportoAnnuo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnModificaImportoAnnuo.Location = New System.Drawing.Point(262, 548)
        Me.btnModificaImportoAnnuo.Name = "btnModificaImportoAnnuo"
        Me.btnModificaImportoAnnuo.Size = New System.Drawing.Size(75, 38)
        Me.btnModificaImportoAnnuo.TabIndex = 80
        Me.btnModificaImportoAnnuo.Text = "MODIFICA"
        Me.btnModificaImportoAnnuo.UseVisualStyleBackColor = True
        'btnNuovoImportoAnnuo
        Me.btnNuovoImportoAnnuo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNuovoImportoAnnuo.Location = New System.Drawing.Point(178, 548)
        Me.btnNuovoImportoAnnuo.Name = "btnNuovoImportoAnnuo"
        Me.btnNuovoImportoAnnuo.Size = New System.Drawing.Size(75, 38)
        Me.btnNuovoImportoAnnuo.TabIndex = 70
        Me.btnNuovoImportoAnnuo.Text = "NUOVO"
        Me.btnNuovoImportoAnnuo.UseVisualStyleBackColor = True
        'GroupBox3
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtContributoPercentuale)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.txtContributo)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtImportoMinimo)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtAnno)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtImporto)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 477)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(761, 63)
        Me.GroupBox3.TabIndex = 50
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dati"
        'txtContributo
        Me.txtContributo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtContributo.Location = New System.Drawing.Point(405, 29)
        Me.txtContributo.MaxLength = 10
        Me.txtContributo.Name = "txtContributo"
        Me.txtContributo.Size = New System.Drawing.Size(113, 20)
        Me.txtContributo.TabIndex = 40
        'Label8
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(402, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Contributo fisso"
        'txtImportoMinimo
        Me.txtImportoMinimo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtImportoMinimo.Location = New System.Drawing.Point(134, 29)
        Me.txtImportoMinimo.MaxLength = 10
        Me.txtImportoMinimo.Name = "txtImportoMinimo"
        Me.txtImportoMinimo.Size = New System.Drawing.Size(113, 20)
        Me.txtImportoMinimo.TabIndex = 20
        'Label4
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(131, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Importo minimo"
        'txtAnno
        Me.txtAnno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAnno.Location = New System.Drawing.Point(23, 29)
        Me.txtAnno.MaxLength = 4
        Me.txtAnno.Name = "txtAnno"
        Me.txtAnno.Size = New System.Drawing.Size(90, 20)
        Me.txtAnno.TabIndex = 10
        'Label3
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Anno"
        'txtImporto
        Me.txtImporto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtImporto.Location = New System.Drawing.Point(268, 29)
        Me.txtImporto.MaxLength = 10
        Me.txtImporto.Name = "txtImporto"
        Me.txtImporto.Size = New System.Drawing.Size(113, 20)
        Me.txtImporto.TabIndex = 30
        'Label7
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(265, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Importo massimo"
        'gbxCercaAtto
        Me.gbxCercaAtto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCercaAtto.Controls.Add(Me.txtCercaAnno)
        Me.gbxCercaAtto.Controls.Add(Me.Label6)
        Me.gbxCercaAtto.Controls.Add(Me.btnCercaImportoAnnuo)
        Me.gbxCercaAtto.Controls.Add(Me.dgvMotivazioneIA)
        Me.gbxCercaAtto.Location = New System.Drawing.Point(3, 33)
        Me.gbxCercaAtto.Name = "gbxCercaAtto"
        Me.gbxCercaAtto.Size = New System.Drawing.Size(761, 438)
        Me.gbxCercaAtto.TabIndex = 49
        Me.gbxCercaAtto.TabStop = False
        Me.gbxCercaAtto.Text = "Elenco atti"
        'txtCercaAnno
        Me.txtCercaAnno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCercaAnno.Location = New System.Drawing.Point(87, 20)
        Me.txtCercaAnno.MaxLength = 100
        Me.txtCercaAnno.Name = "txtCercaAnno"
        Me.txtCercaAnno.Size = New System.Drawing.Size(588, 20)
        Me.txtCercaAnno.TabIndex = 1
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(49, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Anno"
        'btnCercaImportoAnnuo
        Me.btnCercaImportoAnnuo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCercaImportoAnnuo.Location = New System.Drawing.Point(681, 18)
        Me.btnCercaImportoAnnuo.Name = "btnCercaImportoAnnuo"
        Me.btnCercaImportoAnnuo.Size = New System.Drawing.Size(75, 23)
        Me.btnCercaImportoAnnuo.TabIndex = 5
        Me.btnCercaImportoAnnuo.Text = "Cerca"
        Me.btnCercaImportoAnnuo.UseVisualStyleBackColor = True
        'dgvMotivazioneIA
        Me.dgvMotivazioneIA.AllowUserToAddRows = False
        Me.dgvMotivazioneIA.AllowUserToDeleteRows = False
        Me.dgvMotivazioneIA.AllowUserToResizeRows = False
        Me.dgvMotivazioneIA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMotivazioneIA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMotivazioneIA.Location = New System.Drawing.Point(6, 52)
        Me.dgvMotivazioneIA.MultiSelect = False
        Me.dgvMotivazioneIA.Name = "dgvMotivazioneIA"
        Me.dgvMotivazioneIA.ReadOnly = True
        Me.dgvMotivazioneIA.RowHeadersVisible = False
        Me.dgvMotivazioneIA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMotivazioneIA.Size = New System.Drawing.Size(750, 377)
        Me.dgvMotivazioneIA.TabIndex = 0
        'tabpRequisitiControllare
        Me.tabpRequisitiControllare.Controls.Add(Me.btnMotivReqAnnModifica)
        Me.tabpRequisitiControllare.Controls.Add(Me.btnMotivReqAnnElimina)
        Me.tabpRequisitiControllare.Controls.Add(Me.btnMotivReqAnnAnnulla)
        Me.tabpRequisitiControllare.Controls.Add(Me.btnMotivReqAnnSalva)
        Me.tabpRequisitiControllare.Controls.Add(Me.btnMotivReqAnnNuovo)
        Me.tabpRequisitiControllare.Controls.Add(Me.GroupBox4)
        Me.tabpRequisitiControllare.Controls.Add(Me.GroupBox1)
        Me.tabpRequisitiControllare.Controls.Add(Me.lblRequisitiAnnuiNomeMotivazione)
        Me.tabpRequisitiControllare.Controls.Add(Me.Label10)
        Me.tabpRequisitiControllare.Location = New System.Drawing.Point(4, 22)
        Me.tabpRequisitiControllare.Name = "tabpRequisitiControllare"
        Me.tabpRequisitiControllare.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpRequisitiControllare.Size = New System.Drawing.Size(767, 596)
        Me.tabpRequisitiControllare.TabIndex = 2
        Me.tabpRequisitiControllare.Text = "Requisiti Annui                            "
        Me.tabpRequisitiControllare.UseVisualStyleBackColor = True
        'btnMotivReqAnnModifica
        Me.btnMotivReqAnnModifica.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnMotivReqAnnModifica.Location = New System.Drawing.Point(262, 548)
        Me.btnMotivReqAnnModifica.Name = "btnMotivReqAnnModifica"
        Me.btnMotivReqAnnModifica.Size = New System.Drawing.Size(75, 38)
        Me.btnMotivReqAnnModifica.TabIndex = 81
        Me.btnMotivReqAnnModifica.Text = "MODIFICA"
        Me.btnMotivReqAnnModifica.UseVisualStyleBackColor = True
        'btnMotivReqAnnElimina
        Me.btnMotivReqAnnElimina.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnMotivReqAnnElimina.Location = New System.Drawing.Point(514, 548)
        Me.btnMotivReqAnnElimina.Name = "btnMotivReqAnnElimina"
        Me.btnMotivReqAnnElimina.Size = New System.Drawing.Size(75, 38)
        Me.btnMotivReqAnnElimina.TabIndex = 66
        Me.btnMotivReqAnnElimina.Text = "ELIMINA"
        Me.btnMotivReqAnnElimina.UseVisualStyleBackColor = True
        'btnMotivReqAnnAnnulla
        Me.btnMotivReqAnnAnnulla.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnMotivReqAnnAnnulla.Enabled = False
        Me.btnMotivReqAnnAnnulla.Location = New System.Drawing.Point(430, 548)
        Me.btnMotivReqAnnAnnulla.Name = "btnMotivReqAnnAnnulla"
        Me.btnMotivReqAnnAnnulla.Size = New System.Drawing.Size(75, 38)
        Me.btnMotivReqAnnAnnulla.TabIndex = 65
        Me.btnMotivReqAnnAnnulla.Text = "ANNULLA"
        Me.btnMotivReqAnnAnnulla.UseVisualStyleBackColor = True
        'btnMotivReqAnnSalva
        Me.btnMotivReqAnnSalva.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnMotivReqAnnSalva.Enabled = False
        Me.btnMotivReqAnnSalva.Location = New System.Drawing.Point(346, 548)
        Me.btnMotivReqAnnSalva.Name = "btnMotivReqAnnSalva"
        Me.btnMotivReqAnnSalva.Size = New System.Drawing.Size(75, 38)
        Me.btnMotivReqAnnSalva.TabIndex = 64
        Me.btnMotivReqAnnSalva.Text = "SALVA"
        Me.btnMotivReqAnnSalva.UseVisualStyleBackColor = True
        'btnMotivReqAnnNuovo
        Me.btnMotivReqAnnNuovo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnMotivReqAnnNuovo.Location = New System.Drawing.Point(177, 548)
        Me.btnMotivReqAnnNuovo.Name = "btnMotivReqAnnNuovo"
        Me.btnMotivReqAnnNuovo.Size = New System.Drawing.Size(75, 38)
        Me.btnMotivReqAnnNuovo.TabIndex = 62
        Me.btnMotivReqAnnNuovo.Text = "NUOVO"
        Me.btnMotivReqAnnNuovo.UseVisualStyleBackColor = True
        'GroupBox4
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.grdMotivazioneRADettaglio)
        Me.GroupBox4.Controls.Add(Me.txtMotivazioneRAAnno)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 267)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(761, 273)
        Me.GroupBox4.TabIndex = 61
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dati"
        'grdMotivazioneRADettaglio
        Me.grdMotivazioneRADettaglio.AllowUserToAddRows = False
        Me.grdMotivazioneRADettaglio.AllowUserToDeleteRows = False
        Me.grdMotivazioneRADettaglio.AllowUserToResizeRows = False
        Me.grdMotivazioneRADettaglio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMotivazioneRADettaglio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMotivazioneRADettaglio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDRequisitoAbilitato, Me.NomeRequisito, Me.AbilitatoCalcoloEsitoDomandaAutomatico, Me.Parametri, Me.Ordinamento, Me.Selezionato, Me.Column1})
        Me.grdMotivazioneRADettaglio.Location = New System.Drawing.Point(8, 49)
        Me.grdMotivazioneRADettaglio.MultiSelect = False
        Me.grdMotivazioneRADettaglio.Name = "grdMotivazioneRADettaglio"
        Me.grdMotivazioneRADettaglio.ReadOnly = True
        Me.grdMotivazioneRADettaglio.RowHeadersVisible = False
        Me.grdMotivazioneRADettaglio.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMotivazioneRADettaglio.Size = New System.Drawing.Size(750, 218)
        Me.grdMotivazioneRADettaglio.TabIndex = 13
        'IDRequisitoAbilitato
        Me.IDRequisitoAbilitato.DataPropertyName = "IDRequisitoAbilitato"
        Me.IDRequisitoAbilitato.HeaderText = "Cod.Req."
        Me.IDRequisitoAbilitato.Name = "IDRequisitoAbilitato"
        Me.IDRequisitoAbilitato.ReadOnly = True
        Me.IDRequisitoAbilitato.Width = 65
        'NomeRequisito
        Me.NomeRequisito.DataPropertyName = "NomeRequisito"
        Me.NomeRequisito.HeaderText = "Nome"
        Me.NomeRequisito.Name = "NomeRequisito"
        Me.NomeRequisito.ReadOnly = True
        Me.NomeRequisito.Width = 220
        'AbilitatoCalcoloEsitoDomandaAutomatico
        Me.AbilitatoCalcoloEsitoDomandaAutomatico.DataPropertyName = "AbilitatoCalcoloEsitoDomandaAutomatico"
        Me.AbilitatoCalcoloEsitoDomandaAutomatico.FalseValue = "N"
        Me.AbilitatoCalcoloEsitoDomandaAutomatico.HeaderText = "Abilit.Calc.Esito Autom."
        Me.AbilitatoCalcoloEsitoDomandaAutomatico.Name = "AbilitatoCalcoloEsitoDomandaAutomatico"
        Me.AbilitatoCalcoloEsitoDomandaAutomatico.ReadOnly = True
        Me.AbilitatoCalcoloEsitoDomandaAutomatico.TrueValue = "S"
        Me.AbilitatoCalcoloEsitoDomandaAutomatico.Width = 120
        'Parametri
        Me.Parametri.DataPropertyName = "Parametri"
        Me.Parametri.HeaderText = "Parametri"
        Me.Parametri.Name = "Parametri"
        Me.Parametri.ReadOnly = True
        Me.Parametri.Width = 65
        'Ordinamento
        Me.Ordinamento.DataPropertyName = "Ordinamento"
        Me.Ordinamento.HeaderText = "Ordinamento"
        Me.Ordinamento.Name = "Ordinamento"
        Me.Ordinamento.ReadOnly = True
        Me.Ordinamento.Width = 70
        'Selezionato
        Me.Selezionato.DataPropertyName = "Selezionato"
        Me.Selezionato.FalseValue = "N"
        Me.Selezionato.HeaderText = "Selezionato"
        Me.Selezionato.Name = "Selezionato"
        Me.Selezionato.ReadOnly = True
        Me.Selezionato.TrueValue = "S"
        'Column1
        Me.Column1.DataPropertyName = "StampaReport"
        Me.Column1.FalseValue = "N"
        Me.Column1.HeaderText = "Stampa report"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.TrueValue = "S"
        Me.Column1.Width = 80
        'txtMotivazioneRAAnno
        Me.txtMotivazioneRAAnno.Location = New System.Drawing.Point(44, 23)
        Me.txtMotivazioneRAAnno.MaxLength = 4
        Me.txtMotivazioneRAAnno.Name = "txtMotivazioneRAAnno"
        Me.txtMotivazioneRAAnno.Size = New System.Drawing.Size(90, 20)
        Me.txtMotivazioneRAAnno.TabIndex = 12
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Anno"
        'GroupBox1
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtMotivazioneRAFiltroAnno)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.btnMotivazioneRACerca)
        Me.GroupBox1.Controls.Add(Me.grdMotivazioneRA)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(761, 228)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Elenco atti"
        'txtMotivazioneRAFiltroAnno
        Me.txtMotivazioneRAFiltroAnno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotivazioneRAFiltroAnno.Location = New System.Drawing.Point(87, 20)
        Me.txtMotivazioneRAFiltroAnno.MaxLength = 100
        Me.txtMotivazioneRAFiltroAnno.Name = "txtMotivazioneRAFiltroAnno"
        Me.txtMotivazioneRAFiltroAnno.Size = New System.Drawing.Size(588, 20)
        Me.txtMotivazioneRAFiltroAnno.TabIndex = 8
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(49, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Anno"
        'btnMotivazioneRACerca
        Me.btnMotivazioneRACerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMotivazioneRACerca.Location = New System.Drawing.Point(681, 18)
        Me.btnMotivazioneRACerca.Name = "btnMotivazioneRACerca"
        Me.btnMotivazioneRACerca.Size = New System.Drawing.Size(75, 23)
        Me.btnMotivazioneRACerca.TabIndex = 6
        Me.btnMotivazioneRACerca.Text = "Cerca"
        Me.btnMotivazioneRACerca.UseVisualStyleBackColor = True
        'grdMotivazioneRA
        Me.grdMotivazioneRA.AllowUserToAddRows = False
        Me.grdMotivazioneRA.AllowUserToDeleteRows = False
        Me.grdMotivazioneRA.AllowUserToResizeRows = False
        Me.grdMotivazioneRA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMotivazioneRA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMotivazioneRA.Location = New System.Drawing.Point(6, 52)
        Me.grdMotivazioneRA.MultiSelect = False
        Me.grdMotivazioneRA.Name = "grdMotivazioneRA"
        Me.grdMotivazioneRA.ReadOnly = True
        Me.grdMotivazioneRA.RowHeadersVisible = False
        Me.grdMotivazioneRA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMotivazioneRA.Size = New System.Drawing.Size(750, 167)
        Me.grdMotivazioneRA.TabIndex = 0
        'lblRequisitiAnnuiNomeMotivazione
        Me.lblRequisitiAnnuiNomeMotivazione.AutoSize = True
        Me.lblRequisitiAnnuiNomeMotivazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequisitiAnnuiNomeMotivazione.ForeColor = System.Drawing.Color.Red
        Me.lblRequisitiAnnuiNomeMotivazione.Location = New System.Drawing.Point(284, 9)
        Me.lblRequisitiAnnuiNomeMotivazione.Name = "lblRequisitiAnnuiNomeMotivazione"
        Me.lblRequisitiAnnuiNomeMotivazione.Size = New System.Drawing.Size(43, 16)
        Me.lblRequisitiAnnuiNomeMotivazione.TabIndex = 59
        Me.lblRequisitiAnnuiNomeMotivazione.Text = "INPS"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(279, 15)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "ELENCO REQUISITI ANNUI MOTIVAZIONE:"
        'btnChiudi
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(692, 627)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(75, 31)
        Me.btnChiudi.TabIndex = 39
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        'txtContributoPercentuale
        Me.txtContributoPercentuale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtContributoPercentuale.Location = New System.Drawing.Point(541, 29)
        Me.txtContributoPercentuale.MaxLength = 10
        Me.txtContributoPercentuale.Name = "txtContributoPercentuale"
        Me.txtContributoPercentuale.Size = New System.Drawing.Size(113, 20)
        Me.txtContributoPercentuale.TabIndex = 42
        'Label11
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(538, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(114, 13)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Contributo percentuale"
        'frmEnterpriseAgevolazioniMotivazioni
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 661)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.tabTributiAtti)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseAgevolazioniMotivazioni"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Motivazioni"
        Me.tabTributiAtti.ResumeLayout(False)
        Me.tabpMotivazioni.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbxCercaTributo.ResumeLayout(False)
        Me.gbxCercaTributo.PerformLayout()
        CType(Me.dgvMotivazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpImportiAnnui.ResumeLayout(False)
        Me.tabpImportiAnnui.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gbxCercaAtto.ResumeLayout(False)
        Me.gbxCercaAtto.PerformLayout()
        CType(Me.dgvMotivazioneIA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpRequisitiControllare.ResumeLayout(False)
        Me.tabpRequisitiControllare.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdMotivazioneRADettaglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdMotivazioneRA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabTributiAtti As System.Windows.Forms.TabControl
    Friend WithEvents tabpMotivazioni As System.Windows.Forms.TabPage
    Friend WithEvents tabpImportiAnnui As System.Windows.Forms.TabPage
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents gbxCercaTributo As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNomeMotivazione As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvMotivazione As System.Windows.Forms.DataGridView
    Friend WithEvents btnCercaMotivazione As System.Windows.Forms.Button
    Friend WithEvents txtCercaNomeMotivazione As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEliminaMotivazioni As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaMotivazioni As System.Windows.Forms.Button
    Friend WithEvents btnSalvaMotivazioni As System.Windows.Forms.Button
    Friend WithEvents btnModificaMotivazioni As System.Windows.Forms.Button
    Friend WithEvents btnNuovoMotivazioni As System.Windows.Forms.Button
    Friend WithEvents btnEliminaImportoAnnuo As System.Windows.Forms.Button
    Friend WithEvents btnAnnullaImportoAnnuo As System.Windows.Forms.Button
    Friend WithEvents btnSalvaImportoAnnuo As System.Windows.Forms.Button
    Friend WithEvents btnModificaImportoAnnuo As System.Windows.Forms.Button
    Friend WithEvents btnNuovoImportoAnnuo As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents gbxCercaAtto As System.Windows.Forms.GroupBox
    Friend WithEvents btnCercaImportoAnnuo As System.Windows.Forms.Button
    Friend WithEvents dgvMotivazioneIA As System.Windows.Forms.DataGridView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblImportiAnnuiNomeMotivazione As System.Windows.Forms.Label
    Friend WithEvents txtCercaAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtImporto As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtImportoMinimo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtContributo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tabpRequisitiControllare As System.Windows.Forms.TabPage
    Friend WithEvents lblRequisitiAnnuiNomeMotivazione As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnMotivReqAnnElimina As System.Windows.Forms.Button
    Friend WithEvents btnMotivReqAnnAnnulla As System.Windows.Forms.Button
    Friend WithEvents btnMotivReqAnnSalva As System.Windows.Forms.Button
    Friend WithEvents btnMotivReqAnnNuovo As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdMotivazioneRADettaglio As System.Windows.Forms.DataGridView
    Friend WithEvents txtMotivazioneRAAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMotivazioneRAFiltroAnno As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnMotivazioneRACerca As System.Windows.Forms.Button
    Friend WithEvents grdMotivazioneRA As System.Windows.Forms.DataGridView
    Friend WithEvents btnMotivReqAnnModifica As System.Windows.Forms.Button
    Friend WithEvents IDRequisitoAbilitato As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomeRequisito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AbilitatoCalcoloEsitoDomandaAutomatico As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Parametri As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ordinamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Selezionato As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtContributoPercentuale As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
