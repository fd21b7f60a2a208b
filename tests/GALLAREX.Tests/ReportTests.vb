' End-to-end tests of the Enterprise edition's control reports, street register and water-account
' dashboard, driven through the real main window as a user would drive them. AvvioEnterprise
' starts the program once for the whole class in a temporary folder, with an ICI database beside
' it, and every ReportTests instance receives that same start. Each test writes its rows through
' Inserisci, which records the tables it touched so that Dispose can empty them after the test.
' Avvia clicks a menu item and steps the opened window through fill, start, answer and close on a
' timer, then returns the message that ended the run. Righe and VerificaRiga read the detail rows
' of the file the report wrote into that folder.
Imports System.IO
Imports Xunit

''' <summary>
''' One start of the Enterprise edition for the Report di controllo: behind the licence check, the
''' Enterprise database made from the templates, the ICI program's database (report 31 writes its
''' declarations there), the login and the main window.
''' </summary>
Public Class AvvioEnterprise
    Implements IDisposable

    ''' <summary>
    ''' The random name under the temp path gives each fixture a folder of its own. It serves as the
    ''' program folder for Installa, as the current directory for the reports' logs, and as the
    ''' place where every output file and test input file is written. Dispose restores the settings
    ''' but leaves the folder and its files in place.
    ''' </summary>
    Public ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly Principale As GALLAREX.frmMain
    Private ReadOnly Login As GALLAREX.frmLogin
    ''' <summary>
    ''' Field initializers run before the constructor body, so this holds the directory from before
    ''' the change below. Dispose puts it back, so tests outside this class do not go on running in
    ''' the temporary folder.
    ''' </summary>
    Private ReadOnly CartellaCorrente As String = Environment.CurrentDirectory
    ''' <summary>
    ''' Captured the same way, before the constructor switches the thread to it-IT, so that Dispose
    ''' can restore the culture the test runner had.
    ''' </summary>
    Private ReadOnly Cultura As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture

    ''' <summary>
    ''' The order of the steps matters. The ICI database and Prodotti.ini exist before Installa
    ''' makes Cartella the program folder. The culture is Italian before the configuration check and
    ''' the connections run inside Installa. The login happens only once the program is installed
    ''' and connected.
    ''' </summary>
    Public Sub New()
        ' The ICI program's database holds Report31Dichiarazioni, as its release step creates it.
        Dim ici = Path.Combine(Cartella, "Database", "ICI.db")
        ' VB cannot begin a statement with a New expression, hence the Call. Only this one table
        ' is created, holding the columns the report 31 tests read back (CodiceFiscale,
        ' AnnoDichiarazione, fIDTipoDichiarazione) among the other columns of a declaration row.
        Call New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access, .DatabaseName = ici}.ExecQry(
            "CREATE TABLE Report31Dichiarazioni (IDDichiarazione INTEGER, CodiceFiscale VARCHAR(255), Cognome VARCHAR(255), Nome VARCHAR(255), DataNascita VARCHAR(255), Comune VARCHAR(255), " &
            "AnnoDichiarazione VARCHAR(4), fIDTipoDichiarazione INTEGER, Sezione VARCHAR(255), Foglio VARCHAR(255), Numero VARCHAR(255), Subalterno VARCHAR(255), FlagImmobile VARCHAR(255))")
        ' The single setting names the file just created as the ICI database. The Report31 tests
        ' open that same path afterwards to check what the report wrote.
        File.WriteAllText(Path.Combine(Cartella, "Prodotti.ini"), "ICI.Database=" & ici)
        ' The reports write their error logs in the current folder, and their figures as an Italian system
        ' does (also on their worker threads).
        Environment.CurrentDirectory = Cartella
        ' The default applies to threads that have not set a culture of their own. This is how the
        ' reports' worker threads format figures as the Italian expectations need, e.g. "367,50"
        ' and "05/05/2008".
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("it-IT")
        ' The thread that is already running keeps its culture when the default changes, so it is
        ' set explicitly too.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.DefaultThreadCurrentCulture
        ' With enterprise True, Installa does the following in order: it copies the two SQL
        ' templates, writes a Configurazione.xml that points at Enterprise.db inside Cartella, and
        ' installs the test licence with the Enterprise flag. It then runs the configuration
        ' check, which must succeed, followed by the first-login updates and the database
        ' connections.
        Programma.Installa(Cartella, True)

        ' A fresh instance rather than the project's default form instance; Dispose disposes
        ' exactly this one.
        Login = New GALLAREX.frmLogin
        Login.Show()
        Login.txtUsername.Text = "admin"
        Login.txtPassword.Text = "admin"
        ' Closes the windows the start opens (the start screen, messages).
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f IsNot GALLAREX.frmLogin AndAlso TypeOf f IsNot GALLAREX.frmMain Then f.Close()
                               Next
                           End Sub
        t.Start()
        ' The click can block while the windows it opens run message loops of their own. The timer
        ' keeps ticking inside those loops and closes them, which lets the click return.
        Login.btnAccedi.PerformClick()
        ' One pass over the message queue, so that messages posted during the login are handled
        ' before the main window is looked up.
        Application.DoEvents()
        ' Stopped before any test runs; otherwise it would close the report windows that Avvia
        ' waits for.
        t.Stop()
        ' Single fails the fixture unless the login left exactly one main window open. Every test
        ' reaches its menu items through this instance.
        Principale = Application.OpenForms.OfType(Of GALLAREX.frmMain).Single()
    End Sub

    ''' <summary>
    ''' Undoes the constructor: the windows first, then the current directory and the culture, then
    ''' the licence state. A fixture built after this one therefore starts from the defaults.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The flag is set on the main window before it is disposed, the same two steps
        ' Programma.Dispose takes.
        Principale.disconnessione = True
        Principale.Dispose()
        Login.Dispose()
        Environment.CurrentDirectory = CartellaCorrente
        Globalization.CultureInfo.DefaultThreadCurrentCulture = Nothing
        Threading.Thread.CurrentThread.CurrentCulture = Cultura
        ' The Enterprise flag and the program folder go back to their defaults, and
        ' ProductSettings is reloaded, so later reads of the settings no longer point at this
        ' temporary folder.
        LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = False
        LicenseManager.Percorsi.CartellaProgramma = Nothing
        LicenseManager.ProductSettings.Ricarica()
    End Sub
End Class

''' <summary>
''' Report di controllo 1-34, the street register and the water accounts dashboard of the Enterprise
''' edition: a few rows in the Enterprise database, the report opened from its menu item, filled in and
''' started as a user does, then the rows it computed in its output file.
''' </summary>
Public Class ReportTests
    Implements IClassFixture(Of AvvioEnterprise), IDisposable

    ''' <summary>
    ''' The fixture, kept for its Cartella: output files, test inputs and the ICI database are all
    ''' resolved against that folder.
    ''' </summary>
    Private ReadOnly Avvio As AvvioEnterprise
    Private ReadOnly Menu As GALLAREX.frmMain
    ''' <summary>
    ''' A connection of the test's own, pointed at the Enterprise database in the constructor. It
    ''' carries the INSERTs, the few direct UPDATEs and the cleanup, apart from the connection the
    ''' program's screens use.
    ''' </summary>
    Private ReadOnly Db As New Orm.Data.OrmDb
    ''' <summary>
    ''' Names of the tables a test wrote into. It is a set, so a table hit by several INSERTs, e.g.
    ''' ENT_ICIOggetti in the company test, is emptied only once.
    ''' </summary>
    Private ReadOnly Tabelle As New HashSet(Of String)

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and hands it the same
    ''' AvvioEnterprise. Every test therefore opens its own connection and starts with an empty
    ''' Tabelle, while the program and its main window stay up for the whole class.
    ''' </summary>
    Public Sub New(avvio As AvvioEnterprise)
        Me.Avvio = avvio
        Menu = avvio.Principale
        GALLAREX.Dichiarazioni.InizializzaConnessioneDatabase(GALLAREX.TipoConnessioneDatabase.Enterprise, Db)
    End Sub

    ''' <summary>Empties the tables the test filled.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after every test. Each recorded table is emptied wholesale, which also removes rows
        ' that the reports or the direct UPDATEs left in it. Tables the test never passed to
        ' Inserisci keep their rows, which is why the water dashboard test records
        ' GDT_utenzeacquabonifica itself.
        For Each t In Tabelle
            Db.ExecQry("DELETE FROM " & t)
        Next
    End Sub

#Region "Dati"

    ''' <summary>Rows into the Enterprise database (one INSERT a line).</summary>
    Private Sub Inserisci(ParamArray righe() As String)
        ' Each string must be one statement that starts "INSERT INTO <table> " with single spaces,
        ' because the third word is taken as the table name.
        For Each riga In righe
            ' Example: "INSERT INTO CAT_Toponimi VALUES (1,'VIA')" split on spaces gives
            ' "CAT_Toponimi" at index 2. The table is recorded before the statement runs, so even
            ' the table of a failing INSERT is cleaned up.
            Tabelle.Add(riga.Split(" "c)(2))
            Db.ExecQry(riga)
        Next
    End Sub

    ''' <summary>
    ''' This code is written into every fiscal-code column by the helpers below and searched for in
    ''' the reports' output. The one value ties the registry, declarations, cadastre, income and
    ''' supplies to the same person.
    ''' </summary>
    Private Const CF As String = "RSSMRA60A01H501U"

    ''' <summary>
    ''' One registry row for the given registry year: ID 1, household 100, relationship code 1, one
    ''' member, VIA ROMA 1. Each test passes the year it later types into the report's registry or
    ''' household year box, e.g. 2009 for report 1 and 2007 for report 8.
    ''' </summary>
    Private Sub Anagrafe(anno As Integer)
        Inserisci("INSERT INTO ENT_AnagrafeResidenti (IDAnagrafeResidenti,ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME,ANA_DATA_NAS,ANA_COD_RELAZ_PAR,ANA_INDIRIZZO,ANA_NUM_CIVICO,ANA_NUM_COMP_FAM) " &
                  "VALUES (1," & anno & ",'" & CF & "',100,'ROSSI','MARIO','1960-01-01',1,'VIA ROMA','1',1)")
    End Sub

    ''' <summary>Declaration 2008/5 of contributor 7: the building 10/20/3, owned for the whole.</summary>
    Private Sub DichiarazioneICI(Optional abitazionePrincipale As String = "S", Optional anno As Integer = 2008)
        ' The three rows share the year, number 5 and contributor 7, and the declaration date is
        ' anno-06-30, so anno:=2006 moves all three rows to 2006. AbitazionePrincipale comes from
        ' the first argument: reports 22 and 34 pass "N" and then expect "N" in their output rows.
        Inserisci("INSERT INTO ENT_ICIAnagraficheContribuenti (AnnoDichiarazione,NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,TitolareContitolare,CodiceFiscale,PartitaIVA,DataDiNascita) " &
                  "VALUES (" & anno & ",5,7,'ROSSI','MARIO','','T','" & CF & "','','1960-01-01')",
                  "INSERT INTO ENT_ICIDichiarazioni (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuenteICI,CodiceDichiaranteICI) VALUES (" & anno & ",5,'" & anno & "-06-30',7,7)",
                  "INSERT INTO ENT_ICIOggetti (AnnoDichiarazione,NumeroDichiarazione,CodiceOggetto,TipoImmobile,DenominazioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,PercentualeDiPossesso,MesiDiPossesso,RenditaCatastale,AbitazionePrincipale) " &
                  "VALUES (" & anno & ",5,1,'F','VIA ROMA',1,'','10','20','3','A02',100,12,500,'" & abitazionePrincipale & "')")
    End Sub

    ''' <summary>
    ''' The benefit sits on object 1 of contributor 7, the object DichiarazioneICI creates, with a
    ''' second fiscal code, distinct from CF, in CodiceFiscaleComodatario. Each test picks the code
    ''' its report looks for: 5 for report 5, 1 for report 6, 2 for report 7 and 18 for report 8.
    ''' The description becomes "AGEVOLAZIONE " followed by the code.
    ''' </summary>
    Private Sub AgevolazioneICI(codice As Integer, inizio As String)
        Inserisci("INSERT INTO ENT_ICIAgevolazioni (fIDImport,CodiceOggetto,CodiceAgevolazione,CodiceContribuenteICI,DescrizioneAgevolazione,DataInizio,CodiceFiscaleComodatario) " &
                  "VALUES (1,1,'" & codice & "',7,'AGEVOLAZIONE " & codice & "','" & inizio & "','VRDLGU80A01H501X')")
    End Sub

    ''' <summary>The buildings flow (import 1) of the cadastre: 10/20/3, A02, ROSSI MARIO owner of the whole.</summary>
    Private Sub CatastoFabbricati()
        ' All rows share import 1, property 1001 and subject 5001. CAT_Titolarita ties the subject
        ' to the property with quota 1/1, registration 2005-03-01 and note 123. As the only
        ' buildings flow in the data, import 1 is what index 0 of the tests' flow combo boxes
        ' selects.
        Inserisci("INSERT INTO CAT_ImportParametri (IDImport,ComuneRichiesta,DataRichiesta,DataElaborazione,TipologiaEstrazione,NumeroRecord) VALUES (1,'H501','2010-01-01','2010-01-02','fabbricati',1)",
                  "INSERT INTO CAT_Toponimi VALUES (1,'VIA')",
                  "INSERT INTO CAT_FabbricatiIdentificativi (IDFabbricatoIdentificativo,fIDImport,CodiceAmministrativo,IdentificativoImmobile,TipoImmobile,Progressivo,SezioneUrbana,Foglio,Numero,Subalterno) VALUES (1,1,'H501',1001,'F',1,'','10','20','3')",
                  "INSERT INTO CAT_FabbricatiDati (IDFabbricatoDati,fIDImport,CodiceAmministrativo,IdentificativoImmobile,TipoImmobile,Progressivo,Categoria,Classe,Consistenza,Superficie,RenditaLire,RenditaEuro) VALUES (1,1,'H501',1001,'F',1,'A02','2',5,100,968135,500)",
                  "INSERT INTO CAT_FabbricatiIndirizzi (IDFabbricatoIndirizzo,fIDImport,CodiceAmministrativo,IdentificativoImmobile,TipoImmobile,Progressivo,Toponimo,Indirizzo,Civico1) VALUES (1,1,'H501',1001,'F',1,1,'ROMA','1')",
                  "INSERT INTO CAT_SoggettiPF (IDSoggettoPF,fIDImport,CodiceAmministrativo,IdentificativoSoggetto,TipoSoggetto,Cognome,Nome,Sesso,DataNascita,LuogoNascita,CodiceFiscale) VALUES (1,1,'H501',5001,'P','ROSSI','MARIO','M','1960-01-01','ROMA','" & CF & "')",
                  "INSERT INTO CAT_Titolarita (IDTitolarita,fIDImport,CodiceAmministrativo,IdentificativoSoggetto,TipoSoggetto,IdentificativoImmobile,TipoImmobile,CodiceDiritto,QuotaNumeratore,QuotaDenominatore,DataRegistrazioneAtti1,NumeroNota1) VALUES (1,1,'H501',5001,'P',1001,'F','1',1,1,'2005-03-01','123')")
    End Sub

    ''' <summary>
    ''' Writes one flow for the year, one model, one declaration (ID 1) for CF and one box row with
    ''' the given code and value. The model argument matters: report 1 counts the 30000 under model
    ''' "3" but not under model "U".
    ''' </summary>
    Private Sub Redditi(anno As Integer, modello As String, quadro As String, valore As Integer)
        Inserisci("INSERT INTO RDT_Flussi VALUES (1,'" & anno & "')",
                  "INSERT INTO RDT_Modelli VALUES ('" & modello & "','MODELLO " & modello & "')",
                  "INSERT INTO RDT_Dichiarazioni (IDDichiarazione,fIDFlusso,TipoModello,IdentificativoTelematico,CodiceFiscaleDichiarante,Cognome,Nome,DataNascita,CodiceFiscaleSostituto) VALUES (1,1,'" & modello & "','T0001','" & CF & "','ROSSI','MARIO','1960-01-01','')",
                  "INSERT INTO RDT_DichiarazioniQuadri VALUES (1,'" & quadro & "',1,'" & valore & "')")
    End Sub

    ''' <summary>The TARSU declaration 2009/1 of contributor 1 for the building 10/20/3, 80 square metres.</summary>
    Private Sub DenunciaTARSU(Optional esenzione As String = "")
        ' Contributor 1 of the TARSU registry, unrelated to contributor 7 of ICI. The object
        ' carries the same 10/20/3 as the ICI and cadastre helpers, civic number 1 and street code
        ' S1, which the report 16 notice matches. The argument fills the exemption type, and the
        ' description becomes "ESENZIONE " followed by it, e.g. "ESENZIONE E1".
        Inserisci("INSERT INTO ENT_TARSUAnagraficheContribuenti (CodiceContribuente,Cognome,Nome,Sesso,CodiceFiscale,DataNascita,DescrizioneVia,NumeroCivico) VALUES (1,'ROSSI','MARIO','M','" & CF & "','1960-01-01','VIA ROMA',1)",
                  "INSERT INTO ENT_TARSUDenunce (AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,DataDenuncia,DataVariazioneDenuncia,CodiceOggetto,SuperficieDichiarata,NumeroOccupanti,TipoEsenzioneRiduzione,DescrizioneEsenzioneRiduzione) " &
                  "VALUES (2009,1,1,'2009-01-10','2009-01-10',1,80,1,'" & esenzione & "','ESENZIONE " & esenzione & "')",
                  "INSERT INTO ENT_TARSUOggetti (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuente,CodiceOggetto,DescrizioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale,CodiceCategoriaCatastale,SuperficeCatastale,CodiceStradario) " &
                  "VALUES (2009,1,'2009-01-10',1,1,'VIA ROMA',1,'','10','20','3','A02',8000,'S1')")
    End Sub

    ''' <summary>
    ''' Supply type '1' and subject type '1' each get a description row. The supply row for 2009
    ''' holds a spending of 500 and 2700 kWh billed over 12 months, which report 20 prints as
    ''' "2700;500;12".
    ''' </summary>
    Private Sub UtenzaElettrica()
        Inserisci("INSERT INTO GDT_utenzeelettrichetipi VALUES ('1','DOMESTICA RESIDENTE')",
                  "INSERT INTO GDT_utenzeelettrichetipisoggetti VALUES ('1','PERSONA FISICA')",
                  "INSERT INTO GDT_utenzeelettriche (IDUtenzaElettrica,fIDUtenzaElettricaImport,AnnoRiferimento,CodiceCatastale,CodiceFiscaleErogante,CodiceFiscaleTitolare,TipoSoggetto,Denominazione,DataNascita,ComuneNascita,CodiceIdentificativo,CodiceMerceologico,TipoUtenza,IndirizzoSede,CapSede,SpesaConsumo,KWhFatturati,NumeroMesiFatturazione) " &
                  "VALUES (1,1,2009,'H501','EROG0001','" & CF & "',1,'ROSSI MARIO','1960-01-01','ROMA','POD1','','1','VIA ROMA 1','00100',500,2700,12)")
    End Sub

    Private Sub PartitaIVA()
        ' Import 1 is named piva.txt so that the tests can find the flow with FindString. The data
        ' row carries CF, VAT number 01234567890 and the other-information text that report 9
        ' copies.
        Inserisci("INSERT INTO GDT_partite_iva_import VALUES (1,'piva.txt','2010-01-01')",
                  "INSERT INTO GDT_partite_iva_dati (IDDato,fIDImport,DENOMINAZIONE,INDIRIZZO,COMUNE,[C-FISCALE],[PARTITA-IVA],[STATO-IMPRESA],[INFORMAZIONE-AGGIORNATA],[DT-INI-AT],ALTRE_INFORMAZIONI) " &
                  "VALUES (1,1,'ROSSI MARIO','VIA ROMA 1','ROMA','" & CF & "','01234567890','','S','2000-01-01','ALBO ARTIGIANI')")
    End Sub

    ''' <summary>A notary's note (import 1, N1 of 10/05/2009): VERDI LUIGI sells the building 10/20/3 to ROSSI MARIO.</summary>
    Private Sub NotaVariazioneICI()
        ' Every row hangs off import 1, with IDs 1 and 2 reused across the tables. Person 1 (CF)
        ' holds right 1, which is the acquisition; person 2, with the other code, holds right 2,
        ' which is the cession. Dates are ddMMyyyy text, so '10052009' comes out as "10/05/2009".
        ' The building identifier is the 10/20/3 that the ICI and cadastre helpers use.
        Inserisci("INSERT INTO ICI_DatiGenerali VALUES (1,'H501','01012009','31122009','','')",
                  "INSERT INTO ICI_Nota VALUES (1,1,'T','N1','1','2009','10052009','12052009','15052009','R100','')",
                  "INSERT INTO ICI_trascrizione VALUES (1,1,'','',1)",
                  "INSERT INTO ICI_Rogante VALUES (1,1,'NTRXXX50A01H501X','NOTAIO BIANCO','ROMA')",
                  "INSERT INTO ICI_variazione (IDImport,variazioni_Id,variazione_Id) VALUES (1,1,1)",
                  "INSERT INTO ICI_immobili VALUES (1,1,1)",
                  "INSERT INTO ICI_Fabbricato VALUES (1,1,'1','','',1,'F','')",
                  "INSERT INTO ICI_Classamento (IDImport,Categoria,RenditaEuro,Fabbricato_Id) VALUES (1,'A02','500',1)",
                  "INSERT INTO ICI_identificativi VALUES (1,1,1)",
                  "INSERT INTO ICI_IdentificativoDefinitivo VALUES (1,1,'','10','20','','3','')",
                  "INSERT INTO ICI_UbicazioneCatasto (IDImport,Fabbricato_Id,toponimo,indirizzo,civico1) VALUES (1,1,'1','ROMA','1')",
                  "INSERT INTO ICI_UbicazioneNota (IDImport,Fabbricato_Id,toponimo,indirizzo,civico1) VALUES (1,1,'1','ROMA','1')",
                  "INSERT INTO ICI_TipToponimiFabbricati VALUES ('1','VIA')",
                  "INSERT INTO ICI_TipCodiciDiritto VALUES ('1','PROPRIETA')",
                  "INSERT INTO ICI_PersonaFisica VALUES (1,1,'" & CF & "','ROSSI','MARIO','M','01011960','H501')",
                  "INSERT INTO ICI_PersonaFisica VALUES (1,2,'VRDLGU50A01H501X','VERDI','LUIGI','M','01011950','H501')",
                  "INSERT INTO ICI_datiTitolarita VALUES (1,1,1)",
                  "INSERT INTO ICI_datiTitolarita VALUES (1,2,2)",
                  "INSERT INTO ICI_Titolarita VALUES (1,1,'1',1)",
                  "INSERT INTO ICI_Titolarita VALUES (1,2,'1',2)",
                  "INSERT INTO ICI_Acquisizione VALUES (1,1,'1','1000','1000','')",
                  "INSERT INTO ICI_Cessione VALUES (1,2,'1','1000','1000','')")
    End Sub

    ''' <summary>The 2009 rates, the payment and the amount due of the building of contributor 7.</summary>
    Private Sub DovutoICI()
        ' Sets a due amount of 150 + 150 and a single payment of 300 on 2009-06-16, for
        ' contributor 7, object 1 and tax year 2009, plus the 2009 rates row. Report 17 prints
        ' "300";"1";"300" from these rows, and reports 17 and 18 compute their amounts with those
        ' rates.
        Inserisci("INSERT INTO ENT_ICIDovuto (CodiceContribuenteICI,AnnoImposta,CodiceOggetto,Acconto,Saldo,EsclusioneAbitazionePrincipale,CFPIVA) VALUES (7,2009,1,150,150,'','" & CF & "')",
                  "INSERT INTO ENT_ICIVersamenti (CodiceContribuenteICI,AnnoImposta,Acconto,Saldo,DataVersamento,NumFabbr,ImportoVersam,CFPIVA) VALUES (7,2009,150,150,'2009-06-16',1,300,'" & CF & "')",
                  "INSERT INTO ENT_ICI_Aliquote VALUES (2009,4,4,7,7,200,7,75)")
    End Sub

#End Region

#Region "Avvio dei report"

    ''' <summary>
    ''' Clicks the menu item and, in the window it opens: fills it (imposta), names the output file
    ''' (nomeFile, in txtNomeFile) and clicks the start button; answers Yes to its questions; takes the
    ''' message that ends the run; runs dopo; closes the window. Returns that message.
    ''' </summary>
    Private Function Avvia(Of T As Form)(voce As ToolStripItem, imposta As Action(Of T), nomeFile As String,
                                         Optional pulsante As String = "btnAvviaElaborazione", Optional dopo As Action(Of T) = Nothing) As String
        ' Stays Nothing until a message that is not a question arrives; the assertion at the end
        ' turns a Nothing into a failure.
        Dim messaggio As String = Nothing
        ' The stages: 0 means the window is not yet filled; 1 means the run was started and
        ' messages are awaited; 2 means the final message was taken and the window closes on the
        ' next tick; 3 means done, and every later tick returns at once.
        Dim fase = 0
        ' The deadline counts from the call, so it covers both the opening of the window and the
        ' whole run of the report.
        Dim scadenza = Date.Now.AddSeconds(90)
        ' A WinForms timer ticks on the UI thread only while messages are pumped, which here means
        ' while the click below is being handled. Its handler never runs at the same time as the
        ' window's own code.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' The first open window of type T. Until the menu click opens it this is Nothing,
                ' and the tick does nothing.
                Dim frm = Application.OpenForms.OfType(Of T).FirstOrDefault()
                ' A window not yet shown is skipped, and so is every tick after stage 3. Because
                ' this check comes first, the deadline below is enforced only while the window is
                ' visible.
                If frm Is Nothing OrElse Not frm.Visible OrElse fase = 3 Then Return
                ' Message boxes are recognised by type name and visibility, not by owner, so any
                ' visible message box counts as the report's.
                Dim mb = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible)
                ' On timeout the message box and the window are disposed rather than closed, which
                ' ends their loops. The click then returns and the test fails with "no message
                ' closed the run" instead of hanging.
                If Date.Now > scadenza Then
                    fase = 3
                    If mb IsNot Nothing Then mb.Dispose()
                    frm.Dispose()
                    Return
                End If
                Select Case fase
                    Case 0
                        fase = 1
                        ' imposta runs before the output file name is written, so a setter that
                        ' changes tabs or other boxes cannot overwrite the name.
                        If imposta IsNot Nothing Then imposta(frm)
                        ' The search is recursive, and (0) throws when the window has no
                        ' txtNomeFile. With nomeFile Nothing the box keeps the text the window
                        ' opened with, which is how the Senza-file tests get the refusal message.
                        If nomeFile IsNot Nothing Then frm.Controls.Find("txtNomeFile", True)(0).Text = Path.Combine(Avvio.Cartella, nomeFile)
                        ' Posted, so that the questions the click asks come while this timer goes on.
                        Dim bottone = CType(frm.Controls.Find(pulsante, True)(0), Button)
                        frm.BeginInvoke(New Action(AddressOf bottone.PerformClick))
                    Case 1
                        ' Ticks without a visible message box just wait, however long the report
                        ' runs, up to the deadline.
                        If mb Is Nothing Then Return
                        Dim testo = TestoMessaggio(mb)
                        ' A text ending in "?" is taken as a confirmation question; any other
                        ' message is the one that ends the run.
                        If testo.TrimEnd().EndsWith("?") Then
                            ' Setting DialogResult on a modally shown form closes it with Yes, so
                            ' the report carries on. The stage stays 1 to wait for the next
                            ' message.
                            mb.DialogResult = DialogResult.Yes
                            Return
                        End If
                        ' Only the first non-question message is kept, because stage 2 no longer
                        ' looks at message boxes.
                        messaggio = testo
                        fase = 2
                        ' Closed rather than answered: the run is over, and the next tick closes
                        ' the report window.
                        mb.Close()
                    Case 2
                        ' The stage becomes 3 before dopo runs, so a tick that arrives while dopo
                        ' is still working cannot run dopo a second time.
                        fase = 3
                        ' dopo sees the window after the run, with its grids and boxes as the
                        ' report left them; the street register tests read them here.
                        If dopo IsNot Nothing Then dopo(frm)
                        frm.Close()
                End Select
            End Sub
        timer.Start()
        ' The ticks fire while this click is being handled, and the timer is stopped right after
        ' it. Filling, starting, answering and closing must therefore all happen before the click
        ' returns; otherwise messaggio is still Nothing.
        voce.PerformClick()
        ' Stopped and disposed at once, so that no tick from this call acts on the windows of a
        ' later Avvia.
        timer.Stop()
        timer.Dispose()
        Assert.True(messaggio IsNot Nothing, "no message closed the run")
        Return messaggio
    End Function

    ''' <summary>The text of a message box (Mono's keeps it in a field of its own).</summary>
    Private Shared Function TestoMessaggio(mb As Form) As String
        ' GetField returns Nothing when the message box type has no such field, and then the
        ' form's Text is used instead.
        Dim campo = mb.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return If(campo Is Nothing, mb.Text, CStr(campo.GetValue(mb)))
    End Function

    ''' <summary>The detail rows (D) of a CSV the report wrote.</summary>
    Private Function Righe(nomeFile As String) As String()
        ' A detail row carries the D tag between separators, either unquoted (1;D;R7A;...) or
        ' quoted (...;"D";...); header rows lack it. Every line of the file is read, so the file
        ' must exist.
        Return File.ReadAllLines(Path.Combine(Avvio.Cartella, nomeFile)).Where(Function(r) r.Contains(";D;") OrElse r.Contains(";""D"";")).ToArray()
    End Function

    ''' <summary>Asserts the run ended well and that a detail row holds all the values.</summary>
    Private Sub VerificaRiga(messaggio As String, nomeFile As String, ParamArray valori() As String)
        ' A successful run ends with a message that starts with this text; the next line also
        ' rejects the message that reports one error.
        Assert.StartsWith("Elaborazione conclusa con successo", messaggio)
        Assert.DoesNotContain("Generati 1 errori", messaggio)
        ' Me. is needed because the local variable hides the Righe function.
        Dim righe = Me.Righe(nomeFile)
        ' All the values must appear in the same row, as substrings. On failure the message lists
        ' every detail row, one per line.
        Assert.True(righe.Any(Function(r) valori.All(Function(v) r.Contains(v))), String.Join(vbLf, righe))
    End Sub

#End Region

    <Fact>
    Public Sub Report01_EsenzioneTarsuConRedditoOltreIlLimiteDaAccertare()
        ' The data: exemption E1 on the TARSU declaration, a 2009 household, and a 2009 income
        ' flow with box PL011001 of model "3".
        DenunciaTARSU("E1")
        Anagrafe(2009)
        Redditi(2009, "3", "PL011001", 30000)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport01)(Menu.Report1VerificaDellesenzioneDovutaToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnnoNucleoFamiliare.Text = "2009"
                                                                  f.txtPVAnnoRedditi.Text = "2009"
                                                                  f.txtPVMaxImportoRedditoEsenzione.Text = "10000"
                                                              End Sub, "report1.csv")
        ' Income 30000 against a limit of 10000: 20000 over it, the 730 box behind it in the household rows.
        VerificaRiga(esito, "report1_ACCERTARE.csv", """" & CF & """", """30000"";""20000""")
        ' The box code and its value sit in a row of their own, hence a second check on the same
        ' file.
        VerificaRiga(esito, "report1_ACCERTARE.csv", """PL011001"";""30000""")
    End Sub

    <Fact>
    Public Sub Report01_QuadroDel730InUnUnicoNonContatoNel2007()
        DenunciaTARSU("E1")
        Anagrafe(2009)
        ' An income year of 2007 with model "U" and box PL002001, still 30000. The report is asked
        ' for income year 2007, so the declaration is read but its box is not counted.
        Redditi(2007, "U", "PL002001", 30000)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport01)(Menu.Report1VerificaDellesenzioneDovutaToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnnoNucleoFamiliare.Text = "2009"
                                                                  f.txtPVAnnoRedditi.Text = "2007"
                                                                  f.txtPVMaxImportoRedditoEsenzione.Text = "10000"
                                                              End Sub, "report1.csv")
        ' A 730 box counts only on a 730: the Unico's row adds nothing, so the exemption is only to be checked.
        VerificaRiga(esito, "report1_VERIFICARE.csv", "DENTAR", """ESENZIONE E1"";""0"";""0""")
    End Sub

    <Fact>
    Public Sub Report01_UtenzaElettricaSenzaUtenzaGasDaVerificare()
        DenunciaTARSU("E1")
        Anagrafe(2009)
        ' There are no income rows at all, only the electricity supply for the same fiscal code;
        ' its flag is the fourth of the six.
        UtenzaElettrica()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport01)(Menu.Report1VerificaDellesenzioneDovutaToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnnoNucleoFamiliare.Text = "2009"
                                                                  f.txtPVAnnoRedditi.Text = "2009"
                                                                  f.txtPVMaxImportoRedditoEsenzione.Text = "10000"
                                                              End Sub, "report1.csv")
        ' The household row ends with its flags, under its headers: income, leases, ICI, electricity, gas, cadastre.
        VerificaRiga(esito, "report1_VERIFICARE.csv", "ANAGRA", """" & CF & """", """N"";""N"";""N"";""S"";""N"";""N""")
    End Sub

    <Fact>
    Public Sub Report01_DenunciaSenzaCodiceFiscaleColSuoNumeroTraIDaVerificare()
        ' The second contributor below has no fiscal code and no object row, and only contributor
        ' 1's code is in the registry.
        DenunciaTARSU("E1")
        Anagrafe(2009)
        ' VERDI LUIGI, without a fiscal code, comes after ROSSI MARIO.
        Inserisci("INSERT INTO ENT_TARSUAnagraficheContribuenti (CodiceContribuente,Cognome,Nome,Sesso,CodiceFiscale) VALUES (2,'VERDI','LUIGI','M','')",
                  "INSERT INTO ENT_TARSUDenunce (AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,DataDenuncia,DataVariazioneDenuncia,CodiceOggetto,TipoEsenzioneRiduzione,DescrizioneEsenzioneRiduzione) " &
                  "VALUES (2009,2,2,'2009-01-10','2009-01-10',2,'E1','ESENZIONE E1')")
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport01)(Menu.Report1VerificaDellesenzioneDovutaToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnnoNucleoFamiliare.Text = "2009"
                                                                  f.txtPVAnnoRedditi.Text = "2009"
                                                                  f.txtPVMaxImportoRedditoEsenzione.Text = "10000"
                                                              End Sub, "report1.csv")
        ' Each case has its own number: ROSSI's is 1, VERDI's 2.
        VerificaRiga(esito, "report1_VERIFICARE.csv", """1"";D;DENTAR", """" & CF & """")
        ' Rows are matched by case number: "1";D;DENTAR belongs to the contributor with CF, and
        ' "2";D;DENTAR to the one without, whose code is printed as "non disponibile".
        VerificaRiga(esito, "report1_VERIFICARE.csv", """2"";D;DENTAR", "non disponibile")
    End Sub

    <Fact>
    Public Sub Report02_NucleoSenzaDenunciaTarsuConImmobileICIDaAccertare()
        ' A household and an ICI declaration, but no TARSU rows at all.
        Anagrafe(2009)
        DichiarazioneICI()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport02)(Menu.Report2VerificaEvasoriTARSUToolStripMenuItem, Sub(f) f.txtPVAnno.Text = "2009", "report2.csv")
        ' The GESICI row repeats the declaration's year, number and contributor: 2008, 5 and 7,
        ' from DichiarazioneICI.
        VerificaRiga(esito, "report2_ACCERTARE.csv", "GESICI", """2008"";""5"";""7""")
    End Sub

    <Fact>
    Public Sub Report03_ImmobileCatastoSenzaDenunciaTarsu()
        ' Cadastre and registry only; there is no TARSU declaration.
        CatastoFabbricati()
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport03)(Menu.Report3ToolStripMenuItem,
                                                              Sub(f)
                                                                  ' Index 0 is the buildings flow of import 1, the
                                                                  ' only flow in the data.
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                                  f.txtFiltroAnnoAnagrafico.Text = "2009"
                                                              End Sub, "report3.csv")
        ' The note number and the registration date from CAT_Titolarita come out as
        ' "123";"01/03/2005", the date rewritten from 2005-03-01 in day/month/year order.
        VerificaRiga(esito, "report3.csv", "CATSOG", CF, """123"";""01/03/2005""")
    End Sub

    <Fact>
    Public Sub Report04_ProprietarioResidenteNellAbitazionePrincipale()
        DichiarazioneICI()
        Anagrafe(2009)
        ' The name given is report4.csv, but the rows are read from report4_1.csv. VerificaRiga's
        ' single file argument therefore cannot serve both, so the message and the row are checked
        ' separately.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport04)(Menu.Report4VerificaToolStripMenuItem, Sub(f) f.txtVerificaResidenzaAnno.Text = "2009", "report4.csv")
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        Assert.Contains(Righe("report4_1.csv"), Function(r) r.Contains("""I"";") AndAlso r.Contains(CF) AndAlso r.Contains("""VIA ROMA"";""S"""))
    End Sub

    <Fact>
    Public Sub Report05_ComodatoUsoConComodanteInAnagrafe()
        DichiarazioneICI()
        ' Code 5 on object 1, starting on 2008-01-01.
        AgevolazioneICI(5, "2008-01-01")
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport05)(Menu.Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem, Sub(f) f.txtPVAnnoVerifica.Text = "2009", "report5.csv")
        ' The GA row carries the benefit's values and the second code stored in
        ' CodiceFiscaleComodatario.
        VerificaRiga(esito, "report5.csv", """GA"";""1"";""7"";""5""", "VRDLGU80A01H501X")
        ' The A row pairs CF and 100 with the role text "Comodante".
        VerificaRiga(esito, "report5.csv", """A"";""" & CF & """;""100""", "Comodante")
    End Sub

    ''' <summary>ROSSI lies between PR and SA; the borrower is not in the registry, so no kinship is found.</summary>
    <Fact>
    Public Sub Report05_ComodatoUsoTraDueLettere()
        DichiarazioneICI()
        AgevolazioneICI(5, "2008-01-01")
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport05)(Menu.Report5VerificaAgevolazioniComodatoUsoToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnnoVerifica.Text = "2009"
                                                                  f.txtPVLetteraDa.Text = "PR"
                                                                  f.txtPVLetteraA.Text = "SA"
                                                              End Sub, "report5.csv")
        VerificaRiga(esito, "report5.csv", """GA"";""1"";""7"";""5""", "VRDLGU80A01H501X")
        ' EndsWith is applied to the whole GA row: its last field must be "N", followed by the
        ' trailing separator.
        Assert.EndsWith("""N"";", Righe("report5.csv").First(Function(r) r.Contains("""GA""")))
    End Sub

    <Fact>
    Public Sub Report06_LocazioneConcordata()
        DichiarazioneICI()
        ' Code 1 on object 1, the code report 6 looks at.
        AgevolazioneICI(1, "2008-01-01")
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport06)(Menu.Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem, Sub(f) f.txtPVAnnoVerifica.Text = "2009", "report6.csv")
        ' The GS row: 2008, 5 and 7 from the declaration, with the role "Locante".
        VerificaRiga(esito, "report6.csv", """GS"";""2008"";""5"";""7""", "Locante")
    End Sub

    <Fact>
    Public Sub Report06_UtenzaDelLocanteSottoLeSueColonne()
        DichiarazioneICI()
        ' The only difference from the previous test is the electricity supply for the same fiscal
        ' code.
        AgevolazioneICI(1, "2008-01-01")
        Anagrafe(2009)
        UtenzaElettrica()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport06)(Menu.Repor6VerificaAgevolazioniLocazioneCanaliConvenzionaliToolStripMenuItem, Sub(f) f.txtPVAnnoVerifica.Text = "2009", "report6.csv")
        ' Under the U header: Cod.Fisc., Denominazione, Tipo utenza.
        VerificaRiga(esito, "report6.csv", """U"";""" & CF & """;""ROSSI MARIO"";""E"";""2009""")
    End Sub

    <Fact>
    Public Sub Report07_LocazioneAStudenti()
        DichiarazioneICI()
        ' Code 2 on object 1.
        AgevolazioneICI(2, "2008-01-01")
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport07)(Menu.Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem, Sub(f) f.txtPVAnnoVerifica.Text = "2009", "report7.csv")
        VerificaRiga(esito, "report7.csv", """GA"";""1"";""7"";""2""")
    End Sub

    <Fact>
    Public Sub Report07_LocazioneAStudentiFinoAllaLetteraSA()
        DichiarazioneICI()
        AgevolazioneICI(2, "2008-01-01")
        Anagrafe(2009)
        ' ROSSI comes before SA.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport07)(Menu.Report7VerificaAgevolazioniStudentiUniversitariToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnnoVerifica.Text = "2009"
                                                                  ' Only the upper letter is typed; the lower bound
                                                                  ' keeps whatever the window opened with.
                                                                  f.txtPVLetteraA.Text = "SA"
                                                              End Sub, "report7.csv")
        VerificaRiga(esito, "report7.csv", """GA"";""1"";""7"";""2""")
    End Sub

    <Fact>
    Public Sub Report08_UltraottantenniConIRedditiDellAnnoPrima()
        ' A declaration of 2006, benefit code 18 from 2006-01-01, a registry of 2007 and income of
        ' 2006, the year before the verification year typed below.
        DichiarazioneICI(anno:=2006)
        AgevolazioneICI(18, "2006-01-01")
        Anagrafe(2007)
        Redditi(2006, "3", "PL011001", 30000)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport08)(Menu.Report8VerificaAgevolazioniUltraottantenniToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnnoVerifica.Text = "2007"
                                                                  f.txtPVMaxImportoRedditoEsenzione.Text = "10000"
                                                              End Sub, "report8.csv")
        ' Income of 30000 against the limit of 10000 gives the excess of 20000 printed after it.
        VerificaRiga(esito, "report8.csv", """GA"";""1"";""7"";""18""", """30000"";""20000""")
    End Sub

    <Fact>
    Public Sub Report09_PartitaIVAConImmobiliICIECatasto()
        PartitaIVA()
        DichiarazioneICI()
        CatastoFabbricati()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport09)(Menu.Report9SoggettiConPartiteIVA,
                                                              Sub(f)
                                                                  ' FindString returns the first item that begins with
                                                                  ' the given text, so the VAT flow is picked by its
                                                                  ' label prefix.
                                                                  f.cmbFiltroFlusso.SelectedIndex = f.cmbFiltroFlusso.FindString("P.IVA: piva.txt")
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                              End Sub, "report9.csv")
        ' The PIVA row holds the VAT number, the name and the other-information text from
        ' PartitaIVA.
        VerificaRiga(esito, "report9.csv", """PIVA""", """01234567890"";""ROSSI MARIO""", """ALBO ARTIGIANI""")
        ' The GESICI row comes from ICI declaration 2008/5 for the same fiscal code.
        VerificaRiga(esito, "report9.csv", """GESICI""", """2008"";""5""")
    End Sub

    <Fact>
    Public Sub Report09_PartitaIVAConDenunciaTarsuSenzaAttivitaEconomica()
        PartitaIVA()
        ' A TARSU declaration replaces the ICI one, so only the PIVA row is asserted.
        DenunciaTARSU()
        CatastoFabbricati()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport09)(Menu.Report9SoggettiConPartiteIVA,
                                                              Sub(f)
                                                                  f.cmbFiltroFlusso.SelectedIndex = f.cmbFiltroFlusso.FindString("P.IVA: piva.txt")
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                              End Sub, "report9.csv")
        VerificaRiga(esito, "report9.csv", """PIVA""", """01234567890"";""ROSSI MARIO""")
    End Sub

    <Fact>
    Public Sub Report10_ProprietarioConRedditiEImmobili()
        DichiarazioneICI()
        Anagrafe(2009)
        Redditi(2009, "3", "PL011001", 30000)
        ' The box is set to the number of buildings the owner holds in the data: 1 here, and 2 in
        ' the company test, which has exactly two.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport10)(Menu.ReportEstrazionePerIMUToolStripMenuItem, Sub(f) f.txtPVImmobiliDA.Text = "1", "report10.csv")
        ' CF, surname, name, the main-home flag S and category A02 come from the declaration;
        ' "30000";"1" comes from the income row and the building count.
        VerificaRiga(esito, "report10.csv", """" & CF & """;""ROSSI"";""MARIO"";""S"";""A02""", """30000"";""1""")
    End Sub

    <Fact>
    Public Sub Report10_SocietaConDueImmobili()
        ' A company (VAT number, no fiscal code) owning two buildings in its declaration 2008/6.
        Inserisci("INSERT INTO ENT_ICIAnagraficheContribuenti (AnnoDichiarazione,NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,TitolareContitolare,CodiceFiscale,PartitaIVA) " &
                  "VALUES (2008,6,8,'','','ROSSI SRL','T','','01234567890')",
                  "INSERT INTO ENT_ICIDichiarazioni (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuenteICI,CodiceDichiaranteICI) VALUES (2008,6,'2008-06-30',8,8)",
                  "INSERT INTO ENT_ICIOggetti (AnnoDichiarazione,NumeroDichiarazione,CodiceOggetto,TipoImmobile,DenominazioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,PercentualeDiPossesso,MesiDiPossesso,RenditaCatastale,AbitazionePrincipale) " &
                  "VALUES (2008,6,2,'F','VIA ROMA',2,'','10','21','1','C01',100,12,800,'N')",
                  "INSERT INTO ENT_ICIOggetti (AnnoDichiarazione,NumeroDichiarazione,CodiceOggetto,TipoImmobile,DenominazioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,PercentualeDiPossesso,MesiDiPossesso,RenditaCatastale,AbitazionePrincipale) " &
                  "VALUES (2008,6,3,'F','VIA ROMA',4,'','10','22','1','C01',100,12,800,'N')")
        ' Contributor 8 has only a company name and a VAT number, and objects 2 and 3 with a rent
        ' of 800 each, neither of them a main home.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport10)(Menu.ReportEstrazionePerIMUToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVImmobiliDA.Text = "2"
                                                                  ' A different person type from the other Report10
                                                                  ' test, which leaves the list as the window opened
                                                                  ' it.
                                                                  f.cmbPVTipoPersona.SelectedIndex = 2
                                                              End Sub, "report10.csv")
        ' The second fragment is the second object's parcel 22 and subaltern 1. The third includes
        ' the count of 2 buildings that the box above asks for.
        VerificaRiga(esito, "report10.csv", """01234567890"";""ROSSI SRL""", """22"";""1""", """0"";""2"";""100""")
    End Sub

    <Fact>
    Public Sub Report11_MorosoMaiPagatoNelPrimoAnno()
        ' One unpaid line for 2007: 15000 due, 0 paid, a difference of 15000, and no other years
        ' in the table.
        Inserisci("INSERT INTO ENT_TARSU_MorosiDettagli ([Anno],[Progr Anagr],[Fascicolo],[C.Fiscale],[Cognome],[Nome],[Dt.Nas],[Sesso],[Ind. Res],[Residenza],[Id.Contr.],[Da Pagare],[Pagato],[Differenza],[Plus Pagato],[Cod. Iscr.],[IDMorosiDati],[fIDImportMorosi]) " &
                  "VALUES (2007,1,'F1','" & CF & "','ROSSI','MARIO','1960-01-01','M','VIA ROMA 1','ROMA',1,15000,0,15000,0,'',1,1)")
        Anagrafe(2007)
        ' imposta is Nothing: the report runs with the window as opened, and only the output file
        ' is named.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport11)(Menu.btnReport11AnalisiResiduiIncassareMorosi, Nothing, "report11.csv")
        ' Unpaid in 2007, nothing due in the three years after: the suspended whole payment case.
        VerificaRiga(esito, "report11.csv", """M"";""X5""", """15000"";""0""")
    End Sub

    <Fact>
    Public Sub Report12_ConiugiInNucleiDiversi()
        ' Two residents of the same year, in households 100 and 200, each naming the other in
        ' ANA_COD_FIS_CONIUGE.
        Inserisci("INSERT INTO ENT_AnagrafeResidenti (IDAnagrafeResidenti,ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME,ANA_DATA_NAS,ANA_DES_STATO_CIV,ANA_INDIRIZZO,ANA_NUM_CIVICO,ANA_COD_FIS_CONIUGE) " &
                  "VALUES (1,2009,'" & CF & "',100,'ROSSI','MARIO','1960-01-01','CONIUGATO','VIA ROMA','1','BNCNNA62A41H501U')",
                  "INSERT INTO ENT_AnagrafeResidenti (IDAnagrafeResidenti,ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME,ANA_DATA_NAS,ANA_DES_STATO_CIV,ANA_INDIRIZZO,ANA_NUM_CIVICO,ANA_COD_FIS_CONIUGE) " &
                  "VALUES (2,2009,'BNCNNA62A41H501U',200,'BIANCHI','ANNA','1962-01-01','CONIUGATA','VIA MILANO','2','" & CF & "')")
        ' The ICI declaration gives CF a building in the data as well.
        DichiarazioneICI()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport12)(Menu.Report12VerificaCoppieToolStripMenuItem, Sub(f) f.txtPVAnno.Text = "2009", "report12.csv")
        ' Both spouses appear in the COPPIE file, each row giving its household number and then
        ' the fiscal code.
        VerificaRiga(esito, "report12_COPPIE.csv", """200"";""BNCNNA62A41H501U""")
        VerificaRiga(esito, "report12_COPPIE.csv", """100"";""" & CF & """")
    End Sub

    <Fact>
    Public Sub Report13_ImmobileCatastoNelGestionaleICI()
        ' The cadastre and the ICI declaration share the identifier 10/20/3.
        CatastoFabbricati()
        DichiarazioneICI()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport13)(Menu.Report13UnitàInCorsoDiCostruzioneDaCatastoCategoriaFToolStripMenuItem, Sub(f) f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0, "report13.csv")
        ' The CI row prints an empty section, sheet 10, parcel 20 and subaltern 3. It then gives
        ' the category, the rent of 500, the percentage of 100 and the main-home flag S.
        VerificaRiga(esito, "report13.csv", """CI"";"""";""10"";""20"";""3""", """A02"";""500"";""100"";""S""")
        VerificaRiga(esito, "report13.csv", """GI""", "Ricerca Identificativo")
    End Sub

    <Fact>
    Public Sub Report14_PraticaEdiliziaConRedditiDellAnnoPrima()
        ' A building permit on the same 10/20/3, with CF as both the holder and CF_PIVA, running
        ' from March to September 2010.
        Inserisci("INSERT INTO ENT_PermessiCostruireUT (IDPermessoUT,PR_COD_PRAT,PR_PRAT_DESC,PR_DAT_INI,PR_DAT_FIN,NOMINATIVO,M1_MAST_CODFIS,DES_VIA,NUMERO,M1_COD_SEZ,M1_COD_FG,M1_COD_PART,M1_COD_SUB,CF_PIVA,fIDImport) " &
                  "VALUES (1,'P001','AMPLIAMENTO','2010-03-01','2010-09-30','ROSSI MARIO','" & CF & "','VIA ROMA','1','','10','20','3','" & CF & "',1)")
        CatastoFabbricati()
        ' Income of 2009, the year before the permit.
        Redditi(2009, "3", "PL011001", 30000)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport14)(Menu.Report14VerificaPraticheEdilizieToolStripMenuItem, Sub(f) f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0, "report14.csv")
        VerificaRiga(esito, "report14.csv", """PE"";""P001""", """S"";""S""")
        ' The tag and values of this row are unquoted, unlike those of the PE row above.
        VerificaRiga(esito, "report14.csv", "DR;" & CF, "PL011001;30000")
    End Sub

    <Fact>
    Public Sub Report15_DenunceTarsuSenzaDatiMetrici()
        DenunciaTARSU()
        ' A second object without its subaltern: the second elaboration's case.
        Inserisci("INSERT INTO ENT_TARSUDenunce (AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,DataDenuncia,DataVariazioneDenuncia,CodiceOggetto,SuperficieDichiarata,NumeroOccupanti) VALUES (2009,2,1,'2009-02-10','2009-02-10',2,30,1)",
                  "INSERT INTO ENT_TARSUOggetti (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuente,CodiceOggetto,DescrizioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale,CodiceCategoriaCatastale) " &
                  "VALUES (2009,2,'2009-02-10',1,2,'VIA ROMA',1,'','10','20','','C06')")
        ' The cadastre's 10/20/3 has a subaltern, which the second TARSU object lacks.
        CatastoFabbricati()
        ' The first elaboration has a start button of its own. Avvia writes report15.csv into
        ' txtNomeFile, and the files this run writes carry that base name with E1.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport15)(Menu.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem, Sub(f) f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0, "report15.csv", "btnAvviaElaborazione1")
        VerificaRiga(esito, "report15_E1_Rep5_NonTrovatoDatiMetrici.csv", "DTIMMSOG", CF)
        esito = Avvia(Of GALLAREX.frmEnterpriseReport15)(Menu.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem,
                                                          Sub(f)
                                                              ' Tab 1 holds the second elaboration, which takes
                                                              ' its file name in a box of its own. nomeFile is
                                                              ' Nothing, so txtNomeFile is left alone; its files
                                                              ' are named report15_E2_....
                                                              f.tabSelezionaElaborazione.SelectedIndex = 1
                                                              f.chkElaborazione2EscludiSoloFoglioNumero.Checked = False
                                                              f.txtElaborazione2NomeFile.Text = Path.Combine(Avvio.Cartella, "report15.csv")
                                                          End Sub, Nothing, "btnElaborazione2Avvia")
        ' With no TRS rows in the data, the case lands in the Rep3 file of the second elaboration.
        VerificaRiga(esito, "report15_E2_Rep3_IncrocioCodFiscaleNessunaCorrispondenzaDatiMetrici.csv", "DTIMMSOG", CF)
    End Sub

    <Fact>
    Public Sub Report15_ImmobiliCatastoContatiNelRiepilogo()
        DenunciaTARSU()
        ' The same second object as in the previous test, without a subaltern.
        Inserisci("INSERT INTO ENT_TARSUDenunce (AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,DataDenuncia,DataVariazioneDenuncia,CodiceOggetto,SuperficieDichiarata,NumeroOccupanti) VALUES (2009,2,1,'2009-02-10','2009-02-10',2,30,1)",
                  "INSERT INTO ENT_TARSUOggetti (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuente,CodiceOggetto,DescrizioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale,CodiceCategoriaCatastale) " &
                  "VALUES (2009,2,'2009-02-10',1,2,'VIA ROMA',1,'','10','20','','C06')")
        CatastoFabbricati()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport15)(Menu.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem,
                                                          Sub(f)
                                                              f.tabSelezionaElaborazione.SelectedIndex = 1
                                                              f.chkElaborazione2EscludiSoloFoglioNumero.Checked = False
                                                              f.txtElaborazione2NomeFile.Text = Path.Combine(Avvio.Cartella, "report15.csv")
                                                          End Sub, Nothing, "btnElaborazione2Avvia")
        ' The summary row: found in the cadastre (S), with its one building.
        VerificaRiga(esito, "report15_E2_Rep3_IncrocioCodFiscaleNessunaCorrispondenzaDatiMetrici.csv", "DTIMMSOG", CF, ";S;""1"";")
    End Sub

    <Fact>
    Public Sub Report15_AltreDenunceSoloAttive()
        ' Declaration 2009/1 ended in 2009; 2009/2, still open, lacks its subaltern.
        DenunciaTARSU()
        ' A direct UPDATE through Db, not through Inserisci. The table is already recorded by
        ' DenunciaTARSU, so the cleanup still empties it.
        Db.ExecQry("UPDATE ENT_TARSUDenunce SET DataFineDenuncia='2009-12-31'")
        ' Two TRS persons with CF link through subjects S1 and S2 to units U1 (10/20/3) and U2
        ' (10/20/4). That gives two metric-data units for the same code, hence the Rep2 file.
        Inserisci("INSERT INTO ENT_TARSUDenunce (AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,DataDenuncia,DataVariazioneDenuncia,CodiceOggetto,SuperficieDichiarata,NumeroOccupanti) VALUES (2009,2,1,'2009-02-10','2009-02-10',2,30,1)",
                  "INSERT INTO ENT_TARSUOggetti (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuente,CodiceOggetto,DescrizioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale,CodiceCategoriaCatastale) " &
                  "VALUES (2009,2,'2009-02-10',1,2,'VIA ROMA',1,'','10','20','','C06')",
                  "INSERT INTO TRS_Pf (IDImport,Pf_Id,Soggetti_Id,CF,Cognome,Nome) VALUES (1,'P1','S1','" & CF & "','ROSSI','MARIO')",
                  "INSERT INTO TRS_Pf (IDImport,Pf_Id,Soggetti_Id,CF,Cognome,Nome) VALUES (1,'P2','S2','" & CF & "','ROSSI','MARIO')",
                  "INSERT INTO TRS_Soggetti (IDImport,Soggetti_Id,Uiu_Id) VALUES (1,'S1','U1')",
                  "INSERT INTO TRS_Soggetti (IDImport,Soggetti_Id,Uiu_Id) VALUES (1,'S2','U2')",
                  "INSERT INTO TRS_Identificativo (IDImport,Uiu_Id,SezUrb,Foglio,Numero,Sub) VALUES (1,'U1','','10','20','3')",
                  "INSERT INTO TRS_Identificativo (IDImport,Uiu_Id,SezUrb,Foglio,Numero,Sub) VALUES (1,'U2','','10','20','4')")
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport15)(Menu.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem,
                                                          Sub(f)
                                                              f.tabSelezionaElaborazione.SelectedIndex = 1
                                                              ' With the active-only filter, the ended declaration
                                                              ' 2009/1 is not counted among the other
                                                              ' declarations, which gives "0 altre den.".
                                                              f.chkElaborazione2FiltroSoloAttive.Checked = True
                                                              f.chkElaborazione2EscludiSoloFoglioNumero.Checked = False
                                                              f.txtElaborazione2NomeFile.Text = Path.Combine(Avvio.Cartella, "report15.csv")
                                                          End Sub, Nothing, "btnElaborazione2Avvia")
        ' Two units of the metric data: report 2, where the ended declaration is no other active one.
        VerificaRiga(esito, "report15_E2_Rep2_IncrocioCodFiscalePiuCorrispondenzaDatiMetrici.csv", "DTIMMSOG", CF, """0 altre den.""")
    End Sub

    <Fact>
    Public Sub Report15_SuccessioneConErediEDevoluzioni()
        DenunciaTARSU()
        ' The deceased (ID 5, succession 1) has CF as heir 1 and one property on sheet 10 with a
        ' quota of 1/1. The devolution gives property 1 to heir 1 at 1/1, with first-home flag
        ' '0'.
        Inserisci("INSERT INTO ENT_TARSUDenunce (AnnoDenuncia,NumeroDenuncia,CodiceContribuenteTARSU,DataDenuncia,DataVariazioneDenuncia,CodiceOggetto,SuperficieDichiarata,NumeroOccupanti) VALUES (2009,2,1,'2009-02-10','2009-02-10',2,30,1)",
                  "INSERT INTO ENT_TARSUOggetti (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuente,CodiceOggetto,DescrizioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,NumeroMappaleCatastale,SubalternoCatastale,CodiceCategoriaCatastale) " &
                  "VALUES (2009,2,'2009-02-10',1,2,'VIA ROMA',1,'','10','20','','C06')",
                  "INSERT INTO GDT_successionidefunti (IDDefunto,fIDSuccessione,Anno,Comune,CFDefunto,CognomeDefunto,NomeDefunto) VALUES (5,1,'14','H501','RSSGNN30A01H501U','ROSSI','GIOVANNI')",
                  "INSERT INTO GDT_successionieredi (IDErede,fIDSuccessione,fIDDefunto,Comune,ProgressivoErede,CFErede,Denominazione) VALUES (1,1,5,'H501',1,'" & CF & "','ROSSI MARIO')",
                  "INSERT INTO GDT_successioniimmobili (IDImmobile,fIDSuccessione,fIDDefunto,Comune,ProgressivoImmobile,Foglio,QuotaDefuntoNumeratore,QuotaDefuntoDenominatore) VALUES (1,1,5,'H501',1,'10',1,1)",
                  "INSERT INTO GDT_successionidevoluzioni (IDDevoluzione,fIDSuccessione,fIDDefunto,Comune,ProgressivoImmobile,ProgressivoErede,QuotaDevoluzioneNumeratore,QuotaDevoluzioneDenominatore,AgevolazionePrimaCasa) VALUES (1,1,5,'H501',1,1,1,1,'0')")
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport15)(Menu.Report15BonificaBancaDatiDenunceTARSUToolStripMenuItem,
                                                          Sub(f)
                                                              f.tabSelezionaElaborazione.SelectedIndex = 1
                                                              f.chkElaborazione2EscludiSoloFoglioNumero.Checked = False
                                                              f.txtElaborazione2NomeFile.Text = Path.Combine(Avvio.Cartella, "report15.csv")
                                                          End Sub, Nothing, "btnElaborazione2Avvia")
        ' The heir rows and the devolution rows, with other columns, under tags of their own.
        VerificaRiga(esito, "report15_E2_Rep3_IncrocioCodFiscaleNessunaCorrispondenzaDatiMetrici.csv", ";D;SUCCDEV;", """1"";""1"";""100,00%"";""No""")
        ' Each SUCCERED row must mention CF, the only heir inserted.
        Assert.All(Righe("report15_E2_Rep3_IncrocioCodFiscaleNessunaCorrispondenzaDatiMetrici.csv").Where(Function(r) r.Contains(";D;SUCCERED;")), Sub(r) Assert.Contains(CF, r))
    End Sub

    ''' <summary>A row of the tax notices' workbook report 16 reads (headers in the first row).</summary>
    Public Class Avviso
        ''' <summary>
        ''' The ExportDefinition attributes give each property its column order and header. The
        ''' workbook's first row therefore reads NUMERO, CF, PIVA, CODSTRADA, CIVICO.
        ''' </summary>
        <DataExporter.Engine.ExportDefinition(1, "NUMERO")> Public Property Numero As String
        <DataExporter.Engine.ExportDefinition(2, "CF")> Public Property CF As String
        <DataExporter.Engine.ExportDefinition(3, "PIVA")> Public Property PIVA As String
        <DataExporter.Engine.ExportDefinition(4, "CODSTRADA")> Public Property CodStrada As String
        <DataExporter.Engine.ExportDefinition(5, "CIVICO")> Public Property Civico As String
    End Class

    <Fact>
    Public Sub Report16_AvvisoIncrociatoConStradarioEPartitaIVA()
        PartitaIVA()
        DenunciaTARSU()
        Dim avvisi = Path.Combine(Avvio.Cartella, "avvisi.xlsx")
        Dim foglio As New DataExporter.Engine.ExcelExportProvider(avvisi)
        ' Street code S1 and civic number 1 match the TARSU object of DenunciaTARSU, and the VAT
        ' number matches that of PartitaIVA.
        foglio.WriteRecord(New Avviso With {.Numero = "A1", .CF = CF, .PIVA = "01234567890", .CodStrada = "S1", .Civico = "1"})
        ' Closed before the report runs, so the workbook is complete on disk when the report reads
        ' it.
        foglio.Close()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport16)(Menu.Report16IncrociaAvvisiTARSUStradarioToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtNomeFileInput.Text = avvisi
                                                                  ' The VAT flow is picked by its file name, since the
                                                                  ' label of the item begins with something else in
                                                                  ' this window.
                                                                  f.cmbFiltroFlussoPIVA.SelectedIndex = f.cmbFiltroFlussoPIVA.FindString("piva.txt")
                                                              End Sub, "report16.csv")
        ' The declaration at street S1, number 1: average and smallest surface 80.
        VerificaRiga(esito, "report16.csv", """ELENCO""", "A1;" & CF, """80"";""80""")
        ' The GESTAR row is the matched declaration 2009/1.
        VerificaRiga(esito, "report16.csv", """GESTAR""", """2009"";""1""")
    End Sub

    <Fact>
    Public Sub Report17_DovutoCatastoDelFabbricatoICI()
        DichiarazioneICI()
        CatastoFabbricati()
        ' The rates and payments are for 2009, the year typed below.
        DovutoICI()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport17)(Menu.Report17ToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnno.Text = "2009"
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                              End Sub, "report17.csv")
        ' Rent 500 revalued 5%, times 100, at 4 per mille as a main home, less the 200 deduction: 10.
        VerificaRiga(esito, "report17.csv", """DOVVER""", """300"";""1"";""300"";""10,00"";""12"";""4,00"";""200,00""")
    End Sub

    <Fact>
    Public Sub Report18_FabbricatoCatastoAssenteDalGestionaleICI()
        CatastoFabbricati()
        ' There is no ICI declaration: the building exists only in the cadastre, with the 2009
        ' rates and payment.
        DovutoICI()
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport18)(Menu.Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnno.Text = "2009"
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                                  ' The payment-years box gets the tax year too,
                                                                  ' matching the 2009 payment of DovutoICI.
                                                                  f.txtPVAnniVersamenti.Text = "2009"
                                                              End Sub, "report18.csv")
        ' Rent 500 revalued 5%, times 100, at the 7 per mille of other buildings: 367.50.
        VerificaRiga(esito, "report18.csv", """DOVUTO""", """A02"";""500"";""367,50""")
    End Sub

    <Fact>
    Public Sub Report18_FabbricatoRegistratoDopoLAnnoDImposta()
        CatastoFabbricati()
        ' Bought in March 2010: no month of 2009 is owned.
        Db.ExecQry("UPDATE CAT_Titolarita SET DataRegistrazioneAtti1='2010-03-01'")
        DovutoICI()
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport18)(Menu.Report18IncrociaCatastoGestionaleICITerreniDovutoVersatoToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnno.Text = "2009"
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                                  f.txtPVAnniVersamenti.Text = "2009"
                                                              End Sub, "report18.csv")
        ' With no month owned, the amount due is 0,00, while the category and the rent of 500 are
        ' still printed.
        VerificaRiga(esito, "report18.csv", """DOVUTO""", """A02"";""500"";""0,00""")
    End Sub

    <Fact>
    Public Sub Report19_TerrenoCatastoConInformazioniDelPRG()
        ' A land flow, import 2: parcel 5/7 with no section, owned 1/1 by subject 5001 with CF. An
        ' extra-information row is added for sheet 5, parcel 7.
        Inserisci("INSERT INTO CAT_ImportParametri (IDImport,ComuneRichiesta,DataRichiesta,DataElaborazione,TipologiaEstrazione,NumeroRecord) VALUES (2,'H501','2010-01-01','2010-01-02','terreni',1)",
                  "INSERT INTO CAT_QualitaTerreni VALUES (1,'SEMINATIVO')",
                  "INSERT INTO CAT_TerrenoDati (IDTerrenoDati,fIDImport,CodiceAmministrativo,Sezione,IdentificativoImmobile,TipoImmobile,Progressivo,Foglio,Numero,Subalterno,Qualita,Classe,Ettari,Are,Centiare,RedditoDominicaleEuro,RedditoAgrarioEuro) " &
                  "VALUES (1,2,'H501','',2001,'T',1,'5','7','',1,'1',1,0,0,100,80)",
                  "INSERT INTO CAT_SoggettiPF (IDSoggettoPF,fIDImport,CodiceAmministrativo,IdentificativoSoggetto,TipoSoggetto,Cognome,Nome,CodiceFiscale) VALUES (2,2,'H501',5001,'P','ROSSI','MARIO','" & CF & "')",
                  "INSERT INTO CAT_Titolarita (IDTitolarita,fIDImport,CodiceAmministrativo,IdentificativoSoggetto,TipoSoggetto,IdentificativoImmobile,TipoImmobile,QuotaNumeratore,QuotaDenominatore) VALUES (2,2,'H501',5001,'P',2001,'T',1,1)",
                  "INSERT INTO ENT_TerreniInformazioniAggiuntive VALUES (1,'','5','7','ZONA AGRICOLA E1')")
        DovutoICI()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport19)(Menu.Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtAnnoVerifica.Text = "2009"
                                                                  ' Ticking the first cell of row 0 selects the only
                                                                  ' land flow.
                                                                  f.grdFiltroFlussoTerreni.Rows(0).Cells(0).Value = True
                                                              End Sub, "report19.csv")
        ' With no ICI object for 5/7, the row reports the property as missing from the ICI
        ' management data. It also carries the zone text from ENT_TerreniInformazioniAggiuntive.
        VerificaRiga(esito, "report19.csv", """DOVUTO""", """5"";""7""", "Immobile non presente in gestionale ICI", """ZONA AGRICOLA E1""")
    End Sub

    <Fact>
    Public Sub Report19_TerrenoPossedutoPerInteroConDueOggettiICI()
        ' The parcel A/5/7, ROSSI MARIO's for the whole, declared as two objects of the declaration 2008/5.
        Inserisci("INSERT INTO CAT_ImportParametri (IDImport,ComuneRichiesta,DataRichiesta,DataElaborazione,TipologiaEstrazione,NumeroRecord) VALUES (2,'H501','2010-01-01','2010-01-02','terreni',1)",
                  "INSERT INTO CAT_TerrenoDati (IDTerrenoDati,fIDImport,CodiceAmministrativo,Sezione,IdentificativoImmobile,TipoImmobile,Progressivo,Foglio,Numero,Subalterno,Qualita,Classe,Ettari,Are,Centiare,RedditoDominicaleEuro,RedditoAgrarioEuro) " &
                  "VALUES (1,2,'H501','A',2001,'T',1,'5','7','',1,'1',1,0,0,100,80)",
                  "INSERT INTO CAT_SoggettiPF (IDSoggettoPF,fIDImport,CodiceAmministrativo,IdentificativoSoggetto,TipoSoggetto,Cognome,Nome,CodiceFiscale) VALUES (2,2,'H501',5001,'P','ROSSI','MARIO','" & CF & "')",
                  "INSERT INTO CAT_Titolarita (IDTitolarita,fIDImport,CodiceAmministrativo,IdentificativoSoggetto,TipoSoggetto,IdentificativoImmobile,TipoImmobile,QuotaNumeratore,QuotaDenominatore) VALUES (2,2,'H501',5001,'P',2001,'T',1,1)",
                  "INSERT INTO ENT_ICIAnagraficheContribuenti (AnnoDichiarazione,NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,CodiceFiscale) VALUES (2008,5,7,'ROSSI','MARIO','" & CF & "')",
                  "INSERT INTO ENT_ICIDichiarazioni (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuenteICI) VALUES (2008,5,'2008-06-30',7)",
                  "INSERT INTO ENT_ICIOggetti (AnnoDichiarazione,NumeroDichiarazione,CodiceOggetto,TipoImmobile,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,PercentualeDiPossesso) VALUES (2008,5,1,'T','A','5','7','',50)",
                  "INSERT INTO ENT_ICIOggetti (AnnoDichiarazione,NumeroDichiarazione,CodiceOggetto,TipoImmobile,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,PercentualeDiPossesso) VALUES (2008,5,2,'T','A','5','7','',50)",
                  "INSERT INTO ENT_ICIDovuto (CodiceContribuenteICI,AnnoImposta,CodiceOggetto,Acconto,Saldo) VALUES (7,2009,2,10,10)")
        ' Added after the rows above; it brings a second due row on object 1 and the 2009 rates.
        DovutoICI()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport19)(Menu.Report19IncrociaCatastoGestionaleICITerreniDovutoToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtAnnoVerifica.Text = "2009"
                                                                  f.grdFiltroFlussoTerreni.Rows(0).Cells(0).Value = True
                                                              End Sub, "report19.csv")
        ' The DOVUTO row names the parcel by section A, sheet 5 and number 7.
        VerificaRiga(esito, "report19.csv", """DOVUTO""", """A"";""5"";""7""")
    End Sub

    <Fact>
    Public Sub Report20_UtenzaElettricaConResidenteEImmobileICI()
        ' A supply, a 2009 household and an ICI declaration, all for the same fiscal code.
        UtenzaElettrica()
        Anagrafe(2009)
        DichiarazioneICI()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport20)(Menu.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnno.Text = "2009"
                                                                  f.txtPVAnnoAnagrafe.Text = "2009"
                                                                  f.cmbTipoUtenza.SelectedIndex = 0
                                                                  f.cmbTipoSoggetto.SelectedIndex = 0
                                                              End Sub, "report20.csv")
        ' The UTENZE row has the year and the code unquoted, followed by the kWh, the spending and
        ' the months.
        VerificaRiga(esito, "report20.csv", """UTENZE"";2009;" & CF, "2700;500;12")
        ' The GESICI row links the supply's code to declaration 2008/5.
        VerificaRiga(esito, "report20.csv", """GESICI"";""" & CF & """", """2008"";""5""")
    End Sub

    <Fact>
    Public Sub Report20_UtenzaIdricaSenzaDenunciaTarsu()
        ' A water supply with consumption 150, spending 200 and 12 months; there are no registry
        ' or declaration rows.
        Inserisci("INSERT INTO GDT_utenzeacqua (IDUtenzaAcqua,fIDImport,AnnoRiferimento,CodiceCatastale,CodiceFiscaleErogante,CodiceFiscaleTitolare,TipoSoggetto,Denominazione,DataNascita,ComuneNascita,CodiceIdentificativo,TipoUtenza,IndirizzoSede,CapSede,SpesaConsumo,ConsumoFatturato,NumeroMesiFatturazione) " &
                  "VALUES (1,1,2009,'H501','EROG0002','" & CF & "',1,'ROSSI MARIO','1960-01-01','ROMA','ACQ1','1','VIA ROMA 1','00100',200,150,12)")
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport20)(Menu.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnno.Text = "2009"
                                                                  ' Index 2 of the supply-type list is the one this
                                                                  ' test uses with a water supply; no registry year is
                                                                  ' typed.
                                                                  f.cmbTipoUtenza.SelectedIndex = 2
                                                                  f.cmbTipoSoggetto.SelectedIndex = 0
                                                              End Sub, "report20.csv")
        ' For water the row prints consumption, spending and months: "150;200;12".
        VerificaRiga(esito, "report20.csv", """UTENZE"";2009;" & CF, "150;200;12")
    End Sub

    ''' <summary>A second holder of an electricity supply, BIANCHI LUIGI, whose code sorts before ROSSI MARIO's.</summary>
    Private Const CFPrimo As String = "BNCLGU70A01H501X"

    <Fact>
    Public Sub Report20_TitolareSuccessivoAdUnoInErrore()
        ' CF's supply, plus below a second supply for the other code. That code has only a
        ' registry row (relationship '31', household 200), and there is no registry row for CF.
        UtenzaElettrica()
        ' The first holder is only a cohabitant of his household, which leaves no code to search: his analysis fails.
        Inserisci("INSERT INTO GDT_utenzeelettriche (IDUtenzaElettrica,fIDUtenzaElettricaImport,AnnoRiferimento,CodiceFiscaleTitolare,TipoSoggetto,Denominazione,TipoUtenza,IndirizzoSede,SpesaConsumo,KWhFatturati,NumeroMesiFatturazione) " &
                  "VALUES (2,1,2009,'" & CFPrimo & "',1,'BIANCHI LUIGI','1','VIA MILANO 2',300,1500,12)",
                  "INSERT INTO ENT_AnagrafeResidenti (IDAnagrafeResidenti,ANA_ANNO_ANAGRAFICA,ANA_COD_FIS,ANA_NUM_FAM,ANA_COGNOME,ANA_NOME,ANA_COD_RELAZ_PAR) VALUES (2,2009,'" & CFPrimo & "',200,'BIANCHI','LUIGI','31')")
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport20)(Menu.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnno.Text = "2009"
                                                                  f.txtPVAnnoAnagrafe.Text = "2009"
                                                                  f.cmbTipoUtenza.SelectedIndex = 0
                                                                  f.cmbTipoSoggetto.SelectedIndex = 0
                                                              End Sub, "report20.csv")
        ' VerificaRiga rejects this message, so the error count is asserted directly and the row
        ' is checked with Righe.
        Assert.Contains("Generati 1 errori", esito)
        ' The failure on the first holder does not stop the run: CF's supply still gets its UTENZE
        ' row.
        Assert.Contains(Righe("report20.csv"), Function(r) r.Contains("""UTENZE"";2009;" & CF))
    End Sub

    <Fact>
    Public Sub Report20_TitolareSuccessivoDomesticoCercatoNelNucleo()
        ' Here CF has the registry row and the other holder has none.
        UtenzaElettrica()
        Anagrafe(2009)
        Inserisci("INSERT INTO GDT_utenzeelettriche (IDUtenzaElettrica,fIDUtenzaElettricaImport,AnnoRiferimento,CodiceFiscaleTitolare,TipoSoggetto,Denominazione,TipoUtenza,IndirizzoSede,SpesaConsumo,KWhFatturati,NumeroMesiFatturazione) " &
                  "VALUES (2,1,2009,'" & CFPrimo & "',1,'BIANCHI LUIGI','1','VIA MILANO 2',300,1500,12)")
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport20)(Menu.Report20VerificaEvasoriTARSUDaUtenzeElettricheToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnno.Text = "2009"
                                                                  f.txtPVAnnoAnagrafe.Text = "2009"
                                                                  f.cmbTipoUtenza.SelectedIndex = 0
                                                                  f.cmbTipoSoggetto.SelectedIndex = 0
                                                              End Sub, "report20.csv")
        ' ROSSI MARIO's supply is domestic: his household is looked up, though he comes after another holder.
        VerificaRiga(esito, "report20.csv", """ANARES"";100;" & CF)
    End Sub

    <Fact>
    Public Sub Report21_ImmobileICISenzaDenunciaTarsu()
        DichiarazioneICI()
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport21)(Menu.Report21VerificaToolStripMenuItem, Sub(f) f.txtAnnoAnagrafeResidenti.Text = "2009", "report21.csv")
        ' The GESICI tag is unquoted, followed by the year, the declaration date 2008-06-30 as
        ' 30/06/2008, an empty section and 10/20/3.
        VerificaRiga(esito, "report21.csv", "GESICI;""2008"";""30/06/2008"";"""";""10"";""20"";""3""", CF)
    End Sub

    <Fact>
    Public Sub Report22_ImmobileICINonAbitazionePrincipaleSenzaLocazione()
        DichiarazioneICI("N")
        ' Only the output file is named; the report runs with its defaults.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport22)(Menu.Report22ToolStripMenuItem, Nothing, "report22.csv")
        ' "N";"A02": the main-home flag passed to DichiarazioneICI, followed by the category.
        VerificaRiga(esito, "report22.csv", "GESICI;""2008""", CF, """N"";""A02""")
    End Sub

    <Fact>
    Public Sub Report23_UtenzaSenzaImmobiliNeLocazioni()
        UtenzaElettrica()
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport23)(Menu.Report23VerificaContrattiLocazioneDaUtenzeElettricheToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnno.Text = "2009"
                                                                  f.txtPVAnnoAnagrafe.Text = "2009"
                                                                  f.cmbTipoUtenza.SelectedIndex = 0
                                                                  f.cmbTipoSoggetto.SelectedIndex = 0
                                                              End Sub, "report23.csv")
        ' The supply row, with the year and the code unquoted.
        VerificaRiga(esito, "report23.csv", """UTENZE"";2009;" & CF)
        ' The household row, with household 100 from Anagrafe in front of the code.
        VerificaRiga(esito, "report23.csv", """ANARES"";100;" & CF)
    End Sub

    <Fact>
    Public Sub Report24_DenunciaTarsuSenzaImmobiliNeLocazioni()
        DenunciaTARSU()
        ' Index 0 of the subject-type list, with only a TARSU declaration in the data.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport24)(Menu.Report24VerificaContrattiLocazioneDaToolStripMenuItem, Sub(f) f.cmbTipoSoggetto.SelectedIndex = 0, "report24.csv")
        ' The TARSU object's identifier and category, followed by the declaration date 2009-01-10
        ' as 10/01/2009.
        VerificaRiga(esito, "report24.csv", """GESTAR"";""" & CF & """", """10"";""20"";""3"";""A02"";""10/01/2009""")
    End Sub

    <Fact>
    Public Sub Report24_PersonaFisicaSenzaPartitaIVA()
        ' The taxpayer's VAT number is NULL: the natural-persons filter keeps him.
        DenunciaTARSU()
        ' Index 1 of the subject-type list is the filter the comment above calls natural persons.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport24)(Menu.Report24VerificaContrattiLocazioneDaToolStripMenuItem, Sub(f) f.cmbTipoSoggetto.SelectedIndex = 1, "report24.csv")
        VerificaRiga(esito, "report24.csv", """GESTAR"";""" & CF & """")
    End Sub

    <Fact>
    Public Sub Report25_ContributoAlloggiativoConRedditiENucleo()
        ' A request with a taxable income of 12000 and a payment of 1000 to CF, both under import
        ' 1.
        Inserisci("INSERT INTO GDT_contributoalloggiativodomande (Progressivo,Inserimento,CognomeNome,Indirizzo,TipoLavoratore,NumeroVani,SupComplessivaMQ,Numero,Data,FigliCarico,AltriComponenti,TotaleComponenti,RedditoImponibileComplessivo,CanoneAnnuo,MesiLocazione,FASCIA,IDDomanda,fIDImport) " &
                  "VALUES (1,10,'ROSSI MARIO','VIA ROMA 1','DIPENDENTE',3,60,1,'2010-03-01',0,0,1,12000,4800,12,'A',1,1)",
                  "INSERT INTO GDT_contributoalloggiativoliquidazioni (Progressivo,Inserimento,Fascia,CognomeNome,DataNascita,CodiceFiscale,Indirizzo,ContributoAttribuito,IDAgevolazione,fIDImport) VALUES (1,10,'A','ROSSI MARIO','1960-01-01','" & CF & "','VIA ROMA 1',1000,1,1)")
        ' A 2010 income flow with box PL001001 of 12000, model "3".
        Redditi(2010, "3", "PL001001", 12000)
        Anagrafe(2010)
        CatastoFabbricati()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport25)(Menu.Report25VerificaContributoAlloggiativoToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtFiltroAnno.Text = "2010"
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                              End Sub, "report25.csv")
        ' The 730 income of the household, 12000, as declared in the request.
        VerificaRiga(esito, "report25.csv", """12000"";""0"";""12000"";D;""CONALLOG"";""" & CF & """")
        VerificaRiga(esito, "report25.csv", "D;CATASTO;""" & CF & """", """A02""")
    End Sub

    <Fact>
    Public Sub Report25_RichiedenteSenzaNucleoConImmobili()
        ' The applicant is not in the registry of residents, so he has no household, and owns the building 10/20/3.
        Inserisci("INSERT INTO GDT_contributoalloggiativodomande (Progressivo,Inserimento,CognomeNome,Indirizzo,TipoLavoratore,NumeroVani,SupComplessivaMQ,Numero,Data,FigliCarico,AltriComponenti,TotaleComponenti,RedditoImponibileComplessivo,CanoneAnnuo,MesiLocazione,FASCIA,IDDomanda,fIDImport) " &
                  "VALUES (1,10,'ROSSI MARIO','VIA ROMA 1','DIPENDENTE',3,60,1,'2010-03-01',0,0,1,12000,4800,12,'A',1,1)",
                  "INSERT INTO GDT_contributoalloggiativoliquidazioni (Progressivo,Inserimento,Fascia,CognomeNome,DataNascita,CodiceFiscale,Indirizzo,ContributoAttribuito,IDAgevolazione,fIDImport) VALUES (1,10,'A','ROSSI MARIO','1960-01-01','" & CF & "','VIA ROMA 1',1000,1,1)")
        ' Only the cadastre besides the request: no registry rows and no income rows.
        CatastoFabbricati()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport25)(Menu.Report25VerificaContributoAlloggiativoToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtFiltroAnno.Text = "2010"
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                              End Sub, "report25.csv")
        ' Even without a household, the CATASTO row for CF appears with category A02.
        VerificaRiga(esito, "report25.csv", "D;CATASTO;""" & CF & """", """A02""")
    End Sub

    <Fact>
    Public Sub Report26_ImmobileCatastoNonNellaDichiarazioneAnalitica()
        CatastoFabbricati()
        ' Supply UPF11 for tax year 2010, with a frontispiece of model U for CF. No property rows
        ' are written for the declaration.
        Inserisci("INSERT INTO RDA_R0_Testa (IDTesta,CodiceFornitura,ProgressivoFornitura,TipoRecord,DataFornitura,AnnoImposta,fIDImport) VALUES (1,'UPF11',1,'0','2011-10-01',2010,1)",
                  "INSERT INTO RDA_RA_FrontespizioUnicoPF (IDFrontespizioUnicoPF,CodiceFornitura,ProgressivoFornitura,TipoModello,ProgressivoDichiarazione,TipoRecord,IdentificativoTelematicoDichiarazione,CodiceFiscaleDichiarante,Cognome,Nome,fIDImport) " &
                  "VALUES (1,'UPF11',1,'U',1,'A','T0001','" & CF & "','ROSSI','MARIO',1)")
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport26)(Menu.Report26ToolStripMenuItem,
                                                              Sub(f)
                                                                  f.cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
                                                                  f.txtPVAnnoRedditi.Text = "2010"
                                                                  f.txtPVAnnoAnagrafe.Text = "2009"
                                                                  f.txtPVCodiceComune.Text = "H501"
                                                              End Sub, "report26.csv")
        ' One building in the cadastre for CF and none in the declaration.
        VerificaRiga(esito, "report26.csv", """CATSOG"";""Imm.Cat:1"";""Imm.Dich:0""", CF)
        ' The DICHANA row shows "UPF" with CF and the telematic identifier T0001.
        VerificaRiga(esito, "report26.csv", """DICHANA""", """UPF"";""" & CF & """", """T0001""")
    End Sub

    <Fact>
    Public Sub Report27_CompratoreResidenteNelleNote()
        ' The note, plus the 2009 registry row of the buyer.
        NotaVariazioneICI()
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport27)(Menu.Report27VerificaResidenzaEntroIMesiAiFiniDelPagamentoImpostaRegistroToolStripMenuItem, Nothing, "report27.csv")
        ' From ICI_Nota come number N1 and the date '10052009' as 10/05/2009; the notary's name
        ' comes from ICI_Rogante.
        VerificaRiga(esito, "report27.csv", """NOTAVAR""", """N1""", """10/05/2009""", """NOTAIO BIANCO""")
        ' The buyer's row: CF, the name and "Favore", then the registry street.
        VerificaRiga(esito, "report27.csv", """NOTAVARSOGG""", """" & CF & """;""ROSSI MARIO"";""Favore""", """VIA ROMA""")
    End Sub

    <Fact>
    Public Sub Report28_DenunciaTarsuConRedditoOltreLaSoglia()
        DenunciaTARSU()
        Anagrafe(2010)
        ' Income of 2010, model "U", box RN004001 of 50000.
        Redditi(2010, "U", "RN004001", 50000)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport28)(Menu.Report28VerificaRedditiPosizioniTARSUToolStripMenuItem,
                                                              Sub(f)
                                                                  f.txtPVAnnoDenuncia.Text = "2010"
                                                                  f.txtPVAnnoAnagrafe.Text = "2010"
                                                                  f.txtPVAnnoRedditi.Text = "2010"
                                                                  f.txtPVMaxImportoRedditoEsenzione.Text = "20000"
                                                              End Sub, "report28.csv")
        ' Declaration 2009/1 with CF, the income of 50000 and the 30000 over the limit of 20000
        ' typed below, in the SUPERAREDDITO file.
        VerificaRiga(esito, "report28_SUPERAREDDITO.csv", "D;DENTAR;""2009"";""1"";""" & CF & """", """50000"";""30000""")
    End Sub

    <Fact>
    Public Sub Report29_PartitaIVAFallitaNelRuoloTarsu()
        ' A bankrupt VAT number in flow fallite.txt, and a roll holder with the same code, partita
        ' P1, taxed 300 for 2009.
        Inserisci("INSERT INTO GDT_partite_iva_statofallimentare_import (IDImport,NomeFile,DataImport) VALUES (1,'fallite.txt','2010-02-01')",
                  "INSERT INTO GDT_partite_iva_statofallimentare_dati (IDDato,fIDImport,DENOMINAZIONE,COMUNE,[C-FISCALE],[PARTITA-IVA],[DT-FALLIM]) VALUES (1,1,'ROSSI SRL','ROMA','01234567890','01234567890','2008-05-05')",
                  "INSERT INTO RLO_Intestatario (IDIntestatario,fIDImport,CodicePartita,CFIntestatarioRuolo,Cognome) VALUES (1,1,'P1','01234567890','ROSSI SRL')",
                  "INSERT INTO RLO_DatiContabili (IDDatiContabili,fIDImport,CodicePartita,AnnoRiferimento,CodiceTributo,Imponibile,Imposta) VALUES (1,1,'P1',2009,'0434',300,300)")
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport29)(Menu.Report29VerificaPartiteIVAFalliteInRuoliTARSUToolStripMenuItem,
                                                              Sub(f) f.cmbFiltroFlusso.SelectedIndex = f.cmbFiltroFlusso.FindString("fallite.txt"), "report29.csv")
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        ' The file is read whole, since the header row is checked too.
        Dim righe = File.ReadAllLines(Path.Combine(Avvio.Cartella, "report29.csv"))
        ' The header ends with a column for each year of the roll, here only 2009.
        Assert.EndsWith("IMPORTO ANNO 2009;", righe(0))
        ' The data row carries the bankruptcy date 2008-05-05 as 05/05/2008, an empty field and
        ' the company name. It ends with 300 in Italian format, 300,00.
        Assert.Contains(righe, Function(r) r.Contains("""05/05/2008"";"""";""ROSSI SRL""") AndAlso r.EndsWith(";300,00;"))
    End Sub

    <Fact>
    Public Sub Report30_RuoloSenzaStatoDellaRiscossione()
        ' One set of roll records: a header with delivery date 2010-01-08, a debtor row for CF
        ' with office type T, office ABC and roll 2009000123, and one article with entry code
        ' 0434.
        Inserisci("INSERT INTO ENT_Riscossione_R3A_Testa (IDTesta,fIDImportRiscossione,TipoRecord,CodiceEnteCreditore,CodiceAmbito,IdentificativoFile,DataConsegnaRuoli) VALUES (1,1,'R3A',1234,1,'F001','2010-01-08')",
                  "INSERT INTO ENT_Riscossione_R7A_AnagraficaDebitore (IDArticolo,fIDImportRiscossione,TipoRecord,CodiceEnteCreditore,CodiceAmbito,AnnoNumeroRuolo,TipoUfficio,CodiceUfficio,AnnoRiferimento,CodicePartita,CodiceFiscale,PartitaIVA,Cognome,Nome) " &
                  "VALUES (1,1,'R7A',1234,1,2009000123,'T','ABC',2009,'P0001','" & CF & "','','ROSSI','MARIO')",
                  "INSERT INTO ENT_Riscossione_R7E_Articolo (IDArticolo,fIDImportRiscossione,TipoRecord,CodiceEnteCreditore,CodiceAmbito,AnnoNumeroRuolo,TipoUfficio,CodiceUfficio,AnnoRiferimento,CodicePartita,ProgressivoArticoloRuolo,CodiceEntrata,ImportoArticoloRuolo) " &
                  "VALUES (1,1,'R7E',1234,1,2009000123,'T','ABC','2009','P0001',1,'0434',30000)")
        Anagrafe(2009)
        ' The output is named report30.csv, but the check below reads report30_NO_sdr.csv.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport30)(Menu.Report30VerificaStatoDellaRiscossioneMenuItem, Nothing, "report30.csv")
        ' Amounts in cents: 300 euro charged, no collection records (no SDR).
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        Dim righe = File.ReadAllLines(Path.Combine(Avvio.Cartella, "report30_NO_sdr.csv"))
        ' Traced field by field: the delivery date 2010-01-08 becomes 08/01/2010, office type T
        ' and office ABC are joined as TABC, then come the roll number and entry code 0434, an
        ' empty field, and the registry address VIA ROMA 1.
        Assert.Contains("1;D;R7A;300;NO;08/01/2010;1;" & CF & ";ROSSI;MARIO;2009;TABC;2009000123;0434;;VIA ROMA 1", righe)
    End Sub

    ''' <summary>A run started before choosing the output file is refused.</summary>
    <Fact>
    Public Sub Report30_SenzaFileRifiutato()
        ' nomeFile is Nothing, so txtNomeFile keeps the text it opened with.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport30)(Menu.Report30VerificaStatoDellaRiscossioneMenuItem, Nothing, Nothing)
        ' Equal, not StartsWith: this whole message is what ended the run.
        Assert.Equal("Selezionare il percorso ed il nome del file", esito)
    End Sub

    <Fact>
    Public Sub Report31_NotaConIntestatariDiversiDalGestionaleICI()
        ' The note and the declaration both name 10/20/3; the note's seller is the other code,
        ' while the declaration's owner is CF.
        NotaVariazioneICI()
        DichiarazioneICI()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport31)(Menu.Report31ConfrontoGestionaleICI, Nothing, "report31.csv")
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        ' The output is split by file, and these rows are read from the IMM_ID_COMPLETO one.
        Dim righe = File.ReadAllLines(Path.Combine(Avvio.Cartella, "report31_IMM_ID_COMPLETO.csv"))
        ' The V row gives the note's date and number, N1, and then the seller.
        Assert.Contains("1;D;V;A;NO;SI;SI;SI;NO;10/05/2009;N1;VRDLGU50A01H501X;VERDI LUIGI;10,00%", righe)
        ' The G row: declaration 2008/5, CF, 100,00% from the object's possession, and the
        ' main-home flag S.
        Assert.Contains("1;D;G;A;NO;SI;SI;NO;SI;2008;5;" & CF & ";ROSSI MARIO;100,00%;S", righe)
        ' The seller is registered for the ICI program, in its database.
        Dim ici As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access, .DatabaseName = Path.Combine(Avvio.Cartella, "Database", "ICI.db")}
        Dim dt As DataTable = Nothing
        ' Read straight from the ICI database file named in Prodotti.ini.
        ici.ExecQry("SELECT CodiceFiscale, AnnoDichiarazione, fIDTipoDichiarazione FROM Report31Dichiarazioni", dt)
        ' Exactly one row: the seller's code, year 2009 and type 3.
        Assert.Equal({"VRDLGU50A01H501X", "2009", "3"}, dt.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) v.ToString()))
    End Sub

    ''' <summary>A run started before choosing the output file is refused.</summary>
    <Fact>
    Public Sub Report31_SenzaFileRifiutato()
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport31)(Menu.Report31ConfrontoGestionaleICI, Nothing, Nothing)
        Assert.Equal("Selezionare il percorso ed il nome del file", esito)
    End Sub

    <Fact>
    Public Sub Report31_VenditoreSuDueDichiarazioniDelGestionale()
        NotaVariazioneICI()
        ' The seller declared the building 10/20/3 twice in 2008: the same owner, so the same owners.
        For Each numero In {5, 6}
            ' Contributor 8, with the seller's code, in declarations 2008/5 and 2008/6, each
            ' holding object 1 on 10/20/3 at 100% and not as a main home.
            Inserisci("INSERT INTO ENT_ICIAnagraficheContribuenti (AnnoDichiarazione,NumeroDichiarazione,CodiceContribuenteICI,Cognome,Nome,RagioneSociale,TitolareContitolare,CodiceFiscale,PartitaIVA,DataDiNascita) " &
                      "VALUES (2008," & numero & ",8,'VERDI','LUIGI','','T','VRDLGU50A01H501X','','1950-01-01')",
                      "INSERT INTO ENT_ICIDichiarazioni (AnnoDichiarazione,NumeroDichiarazione,DataDichiarazione,CodiceContribuenteICI,CodiceDichiaranteICI) VALUES (2008," & numero & ",'2008-06-30',8,8)",
                      "INSERT INTO ENT_ICIOggetti (AnnoDichiarazione,NumeroDichiarazione,CodiceOggetto,TipoImmobile,DenominazioneVia,NumeroCivico,SezioneCatastale,FoglioCatastale,Mappale,Subalterno,CodiceCategoriaCatastale,PercentualeDiPossesso,MesiDiPossesso,RenditaCatastale,AbitazionePrincipale) " &
                      "VALUES (2008," & numero & ",1,'F','VIA ROMA',1,'','10','20','3','A02',100,12,500,'N')")
        Next
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport31)(Menu.Report31ConfrontoGestionaleICI, Nothing, "report31.csv")
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        Dim ici As New Orm.Data.OrmDb With {.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.Access, .DatabaseName = Path.Combine(Avvio.Cartella, "Database", "ICI.db")}
        Dim dt As DataTable = Nothing
        ' The Single below requires that the two declarations yield one row, not two.
        ici.ExecQry("SELECT CodiceFiscale, fIDTipoDichiarazione FROM Report31Dichiarazioni", dt)
        ' 0: complete identifier, owners matching.
        Assert.Equal({"VRDLGU50A01H501X", "0"}, dt.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub Report32_CompratoreResidente()
        NotaVariazioneICI()
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport32)(Menu.Report32VerificaVariazioniICIAnagrafeResidenti, Nothing, "report32.csv")
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        ' The exact line: the note date, an empty section, 10/20/3 and A02, two address fields
        ' both reading VIA ROMA 1, then CF, the name, the percentage and note N1.
        Assert.Contains("1;D;I;10/05/2009;;10;20;3;A02;VIA ROMA 1;VIA ROMA 1;" & CF & ";ROSSI MARIO;10,00%;N1", File.ReadAllLines(Path.Combine(Avvio.Cartella, "report32.csv")))
    End Sub

    ''' <summary>Started without an output file, the report asks for one instead of running.</summary>
    <Fact>
    Public Sub Report32_SenzaFileDiUscitaChiedeIlFile()
        NotaVariazioneICI()
        Anagrafe(2009)
        ' The same data as the previous test; without a file name the run is refused.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport32)(Menu.Report32VerificaVariazioniICIAnagrafeResidenti, Nothing, Nothing)
        Assert.Equal("Selezionare il percorso ed il nome del file", esito)
    End Sub

    <Fact>
    Public Sub Report33_RigheQuadroRMDellaDichiarazioneUPF()
        ' Supply UPF13 for tax year 2012, with a frontispiece and an accounting detail for CF, and
        ' one RM row whose last value is '1500'.
        Inserisci("INSERT INTO RDA_R0_Testa (IDTesta,CodiceFornitura,ProgressivoFornitura,TipoRecord,DataFornitura,AnnoImposta,fIDImport) VALUES (1,'UPF13',1,'0','2013-10-01',2012,1)",
                  "INSERT INTO RDA_RA_FrontespizioUnicoPF (IDFrontespizioUnicoPF,CodiceFornitura,ProgressivoFornitura,TipoModello,ProgressivoDichiarazione,TipoRecord,IdentificativoTelematicoDichiarazione,CodiceFiscaleDichiarante,Cognome,Nome,fIDImport) " &
                  "VALUES (1,'UPF13',1,'U',1,'A','T0001','" & CF & "','ROSSI','MARIO',1)",
                  "INSERT INTO RDA_RR_DettagliContabiliRedditi (IDDettagliContabiliRedditi,CodiceFornitura,ProgressivoFornitura,TipoModello,ProgressivoDichiarazione,TipoRecord,IdentificativoTelematicoDichiarazione,CodiceFiscaleDichiarante,fIDImport) " &
                  "VALUES (1,'UPF13',1,'U',1,'D','T0001','" & CF & "',1)",
                  "INSERT INTO RDA_RR_DettagliContabiliRedditiQuadri VALUES (1,1,'RM','20','1','1','N','1500')")
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport33)(Menu.Report33VerificaQuadroRM, Nothing, "report33.csv")
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        ' '1500' is printed with Italian thousands and decimal separators, as 1.500,00.
        Assert.Contains(File.ReadAllLines(Path.Combine(Avvio.Cartella, "report33.csv")), Function(r) r.StartsWith("1;D;I;T0001;" & CF & ";ROSSI;MARIO;;;;;;VIA ROMA 1;1.500,00;"))
    End Sub

    <Fact>
    Public Sub Report34_ProprietarioNonResidenteNellImmobileInExcel()
        DichiarazioneICI("N")
        Anagrafe(2009)
        ' The output name ends in .xlsx; the report writes a workbook, which is read below with
        ' NExcel.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport34)(Menu.Report34VerificaProprietarioImmobileSemplificato, Sub(f) f.txtVerificaResidenzaAnno.Text = "2009", "report34.xlsx")
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        Dim foglio = NExcel.Workbook.getWorkbook(Path.Combine(Avvio.Cartella, "report34.xlsx")).Sheets(0)
        ' Each sheet row is joined with ";" so it can be matched like a CSV line; getCell takes
        ' the column first, then the row.
        Dim righe = Enumerable.Range(0, foglio.Rows).Select(Function(r) String.Join(";", Enumerable.Range(0, foglio.Columns).Select(Function(c) foglio.getCell(c, r).Contents))).ToList()
        ' The A row: the person type, S, CF and the name.
        Assert.Contains(righe, Function(r) r.StartsWith("1;D;A;Pers. Fis.;S;Persona fisica;" & CF & ";ROSSI MARIO"))
        ' The GI row: declaration 2008/5, the address VIA ROMA 1, an empty section, 10/20/3 and
        ' A02.
        Assert.Contains(righe, Function(r) r.StartsWith("1;D;GI;Pers. Fis.;S;2008;5;VIA ROMA;1;;10;20;3;A02"))
    End Sub

    <Fact>
    Public Sub Report34_ProprietarioSenzaPartitaIVA()
        DichiarazioneICI("N")
        ' The VAT column becomes NULL instead of the empty string that DichiarazioneICI stores.
        Db.ExecQry("UPDATE ENT_ICIAnagraficheContribuenti SET PartitaIVA=NULL")
        Anagrafe(2009)
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseReport34)(Menu.Report34VerificaProprietarioImmobileSemplificato, Sub(f) f.txtVerificaResidenzaAnno.Text = "2009", "report34.xlsx")
        Assert.StartsWith("Elaborazione conclusa con successo", esito)
        Dim foglio = NExcel.Workbook.getWorkbook(Path.Combine(Avvio.Cartella, "report34.xlsx")).Sheets(0)
        ' Column index 6 is the seventh field, where CF sits in the A row of the previous test
        ' ("1;D;A;Pers. Fis.;S;Persona fisica;" followed by CF).
        Assert.Contains(Enumerable.Range(0, foglio.Rows).Select(Function(r) foglio.getCell(6, r).Contents), Function(c) c = CF)
    End Sub

    <Fact>
    Public Sub Stradario_GenerazioneDagliIndirizziICIEBonifica()
        DichiarazioneICI()
        Dim strade As DataTable = Nothing
        ' On tab 1 the generation runs from btnICIAvviaGenerazione with no output file;
        ' "Operazione completata" is the message that ends it.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseStradarioBonifica)(Menu.mnuGallarexPlusStradario, Sub(f) f.tabcStradario.SelectedIndex = 1, Nothing, "btnICIAvviaGenerazione",
                                                                       Sub(f)
                                                                           ' Clicked after the generation to fill the
                                                                           ' correction grid, before the window closes.
                                                                           f.txtICICerca.PerformClick()
                                                                           ' The grid's table is kept so it can be asserted
                                                                           ' after the window is closed.
                                                                           strade = CType(f.grdICIBonificaStradario.DataSource, DataTable)
                                                                       End Sub)
        Assert.Equal("Operazione completata", esito)
        ' The address of the declaration, with the split the correction proposes.
        Dim strada = strade.Rows.Cast(Of DataRow).Single()
        ' From the declaration's DenominazioneVia, the only address in the data.
        Assert.Equal("VIA ROMA", strada("Indirizzo"))
        ' From the declaration's NumeroCivico, 1.
        Assert.Equal("1", strada("Civico").ToString())
    End Sub

    ''' <summary>A street not yet corrected, chosen in the grid: the proposed split keeps its civic number.</summary>
    <Fact>
    Public Sub Stradario_BonificaProponeIlCivicoDellIndirizzo()
        DichiarazioneICI()
        Dim proposta As String() = Nothing
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseStradarioBonifica)(Menu.mnuGallarexPlusStradario, Sub(f) f.tabcStradario.SelectedIndex = 1, Nothing, "btnICIAvviaGenerazione",
                                                                       Sub(f)
                                                                           f.txtICICerca.PerformClick()
                                                                           ' Cleared first so that only row 0 is selected and
                                                                           ' the boxes show its proposal.
                                                                           f.grdICIBonificaStradario.ClearSelection()
                                                                           f.grdICIBonificaStradario.Rows(0).Selected = True
                                                                           proposta = {f.txtICIBonSpecifica.Text, f.txtICIBonDenominazione.Text.Trim(), f.txtICIBonCivico.Text}
                                                                       End Sub)
        Assert.Equal("Operazione completata", esito)
        ' 'VIA ROMA' is split into the kind VIA and the name ROMA, with civic number 1.
        Assert.Equal({"VIA", "ROMA", "1"}, proposta)
    End Sub

    <Fact>
    Public Sub CruscottoUtenzeAcqua_AnalisiCodiciFiscali()
        ' Account 1 has an empty code; account 2 has a code absent from the registry, which holds
        ' only CF.
        Inserisci("INSERT INTO GDT_utenzeacqua (IDUtenzaAcqua,fIDImport,AnnoRiferimento,CodiceFiscaleTitolare,Denominazione,IndirizzoSede) VALUES (1,1,2009,'','ROSSI MARIO','VIA ROMA 1')",
                  "INSERT INTO GDT_utenzeacqua (IDUtenzaAcqua,fIDImport,AnnoRiferimento,CodiceFiscaleTitolare,Denominazione,IndirizzoSede) VALUES (2,1,2009,'BNCNNA62A41H501U','BIANCHI ANNA','VIA MILANO 2')")
        ' The analyses write into this table, which no INSERT of the test touches; it is recorded
        ' so that Dispose empties it.
        Tabelle.Add("GDT_utenzeacquabonifica")
        Anagrafe(2009)
        ' The first analysis looks for invalid codes. The dashboard writes no file, so nomeFile is
        ' Nothing.
        Dim esito = Avvia(Of GALLAREX.frmEnterpriseCruscottoBonificaUtenzeAcqua)(Menu.mnuGallarexPlusBonificaUtenzeAcqua, Nothing, Nothing, "btnCFErratiAvviaAnalisi")
        Assert.Equal("Analisi completata con successo. Trovate 1 righe con codice fiscale o partita iva non valide.", esito)
        ' The second analysis, on a freshly opened window, looks for codes not in the registry;
        ' both counts are 1.
        esito = Avvia(Of GALLAREX.frmEnterpriseCruscottoBonificaUtenzeAcqua)(Menu.mnuGallarexPlusBonificaUtenzeAcqua, Nothing, Nothing, "btnCFAnaAvviaAnalisi")
        Assert.Equal("Analisi completata con successo. Trovate 1 righe con codice fiscale non presente in anagrafe.", esito)
        Dim dt As DataTable = Nothing
        ' One row per account: its ID, the invalid flag and the not-in-registry flag.
        Db.ExecQry("SELECT FIDUtenzaAcqua, codfiscpivaErrato, codfiscNonPresenteAnagrafe FROM GDT_utenzeacquabonifica ORDER BY FIDUtenzaAcqua", dt)
        ' "1-1-0" means account 1 is invalid only; "2-0-1" means account 2 is only absent from the
        ' registry.
        Assert.Equal({"1-1-0", "2-0-1"}, dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("-", r.ItemArray)))

        ' Bonifica opens the correction window, whose search lists both accounts to correct.
        Dim utenze As New List(Of String)
        ' aperta means the correction button was clicked; cercato means the search ran and the
        ' correction window was closed.
        Dim aperta = False, cercato = False
        ' On timeout only the dashboard is closed, and only while no correction window is open.
        Dim scadenza = Date.Now.AddSeconds(60)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' Both windows are looked up on every tick, because the correction window opens
                ' from the dashboard.
                Dim correzione = Application.OpenForms.OfType(Of GALLAREX.frmEnterpriseBonificaCodiciFiscaliAcquaDaAnagrafe).FirstOrDefault()
                Dim cruscotto = Application.OpenForms.OfType(Of GALLAREX.frmEnterpriseCruscottoBonificaUtenzeAcqua).FirstOrDefault()
                ' The search runs once, and the rows are read while the window is still open.
                If correzione IsNot Nothing AndAlso correzione.Visible AndAlso Not cercato Then
                    cercato = True
                    correzione.btnCerca.PerformClick()
                    utenze.AddRange(correzione.grdUtenze.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("Denominazione").Value)))
                    correzione.Close()
                ElseIf cruscotto IsNot Nothing AndAlso cruscotto.Visible AndAlso correzione Is Nothing Then
                    If Not aperta Then
                        aperta = True
                        ' Posted, so the correction window opens after this tick returns and the
                        ' timer goes on ticking while it is open.
                        cruscotto.BeginInvoke(New Action(AddressOf cruscotto.btnBonificaCodFiscDaAna.PerformClick))
                    ElseIf cercato OrElse Date.Now > scadenza Then
                        ' After the search, or at the deadline, closing the dashboard lets the
                        ' menu click below return.
                        cruscotto.Close()
                    End If
                End If
            End Sub
        timer.Start()
        ' Everything above happens while this click is being handled.
        Menu.mnuGallarexPlusBonificaUtenzeAcqua.PerformClick()
        timer.Stop()
        timer.Dispose()
        ' Sorted before the comparison, so the grid's order does not matter; both accounts must be
        ' listed.
        Assert.Equal({"BIANCHI ANNA", "ROSSI MARIO"}, utenze.OrderBy(Function(u) u))
    End Sub

End Class
