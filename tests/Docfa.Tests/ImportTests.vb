' Drives the program's imports through the Import flussi window and, for record-level checks,
' through DocfaImport and FMDImport directly, then reads the resulting tables and archive folders
' back with ExecQry. The constructor prepares a folder and logs in, each test fills it with
' generated supplies, and Dispose ends the run through Ambiente.Termina. Importa is the shared
' path through the window: the caller's lambda adds files, then the import is started and awaited,
' and the per-file status texts come back for assertions. Ambiente.Messaggi holds the texts of the
' messages shown, which the tests compare exactly.
Imports System.IO
Imports Xunit

''' <summary>
''' The imports of the Import flussi window (DOCFA supplies, FMD supplies, old-layout folders) and the
''' supply summary, opened from the main window's toolbar after the login.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    ''' <summary>
    ''' A random name under the temp path gives every test instance its own folder, because xUnit
    ''' builds a new instance per test; the archive paths checked later (Dati\Archivio) live under
    ''' it.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Kept because ConfigurazioneInizialeConUnNuovoDatabase has to close this login before it
    ''' simulates a restart.
    ''' </summary>
    Private ReadOnly Login As Docfa.frmLogin

    Public Sub New()
        Ambiente.Prepara(Cartella)
        Login = Ambiente.Accedi()
    End Sub

    ''' <summary>
    ''' Opens Import flussi, runs aggiungi on it (a click that adds files to the list), starts the
    ''' import, confirms it and waits for its end. Returns the status column of the list.
    ''' </summary>
    Private Function Importa(aggiungi As Action(Of Docfa.frmImport)) As List(Of String)
        ' Filled inside the window's callback, while the window is still open, and returned only
        ' after Esegui comes back.
        Dim stati As New List(Of String)
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnImportFlussi.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, Docfa.frmImport)
                            aggiungi(frm)
                            ' The start click runs inside its own Esegui so that the confirmation
                            ' it raises is handled; btnChiudi becoming enabled is taken as the
                            ' sign that the import has ended.
                            Ambiente.Esegui(Sub()
                                                frm.btnAvviaImport.PerformClick()
                                                Ambiente.Attendi(Function() frm.btnChiudi.Enabled)
                                            End Sub)
                            ' SubItems(2) is the third column, the status text: one entry per
                            ' listed file, so one added file gives one status.
                            stati.AddRange(frm.lstFileImport.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
                        End Sub)
        Return stati
    End Function

    ''' <summary>A supply with every record type goes into the tables; added again, it is recognised as imported.</summary>
    <Fact>
    Public Sub FornituraDocfaImportata()
        Dim zip = Ambiente.FornituraDocfa(Path.Combine(Cartella, "Fornitura"))
        Dim stati = Importa(Sub(frm) Ambiente.Esegui(AddressOf frm.btnAggiungiDocfa.PerformClick, files:={zip}))
        Assert.Equal("Import completato con successo", stati.Single())
        Assert.Equal({"Avviare l'import dei dati?", "Procedura di import terminata"}, Ambiente.Messaggi)

        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT PeriodoRiferimento, CodiceCatastale, NumeroUiuEstratte, fIDTipoImport FROM ImportDocfa", dt)
        ' ImportDocfa must hold exactly one row, its values joined with "|" so that a whole row is
        ' compared in one assertion.
        Assert.Equal("1/2015|A123|1|0", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
        ' Each table listed here must hold exactly one row tagged "1-D00012345", the import id
        ' joined to the protocol; the table name is put on both sides so a failure names the
        ' table.
        For Each tabella In {"DatiGenerali", "Intestati", "UnitaImmobiliari", "UnitaImmobiliariIdentificativiCatastali", "UtilitaComuni", "UlterioriIndirizzi",
                             "BeniComuniNonCensibili", "Annotazioni", "DatiDichiarante", "RecordB", "RecordC", "RecordH", "RecordI", "RecordL", "RecordM",
                             "RecordN", "RecordO", "RecordP", "RecordQ", "RecordR", "DatiCensuari", "DatiMetrici", "Schede"}
            Docfa.Dichiarazioni.DB.ExecQry("SELECT fIDImportIDDocfa FROM " & tabella, dt)
            Assert.Equal(tabella & " 1-D00012345", tabella & " " & dt.Rows.Cast(Of DataRow).Single()(0).ToString)
        Next
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Foglio, Numero, Subalterno, Categoria, RenditaCatastale FROM UnitaImmobiliari", dt)
        ' InvariantCulture keeps the decimal point, so the rendita reads 650.74 whatever the
        ' machine's culture.
        Assert.Equal("12|345|3|A02|650.74", String.Join("|", dt.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))
        ' The plan image of the nested zip is in the supply's archive, as the explorer looks for it.
        Assert.True(File.Exists(Path.Combine(Cartella, "Dati", "Archivio", "1", "Planimetrie", "PLAN001.001.tif")))

        ' The same zip added a second time is refused in the list, so starting finds nothing to
        ' import and shows only that one message.
        stati = Importa(Sub(frm) Ambiente.Esegui(AddressOf frm.btnAggiungiDocfa.PerformClick, files:={zip}))
        Assert.Equal("File già importato, impossibile importare", stati.Single())
        Assert.Equal("Non sono presenti file importabili in lista", Ambiente.Messaggi.Single())
    End Sub

    ''' <summary>The gross and covered areas of an N record (six digits each, from 201 and 207) go into their columns.</summary>
    <Fact>
    Public Sub AreeDelRecordNImportate()
        ' The extra pairs overwrite the N record at offsets 201 and 207; "012345" and "000800"
        ' must land as 12345 and 800, leading zeros gone.
        Dim zip = Ambiente.FornituraDocfa(Path.Combine(Cartella, "Fornitura"), 201, "012345", 207, "000800")
        Dim docfa_ As New Docfa.DocfaImport
        ' Called without the window; the second argument is the supply's name.
        docfa_.EseguiImport(Path.GetDirectoryName(zip), "A123P000001", Docfa.DocfaImport.TipoImport.File)
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT AreaTotaleLorda, AreaCoperta FROM RecordN", dt)
        Assert.Equal("12345|800", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
    End Sub

    <Fact>
    Public Sub FornituraFMDImportataConIMessaggi()
        Dim riepilogo = Ambiente.FornituraFMD(Path.Combine(Cartella, "FMD"))
        Dim stati = Importa(Sub(frm) Ambiente.Esegui(AddressOf frm.btnAggiungiFabbricatoMaiDichiarato.PerformClick, files:={riepilogo}))
        Assert.Equal("Import completato con successo", stati.Single())
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT FFoglio, FPart, FSub, fIDDocfa, AnnoDocfa FROM FMDImmobili ORDER BY fIDDocfa", dt)
        ' Two buildings: the one at foglio 12, number 345, subalterno 3 carries the DOCFA protocol
        ' D00012345, the other F00077777.
        Assert.Equal({"12|345|3|D00012345|2015", "12|400|9|F00077777|2015"}, dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT fIDDocfa, Messaggio FROM DocfaMessaggi", dt)
        ' Only F00077777 gets a message, the one the explorer later shows for its missing DOCFA.
        Assert.Equal("F00077777|DOCFA non presente", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Categoria FROM FMDDatiCensuari", dt)
        Assert.Equal("C06", dt.Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SenzaTuttiGliZipLaFornituraNonSiImporta()
        Dim zip = Ambiente.FornituraDocfa(Path.Combine(Cartella, "Fornitura"))
        ' Deleting the _3 part leaves the supply incomplete, so its single status must start with
        ' the refusal.
        File.Delete(zip.Replace("_1.zip", "_3.zip"))
        Dim stati = Importa(Sub(frm) Ambiente.Esegui(AddressOf frm.btnAggiungiDocfa.PerformClick, files:={zip}))
        Assert.StartsWith("Impossibile caricare i dati: non sono presenti tutti i file .ZIP", stati.Single())
    End Sub

    ''' <summary>
    ''' The hidden button of the old layout ("non mostrare all'utente"): every .DAT of the folder goes
    ''' into the table its number of fields names.
    ''' </summary>
    <Fact>
    Public Sub CartellaVecchioTracciatoImportata()
        Dim vecchio = Path.Combine(Cartella, "Vecchio")
        Directory.CreateDirectory(vecchio)
        ' The three files are built with different field counts (10, 16 and 11), and each is
        ' expected in a different ImportCartelle table.
        File.WriteAllText(Path.Combine(vecchio, "IMMOBILI.DAT"), Ambiente.Campi(10, 0, "A123", 2, "5", 4, "12", 5, "345", 7, "3"))
        File.WriteAllText(Path.Combine(vecchio, "PLANIMETRIE.DAT"), Ambiente.Campi(16, 0, "A123", 2, "5", 3, "9", 6, "01012000", 10, "A02"))
        File.WriteAllText(Path.Combine(vecchio, "IDENTIFICATIVI.DAT"), Ambiente.Campi(11, 0, "A123", 2, "5", 3, "9", 6, "50", 7, "Cucina"))
        Dim stati = Importa(Sub(frm)
                                ' The button starts hidden, and PerformClick raises nothing on a
                                ' control that cannot be selected.
                                frm.btnAggiungiVecchi.Visible = True
                                ' The preset path is what the folder dialog returns once the
                                ' callback presses its OK.
                                frm.flddlgVecchiePlanimetrie.SelectedPath = vecchio
                                Ambiente.Esegui(AddressOf frm.btnAggiungiVecchi.PerformClick,
                                                Sub(d) Ambiente.Bottone(d, "OK").PerformClick())
                            End Sub)
        Assert.Equal("Import completato con successo", stati.Single())
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Foglio, Numero, Subalterno FROM ImportCartelleImmobili", dt)
        Assert.Equal("12|345|3", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT CategoriaImmobile FROM ImportCartellePlanimetrie", dt)
        Assert.Equal("A02", dt.Rows(0)(0))
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Ambiente FROM ImportCartelleIdentificativi", dt)
        Assert.Equal("Cucina", dt.Rows(0)(0))
    End Sub

    ''' <summary>A .DAT of the old layout that ends with an empty line imports its record.</summary>
    <Fact>
    Public Sub CartellaVecchioTracciatoConRigaVuotaFinale()
        Dim vecchio = Path.Combine(Cartella, "Vecchio")
        Directory.CreateDirectory(vecchio)
        ' The two trailing line breaks leave an empty last line; Single below requires it to add
        ' no row and to fail nothing.
        File.WriteAllText(Path.Combine(vecchio, "IMMOBILI.DAT"), Ambiente.Campi(10, 0, "A123", 2, "5", 4, "12", 5, "345", 7, "3") & vbCrLf & vbCrLf)
        Dim docfa_ As New Docfa.DocfaImport
        ' Folder import takes the folder itself and an empty supply name.
        docfa_.EseguiImport(vecchio, "", Docfa.DocfaImport.TipoImport.Cartella)
        Dim dt As DataTable = Nothing
        Docfa.Dichiarazioni.DB.ExecQry("SELECT Foglio, Numero, Subalterno FROM ImportCartelleImmobili", dt)
        Assert.Equal("12|345|3", String.Join("|", dt.Rows.Cast(Of DataRow).Single().ItemArray))
    End Sub

    ''' <summary>The summary lists both supplies; a deleted one leaves its tables and its archive folder.</summary>
    <Fact>
    Public Sub RiepilogoFlussiEdEliminazione()
        Dim docfa_ As New Docfa.DocfaImport
        ' Imported in this order, the DOCFA supply gets id 1 and the FMD one id 2, the ids the
        ' summary and the archive folders show.
        docfa_.EseguiImport(Path.GetDirectoryName(Ambiente.FornituraDocfa(Path.Combine(Cartella, "Fornitura"))), "A123P000001", Docfa.DocfaImport.TipoImport.File)
        Dim fmd As New Docfa.FMDImport
        fmd.EseguiImport(Path.GetDirectoryName(Ambiente.FornituraFMD(Path.Combine(Cartella, "FMD"))), "A123_FMD_201501")

        Dim righe As New List(Of String)
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnRiepilogoFlussi.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, Docfa.frmRiepilogoFlussi)
                            righe.AddRange(frm.grdRiepilogoFlussi.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("IDImport").Value.ToString & " " & r.Cells("DescrizioneTipoImport").Value.ToString))
                            ' Row 0 is import 1, the DOCFA one, so deleting it leaves one row in
                            ' the grid.
                            frm.grdRiepilogoFlussi.CurrentCell = frm.grdRiepilogoFlussi.Rows(0).Cells("IDImport")
                            Ambiente.Esegui(AddressOf frm.btnEliminaFlusso.PerformClick)
                            righe.Add(frm.grdRiepilogoFlussi.Rows.Count.ToString)
                        End Sub)
        Assert.Equal({"1 Import flussi DOCFA", "2 Import fabbricati mai dichiarati", "1"}, righe)
        Dim dt As DataTable = Nothing
        ' Deleting the DOCFA import empties its units and removes archive folder 1, while folder 2
        ' of the FMD import stays.
        Docfa.Dichiarazioni.DB.ExecQry("SELECT COUNT(*) FROM UnitaImmobiliari", dt)
        Assert.Equal(0, CInt(dt.Rows(0)(0)))
        Assert.False(Directory.Exists(Path.Combine(Cartella, "Dati", "Archivio", "1")))
        Assert.True(Directory.Exists(Path.Combine(Cartella, "Dati", "Archivio", "2")))
    End Sub

    ''' <summary>
    ''' File > Configurazione iniziale naming a new database makes it from the template: a supply imports
    ''' into it in the same run, and the next start logs in on it.
    ''' </summary>
    <Fact>
    Public Sub ConfigurazioneInizialeConUnNuovoDatabase()
        Ambiente.Esegui(AddressOf Ambiente.Principale().mnuConfigurazioneIniziale.PerformClick,
                        Sub(f)
                            CType(f, LicenseManager.frmConfigurazione).txtNomeDatabase.Text = "Database/Nuovo.db"
                            CType(f, LicenseManager.frmConfigurazione).btnOK.PerformClick()
                        End Sub)
        Assert.Equal(Path.Combine(Cartella, "Database/Nuovo.db"), Docfa.Dichiarazioni.DB.DatabaseName)
        Dim zip = Ambiente.FornituraDocfa(Path.Combine(Cartella, "Fornitura"))
        Assert.Equal("Import completato con successo", Importa(Sub(frm) Ambiente.Esegui(AddressOf frm.btnAggiungiDocfa.PerformClick, files:={zip})).Single())

        ' Closing the login and calling Avvia again stands for a new start; Accedi must now open
        ' the database made above, and exactly one main window must result.
        Ambiente.Chiudi(Login)
        Docfa.My.MyApplication.Avvia()
        Ambiente.Accedi()
        Assert.Single(Application.OpenForms.OfType(Of Docfa.frmMain))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ambiente.Termina()
    End Sub

End Class
