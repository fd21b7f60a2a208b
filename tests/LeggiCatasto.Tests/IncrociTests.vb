' Builds, in its constructor, one database state that every test starts from. It imports a supply,
' the ICI management files for the same building and a floor-plan index directly, registers an
' empty database for the filing product in the product settings, and logs in. Tests then run the
' synchronisations, either through the Sincronizza windows or directly through Sincronizzazione.
' They open the cross-check window through Incroci and Esporta and assert on messages, exported
' files and the flags in Incrocio, Sincronizzazione and CAT_FabbricatiIdentificativi. Several
' tests first alter the imported rows with SQL to create one specific mismatch. The crossing must
' be synchronised before Incroci runs, since Incroci selects the first grid row unconditionally.
Imports System.IO
Imports Xunit

''' <summary>
''' A SISTER supply, the ICI management data of the same building and its old floor plan, then the
''' synchronisations of the Sincronizza menu and the jobs of the Incrocia Catasto-Gest.ICI window.
''' </summary>
Public Class IncrociTests
    Implements IDisposable

    ''' <summary>
    ''' A random folder per instance; xUnit creates one instance per test, so every test gets its
    ''' own database and files.
    ''' </summary>
    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Ambiente.Prepara(Cartella)
        ' The schema updates come before the direct imports below, matching the order used in
        ' ImportTests for direct import calls.
        LeggiCatasto.AggiornamentiVersione.Applica()
        Call New LeggiCatasto.Catasto().EseguiImport(Ambiente.ScriviFornitura(Cartella), "H501")
        ' The same building in the ICI management data: rendita 516.46, owned by the same taxpayer.
        Dim file_ = Function(nome As String, riga As String)
                        ' Each call writes one CRLF-terminated line and returns the path, so a
                        ' call can sit directly in an argument list as both the write and the path
                        ' passed on.
                        File.WriteAllText(Path.Combine(Cartella, nome), riga & vbCrLf)
                        Return Path.Combine(Cartella, nome)
                    End Function
        ' The log path comes first, then declarations, objects, reliefs and taxpayers, each file
        ' holding the same record as in ImportTests.
        Call New LeggiCatasto.ICIGestionaleImportPiuTipologie().ImportaDati(Path.Combine(Cartella, "errori.log"),
            file_("dichiarazioni.txt", "2014;1;10/05/2014;123;123"),
            file_("oggetti.txt", "2014;1;100;F;U;VIA ROMA;12;;1234;;12;345;3;A02;3;;;;55;0;51646;0;51646;0;10000;12;0;0;S;S;N;N;S"),
            file_("agevolazioni.txt", "100;AG1;123;AGEVOLAZIONE PROVA;01/01/2014;31/12/2014;"),
            file_("contribuenti.txt", "2014;1;123;ROSSI;MARIO;;T;M;RSSMRA60B01H501U;;01/02/1960;58091;VIA ROMA;12;;58091;00100;RM"))
        ' No image file is written beside the index; only the index row is used by the floor-plan
        ' crossing.
        Call New LeggiCatasto.Planimetrie().EseguiImport(Cartella, file_("indice.txt", "H501|X|12345||12|345||3|PLN0001"))
        ' The (empty) database of Leggi DOCFA, which the exports read.
        Ambiente.CreaDatabase("Docfa", Path.Combine(Cartella, "Database", "Docfa.db"))
        ' Storing the relative path in the settings and then re-reading the product connections go
        ' together: CollegaGallarex and the Tares test repeat the same pair.
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.Docfa30, LicenseManager.ProductSettings.DATABASE, "Database/Docfa.db")
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
        ' Login comes last, once every database the windows open is in place.
        Ambiente.Accedi()
    End Sub

    ''' <summary>The cross-check table as the second synchronisation builds it (what the window's worker runs).</summary>
    Private Shared Sub Sincronizza()
        ' Crosses import 1, the only supply, with registry year 2014, the ICI data and the floor
        ' plans; the progress callback is empty because no window shows progress.
        Dim s As New LeggiCatasto.Sincronizzazione With {.IDImportFlussoFabbricatiIncrociare = "1", .AnnoAnagrafeResidentiIncrociare = "2014", .IncrociaICI = True, .IncrociaPlanimetrie = True,
                                                      .SettaProgresso = Sub(corrente As Integer, massimo As Integer, descrizione As String)
                                                                        End Sub}
        s.SincronizzaIncrociCatastoGestionale()
    End Sub

    ''' <summary>Opens Incrocia Catasto-Gest.ICI from the toolbar (its warning closed), searches and runs azione on it.</summary>
    Private Shared Sub Incroci(azione As Action(Of LeggiCatasto.frmEsploraIncrocio))
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEsploraIncrocio.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmEsploraIncrocio)
                            ' The search runs with whatever filters the window opens with.
                            frm.btnCerca.PerformClick()
                            ' Rows(0) throws when the search finds nothing, which is why each
                            ' caller synchronises first.
                            frm.grdIncroci.Rows(0).Selected = True
                            azione(frm)
                        End Sub)
    End Sub

    ''' <summary>Sincronizza > the window with one box ticked, run to its closing message, which must tell of success; dopo reads the window before it closes.</summary>
    Private Shared Sub SincronizzaDalMenu(spunta As Func(Of LeggiCatasto.frmSincronizzaCatastoBancheDati, CheckBox), Optional dopo As Action(Of LeggiCatasto.frmSincronizzaCatastoBancheDati) = Nothing)
        Ambiente.Esegui(AddressOf Ambiente.Principale().CatastoPlanimetrieToolStripMenuItem.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmSincronizzaCatastoBancheDati)
                            ' The box returned by spunta is the only one ticked, so only that data
                            ' source is synchronised.
                            spunta(frm).Checked = True
                            frm.btnAvviaSincronizzazione.PerformClick()
                            ' Any message starting with "Si" ends the wait, including texts other
                            ' than the success one, so the assertion below reports a failure
                            ' instead of the wait hanging on it.
                            Ambiente.Attendi(Function() Ambiente.Messaggi.Any(Function(m) m.StartsWith("Si")))
                            ' dopo runs here, while the window is still open, so it can still read
                            ' its labels.
                            dopo?.Invoke(frm)
                        End Sub)
        Assert.Equal("Sincronizzazione avvenuta con successo", Ambiente.Messaggi.Last())
    End Sub

    Private Shared Function Valore(sql As String) As String
        Dim dt As DataTable = Nothing
        LeggiCatasto.Dichiarazioni.DB.ExecQry(sql, dt)
        Return dt.Rows(0)(0).ToString()
    End Function

    ''' <summary>
    ''' The GE.DA.T. database named in the product connections, from its template with the registry
    ''' table its version updates add: the export with the other databases reads it.
    ''' </summary>
    Private Sub CollegaGallarex()
        Dim gallarex = Path.Combine(Cartella, "Database", "GALLAREX.db")
        Ambiente.CreaDatabase("GALLAREX", gallarex)
        ' The table is created through a separate connection on the new file, leaving the main
        ' database untouched.
        Call New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite, .DatabaseName = gallarex}.ExecQry(
            "CREATE TABLE ENT_AnagrafeResidenti (ANA_ANNO_ANAGRAFICA INTEGER, ANA_COD_FIS VARCHAR(16), ANA_NUM_FAM VARCHAR(20), ANA_INDIRIZZO VARCHAR(100), ANA_NUM_CIVICO VARCHAR(10))")
        ' The relative path is resolved against the program folder that Ambiente.Prepara set up.
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.Gallarex30, LicenseManager.ProductSettings.DATABASE, "Database/GALLAREX.db")
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
    End Sub

    ''' <summary>
    ''' Incrocia Catasto-Gest.ICI searched, then one of its CSV exports (the one with the other databases,
    ''' or the simple one) into nome.csv, its window first set by imposta; the export must end with success.
    ''' </summary>
    Private Sub Esporta(altreBancheDati As Boolean, nome As String, Optional imposta As Action(Of Form) = Nothing)
        Incroci(Sub(f)
                    ' btnEsportazione2 opens the export with the other databases and
                    ' btnEsportazione1 the simple one.
                    Ambiente.Esegui(AddressOf If(altreBancheDati, f.btnEsportazione2, f.btnEsportazione1).PerformClick,
                                    Sub(e)
                                        ' The two export windows are different types, so their
                                        ' controls are found by name; Single() fails if a window
                                        ' lacks txtFile or btnEsporta.
                                        e.Controls.Find("txtFile", True).OfType(Of TextBox).Single().Text = Path.Combine(Cartella, nome & ".csv")
                                        ' imposta runs after the path is set and before the export
                                        ' starts, so options such as the multiple-file choice take
                                        ' effect.
                                        imposta?.Invoke(e)
                                        e.Controls.Find("btnEsporta", True).OfType(Of Button).Single().PerformClick()
                                        ' "Si " with its trailing space also ends the wait on
                                        ' messages that are not about the export, which then fail
                                        ' the assertion below.
                                        Ambiente.Attendi(Function() Ambiente.Messaggi.Any(Function(m) m.StartsWith("Esportazione") OrElse m.StartsWith("Si ")))
                                    End Sub)
                End Sub)
        Assert.Equal("Esportazione completata", Ambiente.Messaggi.Last())
    End Sub

    <Fact>
    Public Sub SincronizzazioneConLePlanimetrie()
        Dim sincronizzate As Boolean
        ' The label is read inside dopo because SincronizzaDalMenu calls it before the window
        ' closes.
        SincronizzaDalMenu(Function(frm) frm.chkPlanimetrie, Sub(frm) sincronizzate = frm.lblPlanimetrieSincronizzate.Visible)
        Assert.True(sincronizzate)
        ' After the floor-plan synchronisation the building's IncrociaPlanimetria flag is "S".
        Assert.Equal("S", Valore("SELECT IncrociaPlanimetria FROM CAT_FabbricatiIdentificativi WHERE Numero='345'"))
    End Sub

    <Fact>
    Public Sub SincronizzazioneConIlDocfaNominatoNellaConfigurazioneConnessione()
        ' Another Leggi DOCFA database, which declares the building, named in File > Configurazione connessione prodotti.
        Ambiente.CreaDatabase("Docfa", Path.Combine(Cartella, "Database", "DocfaNuovo.db"))
        ' A second connection writes one unit, sheet 12, number 345, sub 3, into the new filing
        ' database.
        Dim docfa As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite, .DatabaseName = Path.Combine(Cartella, "Database", "DocfaNuovo.db")}
        docfa.ExecQry("INSERT INTO UnitaImmobiliari (fIDImport, Foglio, Numero, Subalterno) VALUES (1, '12', '345', '3')")
        Ambiente.Esegui(AddressOf Ambiente.Principale().ToolStripMenuItemConfigurazioneConnession.PerformClick,
                        Sub(f)
                            ' The configuration window has a single grid, so it is found by type.
                            Dim griglia = f.Controls.OfType(Of DataGridView).Single()
                            ' The row whose Prodotto cell reads "Docfa" gets the new relative
                            ' path, and the form's accept button confirms it in this run.
                            griglia.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Prodotto").Value.ToString = "Docfa").Cells("Database").Value = "Database/DocfaNuovo.db"
                            f.AcceptButton.PerformClick()
                        End Sub)
        ' In the same run, Sincronizza > Docfa reads that database.
        SincronizzaDalMenu(Function(frm) frm.chkDocfa)
        ' The building gets its filing flag only if the synchronisation read the newly configured
        ' database.
        Assert.Equal("S", Valore("SELECT IncrociaDocfa FROM CAT_FabbricatiIdentificativi WHERE Numero='345'"))
    End Sub

    <Fact>
    Public Sub SincronizzazioneConLeggiDatiTaresSulDatabaseDelModello()
        ' A Leggi Tarsu database made from the stand-in template, with the building's metric data.
        Dim tarsu = Path.Combine(Cartella, "Database", "LeggiTarsu.db")
        Ambiente.CreaDatabase("LeggiTarsu", tarsu)
        Dim db As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite, .DatabaseName = tarsu}
        ' All rows share Uiu_Id '1-1' and IDImport 1, linking the category, identifiers and areas
        ' to the building on sheet 12, number 345, sub 3.
        db.ExecQry("INSERT INTO Uiu (IDImport, Uiu_Id, Categoria) VALUES (1, '1-1', 'A02')")
        db.ExecQry("INSERT INTO Identificativo (IDImport, Uiu_Id, Foglio, Numero, Denominatore, Sub) VALUES (1, '1-1', '12', '345', '0', '3')")
        db.ExecQry("INSERT INTO DatiNuovi (IDImport, Uiu_Id, SuperficieTotale) VALUES (1, '1-1', 92)")
        ' Two rooms of 80 and 15, whose total the synchronisation stores separately from
        ' SuperficieTotale.
        db.ExecQry("INSERT INTO DatiMetrici (IDImport, Uiu_Id, Ambiente, SuperficieA) VALUES (1, '1-1', 'A', 80), (1, '1-1', 'B', 15)")
        LicenseManager.ProductSettings.Current.Imposta(LicenseManager.ProductInfo.ProductType.Tarsu30, LicenseManager.ProductSettings.DATABASE, "Database/LeggiTarsu.db")
        LeggiCatasto.Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
        SincronizzaDalMenu(Function(frm) frm.chkLeggiDatiTares)
        ' "S 92 95": the match flag, the 92 of SuperficieTotale, and the room total 80 + 15 = 95.
        Assert.Equal("S 92 95", Valore("SELECT IncrociaTares & ' ' & IncrocioTaresSupCalpestabile & ' ' & IncrocioTaresTotAmbienti FROM CAT_FabbricatiIdentificativi WHERE Numero='345'"))
    End Sub

    <Fact>
    Public Sub SincronizzazioneCatastoGestionaleCreaGliIncroci()
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnSincronizzaCatastoGestionaleICI.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmSincronizzaIncrociCatastoGestionale)
                            Ambiente.Esegui(AddressOf frm.btnAvviaSincronizzazione.PerformClick,
                                            Sub(s)
                                                Dim sel = CType(s, LeggiCatasto.frmSelezionaDatiIncrocio)
                                                ' The registry year is required: first left out.
                                                sel.btnOK.PerformClick()
                                                sel.txtAnnoAnagrafeResidenti.Text = "2014"
                                                sel.chkGestICI.Checked = True
                                                sel.chkIncrocioPlanimetrie.Checked = True
                                                sel.btnOK.PerformClick()
                                            End Sub)
                            ' Waits for the message that ends the synchronisation.
                            Ambiente.Attendi(Function() Ambiente.Messaggi.Any(Function(m) m.StartsWith("Sincronizzazione")))
                        End Sub)
        ' Messaggi must hold exactly these three texts in this order: the prompt to synchronise,
        ' the year refusal, then success.
        Assert.Equal({"Non esiste una sincronizzazione oppure gli incroci tra il Catasto ed i dati del Gestionale non risultano aggiornati." & vbCrLf & "Avviare la sincronizzazione ora?",
                      "Impostare un anno di anagrafe residenti da incrociare valido", "Sincronizzazione avvenuta con successo"}, Ambiente.Messaggi)
        Assert.Equal("1", Valore("SELECT COUNT(*) FROM Incrocio WHERE Foglio='12' AND Numero='345'"))
        ' The flag that an import leaves at "N" becomes "S" after synchronising.
        Assert.Equal("S", Valore("SELECT CatastoGestionaleICISincronizzati FROM Sincronizzazione"))
    End Sub

    <Fact>
    Public Sub SincronizzazioneCatastoGestionaleSegnalaLaRenditaDifferente()
        ' Rendita 100 in the cadastre, 1 in the management data.
        LeggiCatasto.Dichiarazioni.DB.ExecQry("UPDATE CAT_FabbricatiDati SET RenditaLire=NULL, RenditaEuro=100")
        LeggiCatasto.Dichiarazioni.DB.ExecQry("UPDATE ENT_ICIOggetti SET RenditaDichiarata=1")
        Sincronizza()
        Assert.Equal("S", Valore("SELECT RenditaDifferente FROM Incrocio WHERE Foglio='12' AND Numero='345'"))
    End Sub

    <Fact>
    Public Sub SincronizzazioneCatastoGestionaleSegnalaLeQuoteScambiateTraIProprietari()
        ' A second owner of the building, BIANCHI LUIGI: ROSSI 30% and BIANCHI 70% in the cadastre,
        ' ROSSI 70% and BIANCHI 30% in the management data.
        Dim db = LeggiCatasto.Dichiarazioni.DB
        ' Copies the subject row and turns the copy, the one with the highest rowid, into a second
        ' owner with another tax code; the ownership, object and taxpayer rows below are doubled
        ' the same way.
        db.ExecQry("INSERT INTO CAT_SoggettiPF SELECT * FROM CAT_SoggettiPF")
        db.ExecQry("UPDATE CAT_SoggettiPF SET IdentificativoSoggetto=5003, CodiceFiscale='BNCLGU70A01H501X', Cognome='BIANCHI', Nome='LUIGI' WHERE rowid=(SELECT MAX(rowid) FROM CAT_SoggettiPF)")
        db.ExecQry("INSERT INTO CAT_Titolarita SELECT * FROM CAT_Titolarita WHERE IdentificativoSoggetto=5001")
        db.ExecQry("UPDATE CAT_Titolarita SET IdentificativoSoggetto=5003 WHERE rowid=(SELECT MAX(rowid) FROM CAT_Titolarita)")
        ' Cadastre shares are 30/100 for the first owner and 70/100 for the second.
        db.ExecQry("UPDATE CAT_Titolarita SET QuotaNumeratore=30, QuotaDenominatore=100 WHERE IdentificativoSoggetto=5001")
        db.ExecQry("UPDATE CAT_Titolarita SET QuotaNumeratore=70, QuotaDenominatore=100 WHERE IdentificativoSoggetto=5003")
        db.ExecQry("INSERT INTO ENT_ICIOggetti SELECT * FROM ENT_ICIOggetti")
        ' Declaration 2 becomes the second owner's at 30% and declaration 1 the first owner's at
        ' 70%, the reverse of the cadastre.
        db.ExecQry("UPDATE ENT_ICIOggetti SET NumeroDichiarazione=2, PercentualeDiPossesso=30 WHERE rowid=(SELECT MAX(rowid) FROM ENT_ICIOggetti)")
        db.ExecQry("UPDATE ENT_ICIOggetti SET PercentualeDiPossesso=70 WHERE NumeroDichiarazione=1")
        db.ExecQry("INSERT INTO ENT_ICIAnagraficheContribuenti SELECT * FROM ENT_ICIAnagraficheContribuenti")
        db.ExecQry("UPDATE ENT_ICIAnagraficheContribuenti SET NumeroDichiarazione=2, CodiceFiscale='BNCLGU70A01H501X', Cognome='BIANCHI', Nome='LUIGI' WHERE rowid=(SELECT MAX(rowid) FROM ENT_ICIAnagraficheContribuenti)")
        Sincronizza()
        ' "N N S": both owners appear on both sides with the same tax codes and names, so only the
        ' ownership-share flag is raised.
        Assert.Equal("N N S", Valore("SELECT CFPIVADifferente & ' ' & DenominazioneDifferente & ' ' & PercPossessoDifferente FROM Incrocio WHERE Foglio='12' AND Numero='345'"))
    End Sub

    <Fact>
    Public Sub SincronizzazioneCatastoGestionaleAnnullataNelleVecchiePlanimetrieNonRisultaSincronizzata()
        Sincronizza()
        ' A complete run sets the floor-plan synchronisation flag to "S".
        Assert.Equal("S", Valore("SELECT IncCatGesCatastoPlanimetrieSincronizzati FROM Sincronizzazione"))
        ' A second run of the floor-plan crossing, cancelled by the user while it runs.
        Dim s As New LeggiCatasto.Sincronizzazione With {.IDImportFlussoFabbricatiIncrociare = "1", .AnnoAnagrafeResidentiIncrociare = "2014", .IncrociaPlanimetrie = True}
        ' s is captured by the lambda, so setting AnnullaOperazione here cancels this same run
        ' once step 4 is reported.
        s.SettaProgresso = Sub(corrente As Integer, massimo As Integer, descrizione As String)
                               If descrizione.StartsWith("Passaggio 4") Then s.AnnullaOperazione = True
                           End Sub
        s.SincronizzaIncrociCatastoGestionale()
        ' The cancelled run must turn the flag back to "N" instead of leaving the earlier "S".
        Assert.Equal("N", Valore("SELECT IncCatGesCatastoPlanimetrieSincronizzati FROM Sincronizzazione"))
    End Sub

    <Fact>
    Public Sub IncrocioCercatoConIDettagliDiCatastoEGestionale()
        Sincronizza()
        Dim righe As Integer, catasto As String = Nothing, gestionale As String = Nothing
        Incroci(Sub(f)
                    righe = f.grdIncroci.Rows.Count
                    ' Clicking a cell of the first crossing row fills the cadastre and ICI detail
                    ' grids read next.
                    Ambiente.ClicCella(f.grdIncroci, "Foglio", 0, True)
                    ' Both detail grids must show the same taxpayer's tax code for the one
                    ' building.
                    catasto = f.grdDatiCatasto.Rows(0).Cells("CodiceFiscale").Value.ToString
                    gestionale = f.grdDatiGestionaleICI.Rows(0).Cells("CodiceFiscale").Value.ToString
                End Sub)
        Assert.Equal(1, righe)
        Assert.Equal("RSSMRA60B01H501U", catasto)
        Assert.Equal("RSSMRA60B01H501U", gestionale)
    End Sub

    <Fact>
    Public Sub SvuotaFiltriTogliePureIlFiltroDelleUtenzeGas()
        Sincronizza()
        Dim righe As Integer() = Nothing
        Ambiente.Esegui(AddressOf Ambiente.Principale().btnEsploraIncrocio.PerformClick,
                        Sub(f)
                            Dim frm = CType(f, LeggiCatasto.frmEsploraIncrocio)
                            ' Only buildings with gas supplies, which this one lacks.
                            frm.cmbFiltroUtenzeGas.SelectedItem = "SI"
                            frm.btnCerca.PerformClick()
                            Dim filtrate = frm.grdIncroci.Rows.Count
                            ' Svuota filtri must clear the gas filter too, so the next search
                            ' finds the building again: 0 rows, then 1.
                            frm.btnSvuotaFiltri.PerformClick()
                            frm.btnCerca.PerformClick()
                            righe = {filtrate, frm.grdIncroci.Rows.Count}
                        End Sub)
        Assert.Equal({0, 1}, righe)
    End Sub

    <Fact>
    Public Sub VisualizzazioneStoricaDellIncrocio()
        Sincronizza()
        Dim storica As LeggiCatasto.frmVisualizzazioneStoricaCatastoGestionaleICI = Nothing
        ' The history window is picked out of what Esegui returns and its grids are read after the
        ' cross-check window has closed.
        Incroci(Sub(f) storica = Ambiente.Esegui(AddressOf f.btnVisStorica.PerformClick).OfType(Of LeggiCatasto.frmVisualizzazioneStoricaCatastoGestionaleICI).Single())
        Assert.Equal(1, storica.grdCatasto.Rows.Count)
        Assert.Equal(1, storica.grdICI.Rows.Count)
    End Sub

    <Fact>
    Public Sub EsportazioneCSVDegliIncroci()
        Sincronizza()
        ' The path given to the window is incroci.csv, while the file read back is incroci_1.csv.
        Dim esportato = Path.Combine(Cartella, "incroci.csv")
        Incroci(Sub(f)
                    Ambiente.Esegui(AddressOf f.btnEsportazione1.PerformClick,
                                    Sub(e)
                                        Dim frm = CType(e, LeggiCatasto.frmCSVExportIncrociSemplice)
                                        frm.txtFile.Text = esportato
                                        frm.btnEsporta.PerformClick()
                                        Ambiente.Attendi(Function() Ambiente.Messaggi.Any(Function(m) m.StartsWith("Esportazione")))
                                    End Sub)
                End Sub)
        Assert.Equal("Esportazione completata", Ambiente.Messaggi.Last())
        ' Blocks I (cross-check), C (cadastre) and G (management data), each with its title line.
        Dim righe = File.ReadAllLines(Path.Combine(Cartella, "incroci_1.csv"))
        ' Field 0 is dropped and fields 1 and 2 are kept without quotes, giving a block letter and
        ' T or D, e.g. "I;T"; two lines per block, six in all.
        Assert.Equal({"I;T", "I;D", "C;T", "C;D", "G;T", "G;D"}, righe.Select(Function(r) String.Join(";", r.Split(";"c).Skip(1).Take(2)).Replace("""", "")))
        Assert.Contains("RSSMRA60B01H501U", righe(3))
        Assert.Contains("RSSMRA60B01H501U", righe(5))
    End Sub

    <Fact>
    Public Sub EsportazioniCSVSuPiuFileMettonoLaDichiarazioneSenzaIdentificativiNelSuoFile()
        ' A second declaration of ROSSI, VIA VERDI 3, with no sheet, number or sub.
        Dim db = LeggiCatasto.Dichiarazioni.DB
        ' The copied object row, the one with the highest rowid, becomes declaration 2 with empty
        ' sheet, parcel and sub and a different address.
        db.ExecQry("INSERT INTO ENT_ICIOggetti SELECT * FROM ENT_ICIOggetti")
        db.ExecQry("UPDATE ENT_ICIOggetti SET NumeroDichiarazione=2, FoglioCatastale='', Mappale='', Subalterno='', DenominazioneVia='VIA VERDI', NumeroCivico=3 WHERE rowid=(SELECT MAX(rowid) FROM ENT_ICIOggetti)")
        db.ExecQry("INSERT INTO ENT_ICIAnagraficheContribuenti SELECT * FROM ENT_ICIAnagraficheContribuenti")
        ' The taxpayer row is copied for declaration 2, so the new declaration has an owner.
        db.ExecQry("UPDATE ENT_ICIAnagraficheContribuenti SET NumeroDichiarazione=2 WHERE rowid=(SELECT MAX(rowid) FROM ENT_ICIAnagraficheContribuenti)")
        ' A DOCFA filing of the building on sheet 12, number 345, sub 3.
        Call New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Sqlite, .DatabaseName = Path.Combine(Cartella, "Database", "Docfa.db")}.ExecQry(
            "INSERT INTO UnitaImmobiliari (fIDImport, Foglio, Numero, Subalterno) VALUES (1, '12', '345', '3')")
        ' Synchronises before the registry database is linked; CollegaGallarex then adds what the
        ' export with the other databases reads.
        Sincronizza()
        CollegaGallarex()
        Dim esportati As New List(Of String)
        For Each nome In {"semplice", "altre"}
            ' Runs the simple export and then the one with the other databases, both with the
            ' multiple-file option, each under its own file name.
            Esporta(nome = "altre", nome, Sub(e) e.Controls.Find("rdbFileMultiplo", True).OfType(Of RadioButton).Single().Checked = True)
            ' With the multiple-file option, properties without identifiers go to
            ' name_NO_IDENTIFIC_1.csv.
            esportati.Add(File.ReadAllText(Path.Combine(Cartella, nome & "_NO_IDENTIFIC_1.csv")))
        Next
        ' Each file of the properties with no identifiers holds the declaration: VIA VERDI 3, owned by ROSSI,
        ' with no DOCFA filing or floor plan (SI) of another building.
        For Each esportato In esportati
            Assert.Contains("VIA VERDI 3", esportato)
            Assert.Contains("RSSMRA60B01H501U", esportato)
            ' ";SI;" in these files would mean a filing or floor-plan match; the declaration
            ' without identifiers must not take on the building's own matches.
            Assert.DoesNotContain(";SI;", esportato)
        Next
    End Sub

    <Fact>
    Public Sub EsportazioneConLeAltreBancheDatiSenzaISoggettiSenzaCodiceFiscaleDellaDenunciaCNC()
        ' The building declared in the ANCI CNC layout instead: by a taxpayer with no tax code, with ROSSI as co-owner.
        Dim db = LeggiCatasto.Dichiarazioni.DB
        ' With every ICI object removed, the building is declared only through the CNC layout
        ' tables inserted next.
        db.ExecQry("DELETE FROM ENT_ICIOggetti")
        db.ExecQry("INSERT INTO CAT_TracciatoCNC_TestataSupporto (fIDImport, AnnoDichiarazione) VALUES (1, '2014')")
        ' The declarant's ContribuenteCF is empty: a taxpayer with no tax code.
        db.ExecQry("INSERT INTO CAT_TracciatoCNC_Frontespizio (fIDImport, ProtocolloDichiarazione, ContribuenteCF, ContribuenteDenominazione, ContribuenteNome) VALUES (1, 'P1', '', 'BIANCHI', 'ANNA')")
        db.ExecQry("INSERT INTO CAT_TracciatoCNC_Immobili (IDImmobile, fIDImport, ProtocolloDichiarazione, Protocollo, Indirizzo, Sezione, Foglio, Numero, Subalterno, Categoria, PercentualePossesso, MesiPossesso, Rendita) " &
                   "VALUES (1, 1, 'P1', '1', 'VIA ROMA 12', '', '12', '345', '3', 'A02', 50, 12, 516.46)")
        ' The co-owner, with a tax code, owns 50% for 12 months, like the declarant.
        db.ExecQry("INSERT INTO CAT_TracciatoCNC_Contitolari (fIDImport, ProtocolloDichiarazione, ContitolareCF, Possesso, MesiPossesso) VALUES (1, 'P1', 'RSSMRA60B01H501U', 50, 12)")
        Sincronizza()
        CollegaGallarex()
        ' chkEscludiSoggettiSenzaCF drops the declarant who has no tax code from the export.
        Esporta(True, "altre", Sub(e) e.Controls.Find("chkEscludiSoggettiSenzaCF", True).OfType(Of CheckBox).Single().Checked = True)
        ' The declaration block (G): its title line and one line, for the co-owner ROSSI.
        Dim dichiarazione = File.ReadAllLines(Path.Combine(Cartella, "altre_1.csv")).Where(Function(r) r.Replace("""", "").Split(";"c)(1) = "G").ToList()
        ' Two lines: the block's title and one line for the co-owner, since the declarant without
        ' a tax code is excluded.
        Assert.Equal(2, dichiarazione.Count)
        Assert.Contains("RSSMRA60B01H501U", dichiarazione(1))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after every test, whatever its outcome.
        Ambiente.Chiudi()
        ' The program folder path is shared across instances, so it is reset to keep later tests
        ' from using this temporary folder.
        LicenseManager.Percorsi.CartellaProgramma = Nothing
    End Sub

End Class
