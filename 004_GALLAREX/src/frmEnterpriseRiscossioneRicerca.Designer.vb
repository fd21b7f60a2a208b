<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseRiscossioneRicerca
    Inherits GALLAREX.GallarexForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grpFiltri = New System.Windows.Forms.GroupBox()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.cmbFiltroTipoSoggetto = New System.Windows.Forms.ComboBox()
        Me.txtFiltroIdentificativoPartita = New System.Windows.Forms.TextBox()
        Me.txtFiltroAnnoRiferimento = New System.Windows.Forms.TextBox()
        Me.txtFiltroAnnoNumeroRuolo = New System.Windows.Forms.TextBox()
        Me.txtFiltroIdentificativoAvviso = New System.Windows.Forms.TextBox()
        Me.cmbFiltroTipoEvento1 = New System.Windows.Forms.ComboBox()
        Me.cmbFiltroTipoEvento2 = New System.Windows.Forms.ComboBox()
        Me.rdbFiltroOr = New System.Windows.Forms.RadioButton()
        Me.rdbFiltroAnd = New System.Windows.Forms.RadioButton()
        Me.txtFiltroDataEventoDal = New System.Windows.Forms.TextBox()
        Me.txtFiltroDataEventoAl = New System.Windows.Forms.TextBox()
        Me.chkFiltroConFR2 = New System.Windows.Forms.CheckBox()
        Me.chkFiltroConFR3 = New System.Windows.Forms.CheckBox()
        Me.chkFiltroConFR4 = New System.Windows.Forms.CheckBox()
        Me.btnRicerca = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltri = New System.Windows.Forms.Button()
        Me.grpRisultati = New System.Windows.Forms.GroupBox()
        Me.lblNumeroElementiVisualizzati = New System.Windows.Forms.Label()
        Me.grdAvvisi = New System.Windows.Forms.DataGridView()
        Me.btnVisualizzaDettaglio = New System.Windows.Forms.Button()
        Me.btnAltriDati = New System.Windows.Forms.Button()
        Me.btnStampaGriglia = New System.Windows.Forms.Button()
        Me.btnRicercaIncrociata = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.lblDettaglioPartita = New System.Windows.Forms.Label()
        Me.grpProvvedimenti = New System.Windows.Forms.GroupBox()
        Me.grdProvvedimenti = New System.Windows.Forms.DataGridView()
        Me.grpArticoli = New System.Windows.Forms.GroupBox()
        Me.grdArticoli = New System.Windows.Forms.DataGridView()
        Me.grpRiversamenti = New System.Windows.Forms.GroupBox()
        Me.grdRiversamenti = New System.Windows.Forms.DataGridView()
        Me.btnChiudi2 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpFiltri.SuspendLayout()
        Me.grpRisultati.SuspendLayout()
        CType(Me.grdAvvisi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProvvedimenti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdArticoli, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRiversamenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(1, 0)
        Me.TabControl1.Size = New System.Drawing.Size(978, 590)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpFiltri)
        Me.TabPage1.Controls.Add(Me.grpRisultati)
        Me.TabPage1.Controls.Add(Me.btnChiudi)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(970, 564)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Text = "Ricerca avvisi e cartelle"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grpFiltri
        '
        Me.grpFiltri.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFiltri.Location = New System.Drawing.Point(7, 6)
        Me.grpFiltri.Name = "grpFiltri"
        Me.grpFiltri.Size = New System.Drawing.Size(958, 140)
        Me.grpFiltri.TabIndex = 0
        Me.grpFiltri.TabStop = False
        Me.grpFiltri.Text = "Filtri di ricerca"
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.AggiungiFiltro(Me.txtFiltroCodiceFiscale, "Cod.Fisc./P.IVA", 10, 20, 140)
        Me.txtFiltroCodiceFiscale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cmbFiltroTipoSoggetto.Name = "cmbFiltroTipoSoggetto"
        Me.AggiungiFiltro(Me.cmbFiltroTipoSoggetto, "Tipo soggetto", 290, 20, 130)
        Me.cmbFiltroTipoSoggetto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoSoggetto.Items.AddRange(New Object() {"Indifferente", "Persona fisica", "Persona giuridica"})
        Me.txtFiltroIdentificativoPartita.Name = "txtFiltroIdentificativoPartita"
        Me.AggiungiFiltro(Me.txtFiltroIdentificativoPartita, "Identificativo partita", 560, 20, 160)
        Me.txtFiltroAnnoRiferimento.Name = "txtFiltroAnnoRiferimento"
        Me.AggiungiFiltro(Me.txtFiltroAnnoRiferimento, "Anno riferimento", 10, 48, 50)
        Me.txtFiltroAnnoRiferimento.MaxLength = 4
        Me.txtFiltroAnnoNumeroRuolo.Name = "txtFiltroAnnoNumeroRuolo"
        Me.AggiungiFiltro(Me.txtFiltroAnnoNumeroRuolo, "Anno/numero ruolo", 290, 48, 130)
        Me.txtFiltroIdentificativoAvviso.Name = "txtFiltroIdentificativoAvviso"
        Me.AggiungiFiltro(Me.txtFiltroIdentificativoAvviso, "Identificativo avviso", 560, 48, 160)
        Me.cmbFiltroTipoEvento1.Name = "cmbFiltroTipoEvento1"
        Me.AggiungiFiltro(Me.cmbFiltroTipoEvento1, "Tipo evento", 10, 76, 140)
        Me.cmbFiltroTipoEvento1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoEvento2.Name = "cmbFiltroTipoEvento2"
        Me.AggiungiFiltro(Me.cmbFiltroTipoEvento2, "Secondo tipo evento", 290, 76, 130)
        Me.cmbFiltroTipoEvento2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rdbFiltroOr.AutoSize = True
        Me.rdbFiltroOr.Checked = True
        Me.rdbFiltroOr.Location = New System.Drawing.Point(560, 77)
        Me.rdbFiltroOr.Name = "rdbFiltroOr"
        Me.rdbFiltroOr.Text = "l'uno o l'altro"
        Me.rdbFiltroAnd.AutoSize = True
        Me.rdbFiltroAnd.Location = New System.Drawing.Point(670, 77)
        Me.rdbFiltroAnd.Name = "rdbFiltroAnd"
        Me.rdbFiltroAnd.Text = "entrambi (stesso soggetto)"
        Me.grpFiltri.Controls.Add(Me.rdbFiltroOr)
        Me.grpFiltri.Controls.Add(Me.rdbFiltroAnd)
        Me.txtFiltroDataEventoDal.Name = "txtFiltroDataEventoDal"
        Me.AggiungiFiltro(Me.txtFiltroDataEventoDal, "Data evento dal", 10, 104, 80)
        Me.txtFiltroDataEventoAl.Name = "txtFiltroDataEventoAl"
        Me.AggiungiFiltro(Me.txtFiltroDataEventoAl, "al", 290, 104, 80)
        Me.chkFiltroConFR2.AutoSize = True
        Me.chkFiltroConFR2.Location = New System.Drawing.Point(560, 106)
        Me.chkFiltroConFR2.Name = "chkFiltroConFR2"
        Me.chkFiltroConFR2.Text = "con provvedimenti"
        Me.chkFiltroConFR3.AutoSize = True
        Me.chkFiltroConFR3.Location = New System.Drawing.Point(680, 106)
        Me.chkFiltroConFR3.Name = "chkFiltroConFR3"
        Me.chkFiltroConFR3.Text = "con riscossioni"
        Me.chkFiltroConFR4.AutoSize = True
        Me.chkFiltroConFR4.Location = New System.Drawing.Point(785, 106)
        Me.chkFiltroConFR4.Name = "chkFiltroConFR4"
        Me.chkFiltroConFR4.Text = "con riversamenti"
        Me.grpFiltri.Controls.Add(Me.chkFiltroConFR2)
        Me.grpFiltri.Controls.Add(Me.chkFiltroConFR3)
        Me.grpFiltri.Controls.Add(Me.chkFiltroConFR4)
        '
        'btnRicerca
        '
        Me.btnRicerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRicerca.Location = New System.Drawing.Point(858, 14)
        Me.btnRicerca.Name = "btnRicerca"
        Me.btnRicerca.Size = New System.Drawing.Size(94, 34)
        Me.btnRicerca.Text = "CERCA"
        Me.btnRicerca.UseVisualStyleBackColor = True
        Me.grpFiltri.Controls.Add(Me.btnRicerca)
        '
        'btnSvuotaFiltri
        '
        Me.btnSvuotaFiltri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSvuotaFiltri.Location = New System.Drawing.Point(858, 51)
        Me.btnSvuotaFiltri.Name = "btnSvuotaFiltri"
        Me.btnSvuotaFiltri.Size = New System.Drawing.Size(94, 23)
        Me.btnSvuotaFiltri.Text = "Svuota filtri"
        Me.btnSvuotaFiltri.UseVisualStyleBackColor = True
        Me.grpFiltri.Controls.Add(Me.btnSvuotaFiltri)
        '
        'grpRisultati
        '
        Me.grpRisultati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRisultati.Controls.Add(Me.lblNumeroElementiVisualizzati)
        Me.grpRisultati.Controls.Add(Me.grdAvvisi)
        Me.grpRisultati.Controls.Add(Me.btnVisualizzaDettaglio)
        Me.grpRisultati.Controls.Add(Me.btnAltriDati)
        Me.grpRisultati.Controls.Add(Me.btnStampaGriglia)
        Me.grpRisultati.Controls.Add(Me.btnRicercaIncrociata)
        Me.grpRisultati.Location = New System.Drawing.Point(7, 152)
        Me.grpRisultati.Name = "grpRisultati"
        Me.grpRisultati.Size = New System.Drawing.Size(958, 366)
        Me.grpRisultati.TabIndex = 1
        Me.grpRisultati.TabStop = False
        Me.grpRisultati.Text = "Avvisi e cartelle trovati"
        '
        'lblNumeroElementiVisualizzati
        '
        Me.lblNumeroElementiVisualizzati.AutoSize = True
        Me.lblNumeroElementiVisualizzati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroElementiVisualizzati.Location = New System.Drawing.Point(200, 0)
        Me.lblNumeroElementiVisualizzati.Name = "lblNumeroElementiVisualizzati"
        Me.lblNumeroElementiVisualizzati.Text = "Elementi visualizzati: 0"
        '
        'grdAvvisi
        '
        Me.ImpostaGriglia(Me.grdAvvisi)
        Me.grdAvvisi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAvvisi.Location = New System.Drawing.Point(9, 20)
        Me.grdAvvisi.Name = "grdAvvisi"
        Me.grdAvvisi.Size = New System.Drawing.Size(940, 300)
        '
        'btnVisualizzaDettaglio
        '
        Me.btnVisualizzaDettaglio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnVisualizzaDettaglio.Location = New System.Drawing.Point(9, 328)
        Me.btnVisualizzaDettaglio.Name = "btnVisualizzaDettaglio"
        Me.btnVisualizzaDettaglio.Size = New System.Drawing.Size(150, 30)
        Me.btnVisualizzaDettaglio.Text = "VISUALIZZA DETTAGLIO"
        Me.btnVisualizzaDettaglio.UseVisualStyleBackColor = True
        '
        'btnAltriDati
        '
        Me.btnAltriDati.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAltriDati.Location = New System.Drawing.Point(165, 328)
        Me.btnAltriDati.Name = "btnAltriDati"
        Me.btnAltriDati.Size = New System.Drawing.Size(120, 30)
        Me.btnAltriDati.Text = "ALTRI DATI"
        Me.btnAltriDati.UseVisualStyleBackColor = True
        '
        'btnStampaGriglia
        '
        Me.btnStampaGriglia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnStampaGriglia.Location = New System.Drawing.Point(291, 328)
        Me.btnStampaGriglia.Name = "btnStampaGriglia"
        Me.btnStampaGriglia.Size = New System.Drawing.Size(120, 30)
        Me.btnStampaGriglia.Text = "STAMPA GRIGLIA"
        Me.btnStampaGriglia.UseVisualStyleBackColor = True
        '
        'btnRicercaIncrociata
        '
        Me.btnRicercaIncrociata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRicercaIncrociata.Location = New System.Drawing.Point(417, 328)
        Me.btnRicercaIncrociata.Name = "btnRicercaIncrociata"
        Me.btnRicercaIncrociata.Size = New System.Drawing.Size(150, 30)
        Me.btnRicercaIncrociata.Text = "RICERCA INCROCIATA"
        Me.btnRicercaIncrociata.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Location = New System.Drawing.Point(871, 526)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(94, 30)
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblDettaglioPartita)
        Me.TabPage2.Controls.Add(Me.grpProvvedimenti)
        Me.TabPage2.Controls.Add(Me.grpArticoli)
        Me.TabPage2.Controls.Add(Me.grpRiversamenti)
        Me.TabPage2.Controls.Add(Me.btnChiudi2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(970, 564)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Text = "Dettaglio partita"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblDettaglioPartita
        '
        Me.lblDettaglioPartita.AutoSize = True
        Me.lblDettaglioPartita.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDettaglioPartita.Location = New System.Drawing.Point(10, 8)
        Me.lblDettaglioPartita.Name = "lblDettaglioPartita"
        '
        'grpProvvedimenti / grpArticoli / grpRiversamenti
        '
        Me.grdProvvedimenti.Name = "grdProvvedimenti"
        Me.grdArticoli.Name = "grdArticoli"
        Me.grdRiversamenti.Name = "grdRiversamenti"
        Me.ImpostaGruppoDettaglio(Me.grpProvvedimenti, Me.grdProvvedimenti, "Provvedimenti", 28)
        Me.ImpostaGruppoDettaglio(Me.grpArticoli, Me.grdArticoli, "Riscossioni degli articoli", 193)
        Me.ImpostaGruppoDettaglio(Me.grpRiversamenti, Me.grdRiversamenti, "Riversamenti", 358)
        '
        'btnChiudi2
        '
        Me.btnChiudi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi2.Location = New System.Drawing.Point(871, 526)
        Me.btnChiudi2.Name = "btnChiudi2"
        Me.btnChiudi2.Size = New System.Drawing.Size(94, 30)
        Me.btnChiudi2.Text = "CHIUDI"
        Me.btnChiudi2.UseVisualStyleBackColor = True
        '
        'frmEnterpriseRiscossioneRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 590)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.Name = "frmEnterpriseRiscossioneRicerca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riscossione - stato della riscossione"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.grpFiltri.ResumeLayout(False)
        Me.grpFiltri.PerformLayout()
        Me.grpRisultati.ResumeLayout(False)
        Me.grpRisultati.PerformLayout()
        CType(Me.grdAvvisi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProvvedimenti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdArticoli, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRiversamenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>Places a filter control with its label in the filter group.</summary>
    Private Sub AggiungiFiltro(controllo As System.Windows.Forms.Control, etichetta As String, x As Integer, y As Integer, larghezza As Integer)
        Me.grpFiltri.Controls.Add(New System.Windows.Forms.Label With {.AutoSize = True, .Text = etichetta, .Location = New System.Drawing.Point(x, y + 3)})
        controllo.Location = New System.Drawing.Point(x + 120, y)
        controllo.Size = New System.Drawing.Size(larghezza, 20)
        Me.grpFiltri.Controls.Add(controllo)
    End Sub

    ''' <summary>Read-only grid with one selected row at a time.</summary>
    Private Sub ImpostaGriglia(griglia As System.Windows.Forms.DataGridView)
        griglia.AllowUserToAddRows = False
        griglia.AllowUserToDeleteRows = False
        griglia.AllowUserToResizeRows = False
        griglia.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        griglia.MultiSelect = False
        griglia.ReadOnly = True
        griglia.RowHeadersVisible = False
        griglia.RowTemplate.Height = 20
        griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    End Sub

    ''' <summary>A group of the detail tab holding one detail grid.</summary>
    Private Sub ImpostaGruppoDettaglio(gruppo As System.Windows.Forms.GroupBox, griglia As System.Windows.Forms.DataGridView, titolo As String, y As Integer)
        Me.ImpostaGriglia(griglia)
        griglia.Dock = System.Windows.Forms.DockStyle.Fill
        gruppo.Controls.Add(griglia)
        gruppo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        gruppo.Location = New System.Drawing.Point(7, y)
        gruppo.Size = New System.Drawing.Size(958, 160)
        gruppo.Text = titolo
    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grpFiltri As System.Windows.Forms.GroupBox
    Friend WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroTipoSoggetto As System.Windows.Forms.ComboBox
    Friend WithEvents txtFiltroIdentificativoPartita As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroAnnoRiferimento As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroAnnoNumeroRuolo As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroIdentificativoAvviso As System.Windows.Forms.TextBox
    Friend WithEvents cmbFiltroTipoEvento1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFiltroTipoEvento2 As System.Windows.Forms.ComboBox
    Friend WithEvents rdbFiltroOr As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFiltroAnd As System.Windows.Forms.RadioButton
    Friend WithEvents txtFiltroDataEventoDal As System.Windows.Forms.TextBox
    Friend WithEvents txtFiltroDataEventoAl As System.Windows.Forms.TextBox
    Friend WithEvents chkFiltroConFR2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFiltroConFR3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFiltroConFR4 As System.Windows.Forms.CheckBox
    Friend WithEvents btnRicerca As System.Windows.Forms.Button
    Friend WithEvents btnSvuotaFiltri As System.Windows.Forms.Button
    Friend WithEvents grpRisultati As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumeroElementiVisualizzati As System.Windows.Forms.Label
    Friend WithEvents grdAvvisi As System.Windows.Forms.DataGridView
    Friend WithEvents btnVisualizzaDettaglio As System.Windows.Forms.Button
    Friend WithEvents btnAltriDati As System.Windows.Forms.Button
    Friend WithEvents btnStampaGriglia As System.Windows.Forms.Button
    Friend WithEvents btnRicercaIncrociata As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents lblDettaglioPartita As System.Windows.Forms.Label
    Friend WithEvents grpProvvedimenti As System.Windows.Forms.GroupBox
    Friend WithEvents grdProvvedimenti As System.Windows.Forms.DataGridView
    Friend WithEvents grpArticoli As System.Windows.Forms.GroupBox
    Friend WithEvents grdArticoli As System.Windows.Forms.DataGridView
    Friend WithEvents grpRiversamenti As System.Windows.Forms.GroupBox
    Friend WithEvents grdRiversamenti As System.Windows.Forms.DataGridView
    Friend WithEvents btnChiudi2 As System.Windows.Forms.Button
End Class
