Imports System.IO
Imports Xunit

''' <summary>
''' The File menu of the Enterprise edition (every item shown), from the main window (one start for the class):
''' configuration, serial, backup, database folder, course package, online contents and query log.
''' </summary>
Public Class MenuFileTests
    Implements IClassFixture(Of ProgrammaEnterprise), IDisposable

    Private ReadOnly P As ProgrammaEnterprise
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New(programma As ProgrammaEnterprise)
        P = programma
        P.Messaggi.Clear()
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    Private ReadOnly Property Configurazione As String
        Get
            Return File.ReadAllText(Path.Combine(P.Cartella, "Configurazione.xml"))
        End Get
    End Property

    ''' <summary>The archive folder changed in the initial configuration, saved and in use.</summary>
    <Fact>
    Public Sub ConfigurazioneIniziale_CartellaArchiviSalvata()
        Dim archivio = Path.Combine(Cartella, "Archivio")
        P.Apri(Of LicenseManager.frmConfigurazione)(P.Principale.mnuFileConfigurazioneIniziale,
            Sub(f)
                f.txtPathFile.Text = archivio
                f.btnOK.PerformClick()
            End Sub)
        Assert.Equal(archivio, LicenseManager.ProductConfiguration.Current.PathFile)
        Assert.Contains("<PathFile>" & archivio & "</PathFile>", Configurazione)
        Assert.Contains("Enterprise.db", GALLAREX.Dichiarazioni.DB.DatabaseName)
    End Sub

    ''' <summary>A new serial refused by the licence service (its stand-in): the window stays, the program does not restart.</summary>
    <Fact>
    Public Sub NuovoSeriale_RifiutatoDalServizioLicenze()
        P.Apri(Of LicenseManager.frmMailSeriale)(P.Principale.mnuInsertNewSerial,
            Sub(f)
                f.txtSeriale.Text = "GALLAREX-0000-0000"
                f.txtEmail.Text = "tributi@comune.example"
                f.btnInvia.PerformClick()
            End Sub)
        Assert.StartsWith("Seriale: Seriale non accettato.", P.Messaggi.Single())
        Assert.False(P.Principale.IsDisposed)
        Assert.DoesNotContain("Seriale", Configurazione)
    End Sub

    ''' <summary>A copy of the database in the proposed folder (a start with no folder refused).</summary>
    <Fact>
    Public Sub BackupDatabase_CopiaNellaCartellaProposta()
        Dim proposta = ""
        P.Apri(Of Backup.frmBackup)(P.Principale.mnuFileBackupDatabase,
            Sub(f)
                Dim cartellaBackup = f.Controls.OfType(Of TextBox).Single()
                Dim esegui = f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Esegui backup")
                proposta = cartellaBackup.Text
                cartellaBackup.Text = ""
                esegui.PerformClick()
                cartellaBackup.Text = proposta
                esegui.PerformClick()
            End Sub)
        Assert.Equal("Attenzione: Indicare la cartella di destinazione", P.Messaggi(0))
        Assert.StartsWith("Backup database: Backup eseguito:", P.Messaggi(1))
        Assert.Single(Directory.GetFiles(proposta, "GALLAREX_*.db"))
    End Sub

    ''' <summary>The folder of the database is handed to the desktop (which has no handler here: only that may fail).</summary>
    <Fact>
    Public Sub ApriCartellaDatabase()
        Dim errore = Record.Exception(Sub() P.Principale.ToolStripMenuItem1.PerformClick())
        Assert.True(errore Is Nothing OrElse TypeOf errore Is ComponentModel.Win32Exception, If(errore?.ToString, ""))
    End Sub

    ''' <summary>The course package holds the program's database.</summary>
    <Fact>
    Public Sub CorsoAccertaTU_PacchettoConIlDatabase()
        Dim pacchetto = Path.Combine(Cartella, "corso.zip")
        P.FileDaScegliere.Enqueue(pacchetto)
        P.Apri(Of Backup.frmBackupAccertaTu)(P.Principale.mnuEsportaPerCorsoAccertaTUToolStripMenuItem, Sub(f) f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Esporta...").PerformClick())
        Assert.StartsWith("Esportazione: 1 database esportati in ", P.Messaggi.Single())
        Using zip = IO.Compression.ZipFile.OpenRead(pacchetto)
            Assert.Equal({"GALLAREX.db"}, zip.Entries.Select(Function(e) e.Name))
        End Using
    End Sub

    ''' <summary>
    ''' The online contents switched on show the news panel (the news page itself can't be had here) and
    ''' its close link, switched off hide it again; the choice is kept in the configuration.
    ''' </summary>
    <Fact>
    Public Sub ContenutiOnline_PannelloNewsAccesoESpento()
        Dim m = P.Principale
        m.mnuFileContenutiOnline.PerformClick()
        Assert.True(m.mnuFileContenutiOnline.Checked)
        Assert.True(m.lnkChiudiNews.Visible)
        Assert.True(m.pnlFeed.Visible OrElse m.pnlStatoNonConnesso.Visible)
        Assert.Contains("<AbiltaContenutiOnline>1</AbiltaContenutiOnline>", Configurazione)
        m.mnuFileContenutiOnline.PerformClick()
        Assert.False(m.pnlFeed.Visible OrElse m.pnlStatoNonConnesso.Visible)
        Assert.True(m.lnkMostraNews.Visible)
        Assert.Contains("<AbiltaContenutiOnline>0</AbiltaContenutiOnline>", Configurazione)
    End Sub

    ''' <summary>With the query log on, the queries of a screen are written to the log; off again, no longer.</summary>
    <Fact>
    Public Sub LogQuery_QueryRegistrate()
        Dim registro = Path.Combine(P.Cartella, "log", "logQuery.log")
        Try
            P.Principale.mnuAbilitaLogQuery.PerformClick()
            Assert.True(LicenseManager.ProductConfiguration.Current.AbilitaLogQuery)
            P.Apri(Of GALLAREX.frmSettori)(P.Principale.mnuTipologicheSettori, Sub(f) Return)
            Assert.Contains("settori", File.ReadAllText(registro), StringComparison.OrdinalIgnoreCase)
        Finally
            P.Principale.mnuAbilitaLogQuery.PerformClick()
        End Try
        Dim righe = File.ReadAllLines(registro).Length
        Programma.Leggi("SELECT * FROM settori")
        Assert.Equal(righe, File.ReadAllLines(registro).Length)
        Assert.Contains("<AbilitaLogQuery>0</AbilitaLogQuery>", Configurazione)
    End Sub

