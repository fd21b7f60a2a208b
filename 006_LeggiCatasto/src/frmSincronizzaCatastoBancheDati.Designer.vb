<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSincronizzaCatastoBancheDati
    Inherits LeggiCatasto.LeggiCatastoForm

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
        Me.bckSincronizzaCatastoGestionale = New System.ComponentModel.BackgroundWorker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbarStatoIncroci = New System.Windows.Forms.ProgressBar()
        Me.btnAnnullaOperazione = New System.Windows.Forms.Button()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.lblPercentuale = New System.Windows.Forms.Label()
        Me.chkDocfa = New System.Windows.Forms.CheckBox()
        Me.lblDocfaSincronizzato = New System.Windows.Forms.Label()
        Me.lblDocfaNonSincronizzato = New System.Windows.Forms.Label()
        Me.lnkDocfa = New System.Windows.Forms.Label()
        Me.pbxDocfa = New System.Windows.Forms.PictureBox()
        Me.chkLeggiDatiTares = New System.Windows.Forms.CheckBox()
        Me.lblDatiTaresSincronizzato = New System.Windows.Forms.Label()
        Me.lblDatiTaresNonSincronizzato = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkPlanimetrie = New System.Windows.Forms.CheckBox()
        Me.lblPlanimetrieSincronizzate = New System.Windows.Forms.Label()
        Me.lblPlanimetrieNonSincronizzate = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.chkForzaSincronizzazione = New System.Windows.Forms.CheckBox()
        Me.btnAvviaSincronizzazione = New System.Windows.Forms.Button()
        CType(Me.pbxDocfa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox2,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'bckSincronizzaCatastoGestionale
        '
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(24,9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(490,40)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Da questa maschera è possibile consultare lo stato di sincronizzazione della banc"& _ 
    "a dati Catasto SISTER con le altre elencate di seguito:"
        '
        'pbarStatoIncroci
        '
        Me.pbarStatoIncroci.Location = New System.Drawing.Point(29, 237)
        Me.pbarStatoIncroci.Name = "pbarStatoIncroci"
        Me.pbarStatoIncroci.Size = New System.Drawing.Size(481,23)
        Me.pbarStatoIncroci.TabIndex = 7
        '
        'btnAnnullaOperazione
        '
        Me.btnAnnullaOperazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnAnnullaOperazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaOperazione.Location = New System.Drawing.Point(119, 277)
        Me.btnAnnullaOperazione.Name = "btnAnnullaOperazione"
        Me.btnAnnullaOperazione.Size = New System.Drawing.Size(301,30)
        Me.btnAnnullaOperazione.TabIndex = 8
        Me.btnAnnullaOperazione.Text = "ANNULLA"
        Me.btnAnnullaOperazione.UseVisualStyleBackColor = true
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = true
        Me.lblDescrizione.Location = New System.Drawing.Point(29, 263)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(10,13)
        Me.lblDescrizione.TabIndex = 10
        Me.lblDescrizione.Text = "-"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = true
        Me.lblPercentuale.Location = New System.Drawing.Point(29, 221)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(10,13)
        Me.lblPercentuale.TabIndex = 11
        Me.lblPercentuale.Text = "-"
        '
        'chkDocfa
        '
        Me.chkDocfa.AutoSize = true
        Me.chkDocfa.Checked = true
        Me.chkDocfa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDocfa.Location = New System.Drawing.Point(29, 73)
        Me.chkDocfa.Name = "chkDocfa"
        Me.chkDocfa.Size = New System.Drawing.Size(15,14)
        Me.chkDocfa.TabIndex = 135
        Me.chkDocfa.UseVisualStyleBackColor = true
        '
        'lblDocfaSincronizzato
        '
        Me.lblDocfaSincronizzato.AutoSize = true
        Me.lblDocfaSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDocfaSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblDocfaSincronizzato.Location = New System.Drawing.Point(123, 73)
        Me.lblDocfaSincronizzato.Name = "lblDocfaSincronizzato"
        Me.lblDocfaSincronizzato.Size = New System.Drawing.Size(83,13)
        Me.lblDocfaSincronizzato.TabIndex = 134
        Me.lblDocfaSincronizzato.Text = "Sincronizzato"
        Me.lblDocfaSincronizzato.Visible = false
        '
        'lblDocfaNonSincronizzato
        '
        Me.lblDocfaNonSincronizzato.AutoSize = true
        Me.lblDocfaNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDocfaNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblDocfaNonSincronizzato.Location = New System.Drawing.Point(123, 73)
        Me.lblDocfaNonSincronizzato.Name = "lblDocfaNonSincronizzato"
        Me.lblDocfaNonSincronizzato.Size = New System.Drawing.Size(108,13)
        Me.lblDocfaNonSincronizzato.TabIndex = 133
        Me.lblDocfaNonSincronizzato.Text = "Non sincronizzato"
        '
        'lnkDocfa
        '
        Me.lnkDocfa.AutoSize = true
        Me.lnkDocfa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkDocfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lnkDocfa.ForeColor = System.Drawing.Color.Blue
        Me.lnkDocfa.Location = New System.Drawing.Point(74, 73)
        Me.lnkDocfa.Name = "lnkDocfa"
        Me.lnkDocfa.Size = New System.Drawing.Size(52,13)
        Me.lnkDocfa.TabIndex = 132
        Me.lnkDocfa.Text = "DOCFA:"
        '
        'pbxDocfa
        '
        Me.pbxDocfa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxDocfa.Image = My.Resources.Resources.docfa
        Me.pbxDocfa.Location = New System.Drawing.Point(47, 67)
        Me.pbxDocfa.Name = "pbxDocfa"
        Me.pbxDocfa.Size = New System.Drawing.Size(25,25)
        Me.pbxDocfa.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxDocfa.TabIndex = 131
        Me.pbxDocfa.TabStop = false
        '
        'chkLeggiDatiTares
        '
        Me.chkLeggiDatiTares.AutoSize = true
        Me.chkLeggiDatiTares.Checked = true
        Me.chkLeggiDatiTares.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLeggiDatiTares.Location = New System.Drawing.Point(29, 129)
        Me.chkLeggiDatiTares.Name = "chkLeggiDatiTares"
        Me.chkLeggiDatiTares.Size = New System.Drawing.Size(15,14)
        Me.chkLeggiDatiTares.TabIndex = 140
        Me.chkLeggiDatiTares.UseVisualStyleBackColor = true
        '
        'lblDatiTaresSincronizzato
        '
        Me.lblDatiTaresSincronizzato.AutoSize = true
        Me.lblDatiTaresSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDatiTaresSincronizzato.ForeColor = System.Drawing.Color.Green
        Me.lblDatiTaresSincronizzato.Location = New System.Drawing.Point(195, 129)
        Me.lblDatiTaresSincronizzato.Name = "lblDatiTaresSincronizzato"
        Me.lblDatiTaresSincronizzato.Size = New System.Drawing.Size(83,13)
        Me.lblDatiTaresSincronizzato.TabIndex = 139
        Me.lblDatiTaresSincronizzato.Text = "Sincronizzato"
        Me.lblDatiTaresSincronizzato.Visible = false
        '
        'lblDatiTaresNonSincronizzato
        '
        Me.lblDatiTaresNonSincronizzato.AutoSize = true
        Me.lblDatiTaresNonSincronizzato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDatiTaresNonSincronizzato.ForeColor = System.Drawing.Color.Red
        Me.lblDatiTaresNonSincronizzato.Location = New System.Drawing.Point(195, 129)
        Me.lblDatiTaresNonSincronizzato.Name = "lblDatiTaresNonSincronizzato"
        Me.lblDatiTaresNonSincronizzato.Size = New System.Drawing.Size(108,13)
        Me.lblDatiTaresNonSincronizzato.TabIndex = 138
        Me.lblDatiTaresNonSincronizzato.Text = "Non sincronizzato"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(74, 129)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126,13)
        Me.Label4.TabIndex = 137
        Me.Label4.Text = "LEGGI DATI TARES:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.LeggiDatiTares
        Me.PictureBox1.Location = New System.Drawing.Point(47, 123)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25,25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 136
        Me.PictureBox1.TabStop = false
        '
        'chkPlanimetrie
        '
        Me.chkPlanimetrie.AutoSize = true
        Me.chkPlanimetrie.Checked = true
        Me.chkPlanimetrie.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlanimetrie.Location = New System.Drawing.Point(29, 188)
        Me.chkPlanimetrie.Name = "chkPlanimetrie"
        Me.chkPlanimetrie.Size = New System.Drawing.Size(15,14)
        Me.chkPlanimetrie.TabIndex = 145
        Me.chkPlanimetrie.UseVisualStyleBackColor = true
        '
        'lblPlanimetrieSincronizzate
        '
        Me.lblPlanimetrieSincronizzate.AutoSize = true
        Me.lblPlanimetrieSincronizzate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblPlanimetrieSincronizzate.ForeColor = System.Drawing.Color.Green
        Me.lblPlanimetrieSincronizzate.Location = New System.Drawing.Point(165, 188)
        Me.lblPlanimetrieSincronizzate.Name = "lblPlanimetrieSincronizzate"
        Me.lblPlanimetrieSincronizzate.Size = New System.Drawing.Size(83,13)
        Me.lblPlanimetrieSincronizzate.TabIndex = 144
        Me.lblPlanimetrieSincronizzate.Text = "Sincronizzato"
        Me.lblPlanimetrieSincronizzate.Visible = false
        '
        'lblPlanimetrieNonSincronizzate
        '
        Me.lblPlanimetrieNonSincronizzate.AutoSize = true
        Me.lblPlanimetrieNonSincronizzate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblPlanimetrieNonSincronizzate.ForeColor = System.Drawing.Color.Red
        Me.lblPlanimetrieNonSincronizzate.Location = New System.Drawing.Point(165, 188)
        Me.lblPlanimetrieNonSincronizzate.Name = "lblPlanimetrieNonSincronizzate"
        Me.lblPlanimetrieNonSincronizzate.Size = New System.Drawing.Size(108,13)
        Me.lblPlanimetrieNonSincronizzate.TabIndex = 143
        Me.lblPlanimetrieNonSincronizzate.Text = "Non sincronizzato"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(74, 188)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94,13)
        Me.Label7.TabIndex = 142
        Me.Label7.Text = "PLANIMETRIE:"
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.LeggiCatasto
        Me.PictureBox2.Location = New System.Drawing.Point(47, 182)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(25,25)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 141
        Me.PictureBox2.TabStop = false
        '
        'chkForzaSincronizzazione
        '
        Me.chkForzaSincronizzazione.AutoSize = true
        Me.chkForzaSincronizzazione.Location = New System.Drawing.Point(119, 308)
        Me.chkForzaSincronizzazione.Name = "chkForzaSincronizzazione"
        Me.chkForzaSincronizzazione.Size = New System.Drawing.Size(301,17)
        Me.chkForzaSincronizzazione.TabIndex = 146
        Me.chkForzaSincronizzazione.Text = "Forza sincronizzazione per le banche dati già sincronizzate"
        Me.chkForzaSincronizzazione.UseVisualStyleBackColor = true
        '
        'btnAvviaSincronizzazione
        '
        Me.btnAvviaSincronizzazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnAvviaSincronizzazione.ForeColor = System.Drawing.Color.Black
        Me.btnAvviaSincronizzazione.Location = New System.Drawing.Point(119, 277)
        Me.btnAvviaSincronizzazione.Name = "btnAvviaSincronizzazione"
        Me.btnAvviaSincronizzazione.Size = New System.Drawing.Size(301,30)
        Me.btnAvviaSincronizzazione.TabIndex = 147
        Me.btnAvviaSincronizzazione.Text = "AVVIA SINCRONIZZAZIONE"
        Me.btnAvviaSincronizzazione.UseVisualStyleBackColor = true
        '
        'frmSincronizzaCatastoBancheDati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(539, 327)
        Me.Controls.Add(Me.btnAvviaSincronizzazione)
        Me.Controls.Add(Me.chkForzaSincronizzazione)
        Me.Controls.Add(Me.chkPlanimetrie)
        Me.Controls.Add(Me.lblPlanimetrieSincronizzate)
        Me.Controls.Add(Me.lblPlanimetrieNonSincronizzate)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.chkLeggiDatiTares)
        Me.Controls.Add(Me.lblDatiTaresSincronizzato)
        Me.Controls.Add(Me.lblDatiTaresNonSincronizzato)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkDocfa)
        Me.Controls.Add(Me.lblDocfaSincronizzato)
        Me.Controls.Add(Me.lblDocfaNonSincronizzato)
        Me.Controls.Add(Me.lnkDocfa)
        Me.Controls.Add(Me.pbxDocfa)
        Me.Controls.Add(Me.lblPercentuale)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.btnAnnullaOperazione)
        Me.Controls.Add(Me.pbarStatoIncroci)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.legCatasto
        Me.MaximizeBox = false
        Me.Name = "frmSincronizzaCatastoBancheDati"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sincronizza Incroci"
        CType(Me.pbxDocfa, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox2,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents bckSincronizzaCatastoGestionale As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbarStatoIncroci As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAnnullaOperazione As System.Windows.Forms.Button
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents chkDocfa As System.Windows.Forms.CheckBox
    Friend WithEvents lblDocfaSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblDocfaNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lnkDocfa As System.Windows.Forms.Label
    Friend WithEvents pbxDocfa As System.Windows.Forms.PictureBox
    Friend WithEvents chkLeggiDatiTares As System.Windows.Forms.CheckBox
    Friend WithEvents lblDatiTaresSincronizzato As System.Windows.Forms.Label
    Friend WithEvents lblDatiTaresNonSincronizzato As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkPlanimetrie As System.Windows.Forms.CheckBox
    Friend WithEvents lblPlanimetrieSincronizzate As System.Windows.Forms.Label
    Friend WithEvents lblPlanimetrieNonSincronizzate As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents chkForzaSincronizzazione As System.Windows.Forms.CheckBox
    Friend WithEvents btnAvviaSincronizzazione As System.Windows.Forms.Button
End Class
