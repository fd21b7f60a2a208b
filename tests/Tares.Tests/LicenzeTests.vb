' Tests the choice between two municipality licences and the notice of an expiring subscription.
' The constructor writes a Configurazione.xml that lists Roma and Milano, each with its own
' database, before Ambiente.Prepara runs. Each test logs in by itself and keeps the login window
' in Login for Dispose, which also resets the shared program folder and settings.
Imports System.IO
Imports Xunit

''' <summary>
''' An installation with two municipality licences, each with its database: the Licenza menu, and the
''' notice of a subscription that expires in ten days.
''' </summary>
Public Class LicenzeTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' It is not ReadOnly because the tests assign it, not the constructor; Dispose needs every
    ''' test to set it.
    ''' </summary>
    Private Login As Tares.frmLogin

    Public Sub New()
        Directory.CreateDirectory(Cartella)
        File.WriteAllText(Path.Combine(Cartella, "Configurazione.xml"),
                          "<Configurazione><NomeDatabase>Database/Tares.db</NomeDatabase><PathFile>Archivio</PathFile>" &
                          "<LicenzaComune NomeComune=""Roma"" NomeDataBase=""Database/Roma.db"" SqlServerDataBase="""" />" &
                          "<LicenzaComune NomeComune=""Milano"" NomeDataBase=""Database/Milano.db"" SqlServerDataBase="""" /></Configurazione>")
        Ambiente.Prepara(Cartella)
    End Sub

    ''' <summary>The start leaves the last licence in use; choosing the other one moves the program onto its database, updated.</summary>
    <Fact>
    Public Sub LicenzaComunaleSceltaDalMenu()
        Login = Ambiente.Accedi("admin", New List(Of Form))
        Dim p = Ambiente.FinestraPrincipale()
        Dim voci = p.tlsiLicenza.DropDownItems.Cast(Of ToolStripMenuItem).ToList()
        ' The menu keeps the order of the LicenzaComune entries, and Milano, the last listed,
        ' starts checked.
        Assert.Equal({"Roma", "Milano"}, voci.Select(Function(v) v.Text))
        Assert.True(voci(1).Checked)
        Assert.Equal("Licenza Selezionata: MILANO", p.lblLicenzaSelezionata.Text)

        voci(0).PerformClick()
        Assert.Equal({True, False}, voci.Select(Function(v) v.Checked))
        Assert.Equal("Licenza Selezionata: ROMA", p.lblLicenzaSelezionata.Text)
        ' Choosing Roma moves the connection to Roma.db under the test folder, and that database
        ' then reads version 15.
        Assert.Equal(Path.Combine(Cartella, "Database", "Roma.db"), Tares.Dichiarazioni.DB.DatabaseName)
        Dim dt As DataTable = Nothing
        Tares.Dichiarazioni.DB.ExecQry("SELECT Versione FROM DatabaseInfo", dt)
        Assert.Equal(15, CInt(dt.Rows(0)(0)))
        p.Dispose()
    End Sub

    ''' <summary>The subscription notice comes up by itself after the login and offers the backup.</summary>
    <Fact>
    Public Sub AbbonamentoInScadenzaAvvisaEOffreIlBackup()
        LicenseManager.License.ImpostaLicenzaPerTest("TARES-TEST", "Comune di Prova", Date.Today.AddDays(10))
        Dim messaggio = ""
        ' The login is the action that brings the notice up; inside the handler the notice's
        ' backup button opens frmBackup while the notice is still open.
        Ambiente.Usa(Of LicenseManager.frmSubscription)(Sub() Login = Ambiente.Accedi("admin", New List(Of Form)),
                                                        Sub(f)
                                                            messaggio = f.lblMessaggio.Text
                                                            Ambiente.Usa(Of Backup.frmBackup)(AddressOf f.btnBackup.PerformClick, Sub(b) Assert.True(b.Visible))
                                                        End Sub)
        ' The date is written with ToShortDateString, so the expected text follows the current
        ' culture.
        Assert.Equal("L'abbonamento scade il " & Date.Today.AddDays(10).ToShortDateString() & ". Si consiglia di eseguire un backup dei dati e di rinnovarlo.", messaggio)
        Ambiente.FinestraPrincipale().Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Login.Dispose()
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub

End Class
