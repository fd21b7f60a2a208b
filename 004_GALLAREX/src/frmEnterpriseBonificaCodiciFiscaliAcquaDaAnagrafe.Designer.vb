<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterpriseBonificaCodiciFiscaliAcquaDaAnagrafe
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
        Me.grpUtenze = New System.Windows.Forms.GroupBox()
        Me.txtFiltroComuneResidenza = New System.Windows.Forms.TextBox()
        Me.chkMostraRimandati = New System.Windows.Forms.CheckBox()
        Me.chkMostraBonificati = New System.Windows.Forms.CheckBox()
        Me.chkSoloConContratto = New System.Windows.Forms.CheckBox()
        Me.btnCerca = New System.Windows.Forms.Button()
        Me.btnStatistiche = New System.Windows.Forms.Button()
        Me.lblNumeroUtenze = New System.Windows.Forms.Label()
        Me.grdUtenze = New System.Windows.Forms.DataGridView()
        Me.btnRimanda = New System.Windows.Forms.Button()
        Me.btnRipristina = New System.Windows.Forms.Button()
        Me.btnBonificaManuale = New System.Windows.Forms.Button()
        Me.grpAnagrafe = New System.Windows.Forms.GroupBox()
        Me.txtAnaCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.txtAnaDenominazione = New System.Windows.Forms.TextBox()
        Me.txtAnaIndirizzo = New System.Windows.Forms.TextBox()
        Me.txtAnaCivico = New System.Windows.Forms.TextBox()
        Me.txtAnaDataNascita = New System.Windows.Forms.TextBox()
        Me.btnCercaAnagrafe = New System.Windows.Forms.Button()
        Me.grdAnagrafe = New System.Windows.Forms.DataGridView()
        Me.btnBonifica = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.grpUtenze.SuspendLayout()
        Me.grpAnagrafe.SuspendLayout()
        CType(Me.grdUtenze, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAnagrafe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpUtenze
        '
        Me.grpUtenze.Location = New System.Drawing.Point(8, 6)
        Me.grpUtenze.Name = "grpUtenze"
        Me.grpUtenze.Size = New System.Drawing.Size(964, 300)
        Me.grpUtenze.TabStop = False
        Me.grpUtenze.Text = "1 - Utenze acqua con codice fiscale errato o non presente in anagrafe"
        Me.grpUtenze.Controls.Add(New System.Windows.Forms.Label With {.AutoSize = True, .Text = "Comune residenza", .Location = New System.Drawing.Point(10, 23)})
        Me.txtFiltroComuneResidenza.Location = New System.Drawing.Point(115, 20)
        Me.txtFiltroComuneResidenza.Name = "txtFiltroComuneResidenza"
        Me.txtFiltroComuneResidenza.Size = New System.Drawing.Size(160, 20)
        Me.chkMostraRimandati.AutoSize = True
        Me.chkMostraRimandati.Location = New System.Drawing.Point(290, 22)
        Me.chkMostraRimandati.Name = "chkMostraRimandati"
        Me.chkMostraRimandati.Text = "mostra rimandati"
        Me.chkMostraBonificati.AutoSize = True
        Me.chkMostraBonificati.Location = New System.Drawing.Point(410, 22)
        Me.chkMostraBonificati.Name = "chkMostraBonificati"
        Me.chkMostraBonificati.Text = "mostra bonificati"
        Me.chkSoloConContratto.AutoSize = True
        Me.chkSoloConContratto.Location = New System.Drawing.Point(530, 22)
        Me.chkSoloConContratto.Name = "chkSoloConContratto"
        Me.chkSoloConContratto.Text = "solo con contratto"
        Me.btnCerca.Location = New System.Drawing.Point(660, 16)
        Me.btnCerca.Name = "btnCerca"
        Me.btnCerca.Size = New System.Drawing.Size(90, 28)
        Me.btnCerca.Text = "CERCA"
        Me.btnCerca.UseVisualStyleBackColor = True
        Me.btnStatistiche.Location = New System.Drawing.Point(756, 16)
        Me.btnStatistiche.Name = "btnStatistiche"
        Me.btnStatistiche.Size = New System.Drawing.Size(110, 28)
        Me.btnStatistiche.Text = "STATISTICHE"
        Me.btnStatistiche.UseVisualStyleBackColor = True
        Me.lblNumeroUtenze.AutoSize = True
        Me.lblNumeroUtenze.Location = New System.Drawing.Point(872, 24)
        Me.lblNumeroUtenze.Name = "lblNumeroUtenze"
        Me.ImpostaGriglia(Me.grdUtenze)
        Me.grdUtenze.Location = New System.Drawing.Point(10, 50)
        Me.grdUtenze.Name = "grdUtenze"
        Me.grdUtenze.Size = New System.Drawing.Size(944, 210)
        Me.btnRimanda.Location = New System.Drawing.Point(10, 266)
        Me.btnRimanda.Name = "btnRimanda"
        Me.btnRimanda.Size = New System.Drawing.Size(140, 28)
        Me.btnRimanda.Text = "RIMANDA BONIFICA"
        Me.btnRimanda.UseVisualStyleBackColor = True
        Me.btnRipristina.Location = New System.Drawing.Point(156, 266)
        Me.btnRipristina.Name = "btnRipristina"
        Me.btnRipristina.Size = New System.Drawing.Size(140, 28)
        Me.btnRipristina.Text = "RIPRISTINA STATO"
        Me.btnRipristina.UseVisualStyleBackColor = True
        Me.btnBonificaManuale.Location = New System.Drawing.Point(302, 266)
        Me.btnBonificaManuale.Name = "btnBonificaManuale"
        Me.btnBonificaManuale.Size = New System.Drawing.Size(140, 28)
        Me.btnBonificaManuale.Text = "BONIFICA MANUALE"
        Me.btnBonificaManuale.UseVisualStyleBackColor = True
        Me.grpUtenze.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtFiltroComuneResidenza, Me.chkMostraRimandati, Me.chkMostraBonificati, Me.chkSoloConContratto, Me.btnCerca, Me.btnStatistiche, Me.lblNumeroUtenze, Me.grdUtenze, Me.btnRimanda, Me.btnRipristina, Me.btnBonificaManuale})
        '
        'grpAnagrafe
        '
        Me.grpAnagrafe.Location = New System.Drawing.Point(8, 312)
        Me.grpAnagrafe.Name = "grpAnagrafe"
        Me.grpAnagrafe.Size = New System.Drawing.Size(964, 270)
        Me.grpAnagrafe.TabStop = False
        Me.grpAnagrafe.Text = "2 - Residenti in anagrafe corrispondenti all'utenza selezionata"
        Me.AggiungiCampoAnagrafe(Me.txtAnaCodiceFiscale, "txtAnaCodiceFiscale", "Cod.Fisc.", 10, 120)
        Me.AggiungiCampoAnagrafe(Me.txtAnaDenominazione, "txtAnaDenominazione", "Denominazione", 190, 130)
        Me.AggiungiCampoAnagrafe(Me.txtAnaIndirizzo, "txtAnaIndirizzo", "Indirizzo", 430, 130)
        Me.AggiungiCampoAnagrafe(Me.txtAnaCivico, "txtAnaCivico", "Civico", 640, 40)
        Me.AggiungiCampoAnagrafe(Me.txtAnaDataNascita, "txtAnaDataNascita", "Nato il", 740, 75)
        Me.btnCercaAnagrafe.Location = New System.Drawing.Point(860, 16)
        Me.btnCercaAnagrafe.Name = "btnCercaAnagrafe"
        Me.btnCercaAnagrafe.Size = New System.Drawing.Size(94, 28)
        Me.btnCercaAnagrafe.Text = "CERCA"
        Me.btnCercaAnagrafe.UseVisualStyleBackColor = True
        Me.ImpostaGriglia(Me.grdAnagrafe)
        Me.grdAnagrafe.Location = New System.Drawing.Point(10, 50)
        Me.grdAnagrafe.Name = "grdAnagrafe"
        Me.grdAnagrafe.Size = New System.Drawing.Size(944, 180)
        Me.btnBonifica.Location = New System.Drawing.Point(10, 236)
        Me.btnBonifica.Name = "btnBonifica"
        Me.btnBonifica.Size = New System.Drawing.Size(260, 28)
        Me.btnBonifica.Text = "BONIFICA CON IL CODICE FISCALE SELEZIONATO"
        Me.btnBonifica.UseVisualStyleBackColor = True
        Me.grpAnagrafe.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCercaAnagrafe, Me.grdAnagrafe, Me.btnBonifica})
        '
        'btnChiudi
        '
        Me.btnChiudi.Location = New System.Drawing.Point(878, 588)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(94, 30)
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'frmEnterpriseBonificaCodiciFiscaliAcquaDaAnagrafe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 626)
        Me.Controls.Add(Me.grpUtenze)
        Me.Controls.Add(Me.grpAnagrafe)
        Me.Controls.Add(Me.btnChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.gallarexIcona
        Me.MaximizeBox = False
        Me.Name = "frmEnterpriseBonificaCodiciFiscaliAcquaDaAnagrafe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bonifica codici fiscali utenze acqua da anagrafe"
        Me.grpUtenze.ResumeLayout(False)
        Me.grpUtenze.PerformLayout()
        Me.grpAnagrafe.ResumeLayout(False)
        Me.grpAnagrafe.PerformLayout()
        CType(Me.grdUtenze, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAnagrafe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>Places a registry search box with its label above the registry grid.</summary>
    Private Sub AggiungiCampoAnagrafe(casella As System.Windows.Forms.TextBox, nome As String, etichetta As String, x As Integer, larghezza As Integer)
        Dim lbl As New System.Windows.Forms.Label With {.AutoSize = True, .Text = etichetta, .Location = New System.Drawing.Point(x, 23)}
        casella.Name = nome
        casella.Location = New System.Drawing.Point(x + etichetta.Length * 7 + 10, 20)
        casella.Size = New System.Drawing.Size(larghezza, 20)
        Me.grpAnagrafe.Controls.Add(lbl)
        Me.grpAnagrafe.Controls.Add(casella)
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

    Friend WithEvents grpUtenze As System.Windows.Forms.GroupBox
    Friend WithEvents txtFiltroComuneResidenza As System.Windows.Forms.TextBox
    Friend WithEvents chkMostraRimandati As System.Windows.Forms.CheckBox
    Friend WithEvents chkMostraBonificati As System.Windows.Forms.CheckBox
    Friend WithEvents chkSoloConContratto As System.Windows.Forms.CheckBox
    Friend WithEvents btnCerca As System.Windows.Forms.Button
    Friend WithEvents btnStatistiche As System.Windows.Forms.Button
    Friend WithEvents lblNumeroUtenze As System.Windows.Forms.Label
    Friend WithEvents grdUtenze As System.Windows.Forms.DataGridView
    Friend WithEvents btnRimanda As System.Windows.Forms.Button
    Friend WithEvents btnRipristina As System.Windows.Forms.Button
    Friend WithEvents btnBonificaManuale As System.Windows.Forms.Button
    Friend WithEvents grpAnagrafe As System.Windows.Forms.GroupBox
    Friend WithEvents txtAnaCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents txtAnaDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents txtAnaIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents txtAnaCivico As System.Windows.Forms.TextBox
    Friend WithEvents txtAnaDataNascita As System.Windows.Forms.TextBox
    Friend WithEvents btnCercaAnagrafe As System.Windows.Forms.Button
    Friend WithEvents grdAnagrafe As System.Windows.Forms.DataGridView
    Friend WithEvents btnBonifica As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
End Class
