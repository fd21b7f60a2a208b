' Schema and reference-data upgrades: each Shared Sub brings the database to one release's layout,
' and all SQL goes through DB.ExecQry. Most subs run a probe query inside Try, and only if the
' probe throws does the Catch apply that release's changes, so a database already upgraded is left
' untouched. ApplicaRelease201201 has no probe and instead repairs existing rows. The only shared
' state is the database, so call order matters: ApplicaRelease201119 and ApplicaRelease201208
' alter partite_iva_dati, which ApplicaRelease201112 creates. ApplicaRelease201210 alters the
' locazionicontrattitelematicidati and locazionicontrattitelematicisoggetti tables, which it does
' not create itself.
Imports AccertaTu.Data
Imports System.Xml.XPath
Imports System.Security.AccessControl
Imports System.Data.OleDb
Imports Orm
Imports SharedUtils

Partial Public Class AggiornamentiVersione

#Region "Release 201210"

    ''' <summary>
    ''' Upgrades the telematic lease tables. Whether anything runs depends only on the
    ''' locazionicontrattitelematiciimmobili table: if it can be read, the whole sub is skipped. The
    ''' steps have no handlers of their own. An exception in any of them leaves the earlier steps
    ''' applied and propagates out of the Catch to the caller.
    ''' </summary>
    Public Shared Sub ApplicaRelease201210()

        Dim Tabella As New DataTable
        Dim Qry As String

        Try
            ' The selected rows are never used. The probe matters only for whether it throws,
            ' which happens when the table does not exist yet.
            Qry = " SELECT *  FROM locazionicontrattitelematiciimmobili "
            DB.ExecQry(Qry, Tabella)
        Catch ex As Exception

            ' A single ALTER adds three columns. CodiceNegozio is sized VARCHAR(5), the same as
            ' the CodiceNegozio column of the negozi lookup created further down.
            Qry = "ALTER TABLE locazionicontrattitelematicidati ADD COLUMN [CodiceNegozio] VARCHAR(5),COLUMN [Sottonumero] INTEGER,COLUMN [ProgressivoNegozio] INTEGER  "
            DB.ExecQry(Qry)

            ' The soggetti table receives only Sottonumero and ProgressivoNegozio, not
            ' CodiceNegozio.
            Qry = "ALTER TABLE locazionicontrattitelematicisoggetti ADD COLUMN  [Sottonumero] INTEGER,COLUMN [ProgressivoNegozio] INTEGER  "
            DB.ExecQry(Qry)

            ' This is the table the probe looks for, so once this statement succeeds, later runs
            ' skip the whole sub. The identifying columns Ufficio, Anno, Serie, Numero,
            ' Sottonumero and ProgressivoNegozio are repeated here. ProgressivoImmobile is added
            ' on top of them.
            Qry = "CREATE TABLE `locazionicontrattitelematiciimmobili`("
            Qry &= " `IDImmobile` INTEGER  ,"
            Qry &= " `fIDImport` INTEGER ,"
            Qry &= " `fIDDati` INTEGER ,"
            Qry &= " `Ufficio` VARCHAR(3) ,"
            Qry &= " `Anno` INTEGER, "
            Qry &= " `Serie` VARCHAR(3), "
            Qry &= " `Numero` INTEGER, "
            Qry &= " `Sottonumero` INTEGER, "
            Qry &= " `ProgressivoNegozio` INTEGER, "
            Qry &= " `ProgressivoImmobile` INTEGER, "
            Qry &= " `ImmobileViaAccatastamento` VARCHAR(1), "
            Qry &= " `TipoCatasto` VARCHAR(1), "
            Qry &= " `FlagInteroPorzione` VARCHAR(1), "
            Qry &= " `CodiceCatastale` VARCHAR(4), "
            Qry &= " `SezioneUrbana` VARCHAR(3), "
            Qry &= " `Foglio` VARCHAR(4), "
            Qry &= " `Particella` VARCHAR(9), "
            Qry &= " `Subalterno` VARCHAR(4), "
            Qry &= " `Indirizzo` VARCHAR(100) "
            Qry &= " )"
            DB.ExecQry(Qry)

            ' The lookup is emptied before it is refilled, so it ends up with exactly IDs 1 to 5
            ' and loses any rows it had before. The INSERTs do not collide with existing rows
            ' because of this step.
            Qry = " DELETE FROM locazionitipoimport"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (1,'Locazioni telematiche')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (2,'Variazioni alle locazioni telematiche')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (3,'Locazioni manuali')"
            DB.ExecQry(Qry)
            ' Inside an SQL literal, two single quotes stand for one apostrophe. The same escaping
            ' appears in the descriptions with 6 and 10 below.
            Qry = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (4,'Atti di locazione manuali registrati nell''anno')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionitipoimport(IDLocazioniTipoImport,DescrizioneTipoImport) VALUES (5,'Locazioni telematiche con identificativo immobile')"
            DB.ExecQry(Qry)

            ' Same full reload for the object-type lookup: after this block it holds codes 1 to 17
            ' and nothing else.
            Qry = " DELETE FROM locazionioggetti"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (1,'Fondi rustici')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (2,'Immobili urbani')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (3,'Altri immobili:terreni edificabili, costruzioni commerciali, ecc.')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (4,'Leasing di immobili abitativi')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (5,'Leasing di immobili strumentali')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (6,'Leasing di immobili strumentali con esercizio dell''opzione per l''assoggettamento all''IVA')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (7,'Leasing di altro tipo')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (8,'Locazione di fabbricati abitativi effettuata da costruttori')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (9,'Locazione di immobili strumentali')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (10,'Locazione di immobili strumentali con esercizio dell''opzione per l''assoggettamento all''IVA')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (11,'Locazione di immobili abitativi Art 6 L 13 maggio 1999, n.133')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (12,'Locazione di immobili strumentali Art 6 L 13 maggio 1999, n.133')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (13,'Locazione di altri immobili Art 6 L 13 maggio 1999, n.133')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (14,'Locazione di immobili abitativi Art 10 comma 2 DPR 633/1972')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (15,'Locazione di immobili strumentali Art 10 comma 2 DPR 633/1972')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (16,'Locazione di altri immobili Art 10 comma 2 DPR 633/1972')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionioggetti(CodiceOggetto,DescrizioneOggetto) VALUES (17,'Locazione di immobili strumentali qualora il locatore non abbia la soggettività IVA')"
            DB.ExecQry(Qry)

            ' The shop-type lookup table is created and then filled without any key or constraint.
            ' Running these INSERTs a second time would therefore add duplicate codes rather than
            ' fail.
            Qry = "CREATE TABLE `locazionicontrattitelematicinegozi`("
            Qry &= " `CodiceNegozio` VARCHAR(5)  ,"
            Qry &= " `DescrizioneNegozio` VARCHAR(100) "
            Qry &= " )"
            DB.ExecQry(Qry)

            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7102,'Locazione finanziaria di fabbricato')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7103,'Locazione finanziaria di costruzione')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7108,'Locazione finanziaria di veicoli a motore e rimorchi')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7109,'Locazione finanziaria di imbarcazione')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7110,'Locazione finanziaria di aeromobile')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7111,'Locazione finanziaria di macchinari')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7117,'Locazione finanziaria di beni mobili vari')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7201,'Locazione non finanziaria di terreno agricolo')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7202,'Locazione non finanziaria di fabbricato')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7203,'Locazione non finanziaria di costruzione commerciale')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7204,'Locazione non finanziaria di cava')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7208,'Locazione non finanziaria di autoveicolo')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7209,'Locazione non finanziaria di imbarcazione')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7210,'Locazione non finanziaria di aeromobile')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7211,'Locazione non finanziaria di macchinari')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7216,'Locazione di brevetto')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7217,'Locazione non finanziaria di mobili vari')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7218,'Locazione di azienda')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7219,'Locazione non finanziaria di terreno edificabile')"
            DB.ExecQry(Qry)
            Qry = " INSERT INTO locazionicontrattitelematicinegozi(CodiceNegozio,DescrizioneNegozio) VALUES (7220,'Locazione non finanziaria di terreno non agricolo e non edificabile')"
            DB.ExecQry(Qry)

        End Try

    End Sub