End Class

''' <summary>File > Esci, which ends the program: a start of its own.</summary>
Public Class MenuFileEsciTests
    Implements IClassFixture(Of Programma)

    Private ReadOnly P As Programma

    Public Sub New(programma As Programma)
        P = programma
    End Sub

    ''' <summary>Every window of the program is closed.</summary>
    <Fact>
    Public Sub Esci_ChiudeIlProgramma()
        P.Principale.mnuFileEsci.PerformClick()
        Application.DoEvents()
        Assert.True(P.Principale.IsDisposed)
        Assert.Empty(Application.OpenForms.OfType(Of Form).Where(Function(f) f.Visible))
    End Sub

End Class

''' <summary>File > Configurazione iniziale of the Standard edition naming a new database: a start of its own, as the next start follows.</summary>
Public Class MenuFileNuovoDatabaseTests
    Implements IClassFixture(Of ProgrammaRiaccesso)

    Private ReadOnly P As ProgrammaRiaccesso

    Public Sub New(programma As ProgrammaRiaccesso)
        P = programma
    End Sub

    ''' <summary>The new database made from the template and brought up to date; a cross search on it in the same run; the next start logs in on it.</summary>
    <Fact>
    Public Sub ConfigurazioneIniziale_NuovoDatabase()
        P.Apri(Of LicenseManager.frmConfigurazione)(P.Principale.mnuFileConfigurazioneIniziale,
            Sub(f)
                f.txtNomeDatabase.Text = "Database/GALLAREXR6.db"
                f.btnOK.PerformClick()
            End Sub)
        Assert.Empty(P.Messaggi)
        Assert.EndsWith("GALLAREXR6.db", GALLAREX.Dichiarazioni.DB.DatabaseName)
        Programma.Esegui("INSERT INTO bonificibancari (IDBonificoBancario,fIDImport,AnnoRiferimento,CodiceFiscaleBeneficiario,CodiceFiscaleOrdinante,Valuta,ImportoBonifico) VALUES (1,1,2013,'RSSMRA80A01H501U','VRDLGU70B02F205X','E',500)")
        Dim bonifici = ""
        P.Apri(Of GALLAREX.frmRicercaIncrociata)(P.Principale.mnuAzioniRicercaCodiceFiscale,
            Sub(f)
                f.txtRCFFiltroCodiceFiscalePIVA.Text = "RSSMRA80A01H501U"
                f.btnCerca.PerformClick()
                Programma.Attendi(Function() Not f.bckRicercaCodiceFiscale.IsBusy)
                Application.DoEvents()
                bonifici = f.lblContBonifici.Text
            End Sub)
        Assert.Equal("1", bonifici)
        ' The next start, behind the licence check, and the login.
        Programma.Avvia()
        P.Riaccedi()
        Assert.EndsWith("GALLAREXR6.db", GALLAREX.Dichiarazioni.DB.DatabaseName)
    End Sub

End Class
