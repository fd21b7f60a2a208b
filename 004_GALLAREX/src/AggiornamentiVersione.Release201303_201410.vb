' Schema upgrade steps for successive releases, each a shared Sub that checks the database and
' applies DDL and seed data through DB.ExecQry only when the check shows the change is absent.
' Most steps run a SELECT on the new column or table inside Try, so a failing query is what
' triggers the Catch block that does the work; others count rows for a known key instead. Several
' ENT_ steps also require the enterprise configuration flag. ApplicaRelease20140319 chains older
' steps in a fixed order, and later steps rely on objects created earlier, such as accertamenti
' existing before fIDStato is added to it. ApplicaRelease201303 has no check and rewrites its rows
' on every call.
Imports System.Data.OleDb
Imports AccertaTu.Data
Imports OpenSmartLibrary
Imports Orm
Imports SmartETL
Imports System.Math
Imports Sistema
Imports Generale
Imports AccertamentoOSAPEngine

Imports ConnectionsManager
Imports GALLAREX.GALLAREX2008
Imports System.ComponentModel.DataAnnotations
Imports System.Xml.Serialization
Imports LicenseManager
Imports UIElement

Partial Public Class AggiornamentiVersione



    ''' <summary>
    ''' Adds requirement 12 to ENT_AgevolazioniRequisitiControllare only on the enterprise
    ''' configuration and only when no row with that ID exists, so repeated runs leave a single row.
    ''' </summary>
    Public Shared Sub ApplicaRelease20141030()
        If ProductConfiguration.Current.GALLAREXEnterpise Then
            Dim tbRequisiti As DataTable = Nothing
            ' tbRequisiti starts as Nothing and its row count is read next, so this relies on
            ' ExecQry filling the passed table; an empty result gives a count of 0 and the insert
            ' runs.
            DB.ExecQry("SELECT * FROM ENT_AgevolazioniRequisitiControllare WHERE IDRequisitoAbilitato=12", tbRequisiti, Nothing, Nothing)
            If tbRequisiti.Rows.Count = 0 Then
                DB.ExecQry(" INSERT INTO ENT_AgevolazioniRequisitiControllare(IDRequisitoAbilitato,NomeRequisito,Abilitato,Ordinamento,NomeRequisitoBreve,RequisitoAltroDescrizioneAbilitato,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico) VALUES (12,'CONFRONTO NUCLEO ANAG./DICH.ANAL','S',12,'CONF.NUCLEO.ANAG/DICH.AN','S',NULL,'S')  ")
            End If
        End If
    End Sub

    ''' <summary>
    ''' If the SELECT on TipoFlussoDichiarazioni throws, the column is taken to be absent and all
    ''' six columns are added together. Unlike the neighbouring ENT_ steps, this one is not gated by
    ''' the enterprise flag.
    ''' </summary>
    Public Shared Sub ApplicaRelease20141024()
        'provo la select con il valore incriminato, se non lo trovo creo
        Try
            Dim trov As New DataTable
            DB.ExecQry("SELECT TipoFlussoDichiarazioni FROM ENT_AgevolazioniParametriControlloRequisiti", trov, Nothing, Nothing)
        Catch ex As Exception
            ' A single ALTER adds all six columns, so the one probed column stands for the whole
            ' set.
            DB.ExecQry(" ALTER TABLE ENT_AgevolazioniParametriControlloRequisiti ADD TipoFlussoDichiarazioni int,DetrazioneMassimaLocazioni float,RenditaPatrimonioMobiliarePercentuale float,DetrazioneMassimaPatrimonioMobiliare float,DetrazioneMassimaPatrimonioImmobiliare float,DetrazioneScalaEqDiversamenteAbili float")
            ' Existing rows get TipoFlussoDichiarazioni=0 instead of NULL as soon as the column
            ' appears; the other five new columns stay NULL.
            DB.ExecQry(" UPDATE ENT_AgevolazioniParametriControlloRequisiti SET TipoFlussoDichiarazioni=0")
        End Try
    End Sub

    ''' <summary>
    ''' When the Contributo probe fails on a non-enterprise configuration, the exception is
    ''' swallowed and nothing changes, so the step does nothing there.
    ''' </summary>
    Public Shared Sub ApplicaRelease20141020()
        'provo la select con il valore incriminato, se non lo trovo creo
        Try
            Dim trov As New DataTable
            DB.ExecQry("SELECT Contributo FROM ENT_AgevolazioniMotivazioniImportoAnno", trov, Nothing, Nothing)
        Catch ex As Exception
            If ProductConfiguration.Current.GALLAREXEnterpise Then
                DB.ExecQry(" ALTER TABLE ENT_AgevolazioniMotivazioniImportoAnno ADD Contributo float")
                ' Requirement 11 is inserted without an existence check, unlike requirement 12 in
                ' ApplicaRelease20141030; it runs only on the call where the Contributo probe
                ' fails.
                DB.ExecQry(" INSERT INTO ENT_AgevolazioniRequisitiControllare(IDRequisitoAbilitato,NomeRequisito,Abilitato,Ordinamento,NomeRequisitoBreve,RequisitoAltroDescrizioneAbilitato,Parametri,AbilitatoCalcoloEsitoDomandaAutomatico) VALUES (11,'CONTRIBUTO PER FASCIA ISEE','S',11,'REQ.CONTR.FASCIA','S',NULL,'S')  ")
                ' These statements use SQL Server clauses such as ON [PRIMARY] and CLUSTERED,
                ' while the non-ENT_ steps use the ADD COLUMN and backtick form.
                DB.ExecQry(" CREATE TABLE ENT_AgevolazioniRequisitiControllareMotivazioni  (  IDAgevolazioneRequisitoMotivazione bigint NOT NULL,  fIDRequisitoAbilitato bigint NULL, fIDAgevolazioneMotivazione bigint NULL, Anno int NULL, Ordinamento int NULL, Parametri varchar(500) NULL, AbilitatoCalcoloEsitoDomandaAutomatico varchar(1) NULL   )  ON [PRIMARY]")
                ' The primary key is added as a separate statement after the table exists;
                ' IDAgevolazioneRequisitoMotivazione is declared NOT NULL in the CREATE, which the
                ' key needs.
                DB.ExecQry("ALTER TABLE ENT_AgevolazioniRequisitiControllareMotivazioni ADD CONSTRAINT  PK_ENT_AgevolazioniRequisitiControllareMotivazioni PRIMARY KEY CLUSTERED  (  IDAgevolazioneRequisitoMotivazione ) WITH( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Only IDImmobile is probed, yet three tables are altered; the other two columns are assumed
    ''' absent whenever IDImmobile is.
    ''' </summary>
    Public Shared Sub ApplicaRelease20141006()
        'provo la select con il valore incriminato, se non lo trovo creo
        Try
            Dim trov As New DataTable
            DB.ExecQry("SELECT IDImmobile FROM ENT_ICIOggetti", trov, Nothing, Nothing)
        Catch ex As Exception
            If ProductConfiguration.Current.GALLAREXEnterpise Then
                DB.ExecQry("ALTER TABLE ENT_ICIOggetti ADD IDImmobile bigint")
                DB.ExecQry("ALTER TABLE ENT_ICIDichiarazioni ADD IDDichiarazione bigint")
                DB.ExecQry("ALTER TABLE ENT_ICIAnagraficheContribuenti ADD IDContribuente bigint")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Adds predefinitoAccertamenti to utenti when the SELECT on it fails; like the other non-ENT_
    ''' steps, it runs regardless of the enterprise flag.
    ''' </summary>
    Public Shared Sub ApplicaRelease20140409()
        'provo la select con il valore incriminato, se non lo trovo creo
        Try
            DB.ExecQry("SELECT predefinitoAccertamenti FROM utenti")
        Catch ex As Exception
            DB.ExecQry("ALTER TABLE utenti ADD COLUMN predefinitoAccertamenti INTEGER")
        End Try
    End Sub
    ''' <summary>
    ''' The probe checks fIDUtente, which is the last of the twelve columns added below, so its
    ''' presence marks the whole batch as applied.
    ''' </summary>
    Public Shared Sub ApplicaRelease20140408()
        'provo la select con il valore incriminato, se non lo trovo creo
        Try
            DB.ExecQry("SELECT fIDUtente FROM accertamenti")
        Catch ex As Exception
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Sezione VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Foglio VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Numero VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Denominatore VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Subalterno VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Categoria VARCHAR(255)")
            ' Rendita is DOUBLE and DataLettera is a date; apart from the INTEGER fIDUtente, the
            ' remaining columns are VARCHAR(255).
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Rendita DOUBLE")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN IndirizzoImmobile VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN CivicoImmobile VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN DataLettera date")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN Protocollo VARCHAR(255)")
            DB.ExecQry("ALTER TABLE accertamenti ADD COLUMN fIDUtente INTEGER")
        End Try
    End Sub

    ''' <summary>
    ''' ApplicaRelease20140328 already creates accertamenti_stati with predefinito, so this ALTER
    ''' runs only where the table exists without that column.
    ''' </summary>
    Public Shared Sub ApplicaRelease20140401()
        'provo la select con il valore incriminato, se non lo trovo creo
        Try
            DB.ExecQry("SELECT predefinito FROM accertamenti_stati")
        Catch ex As Exception
            Dim sql As String = " ALTER TABLE `accertamenti_stati` ADD COLUMN predefinito INTEGER"
            DB.ExecQry(sql)
        End Try
    End Sub
    ''' <summary>
    ''' The probe covers the whole table, so both ENT_Anagrafe tables are created together when
    ''' ENT_AnagrafeResidenti is missing; this step never creates ENT_AnagrafeRelazioniParentela on
    ''' its own.
    ''' </summary>
    Public Shared Sub ApplicaRelease20140331()
        'provo la select con il valore incriminato, se non lo trovo creo
        Try
            DB.ExecQry("SELECT * FROM ENT_AnagrafeResidenti")
        Catch ex As Exception
            Dim sql As String = "CREATE TABLE ENT_AnagrafeResidenti("
            ' The tab is only whitespace inside the DDL text. The last column has no trailing
            ' comma, so the closing parenthesis appended after it forms a valid statement.
            sql &= vbTab & "ANA_ANNO_ANAGRAFICA INTEGER NULL,"
            sql &= vbTab & "ANA_COD_FIS varchar(16) NULL,"
            sql &= vbTab & "ANA_NUM_FAM INTEGER NULL,"
            sql &= vbTab & "DATA_ISCR_FAMIGLIA date NULL,"
            sql &= vbTab & "DATA_USCITA_FAMIGLIA date NULL,"
            sql &= vbTab & "ANA_COGNOME varchar(47) NULL,"
            sql &= vbTab & "ANA_NOME varchar(36) NULL,"
            sql &= vbTab & "ANA_DATA_NAS date NULL,"
            sql &= vbTab & "ANA_SESSO varchar(1) NULL,"
            sql &= vbTab & "ANA_COD_POSIZIONE int NULL,"
            sql &= vbTab & "ANA_COD_RELAZ_PAR int NULL,"
            sql &= vbTab & "ANA_DES_STATO_CIV varchar(16) NULL,"
            sql &= vbTab & "ANA_DATA_MOR date NULL,"
            sql &= vbTab & "ANA_DES_COM_MOR varchar(40) NULL,"
            sql &= vbTab & "ANA_DATA_CANC date NULL,"
            sql &= vbTab & "ANA_COD_COM_CANC int NULL,"
            sql &= vbTab & "ANA_DES_COM_CANC varchar(40) NULL,"
            sql &= vbTab & "ANA_COD_CAUS_CANC int NULL,"
            sql &= vbTab & "ANA_DATA_ISCR date NULL,"
            sql &= vbTab & "ANA_COD_COM_ISCR int NULL,"
            sql &= vbTab & "ANA_DES_COM_ISCR varchar(40) NULL,"
            sql &= vbTab & "ANA_INDIRIZZO varchar(200) NULL,"
            sql &= vbTab & "ANA_NUM_COMP_FAM int NULL,"
            sql &= vbTab & "ANA_PATER varchar(73) NULL,"
            sql &= vbTab & "ANA_MATER varchar(73) NULL,"
            sql &= vbTab & "ANA_CONIUGE varchar(84) NULL,"
            sql &= vbTab & "ANA_COD_FIS_CONIUGE varchar(16) NULL,"
            sql &= vbTab & "ANA_PIANO varchar(16) NULL,"
            sql &= vbTab & "ANA_INTERNO varchar(16) NULL,"
            sql &= vbTab & "ANA_SUFFISSO varchar(16) NULL,"
            sql &= vbTab & "ANA_COD_VIA int NULL,"
            sql &= vbTab & "ANA_COD_FRAZ int NULL,"
            sql &= vbTab & "ANA_DES_FRAZ varchar(50) NULL,"
            sql &= vbTab & "ANA_COD_CIRC int NULL,"
            sql &= vbTab & "ANA_DES_CIRC varchar(50) NULL,"
            sql &= vbTab & "ANA_DATA_CB_ABIT date NULL,"
            sql &= vbTab & "ANA_NUM_CIVICO int NULL,"
            sql &= vbTab & "ANA_BARRATO varchar(15) NULL,"
            sql &= vbTab & "ANA_SCALA varchar(15) NULL,"
            sql &= vbTab & "ANA_SCALA_1 varchar(15) NULL,"
            sql &= vbTab & "ANA_CAP varchar(15) NULL"
            sql &= ") "
            DB.ExecQry(sql)
            sql = " CREATE TABLE ENT_AnagrafeRelazioniParentela("
            ' COD_RELAZ_PAR is NOT NULL, but no key is declared on the table.
            sql &= " COD_RELAZ_PAR integer NOT NULL,"
            sql &= " Descrizione varchar(50) NULL"
            sql &= ") "
            DB.ExecQry(sql)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the states table, adds fIDStato to accertamenti and seeds three states. accertamenti
    ''' must already exist, which ApplicaRelease20140318 provides.
    ''' </summary>
    Public Shared Sub ApplicaRelease20140328()
        'provo la select con il valore incriminato, se non lo trovo creo
        Try
            DB.ExecQry("SELECT * FROM accertamenti_stati")
        Catch ex As Exception
            Dim sql As String = "CREATE TABLE `accertamenti_stati`("
            sql &= " `IDStato` INTEGER  ,"
            sql &= " `DescrizioneStato` VARCHAR(255) ,"
            sql &= " `predefinito` INTEGER  "
            sql &= " )"
            DB.ExecQry(sql)
            sql = " ALTER TABLE `accertamenti` ADD COLUMN fIDStato INTEGER"
            DB.ExecQry(sql)
            ' Only state 1 gets predefinito=1, so exactly one seeded state is marked as the
            ' default; the other two get 0.
            sql = " INSERT INTO `accertamenti_stati`(IDStato,DescrizioneStato,predefinito) VALUES (1,'Aperto',1)"
            DB.ExecQry(sql)
            sql = " INSERT INTO `accertamenti_stati`(IDStato,DescrizioneStato,predefinito) VALUES (2,'Esportato',0)"
            DB.ExecQry(sql)
            sql = " INSERT INTO `accertamenti_stati`(IDStato,DescrizioneStato,predefinito) VALUES (3,'Annullato',0)"
            DB.ExecQry(sql)
        End Try
    End Sub
    ''' <summary>
    ''' Probes the accertamenti table itself. If it is missing, moduli is created and seeded, then
    ''' the two motivazioni tables are created, and accertamenti is created last. tbAccertamenti
    ''' only receives the probe result and is not read.
    ''' </summary>
    Public Shared Sub ApplicaRelease20140318()
        'provo la select con il valore incriminato, se non lo trovo creo
        Dim sql As String
        Dim tbAccertamenti As DataTable = Nothing
        Try
            sql = " SELECT * FROM accertamenti"
            DB.ExecQry(sql, tbAccertamenti, Nothing, Nothing)
        Catch ex As Exception
            ' moduli must be created first, because the inserts below write into it.
            sql = "CREATE TABLE `moduli`("
            sql &= " `IDModuli` INTEGER  ,"
            sql &= " `DescrizioneModulo` VARCHAR(255) "
            sql &= " )"
            DB.ExecQry(sql)

            'Apnto le varie applicazioni utilizzate
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (2,'GE.DA.T.') "
            DB.ExecQry(sql)

            ' Module IDs are written explicitly, and the seeded set skips 1 and 10.
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (3,'LEGGI DATI ICI') "
            DB.ExecQry(sql)
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (4,'LEGGI REDDITI') "
            DB.ExecQry(sql)
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (5,'LEGGI TARSU') "
            DB.ExecQry(sql)
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (6,'LEGGI DOCFA') "
            DB.ExecQry(sql)
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (7,'LEGGI RUOLO') "
            DB.ExecQry(sql)
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (8,'LEGGI CATASTO') "
            DB.ExecQry(sql)
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (9,'FACILITY TARES') "
            DB.ExecQry(sql)
            sql = " INSERT INTO moduli(IDModuli,DescrizioneModulo)  VALUES (11,'LEGGI DATI TARES') "
            DB.ExecQry(sql)

            sql = "CREATE TABLE `accertamenti_motivazioni`("
            sql &= " `IDMotivazione` INTEGER  ,"
            sql &= " `DescrizioneMotivazione` VARCHAR(255) ,"
            sql &= " `fIDModulo` INTEGER "
            sql &= " )"
            DB.ExecQry(sql)
            sql = "CREATE TABLE `accertamenti_motivazioni_modelli`("
            sql &= " `IDMotivazioneModello` INTEGER  ,"
            sql &= " `fIDMotivazione` INTEGER  ,"
            sql &= " `AnnoRiferimento` INTEGER  ,"
            sql &= " `Descrizione` LONGTEXT "
            sql &= " )"
            DB.ExecQry(sql)
            ' accertamenti is created without the columns that ApplicaRelease20140328 and
            ' ApplicaRelease20140408 add later.
            sql = "CREATE TABLE `accertamenti`("
            sql &= " `IDAccertamento` INTEGER  ,"
            sql &= " `fIDMotivazione` INTEGER  ,"
            sql &= " `CodiceFiscale` VARCHAR(16)  ,"
            sql &= " `Cognome` VARCHAR(255)  ,"
            sql &= " `Nome` VARCHAR(255)  ,"
            sql &= " `Denominazione` VARCHAR(255)  ,"
            sql &= " `Indirizzo` VARCHAR(255)  ,"
            sql &= " `CAP` VARCHAR(5)  ,"
            sql &= " `Comune` VARCHAR(255)  ,"
            sql &= " `Provincia` VARCHAR(2)  ,"
            sql &= " `NoteAggiuntive` LONGTEXT ,"
            sql &= " `AnnoRiferimento` INTEGER  "
            sql &= " )"
            DB.ExecQry(sql)
        End Try
    End Sub

    ''' <summary>
    ''' The steps shown in this class do their own probing, so this method only fixes the order in
    ''' which they run. ApplicaRelease20140318 comes last, after all the older steps.
    ''' </summary>
    Public Shared Sub ApplicaRelease20140319()
        ApplicaRelease201112()
        ApplicaRelease201119()
        ApplicaRelease201201()
        ApplicaRelease201206()
        ApplicaRelease201208()
        ApplicaRelease201210()
        ApplicaRelease201303()

        ApplicaRelease2013092()
        ApplicaRelease20130912()
        ' ApplicaRelease201312 writes to funzioni.GallarexPlus, a column that only
        ' ApplicaRelease20130912 adds.
        ApplicaRelease201312()

        ApplicaRelease20140318()
    End Sub

    ''' <summary>
    ''' Adds function 12 and grants it to every profile, but only when no funzioni row 12 exists;
    ''' the row count of the reused tb decides this.
    ''' </summary>
    Public Shared Sub ApplicaRelease201312()
        'provo la select con il valore incriminato, se non lo trovo creo
        Dim sql As String
        Dim tb As DataTable = Nothing
        sql = " SELECT * FROM funzioni WHERE idfunzione=12"
        DB.ExecQry(sql, tb, Nothing, Nothing)
        If tb.Rows.Count = 0 Then
            ' Function 12 stores NULL in the flag column, as function 10 does.
            sql = "INSERT INTO funzioni(idfunzione,descrizione,GallarexPlus) VALUES (12,'Sicurezza',NULL)"
            DB.ExecQry(sql)
            'autorizzo tutti
            sql = "SELECT * FROM profili"
            DB.ExecQry(sql, tb, Nothing, Nothing)
            ' Each profile row gets a profilifunzioni row that pairs its idprofilo, concatenated
            ' into the SQL as text, with function 12; for example, profile 3 yields VALUES (3,12).
            For Each dr As Object In tb.Rows
                sql = " INSERT INTO profilifunzioni(fidprofilo,fidfunzione) VALUES (" & dr("idprofilo").ToString & ",12) "
                DB.ExecQry(sql, tb, Nothing, Nothing)
            Next
        End If
    End Sub


    ''' <summary>
    ''' When AnnoRiferimento is missing from utenzeacquaimport, the same trigger also adds Cognome
    ''' and Nome to a different table, utenzeacqua.
    ''' </summary>
    Public Shared Sub ApplicaRelease2013092()
        'provo la select con il valore incriminato, se non lo trovo creo
        Dim sql As String
        Dim tb As DataTable = Nothing
        Try
            sql = " SELECT AnnoRiferimento FROM utenzeacquaimport"
            DB.ExecQry(sql, tb, Nothing, Nothing)
        Catch ex As Exception
            sql = "ALTER TABLE utenzeacquaimport ADD COLUMN  AnnoRiferimento INTEGER "
            DB.ExecQry(sql)
            sql = "ALTER TABLE utenzeacqua ADD COLUMN  Cognome VARCHAR(255) "
            DB.ExecQry(sql)
            sql = "ALTER TABLE utenzeacqua ADD COLUMN  Nome VARCHAR(255) "
            DB.ExecQry(sql)
        End Try
    End Sub


    ''' <summary>
    ''' Seeds functions 10 and 11, grants both to each profile, creates maschereavvio with two
    ''' entries and points every profile at entry 1. All of this depends only on funzioni row 11
    ''' being absent.
    ''' </summary>
    Public Shared Sub ApplicaRelease20130912()
        'provo la select con il valore incriminato, se non lo trovo creo
        Dim sql As String
        Dim tb As DataTable = Nothing
        sql = " SELECT * FROM funzioni WHERE idfunzione=11"
        DB.ExecQry(sql, tb, Nothing, Nothing)
        If tb.Rows.Count = 0 Then
            ' GallarexPlus has to exist before the inserts below, which write to it. The probe looks
            ' for row 11, not for the column, so the column is added only on the run that also
            ' seeds the rows.
            sql = "ALTER TABLE funzioni ADD COLUMN  [GallarexPlus] INTEGER "
            DB.ExecQry(sql)
            sql = "INSERT INTO funzioni(idfunzione,descrizione,GallarexPlus) VALUES (10,'Tutte le maschere',NULL)"
            DB.ExecQry(sql)
            sql = "INSERT INTO funzioni(idfunzione,descrizione,GallarexPlus) VALUES (11,'Maschera domande agevolazione',1)"
            DB.ExecQry(sql)
            'autorizzo tutti
            sql = "SELECT * FROM profili"
            DB.ExecQry(sql, tb, Nothing, Nothing)
            ' Each profile gets two rows, one for function 10 and one for function 11; profiles 1
            ' and 2 would yield four profilifunzioni rows.
            For Each dr As Object In tb.Rows
                sql = " INSERT INTO profilifunzioni(fidprofilo,fidfunzione) VALUES (" & dr("idprofilo").ToString & ",10) "
                DB.ExecQry(sql, tb, Nothing, Nothing)
                sql = " INSERT INTO profilifunzioni(fidprofilo,fidfunzione) VALUES (" & dr("idprofilo").ToString & ",11) "
                DB.ExecQry(sql, tb, Nothing, Nothing)
            Next
            ' maschereavvio has its own flag column: entry 2 is set to 1 and entry 1 to NULL,
            ' matching functions 11 and 10.
            sql = "CREATE TABLE `maschereavvio`("
            sql &= " `IDMascheraAvvio` INTEGER  ,"
            sql &= " `Descrizione` VARCHAR(255) ,"
            sql &= " `GallarexPlus` INTEGER "
            sql &= " )"
            DB.ExecQry(sql)
            sql = "INSERT INTO maschereavvio(IDMascheraAvvio,Descrizione,GallarexPlus) VALUES (1,'Ricerca incrociata',NULL)"
            DB.ExecQry(sql)
            sql = "INSERT INTO maschereavvio(IDMascheraAvvio,Descrizione,GallarexPlus) VALUES (2,'Domande agevolazione',1)"
            DB.ExecQry(sql)
            ' fIDMascheraAvvio is added and then set to 1 for every existing profile, so each
            ' profile starts on entry 1.
            sql = "ALTER TABLE profili ADD COLUMN  [fIDMascheraAvvio] INTEGER "
            DB.ExecQry(sql)
            sql = "UPDATE profili SET fIDMascheraAvvio=1 "
            DB.ExecQry(sql)
        End If
    End Sub

    ''' <summary>
    ''' This step has no probe. It empties locazionitipoimport and reinserts the six import types on
    ''' every call, so the table ends with exactly these rows whatever it held before.
    ''' </summary>
    Public Shared Sub ApplicaRelease201303()
        Dim sql As String
        sql = " DELETE FROM locazionitipoimport"
        DB.ExecQry(sql)
        sql = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (1,'Locazioni telematiche')"
        DB.ExecQry(sql)
        sql = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (2,'Variazioni alle locazioni telematiche')"
        DB.ExecQry(sql)
        sql = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (3,'Locazioni manuali')"
        DB.ExecQry(sql)
        ' The doubled quote escapes the apostrophe inside the SQL string literal.
        sql = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (4,'Atti di locazione manuali registrati nell''anno')"
        DB.ExecQry(sql)
        sql = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (5,'Locazioni telematiche con identificativo immobile v2012')"
        DB.ExecQry(sql)
        sql = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (6,'Locazioni telematiche con identificativo immobile v2011')"
        DB.ExecQry(sql)
    End Sub

End Class
