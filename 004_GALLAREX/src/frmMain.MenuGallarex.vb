' Wires the main form's GALLAREX menu items and shortcut buttons to the program's modules. Most
' handlers create a dialog form and show it modally, so the main form waits until it closes. Some
' handlers first call InizializzaConnessioneDatabase with the Enterprise type, so the import forms
' and their model objects are built after the connection is set. The shortcut buttons launch a
' companion product through ProductLink.OpenIfClosed, passing the form's Username and Password,
' and show any failure as a warning. A background worker syncs product credentials, one menu
' toggle saves and applies query logging, and Dispose releases the designer components.
Imports SharedUtils.Sicurezza

Imports GALLAREX.TableAdapters
Imports System.Data.SqlClient
Imports SmartETL
Imports System.IO
Imports SharedUtils.Contracts
Imports Orm.ServerBaseOrm
Imports Orm.DbOrm
Imports GALLAREX.Dichiarazioni
Imports Orm
Imports Orm.Data
Imports GALLAREX.Forms.Moduli
Imports GALLAREX.Forms.Base
Imports LicenseManager

Partial Public Class frmMain
    Inherits GallarexForm

    'Richiesto da Progettazione Windows Form

#Region "GALLAREX"

    ''' <summary>
    ''' ShowDialog blocks until the import window closes, so the handler does no work after the
    ''' dialog returns.
    ''' </summary>
    Private Sub btnPartiteIVAStatoFallimentareImportaDati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartiteIVAStatoFallimentareImportaDati.Click

        Dim frm As New frmEnterprisePartiteIVAStatoFallimentareImport
        frm.ShowDialog()

    End Sub

    Private Sub btnPartiteIVAStatoFallimentareRiepilogoFlussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPartiteIVAStatoFallimentareRiepilogoFlussi.Click

        Dim frm As New frmEnterprisePartiteIVAStatoFallimentareRiepilogoFlussi
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' The numbered report entries each open a different report form modally and pass it nothing,
    ''' so each report form must gather its own inputs.
    ''' </summary>
    Private Sub Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem.Click

        Dim frm As New frmEnterpriseReport29
        frm.ShowDialog()

    End Sub

    Private Sub Report30VerificaStatoDellaRiscossioneMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Report30VerificaStatoDellaRiscossioneMenuItem.Click

        Dim frm As New frmEnterpriseReport30
        frm.ShowDialog()

    End Sub

    Private Sub CruscottoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CruscottoToolStripMenuItem.Click

        ' The dashboard is the only Accertamenti form here that gets a constructor argument
        ' (True); the letters, reasons and states forms below take none.
        Dim frm As New Accertamenti.frmCruscotto(True)
        frm.ShowDialog()

    End Sub

    Private Sub ModelliLettereToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModelliLettereToolStripMenuItem.Click

        Dim frm As New GALLAREX.Forms.Moduli.Accertamenti.frmLettere
        frm.ShowDialog()

    End Sub

    Private Sub MotivazioniToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MotivazioniToolStripMenuItem.Click

        Dim frm As New Accertamenti.frmMotivazioni
        frm.ShowDialog()

    End Sub

    Private Sub StatiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatiToolStripMenuItem.Click

        Dim frm As New Accertamenti.frmStati
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Three separate entry points import resident registry data, one form per source layout:
    ''' several files per year, one Excel file, or a LAC file. Only the form chosen differs.
    ''' </summary>
    Private Sub AnagrafePiùFilesAnnoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnagrafePiùFilesAnnoToolStripMenuItem.Click

        Dim frm As New frmAnagrafeResidentiImporta
        frm.ShowDialog()

    End Sub

    Private Sub AnagrafeUnExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnagrafeUnExcelToolStripMenuItem.Click

        Dim frm As New frmAnagrafeResidentiImportaFileUnicoExcel
        frm.ShowDialog()

    End Sub

    Private Sub AnagrafeLACToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnagrafeLACToolStripMenuItem.Click

        Dim frm As New frmAnagrafeResidentiImportaFileLAC
        frm.ShowDialog()

    End Sub

    Private Sub AnagrafeResidentiRiepilogoFlussiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnagrafeResidentiRiepilogoFlussiToolStripMenuItem.Click

        Dim frm As New frmAnagrafeResidentiRiepilogoFlussi
        frm.ShowDialog()

    End Sub

    Private Sub Report31ConfrontoGestionaleICI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Report31ConfrontoGestionaleICI.Click

        Dim frm As New frmEnterpriseReport31
        frm.ShowDialog()

    End Sub

    Private Sub Report32VerificaVariazioniICIAnagrafeResidenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Report32VerificaVariazioniICIAnagrafeResidenti.Click

        Dim frm As New frmEnterpriseReport32
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' OpenIfClosed gets the product type plus the current user's credentials. Any exception is
    ''' caught and its message shown as a warning, so a failed launch stays inside the click handler
    ''' and the main form remains usable. The seven handlers below follow the same pattern and
    ''' differ only in the ProductType value.
    ''' </summary>
    Private Sub btnShortDocfa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortDocfa.Click

        Try
            LicenseManager.ProductLink.OpenIfClosed(ProductInfo.ProductType.DOCFA, Username, Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub btnShortLeggiDatiICI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortLeggiDatiICI.Click

        Try
            LicenseManager.ProductLink.OpenIfClosed(ProductInfo.ProductType.ICI, Username, Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub btnShortLeggiCatasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortLeggiCatasto.Click

        Try
            LicenseManager.ProductLink.OpenIfClosed(ProductInfo.ProductType.Catasto, Username, Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub btnShortLeggiDatiTares_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortLeggiDatiTares.Click

        Try
            LicenseManager.ProductLink.OpenIfClosed(ProductInfo.ProductType.TARES, Username, Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub btnShortLeggiRedditi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortLeggiRedditi.Click

        Try
            LicenseManager.ProductLink.OpenIfClosed(ProductInfo.ProductType.REDDITI, Username, Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub btnShortLeggiRuolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShortLeggiRuolo.Click

        Try
            LicenseManager.ProductLink.OpenIfClosed(ProductInfo.ProductType.RUOLO, Username, Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' The names of this button and the ENC button below lack the Short prefix, but they follow the
    ''' same launch-and-warn pattern as the shortcuts above.
    ''' </summary>
    Private Sub btnLeggiTarsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeggiTarsu.Click

        Try
            LicenseManager.ProductLink.OpenIfClosed(ProductInfo.ProductType.TARSU, Username, Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub btnLeggiENC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeggiENC.Click

        Try
            LicenseManager.ProductLink.OpenIfClosed(ProductInfo.ProductType.ENC, Username, Password)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub


    ''' <summary>
    ''' The AccertaTU backup form opens modally like the module forms; this handler does no other
    ''' work.
    ''' </summary>
    Private Sub EsportaPerCorsoAccertaTUToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEsportaPerCorsoAccertaTUToolStripMenuItem.Click


        Dim frm As New Backup.frmBackupAccertaTu
        frm.ShowDialog()


    End Sub

#End Region


#Region "Background Initializer"

    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so the credential sync runs off the UI thread, and
    ''' nothing it calls may touch controls directly. An exception thrown here reaches
    ''' RunWorkerCompleted through e.Error rather than this method.
    ''' </summary>
    Private Sub bckInizializer_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckInizializer.DoWork

        Utente.SincronizzaCredenzialiProdotti()

    End Sub

#End Region

    Private Sub mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnterpriseAgevolazioniAssociazioneProfiliMotivazioni.Click
        Dim frm As New frmEnterpriseAgevolazioniProfiliMotivazioni
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' TipoImportTracciato must be set before ShowDialog. Because ShowDialog blocks, a value
    ''' assigned after it would only take effect once the dialog had closed. The Da2013 value picks
    ''' the record layout the import form expects.
    ''' </summary>
    Private Sub btnBonificiBancariImportaDati2013_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBonificiBancariImportaDati2013.Click
        Dim frm As New frmBonificiBancariImport
        frm.TipoImportTracciato = BonificiBancari.TipoTracciato.Da2013
        frm.ShowDialog()
    End Sub

    Private Sub Report33VerificaQuadroRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Report33VerificaQuadroRM.Click
        Dim frm As New frmEnterpriseReport33
        frm.ShowDialog()
    End Sub


    ''' <summary>
    ''' Opens the body (ente) configuration form modally, with no connection setup first.
    ''' </summary>
    Private Sub mnyAccertamentiTipolificheConfigurazioneEnte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnyAccertamentiTipolificheConfigurazioneEnte.Click
        Dim frm As New frmConfigurazioneDatiEnte
        frm.ShowDialog()
    End Sub


    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        ' NomeDatabase is used here as a full file path, not a bare name. Passing a folder path to
        ' Process.Start lets the Windows shell open that folder in a file browser.
        Dim path = ProductConfiguration.Current.NomeDatabase
        ' GetDirectoryName gives the folder that holds the database file and GetParent climbs one
        ' more level. For example, C:\Dati\Db\gallarex.mdf opens C:\Dati. A file sitting directly
        ' under a drive root has no parent folder, so GetParent returns Nothing.
        System.Diagnostics.Process.Start(System.IO.Directory.GetParent(System.IO.Path.GetDirectoryName(path)).FullName)
    End Sub

    ''' <summary>
    ''' The connection is set up before the form and its UtenzaAcquaImport model are constructed, so
    ''' any connection state they read while being built is already in place.
    ''' </summary>
    Private Sub btnUtenzeIdricheImportaDatiTracciatoUnicoExcel_Click(sender As Object, e As EventArgs) Handles btnUtenzeIdricheImportaDatiTracciatoUnicoExcel.Click
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

        Dim frm As New Forms.Base.UtenzeAcqua.frmUtenzeAcquaImportFileUnicoExcel(New Model.Base.UtenzaAcqua.UtenzaAcquaImport)
        frm.ShowDialog()
    End Sub


    Private Sub mnuInsertNewSerial_Click(sender As Object, e As EventArgs) Handles mnuInsertNewSerial.Click
        Dim frm As New LicenseManager.frmMailSeriale

        ' Only Cancel leaves the application running as it is. Any other result, including OK or
        ' Abort, falls through to Application.Restart, which closes all forms and starts a new
        ' instance so that a newly entered serial is read at startup.
        Dim res = frm.ShowDialog()
        If res = DialogResult.Cancel Then
            Exit Sub
        Else
            Application.Restart()
        End If
    End Sub

    Private Sub btnAccertamentiImportDati_Click(sender As Object, e As EventArgs) Handles btnAccertamentiImportDati.Click
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

        ' Each click builds a fresh ImportDati model, so no import state carries over between
        ' openings of the form.
        Dim frm As New Accertamenti.frmImportDati(New Model.Moduli.Accertamenti.ImportDati)
        frm.ShowDialog()

    End Sub

    Private Sub btnAccertamentiRiepilogoFlussi_Click(sender As Object, e As EventArgs) Handles btnAccertamentiRiepilogoFlussi.Click
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

        ' The generic resume form gets the same ImportDati model type as the import above, which
        ' is how it knows which kind of import history to list.
        Dim frm As New UIElement.Forms.frmImportResume(New Model.Moduli.Accertamenti.ImportDati)
        frm.ShowDialog()
    End Sub

    Private Sub mnuGallarexPlusBonificaUtenzeIdriche_Click(sender As Object, e As EventArgs) Handles mnuGallarexPlusBonificaUtenzeAcqua.Click
        ' Opens the water-utility clean-up dashboard with no connection setup first, unlike the
        ' water import handler above.
        Dim frm As New frmEnterpriseCruscottoBonificaUtenzeAcqua

        frm.ShowDialog()

    End Sub

    Private Sub mnuAbilitaLogQuery_Click(sender As Object, e As EventArgs) Handles mnuAbilitaLogQuery.Click
        ' The checked state is flipped in code, and each later step reads it back. The order is:
        ' set the in-memory setting, save it as "1" or "0", then push it to OrmDb.EnableLog so
        ' logging changes at once without a restart. For example, clicking an unchecked item gives
        ' Checked True, saves "1" and sets EnableLog to True.
        mnuAbilitaLogQuery.Checked = Not mnuAbilitaLogQuery.Checked

        ProductConfiguration.Current.AbilitaLogQuery = mnuAbilitaLogQuery.Checked
        ProductConfiguration.Current.SaveConfiguration("AbilitaLogQuery", If(mnuAbilitaLogQuery.Checked, "1", "0"))

        OrmDb.EnableLog = ProductConfiguration.Current.AbilitaLogQuery
    End Sub

    Private Sub btnManualeOperativo_Click(sender As Object, e As EventArgs) Handles btnManualeOperativo.Click
        ' The manual is looked for under a Documents folder next to the executable. Process.Start
        ' opens it with whichever program is registered for PDF files.
        System.Diagnostics.Process.Start(IO.Path.Combine(Fn.ExePath, "Documents\Manuale operativo_AccertaTU.pdf"))
    End Sub

    Private Sub ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaDatiTracciatoAnagrafeAttualeToolStripMenuItem.Click
        ' This import alone targets the operational enterprise database rather than the GALLAREX
        ' enterprise one.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

        ' The generic import form is driven entirely by the service object passed in. The same
        ' form can serve other imports by getting a different service.
        Dim frm As New UIElement.Forms.frmImport(New Model.Base.AnagrafeResidenti.AnagrafeImportService)
        frm.ShowDialog()

    End Sub

    Private Sub GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeneraAnnualitàDaAnagrafeAttualeToolStripMenuItem.Click
        ' Builds yearly history from the current registry; it relies on data loaded by the import
        ' above.
        Dim frm As New frmAnagrafeResidentiAttualeGeneraStorico
        frm.ShowDialog()
    End Sub

    Private Sub PraticheMorositàToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PraticheMorositàToolStripMenuItem.Click
        ' Opens the arrears case form modally and passes it nothing.
        Dim frm As New frmPraticheMorosita
        frm.ShowDialog()
    End Sub

    Private Sub Report34VerificaProprietarioImmobileSemplificato_Click(sender As Object, e As EventArgs) Handles Report34VerificaProprietarioImmobileSemplificato.Click
        Dim frm As New frmEnterpriseReport34
        frm.ShowDialog()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose runs even if disposing components throws.
        ' When disposing is False, the call comes from finalization, so the managed components are
        ' not touched.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
