''' <summary>
''' A dialog that edits one Contitolare record for a declaration year. The caller sets
''' ContitolareAssociato and AnnoDichiarazione before showing it. On load, a supplied record is
''' copied into the text boxes, radio buttons and check boxes by ContitolareInterfaccia, and the
''' year is shown in a label. Conferma copies the controls back through InterfacciaContitolare,
''' creating a record first if none was given, and sets DialogResult to OK. Annulla sets Cancel
''' without touching the record, and the caller reads the result back from ContitolareAssociato.
''' </summary>
Public Class frmDichiarazioneContitolari
    ''' <summary>
    ''' The record being edited. Conferma changes the object the caller passed in, in place, and
    ''' replaces it with a new one only when it was Nothing.
    ''' </summary>
    Private mContitolareAssociato As Contitolare
    Private mAnnoDichiarazione As String
    

    Public Property ContitolareAssociato() As Contitolare
        Get
            Return mContitolareAssociato
        End Get
        Set(ByVal value As Contitolare)
            mContitolareAssociato = value
        End Set
    End Property

    Public Property AnnoDichiarazione() As String
        Get
            Return mAnnoDichiarazione
        End Get
        Set(ByVal value As String)
            mAnnoDichiarazione = value
        End Set
    End Property

    Private Sub frmDichiarazioneContitolari_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With no record set the fields stay blank, and Conferma creates one.
        If Me.ContitolareAssociato IsNot Nothing Then
            ContitolareInterfaccia()
        End If
        ' The year is shown whether or not a record was supplied.
        Me.lblAnnoDichiarazione.Text = Me.AnnoDichiarazione


    End Sub


    ''' <summary>
    ''' ContitolareAssociato must not be Nothing here; only the Load handler calls this, and only
    ''' after checking it.
    ''' </summary>
    Public Sub ContitolareInterfaccia()
        txtLotto.Text = ContitolareAssociato.Lotto
        txtCodiceFiscale.Text = ContitolareAssociato.CodiceFiscale
        txtCognome.Text = ContitolareAssociato.Cognome
        txtNome.Text = ContitolareAssociato.Nome
        txtDomicilio.Text = ContitolareAssociato.DomicilioFiscale
        txtCap.Text = ContitolareAssociato.CAP
        txtComuneDomicilio.Text = ContitolareAssociato.Comune
        txtProvinciaDomicilio.Text = ContitolareAssociato.Provincia
        txtPossesso.Text = ContitolareAssociato.Possesso
        txtMesiPossesso.Text = ContitolareAssociato.MesiPossesso
        txtImportoDetrazione.Text = ContitolareAssociato.ImportoDetrazione
        txtComuneNascita.Text = ContitolareAssociato.ComuneNascita
        txtProvinciaNascita.Text = ContitolareAssociato.ProvinciaNascita
        txtDataNascita.Text = ContitolareAssociato.DataNascita

        ' Sesso codes are "P" for the legal-person option, "M" for male and "F" for female. Any
        ' other value checks none of the three buttons, so whatever state the form started with
        ' stays.
        Select Case ContitolareAssociato.Sesso
            Case "P"
                rdbPersonaGiuridica.Checked = True
            Case "M"
                rdbMaschio.Checked = True
            Case "F"
                rdbFemmina.Checked = True
        End Select

        cbxPosseduto.Checked = Me.ContitolareAssociato.FlagPosseduto
        cbxEscluso.Checked = Me.ContitolareAssociato.FlagEscluso
        cbxRiduzione.Checked = Me.ContitolareAssociato.FlagRiduzione
        cbxAbitazioneProncipale.Checked = Me.ContitolareAssociato.FlagAbitazionePrincipale

    End Sub

    ''' <summary>
    ''' The reverse of ContitolareInterfaccia, and it needs an existing record. The Conferma handler
    ''' guarantees one before calling it.
    ''' </summary>
    Public Sub InterfacciaContitolare()
        ContitolareAssociato.Lotto = txtLotto.Text
        ContitolareAssociato.CodiceFiscale = txtCodiceFiscale.Text
        ContitolareAssociato.Cognome = txtCognome.Text
        ContitolareAssociato.Nome = txtNome.Text
        ContitolareAssociato.DomicilioFiscale = txtDomicilio.Text
        ContitolareAssociato.CAP = txtCap.Text
        ContitolareAssociato.Comune = txtComuneDomicilio.Text
        ContitolareAssociato.Provincia = txtProvinciaDomicilio.Text
        ' Possesso is the only field passed through Fn.FormattaVirgola before it is stored. Every
        ' other field takes the control's text unchanged.
        ContitolareAssociato.Possesso = Fn.FormattaVirgola(txtPossesso.Text)
        ContitolareAssociato.MesiPossesso = txtMesiPossesso.Text
        ContitolareAssociato.ImportoDetrazione = txtImportoDetrazione.Text
        ContitolareAssociato.ComuneNascita = txtComuneNascita.Text
        ContitolareAssociato.ProvinciaNascita = txtProvinciaNascita.Text
        ContitolareAssociato.DataNascita = txtDataNascita.Text

        ' If no radio button is checked, Sesso keeps the value it already had.
        If rdbPersonaGiuridica.Checked Then
            ContitolareAssociato.Sesso = "P"
        ElseIf rdbMaschio.Checked Then
            ContitolareAssociato.Sesso = "M"
        ElseIf rdbFemmina.Checked Then
            ContitolareAssociato.Sesso = "F"
        End If

        ContitolareAssociato.FlagPosseduto = cbxPosseduto.Checked
        ContitolareAssociato.FlagEscluso = cbxEscluso.Checked
        ContitolareAssociato.FlagRiduzione = cbxRiduzione.Checked
        ContitolareAssociato.FlagAbitazionePrincipale = cbxAbitazioneProncipale.Checked
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConferma.Click
        ' A form opened without a record gets a fresh one here. After OK, the caller must read
        ' ContitolareAssociato to obtain it.
        If ContitolareAssociato Is Nothing Then
            ContitolareAssociato = New Contitolare()
        End If
        InterfacciaContitolare()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
