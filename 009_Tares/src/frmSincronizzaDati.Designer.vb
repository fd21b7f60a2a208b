<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSincronizzaDati
    Inherits Tares.TaresForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bckSincronizza = New System.ComponentModel.BackgroundWorker
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbarStatoIncroci = New System.Windows.Forms.ProgressBar
        Me.btnAnnullaOperazione = New System.Windows.Forms.Button
        Me.lblDescrizione = New System.Windows.Forms.Label
        Me.lblPercentuale = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTarsuConnesso = New System.Windows.Forms.Label
        Me.lblTarsuNonConnesso = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblCatastoConnesso = New System.Windows.Forms.Label
        Me.lblCatastoNonConnesso = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblDocfaConnesso = New System.Windows.Forms.Label
        Me.lblDocfaNonConnesso = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bckSincronizza
        '
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(505, 28)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Sincronizzazione e creazione indici sui dati esistenti"
        '
        'pbarStatoIncroci
        '
        Me.pbarStatoIncroci.Location = New System.Drawing.Point(9, 201)
        Me.pbarStatoIncroci.Name = "pbarStatoIncroci"
        Me.pbarStatoIncroci.Size = New System.Drawing.Size(481, 23)
        Me.pbarStatoIncroci.TabIndex = 7
        '
        'btnAnnullaOperazione
        '
        Me.btnAnnullaOperazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnullaOperazione.ForeColor = System.Drawing.Color.Red
        Me.btnAnnullaOperazione.Location = New System.Drawing.Point(160, 241)
        Me.btnAnnullaOperazione.Name = "btnAnnullaOperazione"
        Me.btnAnnullaOperazione.Size = New System.Drawing.Size(179, 30)
        Me.btnAnnullaOperazione.TabIndex = 8
        Me.btnAnnullaOperazione.Text = "ANNULLA"
        Me.btnAnnullaOperazione.UseVisualStyleBackColor = True
        '
        'lblDescrizione
        '
        Me.lblDescrizione.AutoSize = True
        Me.lblDescrizione.Location = New System.Drawing.Point(9, 227)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(10, 13)
        Me.lblDescrizione.TabIndex = 10
        Me.lblDescrizione.Text = "-"
        '
        'lblPercentuale
        '
        Me.lblPercentuale.AutoSize = True
        Me.lblPercentuale.Location = New System.Drawing.Point(9, 185)
        Me.lblPercentuale.Name = "lblPercentuale"
        Me.lblPercentuale.Size = New System.Drawing.Size(10, 13)
        Me.lblPercentuale.TabIndex = 11
        Me.lblPercentuale.Text = "-"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.loading
        Me.PictureBox3.Location = New System.Drawing.Point(207, 101)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(86, 76)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(505, 28)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "I dati non connessi non verranno sincronizzati"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.Tarsu
        Me.PictureBox5.Location = New System.Drawing.Point(3, 17)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(57, 50)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 26
        Me.PictureBox5.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.catasto
        Me.PictureBox2.Location = New System.Drawing.Point(175, 17)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(57, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 36
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.docfa
        Me.PictureBox1.Location = New System.Drawing.Point(341, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(57, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 46
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label7.Location = New System.Drawing.Point(62, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 14)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "LEGGI TARSU"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label4.Location = New System.Drawing.Point(223, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 14)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "LEGGI CATASTO"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label5.Location = New System.Drawing.Point(393, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 14)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "LEGGI DOCFA"
        '
        'lblTarsuConnesso
        '
        Me.lblTarsuConnesso.AutoSize = True
        Me.lblTarsuConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarsuConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblTarsuConnesso.Location = New System.Drawing.Point(66, 47)
        Me.lblTarsuConnesso.Name = "lblTarsuConnesso"
        Me.lblTarsuConnesso.Size = New System.Drawing.Size(62, 13)
        Me.lblTarsuConnesso.TabIndex = 55
        Me.lblTarsuConnesso.Text = "Connesso"
        Me.lblTarsuConnesso.Visible = False
        '
        'lblTarsuNonConnesso
        '
        Me.lblTarsuNonConnesso.AutoSize = True
        Me.lblTarsuNonConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarsuNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.lblTarsuNonConnesso.Location = New System.Drawing.Point(64, 47)
        Me.lblTarsuNonConnesso.Name = "lblTarsuNonConnesso"
        Me.lblTarsuNonConnesso.Size = New System.Drawing.Size(88, 13)
        Me.lblTarsuNonConnesso.TabIndex = 54
        Me.lblTarsuNonConnesso.Text = "Non connesso"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(66, 31)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 53
        Me.Label11.Text = "Stato:"
        '
        'lblCatastoConnesso
        '
        Me.lblCatastoConnesso.AutoSize = True
        Me.lblCatastoConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatastoConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblCatastoConnesso.Location = New System.Drawing.Point(238, 47)
        Me.lblCatastoConnesso.Name = "lblCatastoConnesso"
        Me.lblCatastoConnesso.Size = New System.Drawing.Size(62, 13)
        Me.lblCatastoConnesso.TabIndex = 58
        Me.lblCatastoConnesso.Text = "Connesso"
        Me.lblCatastoConnesso.Visible = False
        '
        'lblCatastoNonConnesso
        '
        Me.lblCatastoNonConnesso.AutoSize = True
        Me.lblCatastoNonConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatastoNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.lblCatastoNonConnesso.Location = New System.Drawing.Point(236, 47)
        Me.lblCatastoNonConnesso.Name = "lblCatastoNonConnesso"
        Me.lblCatastoNonConnesso.Size = New System.Drawing.Size(88, 13)
        Me.lblCatastoNonConnesso.TabIndex = 57
        Me.lblCatastoNonConnesso.Text = "Non connesso"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(238, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Stato:"
        '
        'lblDocfaConnesso
        '
        Me.lblDocfaConnesso.AutoSize = True
        Me.lblDocfaConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblDocfaConnesso.Location = New System.Drawing.Point(404, 47)
        Me.lblDocfaConnesso.Name = "lblDocfaConnesso"
        Me.lblDocfaConnesso.Size = New System.Drawing.Size(62, 13)
        Me.lblDocfaConnesso.TabIndex = 61
        Me.lblDocfaConnesso.Text = "Connesso"
        Me.lblDocfaConnesso.Visible = False
        '
        'lblDocfaNonConnesso
        '
        Me.lblDocfaNonConnesso.AutoSize = True
        Me.lblDocfaNonConnesso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.lblDocfaNonConnesso.Location = New System.Drawing.Point(402, 47)
        Me.lblDocfaNonConnesso.Name = "lblDocfaNonConnesso"
        Me.lblDocfaNonConnesso.Size = New System.Drawing.Size(88, 13)
        Me.lblDocfaNonConnesso.TabIndex = 60
        Me.lblDocfaNonConnesso.Text = "Non connesso"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(404, 31)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "Stato:"
        '
        'frmSincronizzaDati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(505, 277)
        Me.Controls.Add(Me.lblDocfaConnesso)
        Me.Controls.Add(Me.lblDocfaNonConnesso)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblCatastoConnesso)
        Me.Controls.Add(Me.lblCatastoNonConnesso)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblTarsuConnesso)
        Me.Controls.Add(Me.lblTarsuNonConnesso)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPercentuale)
        Me.Controls.Add(Me.lblDescrizione)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.pbarStatoIncroci)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAnnullaOperazione)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = My.Resources.Resources.TaresIcona
        Me.MaximizeBox = False
        Me.Name = "frmSincronizzaDati"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sincronizzazione e creazione indici"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bckSincronizza As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbarStatoIncroci As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAnnullaOperazione As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents lblPercentuale As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTarsuConnesso As System.Windows.Forms.Label
    Friend WithEvents lblTarsuNonConnesso As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblCatastoConnesso As System.Windows.Forms.Label
    Friend WithEvents lblCatastoNonConnesso As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDocfaConnesso As System.Windows.Forms.Label
    Friend WithEvents lblDocfaNonConnesso As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
