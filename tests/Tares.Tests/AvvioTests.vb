Imports System.IO
Imports Xunit

''' <summary>
''' Start-up behind the licence check: login, main window, and every screen the main window opens.
''' </summary>
Public Class AvvioTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Ambiente.Prepara(Cartella)
    End Sub

    <Fact>
    Public Sub LoginApreLaFinestraPrincipaleEApplicaGliAggiornamenti()
        Dim aperte As New List(Of Form)
        Assert.True(File.Exists(Path.Combine(Cartella, "Database", "Tares.db")))
        Dim login = Ambiente.Accedi("admin", aperte)

        Dim principale = Ambiente.FinestraPrincipale()
        Assert.False(login.Visible)
        Assert.Same(login, Tares.RisorseGlobali.frmLogIn)
        Dim dt As DataTable = Nothing
        Tares.Dichiarazioni.DB.ExecQry("SELECT Versione, VersionePrimaLogin FROM DatabaseInfo", dt)
        Assert.Equal(15, CInt(dt.Rows(0)("Versione")))
        Assert.Equal(15, CInt(dt.Rows(0)("VersionePrimaLogin")))
        ' The updates of the first start also build the street register of the Leggi Tarsu database.
        Tares.Dichiarazioni.DBTarsu.ExecQry("SELECT COUNT(*) FROM STRD_StradarioDatiMetrici", dt)
        Assert.Equal(0, CInt(dt.Rows(0)(0)))
        principale.Dispose()
        login.Dispose()
    End Sub

    <Fact>
    Public Sub PasswordErrataRifiutata()
        Dim aperte As New List(Of Form)
        Dim login = Ambiente.Accedi("sbagliata", aperte)
        Assert.True(login.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of Tares.frmMain).Where(Function(f) Not f.IsDisposed))
        Assert.Single(aperte)
        login.Dispose()
    End Sub

    <Fact>
    Public Sub OgniSchermataDellaFinestraPrincipaleSiApreConISuoiControlli()
        Dim aperte As New List(Of Form)
        Dim login = Ambiente.Accedi("admin", aperte)
        Dim p = Ambiente.FinestraPrincipale()
        ' Synchronisation screens open after a Yes to "data not synchronised": the Leggi Tarsu count differs.
        Tares.Dichiarazioni.DB.ExecQry("UPDATE Sincronizzazione SET TarsuNumeroRecord=1")
        Dim voci As New Dictionary(Of ToolStripItem, Type) From {
            {p.btnEsploraDati, GetType(Tares.frmEsploraGestionaleTarsu)},
            {p.btnEsportaCSV, GetType(Tares.frmReportBonificaBancaDatiDenunceTarsu)},
            {p.btnRiepilogoFlussi, GetType(Tares.frmRiepilogoFlussi)},
            {p.RiepToolStripMenuItem, GetType(Tares.frmRiepilogoFlussi)},
            {p.btnImportDatiMetrici, GetType(Tares.frmImportDatiMetriciTarsu)},
            {p.btnMenuImportDatiMetrici, GetType(Tares.frmImportDatiMetriciTarsu)},
            {p.btnImportaDocfa, GetType(Docfa.frmImport)},
            {p.btnMenuImportDocfa, GetType(Docfa.frmImport)},
            {p.btnImportCatasto, GetType(LeggiCatasto.frmCatastoImport)},
            {p.btnMenuImportCatasto, GetType(LeggiCatasto.frmCatastoImport)},
            {p.btnImportGestionaleTarsuTracciato1, GetType(Tares.frmImportGestionaleTarsu)},
            {p.btnMenuImportGestionaleTarsuTracciato1, GetType(Tares.frmImportGestionaleTarsu)},
            {p.btnImportGestionaleTarsuTracciato2, GetType(Tares.frmImportGestionaleTarsu2)},
            {p.btnMenuImportGestionaleTarsuTracciato2, GetType(Tares.frmImportGestionaleTarsu2)},
            {p.TracciatoL290ModificatoToolStripMenuItem, GetType(Tares.frmImportGestionaleTarsu3)},
            {p.btnStradario, GetType(Tares.frmEnterpriseStradarioBonifica)},
            {p.btnSincronizzaDOCFA, GetType(Docfa.frmSincronizza)},
            {p.btnSincronizzaBancheDati, GetType(Tares.frmSincronizzaDati)},
            {p.CambioPasswordToolStripMenuItem, GetType(Tares.frmModificaPassword)},
            {p.ConfigurazioneIniziale, GetType(LicenseManager.frmConfigurazione)},
            {p.ToolStripMenuItemConfigurazioneConnession, GetType(LicenseManager.frmConfigureConnection)},
            {p.ToolStripMenuItem5, GetType(LicenseManager.frmConfigureLink)},
            {p.mnuFileBackupDatabase, GetType(Backup.frmBackup)},
            {p.mnuInsertNewSerial, GetType(LicenseManager.frmMailSeriale)}}
        Dim mancanti As New List(Of String)
        For Each voce In voci
            aperte.Clear()
            Dim t = Ambiente.ChiudiFinestre(aperte, rispondiSi:=True)
            voce.Key.PerformClick()
            t.Stop()
            ' The data banks are synchronised once the Docfa data are.
            If voce.Key Is p.btnSincronizzaDOCFA Then Tares.Dichiarazioni.DBDocfa.ExecQry("UPDATE Sincronizzazione SET Stato=1")
            ' A screen that fails while loading shows its error in a message box instead.
            Dim schermata = aperte.FirstOrDefault(Function(f) f.GetType() Is voce.Value)
            If schermata Is Nothing OrElse ContaControlli(schermata) < 3 OrElse aperte.Any(Function(f) f.Text = "Errore") Then
                mancanti.Add(voce.Key.Name & ": " & String.Join(", ", aperte.Select(Function(f) f.GetType().Name & " '" & f.Text & "'")))
            End If
        Next
        p.Dispose()
        login.Dispose()
        Assert.Empty(mancanti)
    End Sub

    ''' <summary>
    ''' Leggi Tarsu named but its database never made from the template: the version updates of the main
    ''' window fail, the user is told and the program ends (once: Application.Exit does not close it again).
    ''' </summary>
    <Fact>
    Public Sub SenzaIlDatabaseLeggiTarsuGliAggiornamentiChiudonoIlProgramma()
        For Each f In Directory.GetFiles(Path.Combine(Cartella, "Database"), "LeggiTarsu.db*")
            File.Delete(f)
        Next
        Dim aperte As New List(Of Form)
        Dim login = Ambiente.Accedi("admin", aperte)
        Application.DoEvents()
        Assert.Contains(aperte.Select(AddressOf Ambiente.Testo), Function(m) m.StartsWith("La procedura di applicazione degli aggiornamenti non è riuscita") AndAlso m.Contains("no such table: Indirizzo"))
        ' (Mono leaves the closed main window in OpenForms.)
        Assert.True(login.IsDisposed)
        Assert.All(Application.OpenForms.Cast(Of Form), Sub(f) Assert.True(f.IsDisposed))
    End Sub

    ''' <summary>The files left in Temp by a previous session (grid prints) are deleted when the main window opens.</summary>
    <Fact>
    Public Sub AllAvvioEliminaIFileTemporanei()
        Directory.CreateDirectory("Temp")
        File.WriteAllText(Path.Combine("Temp", "outGriglia"), "<html></html>")
        Dim login = Ambiente.Accedi("admin", New List(Of Form))
        Assert.False(Directory.Exists("Temp"))
        Ambiente.FinestraPrincipale().Dispose()
        login.Dispose()
    End Sub

    Private Shared Function ContaControlli(c As Control) As Integer
        Return c.Controls.Count + c.Controls.Cast(Of Control).Sum(Function(x) ContaControlli(x))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub

End Class
