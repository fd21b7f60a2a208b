' Applies the database schema changes for a run of releases, one Shared Sub per release, all
' through the shared DB helper. Most steps first run a probe SELECT on a column or table the
' release adds. If the probe throws, the Catch block applies the change, so a step that already
' ran is skipped on later calls. A few steps have no probe and run every time they are called. One
' step instead rebuilds a table inside its own transaction, copying the rows through a temporary
' table. The statements use two SQL styles: bracketed T-SQL with ADD, and an unbracketed form with
' long/date types and ADD COLUMN.
Imports System.Data.Common
Imports GALLAREX.Dichiarazioni
Imports GALLAREX.Model.Base
Imports GALLAREX.Model.RDA
Imports GALLAREX.Model.AccertamentoImu
Imports GALLAREX.Dichiarazioni.localize
Imports GALLAREX.Model.Abitanti
Imports AccertaTu.Data.ModelHelper
Imports CrystalDecisions.ReportSource
Imports GALLAREX.Bonifica
Imports System.Linq.Expressions
Imports GALLAREX.Model.ICI.Accertamenti
Imports GALLAREX.Model.Sanzioni
Imports GALLAREX.Model.ICI
Imports GALLAREX.FONDRIUscite.Exports
Imports SmartETL
Imports GALLAREX.Model

Partial Public Class AggiornamentiVersione

