<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDettaglioFabbricato
    Inherits ICIForm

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEsito = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDenominatore = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFoglio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSezione = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSubalterno = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEdificialita = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMetriCubi = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtVani = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtClasse = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCategoria = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNatura = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMetriQuadri = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtGraffato = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtRendita = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtSuperficie = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtAnnotazioni = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtNotaCivico3 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtNotaCivico2 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtNotaCivico1 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtNotaIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtNotaToponimo = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtNotaPiano4 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtNotaPiano3 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtNotaPiano2 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtNotaPiano1 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtNotaInterno2 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtNotaInterno1 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtNotaScala = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtNotaEdificio = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtNotaLotto = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtCatastoCivico3 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtCatastoCivico2 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtCatastoCivico1 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtCatastoIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtCatastoToponimo = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtCatastoPiano4 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtCatastoPiano3 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtCatastoPiano2 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtCatastoPiano1 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtCatastoInterno2 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtCatastoInterno1 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtCatastoScala = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtCatastoEdificio = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtCatastoLotto = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(272, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "FABBRICATO"
        '
        'txtDescrizione
        '
        Me.txtDescrizione.Location = New System.Drawing.Point(134, 87)
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.Size = New System.Drawing.Size(318, 20)
        Me.txtDescrizione.TabIndex = 29
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(131, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Descrizione"
        '
        'txtEsito
        '
        Me.txtEsito.Location = New System.Drawing.Point(10, 87)
        Me.txtEsito.Name = "txtEsito"
        Me.txtEsito.Size = New System.Drawing.Size(107, 20)
        Me.txtEsito.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Esito"
        '
        'txtDenominatore
        '
        Me.txtDenominatore.Location = New System.Drawing.Point(213, 33)
        Me.txtDenominatore.Name = "txtDenominatore"
        Me.txtDenominatore.Size = New System.Drawing.Size(81, 20)
        Me.txtDenominatore.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(210, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Denominatore"
        '
        'txtNumero
        '
        Me.txtNumero.Location = New System.Drawing.Point(141, 33)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(56, 20)
        Me.txtNumero.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(137, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Numero"
        '
        'txtFoglio
        '
        Me.txtFoglio.Location = New System.Drawing.Point(74, 33)
        Me.txtFoglio.Name = "txtFoglio"
        Me.txtFoglio.Size = New System.Drawing.Size(49, 20)
        Me.txtFoglio.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(71, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Foglio"
        '
        'txtSezione
        '
        Me.txtSezione.Location = New System.Drawing.Point(10, 33)
        Me.txtSezione.Name = "txtSezione"
        Me.txtSezione.Size = New System.Drawing.Size(49, 20)
        Me.txtSezione.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Sezione"
        '
        'txtSubalterno
        '
        Me.txtSubalterno.Location = New System.Drawing.Point(314, 33)
        Me.txtSubalterno.Name = "txtSubalterno"
        Me.txtSubalterno.Size = New System.Drawing.Size(64, 20)
        Me.txtSubalterno.TabIndex = 33
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(311, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Subalterno"
        '
        'txtEdificialita
        '
        Me.txtEdificialita.Location = New System.Drawing.Point(394, 33)
        Me.txtEdificialita.Name = "txtEdificialita"
        Me.txtEdificialita.Size = New System.Drawing.Size(64, 20)
        Me.txtEdificialita.TabIndex = 35
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(391, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Edificialità"
        '
        'txtMetriCubi
        '
        Me.txtMetriCubi.Location = New System.Drawing.Point(317, 143)
        Me.txtMetriCubi.Name = "txtMetriCubi"
        Me.txtMetriCubi.Size = New System.Drawing.Size(64, 20)
        Me.txtMetriCubi.TabIndex = 47
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(314, 129)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "Metri cubi"
        '
        'txtVani
        '
        Me.txtVani.Location = New System.Drawing.Point(247, 143)
        Me.txtVani.Name = "txtVani"
        Me.txtVani.Size = New System.Drawing.Size(64, 20)
        Me.txtVani.TabIndex = 45
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(244, 129)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 13)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Vani"
        '
        'txtClasse
        '
        Me.txtClasse.Location = New System.Drawing.Point(182, 143)
        Me.txtClasse.Name = "txtClasse"
        Me.txtClasse.Size = New System.Drawing.Size(59, 20)
        Me.txtClasse.TabIndex = 43
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(179, 129)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "Classe"
        '
        'txtCategoria
        '
        Me.txtCategoria.Location = New System.Drawing.Point(121, 143)
        Me.txtCategoria.Name = "txtCategoria"
        Me.txtCategoria.Size = New System.Drawing.Size(56, 20)
        Me.txtCategoria.TabIndex = 41
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(119, 129)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 13)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Categoria"
        '
        'txtZona
        '
        Me.txtZona.Location = New System.Drawing.Point(66, 143)
        Me.txtZona.Name = "txtZona"
        Me.txtZona.Size = New System.Drawing.Size(49, 20)
        Me.txtZona.TabIndex = 39
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(63, 129)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Zona"
        '
        'txtNatura
        '
        Me.txtNatura.Location = New System.Drawing.Point(10, 143)
        Me.txtNatura.Name = "txtNatura"
        Me.txtNatura.Size = New System.Drawing.Size(49, 20)
        Me.txtNatura.TabIndex = 37
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 129)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 13)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "Natura"
        '
        'txtMetriQuadri
        '
        Me.txtMetriQuadri.Location = New System.Drawing.Point(385, 143)
        Me.txtMetriQuadri.Name = "txtMetriQuadri"
        Me.txtMetriQuadri.Size = New System.Drawing.Size(64, 20)
        Me.txtMetriQuadri.TabIndex = 49
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(382, 129)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 13)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "Metri quadri"
        '
        'txtGraffato
        '
        Me.txtGraffato.Location = New System.Drawing.Point(593, 143)
        Me.txtGraffato.Name = "txtGraffato"
        Me.txtGraffato.Size = New System.Drawing.Size(64, 20)
        Me.txtGraffato.TabIndex = 55
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(590, 129)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 13)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "Graffato"
        '
        'txtRendita
        '
        Me.txtRendita.Location = New System.Drawing.Point(525, 143)
        Me.txtRendita.Name = "txtRendita"
        Me.txtRendita.Size = New System.Drawing.Size(64, 20)
        Me.txtRendita.TabIndex = 53
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(522, 129)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 13)
        Me.Label18.TabIndex = 52
        Me.Label18.Text = "Rendita"
        '
        'txtSuperficie
        '
        Me.txtSuperficie.Location = New System.Drawing.Point(455, 143)
        Me.txtSuperficie.Name = "txtSuperficie"
        Me.txtSuperficie.Size = New System.Drawing.Size(64, 20)
        Me.txtSuperficie.TabIndex = 51
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(452, 129)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(54, 13)
        Me.Label19.TabIndex = 50
        Me.Label19.Text = "Superficie"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtGraffato)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtRendita)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtSuperficie)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtMetriQuadri)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtMetriCubi)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtVani)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtClasse)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtCategoria)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtZona)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtNatura)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtEdificialita)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtSubalterno)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtDescrizione)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtEsito)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDenominatore)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtNumero)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtFoglio)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSezione)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(663, 175)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        '
        'txtAnnotazioni
        '
        Me.txtAnnotazioni.Location = New System.Drawing.Point(12, 100)
        Me.txtAnnotazioni.Name = "txtAnnotazioni"
        Me.txtAnnotazioni.Size = New System.Drawing.Size(318, 20)
        Me.txtAnnotazioni.TabIndex = 57
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(9, 86)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 13)
        Me.Label23.TabIndex = 56
        Me.Label23.Text = "Annotazioni"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtNotaCivico3)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.txtNotaCivico2)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.txtNotaCivico1)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.txtNotaIndirizzo)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.txtNotaToponimo)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtNotaPiano4)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.txtNotaPiano3)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.txtNotaPiano2)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.txtNotaPiano1)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txtNotaInterno2)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtNotaInterno1)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.txtNotaScala)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.txtNotaEdificio)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.txtNotaLotto)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 207)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(662, 93)
        Me.GroupBox2.TabIndex = 57
        Me.GroupBox2.TabStop = False
        '
        'txtNotaCivico3
        '
        Me.txtNotaCivico3.Location = New System.Drawing.Point(525, 65)
        Me.txtNotaCivico3.Name = "txtNotaCivico3"
        Me.txtNotaCivico3.Size = New System.Drawing.Size(59, 20)
        Me.txtNotaCivico3.TabIndex = 87
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(523, 52)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(45, 13)
        Me.Label37.TabIndex = 86
        Me.Label37.Text = "Civico 3"
        '
        'txtNotaCivico2
        '
        Me.txtNotaCivico2.Location = New System.Drawing.Point(460, 65)
        Me.txtNotaCivico2.Name = "txtNotaCivico2"
        Me.txtNotaCivico2.Size = New System.Drawing.Size(59, 20)
        Me.txtNotaCivico2.TabIndex = 85
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(458, 52)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(42, 13)
        Me.Label33.TabIndex = 84
        Me.Label33.Text = "Civico2"
        '
        'txtNotaCivico1
        '
        Me.txtNotaCivico1.Location = New System.Drawing.Point(399, 65)
        Me.txtNotaCivico1.Name = "txtNotaCivico1"
        Me.txtNotaCivico1.Size = New System.Drawing.Size(56, 20)
        Me.txtNotaCivico1.TabIndex = 83
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(397, 51)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(45, 13)
        Me.Label34.TabIndex = 82
        Me.Label34.Text = "Civico 1"
        '
        'txtNotaIndirizzo
        '
        Me.txtNotaIndirizzo.Location = New System.Drawing.Point(138, 65)
        Me.txtNotaIndirizzo.Name = "txtNotaIndirizzo"
        Me.txtNotaIndirizzo.Size = New System.Drawing.Size(243, 20)
        Me.txtNotaIndirizzo.TabIndex = 81
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(135, 51)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(45, 13)
        Me.Label35.TabIndex = 80
        Me.Label35.Text = "Indirizzo"
        '
        'txtNotaToponimo
        '
        Me.txtNotaToponimo.Location = New System.Drawing.Point(12, 65)
        Me.txtNotaToponimo.Name = "txtNotaToponimo"
        Me.txtNotaToponimo.Size = New System.Drawing.Size(120, 20)
        Me.txtNotaToponimo.TabIndex = 79
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(9, 51)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(54, 13)
        Me.Label36.TabIndex = 78
        Me.Label36.Text = "Toponimo"
        '
        'txtNotaPiano4
        '
        Me.txtNotaPiano4.Location = New System.Drawing.Point(534, 29)
        Me.txtNotaPiano4.Name = "txtNotaPiano4"
        Me.txtNotaPiano4.Size = New System.Drawing.Size(64, 20)
        Me.txtNotaPiano4.TabIndex = 77
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(531, 15)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(43, 13)
        Me.Label32.TabIndex = 76
        Me.Label32.Text = "Piano 4"
        '
        'txtNotaPiano3
        '
        Me.txtNotaPiano3.Location = New System.Drawing.Point(464, 29)
        Me.txtNotaPiano3.Name = "txtNotaPiano3"
        Me.txtNotaPiano3.Size = New System.Drawing.Size(64, 20)
        Me.txtNotaPiano3.TabIndex = 75
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(461, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(43, 13)
        Me.Label31.TabIndex = 74
        Me.Label31.Text = "Piano 3"
        '
        'txtNotaPiano2
        '
        Me.txtNotaPiano2.Location = New System.Drawing.Point(394, 29)
        Me.txtNotaPiano2.Name = "txtNotaPiano2"
        Me.txtNotaPiano2.Size = New System.Drawing.Size(64, 20)
        Me.txtNotaPiano2.TabIndex = 73
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(391, 15)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 13)
        Me.Label30.TabIndex = 72
        Me.Label30.Text = "Piano 2"
        '
        'txtNotaPiano1
        '
        Me.txtNotaPiano1.Location = New System.Drawing.Point(319, 29)
        Me.txtNotaPiano1.Name = "txtNotaPiano1"
        Me.txtNotaPiano1.Size = New System.Drawing.Size(64, 20)
        Me.txtNotaPiano1.TabIndex = 71
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(316, 15)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 13)
        Me.Label24.TabIndex = 70
        Me.Label24.Text = "Piano 1"
        '
        'txtNotaInterno2
        '
        Me.txtNotaInterno2.Location = New System.Drawing.Point(249, 29)
        Me.txtNotaInterno2.Name = "txtNotaInterno2"
        Me.txtNotaInterno2.Size = New System.Drawing.Size(64, 20)
        Me.txtNotaInterno2.TabIndex = 69
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(246, 15)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(49, 13)
        Me.Label25.TabIndex = 68
        Me.Label25.Text = "Interno 2"
        '
        'txtNotaInterno1
        '
        Me.txtNotaInterno1.Location = New System.Drawing.Point(184, 29)
        Me.txtNotaInterno1.Name = "txtNotaInterno1"
        Me.txtNotaInterno1.Size = New System.Drawing.Size(59, 20)
        Me.txtNotaInterno1.TabIndex = 67
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(181, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 66
        Me.Label26.Text = "Interno 1"
        '
        'txtNotaScala
        '
        Me.txtNotaScala.Location = New System.Drawing.Point(123, 29)
        Me.txtNotaScala.Name = "txtNotaScala"
        Me.txtNotaScala.Size = New System.Drawing.Size(56, 20)
        Me.txtNotaScala.TabIndex = 65
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(121, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(34, 13)
        Me.Label27.TabIndex = 64
        Me.Label27.Text = "Scala"
        '
        'txtNotaEdificio
        '
        Me.txtNotaEdificio.Location = New System.Drawing.Point(68, 29)
        Me.txtNotaEdificio.Name = "txtNotaEdificio"
        Me.txtNotaEdificio.Size = New System.Drawing.Size(49, 20)
        Me.txtNotaEdificio.TabIndex = 63
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(65, 15)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(41, 13)
        Me.Label28.TabIndex = 62
        Me.Label28.Text = "Edificio"
        '
        'txtNotaLotto
        '
        Me.txtNotaLotto.Location = New System.Drawing.Point(12, 29)
        Me.txtNotaLotto.Name = "txtNotaLotto"
        Me.txtNotaLotto.Size = New System.Drawing.Size(49, 20)
        Me.txtNotaLotto.TabIndex = 61
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(9, 15)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(31, 13)
        Me.Label29.TabIndex = 60
        Me.Label29.Text = "Lotto"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(9, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(170, 13)
        Me.Label21.TabIndex = 59
        Me.Label21.Text = "DATI UBICAZIONE IN NOTA"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(14, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(117, 13)
        Me.Label20.TabIndex = 58
        Me.Label20.Text = "DATI FABBRICATO"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtAnnotazioni)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.txtCatastoCivico3)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.txtCatastoCivico2)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.txtCatastoCivico1)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.txtCatastoIndirizzo)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.txtCatastoToponimo)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.txtCatastoPiano4)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.txtCatastoPiano3)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.txtCatastoPiano2)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.txtCatastoPiano1)
        Me.GroupBox3.Controls.Add(Me.Label46)
        Me.GroupBox3.Controls.Add(Me.txtCatastoInterno2)
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.txtCatastoInterno1)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.txtCatastoScala)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.txtCatastoEdificio)
        Me.GroupBox3.Controls.Add(Me.Label50)
        Me.GroupBox3.Controls.Add(Me.txtCatastoLotto)
        Me.GroupBox3.Controls.Add(Me.Label51)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 310)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(662, 133)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        '
        'txtCatastoCivico3
        '
        Me.txtCatastoCivico3.Location = New System.Drawing.Point(528, 63)
        Me.txtCatastoCivico3.Name = "txtCatastoCivico3"
        Me.txtCatastoCivico3.Size = New System.Drawing.Size(59, 20)
        Me.txtCatastoCivico3.TabIndex = 115
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(526, 50)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(45, 13)
        Me.Label38.TabIndex = 114
        Me.Label38.Text = "Civico 3"
        '
        'txtCatastoCivico2
        '
        Me.txtCatastoCivico2.Location = New System.Drawing.Point(463, 63)
        Me.txtCatastoCivico2.Name = "txtCatastoCivico2"
        Me.txtCatastoCivico2.Size = New System.Drawing.Size(59, 20)
        Me.txtCatastoCivico2.TabIndex = 113
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(461, 50)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(42, 13)
        Me.Label39.TabIndex = 112
        Me.Label39.Text = "Civico2"
        '
        'txtCatastoCivico1
        '
        Me.txtCatastoCivico1.Location = New System.Drawing.Point(402, 63)
        Me.txtCatastoCivico1.Name = "txtCatastoCivico1"
        Me.txtCatastoCivico1.Size = New System.Drawing.Size(56, 20)
        Me.txtCatastoCivico1.TabIndex = 111
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(400, 49)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(45, 13)
        Me.Label40.TabIndex = 110
        Me.Label40.Text = "Civico 1"
        '
        'txtCatastoIndirizzo
        '
        Me.txtCatastoIndirizzo.Location = New System.Drawing.Point(141, 63)
        Me.txtCatastoIndirizzo.Name = "txtCatastoIndirizzo"
        Me.txtCatastoIndirizzo.Size = New System.Drawing.Size(243, 20)
        Me.txtCatastoIndirizzo.TabIndex = 109
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(138, 49)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(45, 13)
        Me.Label41.TabIndex = 108
        Me.Label41.Text = "Indirizzo"
        '
        'txtCatastoToponimo
        '
        Me.txtCatastoToponimo.Location = New System.Drawing.Point(12, 63)
        Me.txtCatastoToponimo.Name = "txtCatastoToponimo"
        Me.txtCatastoToponimo.Size = New System.Drawing.Size(120, 20)
        Me.txtCatastoToponimo.TabIndex = 107
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(9, 49)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(54, 13)
        Me.Label42.TabIndex = 106
        Me.Label42.Text = "Toponimo"
        '
        'txtCatastoPiano4
        '
        Me.txtCatastoPiano4.Location = New System.Drawing.Point(534, 27)
        Me.txtCatastoPiano4.Name = "txtCatastoPiano4"
        Me.txtCatastoPiano4.Size = New System.Drawing.Size(64, 20)
        Me.txtCatastoPiano4.TabIndex = 105
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(531, 13)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(43, 13)
        Me.Label43.TabIndex = 104
        Me.Label43.Text = "Piano 4"
        '
        'txtCatastoPiano3
        '
        Me.txtCatastoPiano3.Location = New System.Drawing.Point(464, 27)
        Me.txtCatastoPiano3.Name = "txtCatastoPiano3"
        Me.txtCatastoPiano3.Size = New System.Drawing.Size(64, 20)
        Me.txtCatastoPiano3.TabIndex = 103
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(461, 13)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(43, 13)
        Me.Label44.TabIndex = 102
        Me.Label44.Text = "Piano 3"
        '
        'txtCatastoPiano2
        '
        Me.txtCatastoPiano2.Location = New System.Drawing.Point(394, 27)
        Me.txtCatastoPiano2.Name = "txtCatastoPiano2"
        Me.txtCatastoPiano2.Size = New System.Drawing.Size(64, 20)
        Me.txtCatastoPiano2.TabIndex = 101
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(391, 13)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(43, 13)
        Me.Label45.TabIndex = 100
        Me.Label45.Text = "Piano 2"
        '
        'txtCatastoPiano1
        '
        Me.txtCatastoPiano1.Location = New System.Drawing.Point(319, 27)
        Me.txtCatastoPiano1.Name = "txtCatastoPiano1"
        Me.txtCatastoPiano1.Size = New System.Drawing.Size(64, 20)
        Me.txtCatastoPiano1.TabIndex = 99
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(316, 13)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(43, 13)
        Me.Label46.TabIndex = 98
        Me.Label46.Text = "Piano 1"
        '
        'txtCatastoInterno2
        '
        Me.txtCatastoInterno2.Location = New System.Drawing.Point(249, 27)
        Me.txtCatastoInterno2.Name = "txtCatastoInterno2"
        Me.txtCatastoInterno2.Size = New System.Drawing.Size(64, 20)
        Me.txtCatastoInterno2.TabIndex = 97
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(246, 13)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(49, 13)
        Me.Label47.TabIndex = 96
        Me.Label47.Text = "Interno 2"
        '
        'txtCatastoInterno1
        '
        Me.txtCatastoInterno1.Location = New System.Drawing.Point(184, 27)
        Me.txtCatastoInterno1.Name = "txtCatastoInterno1"
        Me.txtCatastoInterno1.Size = New System.Drawing.Size(59, 20)
        Me.txtCatastoInterno1.TabIndex = 95
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(181, 13)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(49, 13)
        Me.Label48.TabIndex = 94
        Me.Label48.Text = "Interno 1"
        '
        'txtCatastoScala
        '
        Me.txtCatastoScala.Location = New System.Drawing.Point(123, 27)
        Me.txtCatastoScala.Name = "txtCatastoScala"
        Me.txtCatastoScala.Size = New System.Drawing.Size(56, 20)
        Me.txtCatastoScala.TabIndex = 93
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(121, 13)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(34, 13)
        Me.Label49.TabIndex = 92
        Me.Label49.Text = "Scala"
        '
        'txtCatastoEdificio
        '
        Me.txtCatastoEdificio.Location = New System.Drawing.Point(68, 27)
        Me.txtCatastoEdificio.Name = "txtCatastoEdificio"
        Me.txtCatastoEdificio.Size = New System.Drawing.Size(49, 20)
        Me.txtCatastoEdificio.TabIndex = 91
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(65, 13)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(41, 13)
        Me.Label50.TabIndex = 90
        Me.Label50.Text = "Edificio"
        '
        'txtCatastoLotto
        '
        Me.txtCatastoLotto.Location = New System.Drawing.Point(12, 27)
        Me.txtCatastoLotto.Name = "txtCatastoLotto"
        Me.txtCatastoLotto.Size = New System.Drawing.Size(49, 20)
        Me.txtCatastoLotto.TabIndex = 89
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(9, 13)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(31, 13)
        Me.Label51.TabIndex = 88
        Me.Label51.Text = "Lotto"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(9, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(193, 13)
        Me.Label22.TabIndex = 59
        Me.Label22.Text = "DATI UBICAZIONE IN CATASTO"
        '
        'frmDettaglioFabbricato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(673, 484)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmDettaglioFabbricato"
        Me.Icon = My.Resources.Resources.ICIIcona
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dettaglio Fabbricato"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEsito As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDenominatore As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSezione As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEdificialita As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMetriCubi As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVani As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtClasse As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCategoria As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtZona As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNatura As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtMetriQuadri As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtGraffato As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtRendita As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtSuperficie As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAnnotazioni As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtNotaCivico3 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtNotaCivico2 As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtNotaCivico1 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtNotaIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtNotaToponimo As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtNotaPiano4 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtNotaPiano3 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtNotaPiano2 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtNotaPiano1 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtNotaInterno2 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNotaInterno1 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtNotaScala As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtNotaEdificio As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtNotaLotto As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoCivico3 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoCivico2 As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoCivico1 As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoToponimo As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoPiano4 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoPiano3 As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoPiano2 As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoPiano1 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoInterno2 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoInterno1 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoScala As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoEdificio As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtCatastoLotto As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
End Class