#End Region

#Region "Release 201208"

    ''' <summary>
    ''' Adds the IND_PEC column to partite_iva_dati. The SELECT TOP 1 throws when the column is
    ''' missing, and the ALTER then adds it. If the table itself does not exist, the ALTER in the
    ''' Catch throws too, so ApplicaRelease201112 must have run first.
    ''' </summary>
    Public Shared Sub ApplicaRelease201208()

        Dim Tabella As New DataTable

        Try
            DB.ExecQry("SELECT TOP 1 [IND_PEC] FROM partite_iva_dati ", Tabella)
        Catch ex As Exception
            DB.ExecQry("ALTER TABLE partite_iva_dati ADD COLUMN [IND_PEC] VARCHAR(255)  ")
        End Try

    End Sub

#End Region

#Region "Release 201206"

    ''' <summary>
    ''' Creates the bank transfer tables when bonificibancari cannot be read. bonificibancariimport
    ''' is created before bonificibancari. A failure on either CREATE propagates to the caller.
    ''' </summary>
    Public Shared Sub ApplicaRelease201206()

        Dim Tabella As New DataTable
        Dim Qry As String

        Try
            Qry = " SELECT *  FROM bonificibancari "
            DB.ExecQry(Qry, Tabella)
        Catch ex As Exception
            Qry = "CREATE TABLE `bonificibancariimport`("
            Qry &= " `IDImport` INTEGER  ,"
            Qry &= " `IdentificativoFornitura` VARCHAR(255) ,"
            Qry &= " `ProgressivoFornitura` INTEGER ,"
            Qry &= " `DataFornitura` DATE ,"
            Qry &= " `TotaleRecord` INTEGER "
            Qry &= " )"
            DB.ExecQry(Qry)

            ' Each transfer row points to its import row through fIDImport, which pairs with
            ' IDImport in the table above. ImportoBonifico is stored as DOUBLE rather than as a
            ' fixed-point type.
            Qry = "CREATE TABLE `bonificibancari`("
            Qry &= " `IDBonificoBancario` INTEGER  ,"
            Qry &= " `fIDImport` INTEGER ,"
            Qry &= " `AnnoRiferimento` INTEGER ,"
            Qry &= " `CodiceCatastaleBenificiario` VARCHAR(4) ,"
            Qry &= " `CodiceFiscaleBeneficiario` VARCHAR(16), "
            Qry &= " `EsitoValidazione` VARCHAR(1) ,"
            Qry &= " `ABIBanca` VARCHAR(5), "
            Qry &= " `CABBanca` VARCHAR(5) ,"
            Qry &= " `NumeroBonifico` VARCHAR(20), "
            Qry &= " `DataBonifico` DATE ,"
            Qry &= " `NumeroSoggettiOrdinanti` INTEGER, "
            Qry &= " `CodiceFiscaleOrdinante` VARCHAR(16) ,"
            Qry &= " `CodiceFiscaleAmministratore` VARCHAR(16) ,"
            Qry &= " `Valuta` VARCHAR(1), "
            Qry &= " `ImportoBonifico` DOUBLE ,"
            Qry &= " `NormativaRiferimento` VARCHAR(4) "
            Qry &= " )"
            DB.ExecQry(Qry)
        End Try

    End Sub

#End Region

#Region "Release 201201"

    ''' <summary>
    ''' Repairs town names in comuni by replacing the sequence Ã¹ with ù. There is no probe here:
    ''' the work is limited by the WHERE filter. Once the rows are corrected, the filter matches
    ''' nothing, so running the sub again changes no data.
    ''' </summary>
    Public Shared Sub ApplicaRelease201201()

        Dim Magicode As New DataTable

        ' The % wildcards match the sequence anywhere in the name. For example, a name containing
        ' it once, in the middle, is selected.
        DB.ExecQry("SELECT * FROM comuni WHERE comune LIKE '%Ã¹%'", Magicode)
        For Each rowMC As DataRow In Magicode.Rows
            ' Replace changes every occurrence in the name, not just the first. The UPDATE targets
            ' codice_catastale, so every comuni row with that code receives this row's corrected
            ' name.
            DB.ExecQry("UPDATE comuni SET comune=" & DB.fStr(rowMC.Item("comune").ToString.Replace("Ã¹", "ù")) & " WHERE codice_catastale=" & DB.fStr(rowMC.Item("codice_catastale").ToString))
        Next

    End Sub

