' Collects the options for an accertamenti data import. On load it opens the database connection
' and fills the motivazione and responsabile combos. The check registered as CanContinueImport
' validates the optional fields, asks for a log file and copies every choice onto the current
' ImportDati. The connection must be set up before RiempiCombo runs, since both lookups query DB.
Imports SharedUtils.Contracts
Imports SharedUtils
Imports GALLAREX.Model.Moduli.Accertamenti

Namespace Forms.Moduli.Accertamenti
Public Class frmImportDati

    Public Sub New(ByVal imp As IImport)
        MyBase.New(imp)
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CanContinueImport = AddressOf frmImportDati_CanContinueImport


    End Sub

    Private Sub frmImportDati_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        RiempiCombo()
    End Sub

    Sub RiempiCombo()
        'Motivazione
        Dim motivazione As New GALLAREX.Model.Moduli.Accertamenti.Motivazione(DB, Nothing, Nothing)
        Fn.ComboRiempi(Me.cmbMotivazione, motivazione.Cerca("IDMotivazione,DescrizioneMotivazione", "DescrizioneMotivazione", "", "", ""), "DescrizioneMotivazione", "IDMotivazione", False, True)

        Dim accertamento As New GALLAREX.Model.Moduli.Accertamenti.Accertamento(DB)
        ' DISTINCT makes each existing responsible name appear once, and the name serves as both
        ' the shown text and the value.
        Fn.ComboRiempi(Me.cmbResponsabile, accertamento.Cerca("DISTINCT DenominazioneResponsabile", "DenominazioneResponsabile", "", "", "", "", "", "", "", "", ""), "DenominazioneResponsabile", "DenominazioneResponsabile", False, True)

    End Sub

    Public Function frmImportDati_CanContinueImport() As Boolean
        ' A blank date or year is accepted; only text that was actually typed is validated.
        If Not String.IsNullOrWhiteSpace(txtDataLettera.Text) Then
            If Not Fn.IsDate(txtDataLettera.Text, Fn.FormatoData.Completo) Then
                MessageBox.Show("Inserire una data di lettera valdia", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDataLettera.Focus()
                Return False
            End If
        End If

        If Not String.IsNullOrWhiteSpace(txtAnnoAnagrafe.Text) Then
            If Not Fn.isLong(txtAnnoAnagrafe.Text, False) Then
                MessageBox.Show("Anno anagrafe non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtAnnoAnagrafe.Focus()
                Return False
            End If
        End If

        Dim imp As ImportDati = CurrentImport
        Using savelog As New SaveFileDialog
        savelog.Filter = "File Log (*.log)|*.log"

        ' Cancelling the log dialog returns False and leaves the import's fields untouched.
        If savelog.ShowDialog() = DialogResult.OK Then
            imp.PathLog = savelog.FileName
            imp.OutDataLettera = Fn.CnDateN(txtDataLettera.Text)
            imp.OutMotivazione = Fn.CnInt32N(Fn.ComboOttieniValore(cmbMotivazione))
            ' Reads the combo's text rather than a selected value, so the name itself is what the
            ' import receives.
            imp.OutResponsabile = cmbResponsabile.Text
            imp.OutIncrociaDaAnagrafe = chkUtilizzaDatiAnagrafe.Checked
            imp.OutAnnoAnagrafe = Fn.CnInt32N(txtAnnoAnagrafe.Text)
            imp.OutCalcolaLuogoDataNascita = chkCalcolaLuogoDataNascita.Checked
            imp.OutRaggruppaPerCF = chkRaggruppaPerCF.Checked

            Return True
        End If
        End Using
        Return False
    End Function
End Class
End Namespace