#Region "Modifiche alle tabelle per gli aggiornamenti"


    ''' <summary>
    ''' Rebuilds ENT_AnagrafeResidenti so that a new first column, IDAnagrafeResidenti, holds a
    ''' running number starting at 1. It copies the rows to a temporary table, drops and recreates
    ''' the table, then re-inserts every row with its number.
    ''' </summary>
    Private Shared Sub ApplicaRelease20151023()
        Try
            ' Any exception from this probe starts the rebuild, not only a missing column. If the
            ' table itself is missing, the SELECT INTO below fails, so the transaction is rolled
            ' back and the error is rethrown.
            DB.ExecQry("SELECT IDAnagrafeResidenti FROM ENT_AnagrafeResidenti")
        Catch ex As Exception

            ' A dedicated connection and transaction are passed to every statement up to Commit.
            ' This way the copy, drop, create and re-insert all commit together or are all rolled
            ' back.
            Dim dbconn As DbConnection = DB.GetNewConnection
            Dim dbTrans As DbTransaction = dbconn.BeginTransaction()
            Dim rdr As DbDataReader = Nothing
            Try
            ' SELECT INTO creates the temporary table with the old table's columns. It fails if
            ' ENT_AnagrafeResidentiTemp already exists.
            DB.ExecQry("SELECT * INTO ENT_AnagrafeResidentiTemp FROM ENT_AnagrafeResidenti", dbconn, dbTrans)
            DB.ExecQry("DROP TABLE ENT_AnagrafeResidenti", dbconn, dbTrans)
            ' Every column of the old table must appear here under the same name. The inserts
            ' below take their column list from the temporary table through rdr.GetName.
            DB.ExecQry("CREATE TABLE  ENT_AnagrafeResidenti(
                                                IDAnagrafeResidenti long NULL,     
	                                            ANA_ANNO_ANAGRAFICA long NULL,
	                                            ANA_COD_FIS varchar(16) NULL,
	                                            ANA_NUM_FAM long NULL,
	                                            DATA_ISCR_FAMIGLIA date NULL,
	                                            DATA_USCITA_FAMIGLIA date NULL,
	                                            ANA_COGNOME varchar(47) NULL,
	                                            ANA_NOME varchar(36) NULL,
	                                            ANA_DATA_NAS date NULL,
	                                            ANA_SESSO varchar(1) NULL,
	                                            ANA_COD_POSIZIONE int NULL,
	                                            ANA_COD_RELAZ_PAR int NULL,
	                                            ANA_DES_STATO_CIV varchar(16) NULL,
	                                            ANA_DATA_MOR date NULL,
	                                            ANA_DES_COM_MOR varchar(40) NULL,
	                                            ANA_DATA_CANC date NULL,
	                                            ANA_COD_COM_CANC int NULL,
	                                            ANA_DES_COM_CANC varchar(40) NULL,
	                                            ANA_COD_CAUS_CANC int NULL,
	                                            ANA_DATA_ISCR date NULL,
	                                            ANA_COD_COM_ISCR int NULL,
	                                            ANA_DES_COM_ISCR varchar(40) NULL,
	                                            ANA_INDIRIZZO varchar(200) NULL,
	                                            ANA_NUM_COMP_FAM int NULL,
	                                            ANA_PATER varchar(73) NULL,
	                                            ANA_MATER varchar(73) NULL,
	                                            ANA_CONIUGE varchar(84) NULL,
	                                            ANA_COD_FIS_CONIUGE varchar(16) NULL,
	                                            ANA_PIANO varchar(50) NULL,
	                                            ANA_INTERNO varchar(50) NULL,
	                                            ANA_SUFFISSO varchar(50) NULL,
	                                            ANA_COD_VIA int NULL,
	                                            ANA_COD_FRAZ int NULL,
	                                            ANA_DES_FRAZ varchar(50) NULL,
	                                            ANA_COD_CIRC int NULL,
	                                            ANA_DES_CIRC varchar(50) NULL,
	                                            ANA_DATA_CB_ABIT date NULL,
	                                            ANA_NUM_CIVICO int NULL,
	                                            ANA_BARRATO varchar(200) NULL,
	                                            ANA_SCALA varchar(200) NULL,
	                                            ANA_SCALA_1 varchar(200) NULL,
	                                            ANA_CAP varchar(5) NULL
                                            ) ", dbconn, dbTrans)

            ' Numbers rows in the order the reader returns them, and there is no ORDER BY. For
            ' example, the third row read gets IDAnagrafeResidenti = 3.
            Dim index As Long = 1
            rdr = DB.ExecDataReader("SELECT * FROM ENT_AnagrafeResidentiTemp", dbconn, dbTrans)
            ' The instance is built on the same connection and transaction, and it is used only
            ' for SqlDatabaseFormat, which turns each read value into SQL literal text.
            Dim obj As New Model.Base.AnagrafeResidenti.AnagrafeResidenti(DB, dbconn, dbTrans)
            While rdr.Read
                Dim sql As String = "INSERT INTO ENT_AnagrafeResidenti("
                Dim sqlv As String = " ) VALUES( "
                sql &= "IDAnagrafeResidenti,"
                sqlv &= index & ","
                For i As Integer = 0 To rdr.FieldCount - 1
                    sql &= rdr.GetName(i) & ","
                    ' The value's runtime type drives the formatting. For a NULL field, rdr(i) is
                    ' DBNull, so the type passed is DBNull.
                    sqlv &= obj.SqlDatabaseFormat(rdr(i), rdr(i).GetType()) & ","
                Next
                ' Drops the trailing comma from both parts. For example, "INSERT INTO
                ' ENT_AnagrafeResidenti(IDAnagrafeResidenti,ANA_COD_FIS," plus " ) VALUES( 1,'X',"
                ' becomes "...(IDAnagrafeResidenti,ANA_COD_FIS ) VALUES( 1,'X')".
                DB.ExecQry(sql.Substring(0, sql.Length - 1) & sqlv.Substring(0, sqlv.Length - 1) & ")", dbconn, dbTrans)
                index += 1
            End While
            ' The reader is closed before Commit, so nothing on the connection is still open when
            ' the transaction ends.
            rdr.Close()
            dbTrans.Commit()
            Catch
                If rdr IsNot Nothing AndAlso Not rdr.IsClosed Then rdr.Close()
                dbTrans.Rollback()
                Throw
            Finally
                ' Runs on success and on failure, so the dedicated connection is always closed and
                ' disposed.
                dbconn.Close()
                dbconn.Dispose()
            End Try

            ' Runs on the default connection only after a successful commit. If this drop fails,
            ' the temporary copy stays behind, but the probe will then succeed and the rebuild
            ' will not run again.
            DB.ExecQry("DROP TABLE ENT_AnagrafeResidentiTemp")

        End Try
    End Sub

    ''' <summary>
    ''' Creates ENT_Anagrafe with unbracketed types and no primary key, but only when the probe
    ''' SELECT fails.
    ''' </summary>
    Private Shared Sub ApplicaRelease20151022_2()
        Try
            ' Any exception leads to the CREATE TABLE. If the table already exists and the probe
            ' failed for some other reason, the CREATE TABLE throws in turn.
            DB.ExecQry("SELECT * FROM ENT_Anagrafe")
        Catch ex As Exception
            DB.ExecQry("  CREATE TABLE ENT_Anagrafe(
	                                        IDAnagrafe long NOT NULL,
	                                        ANA_ANNO_ANAGRAFICA int NULL,
	                                        ANA_COD_FIS varchar(16) NULL,
	                                        ANA_NUM_FAM long NULL,
	                                        DATA_ISCR_FAMIGLIA date NULL,
	                                        DATA_USCITA_FAMIGLIA date NULL,
	                                        ANA_COGNOME varchar(50) NULL,
	                                        ANA_NOME varchar(40) NULL,
	                                        ANA_DATA_NAS date NULL,
	                                        ANA_SESSO varchar(1) NULL,
	                                        ANA_COD_POSIZIONE int NULL,
	                                        ANA_COD_RELAZ_PAR int NULL,
	                                        ANA_DES_STATO_CIV varchar(16) NULL,
	                                        ANA_DATA_MOR date NULL,
	                                        ANA_DES_COM_MOR varchar(40) NULL,
	                                        ANA_DATA_CANC date NULL,
	                                        ANA_COD_COM_CANC int NULL,
	                                        ANA_DES_COM_CANC varchar(40) NULL,
	                                        ANA_COD_CAUS_CANC int NULL,
	                                        ANA_DATA_ISCR date NULL,
	                                        ANA_COD_COM_ISCR int NULL,
	                                        ANA_DES_COM_ISCR varchar(40) NULL,
	                                        ANA_INDIRIZZO varchar(200) NULL,
	                                        ANA_NUM_COMP_FAM long NULL,
	                                        ANA_PATER varchar(80) NULL,
	                                        ANA_MATER varchar(80) NULL,
	                                        ANA_CONIUGE varchar(90) NULL,
	                                        ANA_COD_FIS_CONIUGE varchar(16) NULL,
	                                        ANA_PIANO varchar(9) NULL,
	                                        ANA_INTERNO varchar(9) NULL,
	                                        ANA_SUFFISSO varchar(16) NULL,
	                                        ANA_COD_VIA long NULL,
	                                        ANA_COD_FRAZ int NULL,
	                                        ANA_DES_FRAZ varchar(50) NULL,
	                                        ANA_COD_CIRC int NULL,
	                                        ANA_DES_CIRC varchar(50) NULL,
	                                        ANA_DATA_CB_ABIT date NULL,
	                                        ANA_NUM_CIVICO long NULL,
	                                        ANA_BARRATO varchar(5) NULL,
	                                        ANA_SCALA varchar(7) NULL,
	                                        ANA_SCALA_1 varchar(2) NULL,
	                                        ANA_CAP varchar(5) NULL,
	                                        ANA_NUM_IND long NULL )")
        End Try

    End Sub

    ''' <summary>
    ''' Runs with no probe. Every call drops ENT_Anagrafe, along with all its rows, and creates it
    ''' again empty. OBJECT_ID with type 'U' limits the existence check to user tables, so the DROP
    ''' is skipped when the table is absent.
    ''' </summary>
    Private Shared Sub ApplicaRelease20151022()
        DB.ExecQry("IF OBJECT_ID('ENT_Anagrafe', 'U') IS NOT NULL
                                  DROP TABLE ENT_Anagrafe; ")
        ' Has the same columns as the unbracketed version in ApplicaRelease20151022_2, but uses
        ' bigint types and a clustered primary key. IDAnagrafe must therefore be unique and
        ' non-null in every inserted row.
        DB.ExecQry("  CREATE TABLE [ENT_Anagrafe](
	                                        [IDAnagrafe] [bigint] NOT NULL,
	                                        [ANA_ANNO_ANAGRAFICA] [int] NULL,
	                                        [ANA_COD_FIS] [varchar](16) NULL,
	                                        [ANA_NUM_FAM] [bigint] NULL,
	                                        [DATA_ISCR_FAMIGLIA] [date] NULL,
	                                        [DATA_USCITA_FAMIGLIA] [date] NULL,
	                                        [ANA_COGNOME] [varchar](50) NULL,
	                                        [ANA_NOME] [varchar](40) NULL,
	                                        [ANA_DATA_NAS] [date] NULL,
	                                        [ANA_SESSO] [varchar](1) NULL,
	                                        [ANA_COD_POSIZIONE] [int] NULL,
	                                        [ANA_COD_RELAZ_PAR] [int] NULL,
	                                        [ANA_DES_STATO_CIV] [varchar](16) NULL,
	                                        [ANA_DATA_MOR] [date] NULL,
	                                        [ANA_DES_COM_MOR] [varchar](40) NULL,
	                                        [ANA_DATA_CANC] [date] NULL,
	                                        [ANA_COD_COM_CANC] [int] NULL,
	                                        [ANA_DES_COM_CANC] [varchar](40) NULL,
	                                        [ANA_COD_CAUS_CANC] [int] NULL,
	                                        [ANA_DATA_ISCR] [date] NULL,
	                                        [ANA_COD_COM_ISCR] [int] NULL,
	                                        [ANA_DES_COM_ISCR] [varchar](40) NULL,
	                                        [ANA_INDIRIZZO] [varchar](200) NULL,
	                                        [ANA_NUM_COMP_FAM] [bigint] NULL,
	                                        [ANA_PATER] [varchar](80) NULL,
	                                        [ANA_MATER] [varchar](80) NULL,
	                                        [ANA_CONIUGE] [varchar](90) NULL,
	                                        [ANA_COD_FIS_CONIUGE] [varchar](16) NULL,
	                                        [ANA_PIANO] [varchar](9) NULL,
	                                        [ANA_INTERNO] [varchar](9) NULL,
	                                        [ANA_SUFFISSO] [varchar](16) NULL,
	                                        [ANA_COD_VIA] [bigint] NULL,
	                                        [ANA_COD_FRAZ] [int] NULL,
	                                        [ANA_DES_FRAZ] [varchar](50) NULL,
	                                        [ANA_COD_CIRC] [int] NULL,
	                                        [ANA_DES_CIRC] [varchar](50) NULL,
	                                        [ANA_DATA_CB_ABIT] [date] NULL,
	                                        [ANA_NUM_CIVICO] [bigint] NULL,
	                                        [ANA_BARRATO] [varchar](5) NULL,
	                                        [ANA_SCALA] [varchar](7) NULL,
	                                        [ANA_SCALA_1] [varchar](2) NULL,
	                                        [ANA_CAP] [varchar](5) NULL,
	                                        [ANA_NUM_IND] [bigint] NULL,
                                             CONSTRAINT [PK_ENT_Anagrafe] PRIMARY KEY CLUSTERED 
                                             (
	                                            [IDAnagrafe] ASC
                                             ))")
    End Sub

    ''' <summary>
    ''' Has no probe and runs on every call. It sets PartitaIVA to varchar(16), and repeating this
    ''' on an already-altered column sets the same type again.
    ''' </summary>
    Private Shared Sub ApplicaRelease20151015()
        DB.ExecQry("ALTER TABLE ENT_TARSUAnagraficheContribuenti ALTER COLUMN PartitaIVA varchar(16) ")
    End Sub

    ''' <summary>
    ''' Works on the GDT_-prefixed gas tables. Only AmmontareFatturato is probed, so it stands as
    ''' the marker for all four added columns and for the type renumbering below.
    ''' </summary>
    Private Shared Sub ApplicaRelease20150904_2()
        Try
            DB.ExecQry("SELECT AmmontareFatturato FROM GDT_utenzegas")
        Catch ex As Exception

            ' If one of these ALTERs fails after AmmontareFatturato was added, the probe will
            ' succeed on the next call, and the remaining statements in this block will not run
            ' again.
            DB.ExecQry("ALTER TABLE GDT_utenzegas ADD AmmontareFatturato int")
            DB.ExecQry("ALTER TABLE GDT_utenzegas ADD ConsumoFatturato int")
            DB.ExecQry("ALTER TABLE GDT_utenzegas ADD EsitoControlloFormale int")
            DB.ExecQry("ALTER TABLE GDT_utenzegas ADD EsitoControlloFormaleQualita int")

            ' Replaces the whole lookup with the four codes 1 to 4. Any other rows in the table
            ' are removed.
            DB.ExecQry("DELETE FROM GDT_utenzegastipi ")
            DB.ExecQry("INSERT INTO GDT_utenzegastipi (IDTipo,Descrizione) VALUES ('1','Utenza domestica con residenza anagrafica presso il luogo di fornitura')")
            DB.ExecQry("INSERT INTO GDT_utenzegastipi (IDTipo,Descrizione) VALUES ('2','Utenza domestica con residenza anagrafica diversa dal luogo di fornitura')")
            DB.ExecQry("INSERT INTO GDT_utenzegastipi (IDTipo,Descrizione) VALUES ('3','Utenza non domestica')")
            DB.ExecQry("INSERT INTO GDT_utenzegastipi (IDTipo,Descrizione) VALUES ('4','Grande Utenza')")

            ' Shifts every stored type code up by one. The highest code is moved first so that no
            ' row is shifted twice. For example, a row with '1' becomes '2' in the next statement
            ' only. Running the statements in the reverse order would carry a '0' row through '1'
            ' and '2' to '3'.
            DB.ExecQry("UPDATE GDT_utenzegas SET TipoUtenza='3' WHERE TipoUtenza='2'")
            DB.ExecQry("UPDATE GDT_utenzegas SET TipoUtenza='2' WHERE TipoUtenza='1'")
            DB.ExecQry("UPDATE GDT_utenzegas SET TipoUtenza='1' WHERE TipoUtenza='0'")

        End Try
    End Sub
    ''' <summary>
    ''' Does the same as ApplicaRelease20150904_2, but on the unprefixed utenzegas and utenzegastipi
    ''' tables.
    ''' </summary>
    Private Shared Sub ApplicaRelease20150904()
        Try
            DB.ExecQry("SELECT AmmontareFatturato FROM utenzegas")
        Catch ex As Exception

            DB.ExecQry("ALTER TABLE utenzegas ADD AmmontareFatturato int")
            DB.ExecQry("ALTER TABLE utenzegas ADD ConsumoFatturato int")
            DB.ExecQry("ALTER TABLE utenzegas ADD EsitoControlloFormale int")
            DB.ExecQry("ALTER TABLE utenzegas ADD EsitoControlloFormaleQualita int")

            ' Empties the lookup before inserting codes 1 to 4, so a table that already held those
            ' codes does not get duplicates.
            DB.ExecQry("DELETE FROM utenzegastipi ")
            DB.ExecQry("INSERT INTO utenzegastipi (IDTipo,Descrizione) VALUES ('1','Utenza domestica con residenza anagrafica presso il luogo di fornitura')")
            DB.ExecQry("INSERT INTO utenzegastipi (IDTipo,Descrizione) VALUES ('2','Utenza domestica con residenza anagrafica diversa dal luogo di fornitura')")
            DB.ExecQry("INSERT INTO utenzegastipi (IDTipo,Descrizione) VALUES ('3','Utenza non domestica')")
            DB.ExecQry("INSERT INTO utenzegastipi (IDTipo,Descrizione) VALUES ('4','Grande Utenza')")

            ' Uses the same top-down order as the GDT_ version: '2' to '3' first, then '1' to '2',
            ' then '0' to '1'. This keeps each row moving up exactly one code.
            DB.ExecQry("UPDATE utenzegas SET TipoUtenza='3' WHERE TipoUtenza='2'")
            DB.ExecQry("UPDATE utenzegas SET TipoUtenza='2' WHERE TipoUtenza='1'")
            DB.ExecQry("UPDATE utenzegas SET TipoUtenza='1' WHERE TipoUtenza='0'")

        End Try
    End Sub

    ''' <summary>
    ''' Adds new columns to several RDA frontespizio tables. Only DataFusioneScissione on
    ''' RDA_RB_FrontespizioUnicoSP is probed, so that single column decides whether the whole block
    ''' runs.
    ''' </summary>
    Private Shared Sub ApplicaRelease20150724()
        Try
            DB.ExecQry("SELECT DataFusioneScissione FROM RDA_RB_FrontespizioUnicoSP")
        Catch ex As Exception

            ' Adds the same column to each of the four frontespizio tables RB, RC, RD and RI. The
            ' next two groups follow the same pattern.
            DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD DataFusioneScissione datetime")
            DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD DataFusioneScissione datetime")
            DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD DataFusioneScissione datetime")
            DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD DataFusioneScissione datetime")

            DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD SituazioniParticolari varchar(1)")
            DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD SituazioniParticolari varchar(1)")
            DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD SituazioniParticolari varchar(1)")
            DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD SituazioniParticolari varchar(1)")


            DB.ExecQry("ALTER TABLE RDA_RB_FrontespizioUnicoSP ADD ComunTelAnomalStudSett varchar(1)")
            DB.ExecQry("ALTER TABLE RDA_RC_FrontespizioUnicoSC ADD ComunTelAnomalStudSett varchar(1)")
            DB.ExecQry("ALTER TABLE RDA_RD_Frontespizio760Bis ADD ComunTelAnomalStudSett varchar(1)")
            DB.ExecQry("ALTER TABLE RDA_RI_FrontespizioCNM ADD ComunTelAnomalStudSett varchar(1)")


            ' This column is added only to the 730 frontespizio.
            DB.ExecQry("ALTER TABLE RDA_RE_Frontespizio730 ADD NoSostituto varchar(1)")


            ' The columns from here to the end of the block are added only to the IRAP
            ' frontespizio.
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD FlagCasellaIntegrativaArt2Co8 varchar(1)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD ImmobiliSequestratiEsenti varchar(1)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD DenominazioneRagioneSociale varchar(60)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD FrazioneViaNumeroCivico varchar(35)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD CodiceComune varchar(4)")


            ' The varchar lengths are set here. Values longer than these limits cannot be stored
            ' in the new columns.
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD TermineLegaleStatuario varchar(8)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD StatoFederatoProvinciaContea varchar(24)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD LocalitaResidenza varchar(24)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD IndirizzoEstero varchar(24)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD TelfonoCellularePrefissoNumero varchar(13)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD SituazioniParticolariCodice varchar(2)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD CasellaAttestazione varchar(13)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD CodiceAttivitaDichiaranteArchivioAnagrafico varchar(6)")
            DB.ExecQry("ALTER TABLE RDA_RH_FrontespizioIRAP ADD PartitaIVA varchar(11)")

        End Try
    End Sub


    ''' <summary>
    ''' Adds the bonificaManuale flag to GDT_utenzeacquabonifica. That table is created in
    ''' ApplicaRelease20150625, so it must already exist.
    ''' </summary>
    Private Shared Sub ApplicaRelease20150707()
        Try
            DB.ExecQry("SELECT bonificaManuale FROM GDT_utenzeacquabonifica")
        Catch ex As Exception

            ''''''''''''''''
            '   ACQUA
            ''''''''''''''''
            DB.ExecQry("ALTER TABLE GDT_utenzeacquabonifica ADD bonificaManuale VARCHAR(1)")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the same eleven columns as ApplicaRelease20150630, but on the GDT_-prefixed table and
    ''' with ADD rather than ADD COLUMN. PartitaIVA is probed as the marker for all of them.
    ''' </summary>
    Private Shared Sub ApplicaRelease201506302()
        Try
            DB.ExecQry("SELECT PartitaIVA FROM GDT_utenzeacqua")
        Catch ex As Exception

            ''''''''''''''''
            'AGGIUNTA UTENTE/MITTENTE (ACQUA)
            ''''''''''''''''
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD PartitaIVA VARCHAR(11)")
            ' If any of these ALTERs fails after PartitaIVA was added, later calls skip the whole
            ' block because the probe then succeeds.
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD RagioneSociale VARCHAR(255)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD StradaResidenza VARCHAR(50)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD UbicazioneResidenza VARCHAR(255)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD CivicoResidenza VARCHAR(20)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD EsponenteResidenza VARCHAR(20)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD ProvinciaResidenza VARCHAR(100)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD IndirizzoSpedizione VARCHAR(255)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD AnnotazioniContratto VARCHAR(255)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD TipologiaUso VARCHAR(50)")
            DB.ExecQry("ALTER TABLE GDT_utenzeacqua ADD StatoContratto VARCHAR(50)")

        End Try
    End Sub

    ''' <summary>
    ''' Adds the same columns to the unprefixed utenzeacqua table, using the ADD COLUMN syntax.
    ''' </summary>
    Private Shared Sub ApplicaRelease20150630()
        Try
            DB.ExecQry("SELECT PartitaIVA FROM utenzeacqua")
        Catch ex As Exception
            ''''''''''''''''
            'AGGIUNTA UTENTE/MITTENTE (ACQUA)
            ''''''''''''''''
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN PartitaIVA VARCHAR(11)")
            ' The column types and lengths here match those in the GDT_ version above.
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN RagioneSociale VARCHAR(255)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN StradaResidenza VARCHAR(50)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN UbicazioneResidenza VARCHAR(255)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN CivicoResidenza VARCHAR(20)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN EsponenteResidenza VARCHAR(20)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN ProvinciaResidenza VARCHAR(100)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN IndirizzoSpedizione VARCHAR(255)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN AnnotazioniContratto VARCHAR(255)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN TipologiaUso VARCHAR(50)")
            DB.ExecQry("ALTER TABLE utenzeacqua ADD COLUMN StatoContratto VARCHAR(50)")
        End Try
    End Sub

    ''' <summary>
    ''' The ALTER COLUMN runs on every call, before the probe. It widens codfiscBonificato from the
    ''' varchar(15) set by ApplicaRelease20150625 to varchar(20), and it throws if the table does
    ''' not exist.
    ''' </summary>
    Private Shared Sub ApplicaRelease20150629()

        ''''''''''''''''
        ''   ACQUA
        ''''''''''''''''
        DB.ExecQry("ALTER TABLE GDT_utenzeacquabonifica ALTER COLUMN codfiscBonificato varchar(20)")

        ' Adds dataBonifica only when selecting it fails.
        Try
            ' A failure here for any other reason also leads to the ADD, which then throws if the
            ' column is already present.
            DB.ExecQry("SELECT dataBonifica FROM GDT_utenzeacquabonifica")
        Catch ex As Exception
            DB.ExecQry("ALTER TABLE GDT_utenzeacquabonifica ADD dataBonifica datetime")
        End Try


    End Sub

    ''' <summary>
    ''' Creates GDT_utenzeacquabonifica with one row per FIDUtenzaAcqua, enforced by a clustered
    ''' primary key. It runs only when the probe SELECT fails.
    ''' </summary>
    Private Shared Sub ApplicaRelease20150625()
        Dim dt As DataTable = Nothing
        Try
            ' Passes the DataTable together with two Nothing arguments to the ExecQry overload,
            ' and only uses the call to detect whether the column exists.
            DB.ExecQry("SELECT FIDUtenzaAcqua FROM GDT_utenzeacquabonifica", dt, Nothing, Nothing)
        Catch ex As Exception
            ' The statement is built piece by piece, so each column piece must end with a comma.
            ' The CONSTRAINT clause that follows the last column closes the list.
            Dim sql As String = ""
            sql &= "CREATE TABLE [GDT_utenzeacquabonifica]("
            sql &= "	[FIDUtenzaAcqua] [bigint] NOT NULL,"
            sql &= "	[codfiscBonificato] [varchar](15) NULL,"
            sql &= "	[codfiscpivaErrato] [varchar](1) NULL,"
            sql &= "	[codfiscNonPresenteAnagrafe] [varchar](1) NULL,"
            sql &= "	[bonificaRimandata] [varchar](1) NULL,"
            sql &= " CONSTRAINT [PK_GDT_utenzeelettrichebonifica] PRIMARY KEY CLUSTERED "
            sql &= "("
            sql &= "	[FIDUtenzaAcqua] ASC"
            ' The index options and ON [PRIMARY] are T-SQL syntax, so this statement targets SQL
            ' Server.
            sql &= ")WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
            sql &= ") ON [PRIMARY]"
            DB.ExecQry(sql)
        End Try
    End Sub

    ''' <summary>
    ''' This is Public, unlike the Private steps above, so it can also be called from outside this
    ''' class. Probing NumeroImmobiliIncrociati on RLO_Intestatario decides whether all four
    ''' additions run.
    ''' </summary>
    Public Shared Sub ApplicaRelease20150623()

        Dim dt As DataTable = Nothing
        Try
            DB.ExecQry("SELECT NumeroImmobiliIncrociati FROM RLO_Intestatario", dt, Nothing, Nothing)
        Catch ex As Exception

            ' Adds the same count column to both RLO_Intestatario and RLO_PosteDati.
            DB.ExecQry("ALTER TABLE RLO_Intestatario ADD  NumeroImmobiliIncrociati int")
            DB.ExecQry("ALTER TABLE RLO_PosteDati ADD  NumeroImmobiliIncrociati int")

            ' Adds a one-character flag and a file name to RLO_Testata.
            DB.ExecQry("ALTER TABLE  RLO_Testata ADD FlagFileGestionaleTarsu VARCHAR(1)")
            DB.ExecQry("ALTER TABLE  RLO_Testata ADD NomeFileGestionaleTarsu VARCHAR(255)")

        End Try
    End Sub

    ''' <summary>
    ''' Probes for the accertamenti_import table itself with SELECT *. If the probe fails, it adds
    ''' the fIDImport link column to accertamenti and then creates that table.
    ''' </summary>
    Public Shared Sub ApplicaRelease20150619()

        Dim dt As DataTable = Nothing
        Try
            ' If the table is missing but fIDImport already exists, the ALTER throws first, and
            ' the CREATE TABLE is never reached.
            DB.ExecQry(" SELECT * FROM accertamenti_import", dt, Nothing, Nothing)
        Catch ex As Exception
            ' fIDImport is an int and has no foreign key declared here, so nothing in this
            ' statement checks it against accertamenti_import.IDImport.
            DB.ExecQry(" ALTER TABLE accertamenti ADD COLUMN fIDImport int")
            ' The vbTab characters only indent the generated SQL text. All three columns are NOT
            ' NULL, so every import row needs an id, a file name and a row count.
            Dim sqlquery_del As String = "CREATE TABLE accertamenti_import("
            sqlquery_del &= vbTab & "IDImport INTEGER NOT NULL,"
            sqlquery_del &= vbTab & "NomeFile  VARCHAR(255) NOT NULL,"
            sqlquery_del &= vbTab & "NumeroRighe INTEGER NOT NULL"
            sqlquery_del &= ")"
            DB.ExecQry(sqlquery_del)
        End Try

    End Sub


#End Region

End Class