#End Region

#Region "Release 201119"

    ''' <summary>
    ''' Same probe-and-add pattern for STATO-IMPRESA. The name is bracketed because it contains a
    ''' hyphen. ApplicaRelease201112 already creates this column as VARCHAR(50), so on a table it
    ''' created, the probe succeeds and nothing is added. The VARCHAR(255) here applies only to
    ''' older tables.
    ''' </summary>
    Public Shared Sub ApplicaRelease201119()

        Dim Tabella As New DataTable

        Try
            DB.ExecQry("SELECT TOP 1 [STATO-IMPRESA] FROM partite_iva_dati ", Tabella)
        Catch ex As Exception
            DB.ExecQry("ALTER TABLE partite_iva_dati ADD COLUMN [STATO-IMPRESA] VARCHAR(255)  ")
        End Try

    End Sub

#End Region

#Region "Release 201112"

    ''' <summary>
    ''' Creates the VAT-number import tables when partite_iva_import cannot be read. Only that table
    ''' is probed, so an existing partite_iva_dati without it would make the second CREATE throw.
    ''' </summary>
    Public Shared Sub ApplicaRelease201112()

        Dim Tabella As New DataTable
        Dim Qry As String

        Try
            Qry = " SELECT *  FROM partite_iva_import "
            DB.ExecQry(Qry, Tabella)
        Catch ex As Exception
            Qry = "CREATE TABLE `partite_iva_import`("
            Qry &= " `IDImport` INTEGER  ,"
            Qry &= " `NomeFile` VARCHAR(255) ,"
            Qry &= " `DataImport` DATE "
            Qry &= " )"
            DB.ExecQry(Qry)

            ' Many column names contain hyphens, and one contains an apostrophe, so every name is
            ' quoted with backticks. Later releases add columns to this table with ALTER, which
            ' relies on this statement having run.
            Qry = "CREATE TABLE `partite_iva_dati`("
            Qry &= " `IDDato` INTEGER  ,"
            Qry &= " `fIDImport` INTEGER ,"
            Qry &= " `PRG` INTEGER ,"
            Qry &= " `PRV` VARCHAR(2) ,"
            Qry &= " `N-REG-IMP` VARCHAR(255), "
            Qry &= " `N-REA` VARCHAR(255) ,"
            Qry &= " `UL-SEDE` VARCHAR(255), "
            Qry &= " `N-ALBO-AA` VARCHAR(255) ,"
            Qry &= " `SEZ-REG-IMP` VARCHAR(255), "
            Qry &= " `NG` VARCHAR(255) ,"
            Qry &= " `DT-ISCR-RI` DATE, "
            Qry &= " `DT-ISCR-RD` DATE ,"
            Qry &= " `DT-ISCR-AA` DATE, "
            Qry &= " `DT-APER-UL` DATE ,"
            Qry &= " `DT-CESSAZ` DATE, "
            Qry &= " `DT-INI-AT` DATE ,"
            Qry &= " `DT-CES-AT` DATE, "
            Qry &= " `DT-FALLIM` DATE, "
            Qry &= " `DT-LIQUID` DATE,"
            Qry &= " `DENOMINAZIONE` VARCHAR(255), "
            Qry &= " `INDIRIZZO` VARCHAR(255) ,"
            Qry &= " `STRAD` VARCHAR(255), "
            Qry &= " `CAP` VARCHAR(5) ,"
            Qry &= " `COMUNE` VARCHAR(255), "
            Qry &= " `FRAZIONE` VARCHAR(255) ,"
            Qry &= " `ALTRE-INDICAZIONI` VARCHAR(255), "
            Qry &= " `AA-ADD` INTEGER ,"
            Qry &= " `IND` INTEGER, "
            Qry &= " `DIP` VARCHAR(255) ,"
            Qry &= " `C-FISCALE` VARCHAR(16), "
            Qry &= " `PARTITA-IVA` VARCHAR(11), "
            Qry &= " `TELEFONO` VARCHAR(255), "
            Qry &= " `CAPITALE` INTEGER, "
            ' The apostrophe belongs to the column name ATTIVITA' and sits safely inside the
            ' backticks. MEMO holds activity text longer than the 255-character VARCHAR limit used
            ' elsewhere.
            Qry &= " `ATTIVITA'` MEMO, "
            Qry &= " `CODICI-ATTIVITA` VARCHAR(255), "
            Qry &= " `VALUTA-CAPITALE` VARCHAR(255), "
            Qry &= " `INFORMAZIONE-AGGIORNATA` VARCHAR(1), "
            Qry &= " `STATO-IMPRESA` VARCHAR(50) "
            Qry &= " )"
            DB.ExecQry(Qry)
        End Try

    End Sub

#End Region

End Class
