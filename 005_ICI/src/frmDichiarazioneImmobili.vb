''' <summary>
''' A dialog for viewing and editing one Immobile record together with a declaration year. The
''' caller sets ImmobileAssociato and AnnoDichiarazione before showing the form. On load,
''' ImmobileInterfaccia copies the record into the controls. On confirm, InterfacciaImmobile copies
''' the controls back into the same object, creating one first if none was given, and the form
''' returns OK. Cancel returns without touching the record.
''' </summary>
Public Class frmDichiarazioneImmobili


    ''' <summary>
    ''' Holds the record being edited. The caller reads it after an OK result, because confirming
    ''' writes the edits into this object.
    ''' </summary>
    Public Property ImmobileAssociato() As Immobile
        Get
            Return mImmobileAssociato
        End Get
        Set(ByVal value As Immobile)
            mImmobileAssociato = value
        End Set
    End Property
    Private mImmobileAssociato As Immobile


    ''' <summary>
    ''' Used only to fill the label on load. It is never written back or changed by the form.
    ''' </summary>
    Public Property AnnoDichiarazione() As String
        Get
            Return mAnnoDichiarazione
        End Get
        Set(ByVal value As String)
            mAnnoDichiarazione = value
        End Set
    End Property
    Private mAnnoDichiarazione As String

    Private Sub frmDichiarazioneImmobili_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no record assigned, the controls keep their designer defaults, so the dialog serves
        ' to create a new record.
        If Not ImmobileAssociato Is Nothing Then
            ImmobileInterfaccia()
        End If
        lblAnnoDichiarazione.Text = AnnoDichiarazione
    End Sub

    ''' <summary>
    ''' Requires ImmobileAssociato to be set, because every line dereferences it.
    ''' </summary>
    Public Sub ImmobileInterfaccia()

        txtLotto.Text = ImmobileAssociato.Lotto
        ' FlagImmobile is a 1-based code while the combo index is 0-based, so "3" selects index 2.
        ' An empty flag leaves the selection as it is, and non-numeric text makes Integer.Parse
        ' throw.
        If ImmobileAssociato.FlagImmobile <> "" Then
            cmbTipoImmobile.SelectedIndex = Integer.Parse(ImmobileAssociato.FlagImmobile) - 1
        End If

        txtIndirizzo.Text = ImmobileAssociato.Indirizzo
        txtSezione.Text = ImmobileAssociato.Sezione
        txtFoglio.Text = ImmobileAssociato.Foglio
        txtParticella.Text = ImmobileAssociato.Particella
        txtSubalterno.Text = ImmobileAssociato.Subalterno
        txtCategoria.Text = ImmobileAssociato.CategoriaQualita
        txtClasse.Text = ImmobileAssociato.Classe
        txtProtocollo.Text = ImmobileAssociato.Protocollo
        txtAnno.Text = ImmobileAssociato.Anno
        If ImmobileAssociato.FlagImmobiliareStorico = True Then
            rdbStoricoSI.Checked = True
        Else
            rdbStoricoNo.Checked = True
        End If
        ' An empty Valore is skipped, so the textbox keeps its current text.
        If ImmobileAssociato.Valore <> "" Then
            txtValore.Text = Fn.FormattaVirgola(ImmobileAssociato.Valore)

        End If
        txtPossesso.Text = ImmobileAssociato.Possesso
        txtMesiPossesso.Text = ImmobileAssociato.MesiPossesso
        txtMesiEsclusione.Text = ImmobileAssociato.MesiEsclusione
        txtMesiRiduzione.Text = ImmobileAssociato.MesiRiduzione
        txtMesiDetrazione.Text = ImmobileAssociato.MesiDetrazione
        txtImportoDetrazione.Text = ImmobileAssociato.ImportoDetrazione

        cbxAcquisto.Checked = ImmobileAssociato.FlagAcquisto
        cbxCessione.Checked = ImmobileAssociato.FlagCessione
        rtfANnotazioni.Text = ImmobileAssociato.Annotazioni
        cbxPosseduto.Checked = ImmobileAssociato.FlagPosseduto
        cbxEscluso.Checked = ImmobileAssociato.FlagEscluso
        cbxRiduzione.Checked = ImmobileAssociato.FlagRiduzione
        cbxAbitazioneProncipale.Checked = ImmobileAssociato.FlagAbitazionePrincipale
    End Sub

    ''' <summary>
    ''' Overwrites every mapped field of the record from the controls, including fields the user
    ''' left blank.
    ''' </summary>
    Public Sub InterfacciaImmobile()
        ImmobileAssociato.Lotto = txtLotto.Text
        ' Reverses the offset used on load: index 2 is stored as "3". With no selection, the index
        ' is -1, so "0" is stored.
        ImmobileAssociato.FlagImmobile = (cmbTipoImmobile.SelectedIndex + 1).ToString
        ImmobileAssociato.Indirizzo = txtIndirizzo.Text
        ImmobileAssociato.Sezione = txtSezione.Text
        ImmobileAssociato.Foglio = txtFoglio.Text
        ImmobileAssociato.Particella = txtParticella.Text
        ImmobileAssociato.Subalterno = txtSubalterno.Text
        ImmobileAssociato.CategoriaQualita = txtCategoria.Text
        ImmobileAssociato.Classe = txtClasse.Text
        ImmobileAssociato.Protocollo = txtProtocollo.Text
        ImmobileAssociato.Anno = txtAnno.Text
        ' Only the SI button is stored. A False value means No, which matches how load chooses
        ' between the two buttons.
        ImmobileAssociato.FlagImmobiliareStorico = rdbStoricoSI.Checked
        ImmobileAssociato.Valore = Fn.FormattaVirgola(txtValore.Text)

        ImmobileAssociato.Possesso = Fn.FormattaVirgola(txtPossesso.Text)

        ImmobileAssociato.MesiPossesso = txtMesiPossesso.Text
        ImmobileAssociato.MesiEsclusione = txtMesiEsclusione.Text
        ImmobileAssociato.MesiRiduzione = txtMesiRiduzione.Text
        ImmobileAssociato.MesiDetrazione = txtMesiDetrazione.Text
        ' Blank or whitespace-only input is stored as an empty string instead of being formatted.
        ' IIf evaluates both branches, so FormattaVirgola runs even in that case.
        ImmobileAssociato.ImportoDetrazione = IIf(txtImportoDetrazione.Text.Trim <> "", Fn.FormattaVirgola(txtImportoDetrazione.Text), "")

        ImmobileAssociato.FlagAcquisto = cbxAcquisto.Checked
        ImmobileAssociato.FlagCessione = cbxCessione.Checked
        ImmobileAssociato.Annotazioni = rtfANnotazioni.Text

        ImmobileAssociato.FlagPosseduto = cbxPosseduto.Checked
        ImmobileAssociato.FlagEscluso = cbxEscluso.Checked
        ImmobileAssociato.FlagRiduzione = cbxRiduzione.Checked
        ImmobileAssociato.FlagAbitazionePrincipale = cbxAbitazioneProncipale.Checked

    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        ' Assigning DialogResult closes a modal dialog. Any edits stay in the controls only and
        ' never reach the record.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConferma.Click
        ' Ensures there is an object for InterfacciaImmobile to fill, so the caller gets a new
        ' record back after OK.
        If ImmobileAssociato Is Nothing Then
            ImmobileAssociato = New Immobile()
        End If
        InterfacciaImmobile()
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
