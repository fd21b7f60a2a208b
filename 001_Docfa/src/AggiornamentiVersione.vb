' Brings an Access/Jet database schema up to date. Each step runs a probe SELECT and treats its
' exception as the sign that a table is missing, then creates it. Applica reads the stored version
' from DatabaseInfo. A value of 1 or less, including the 1 returned when DatabaseInfo is missing
' or unreadable, runs ApplicaVecchieRelease, which applies the older steps in a fixed order that
' later steps depend on. Versione is then set to the current constant. ApplicaPrimaLogin only
' stamps the separate VersionePrimaLogin column and runs no schema steps. DB is the shared
' connection of Dichiarazioni, reached through the class import.
Imports Orm.Data
Imports LicenseManager
Imports SharedUtils
Imports Docfa.Dichiarazioni
Public Class AggiornamentiVersione
    Public Shared Sub Applica()
        Dim oldDBversion = GetDatabaseVersionInfo()

        ' Old-release steps run only for a stored version of 0 or 1. For example, a stored 20
        ' skips them and only gets stamped with the new number below.
        If oldDBversion <= 1 Then
            ApplicaVecchieRelease()
        End If

        ' The only version-specific step is the old-release block above. Values between 2 and this
        ' constant trigger no step; they only get overwritten.
        Const lastDBversion As Integer = 35

        If oldDBversion = lastDBversion Then Exit Sub

        ' The UPDATE has no WHERE, so it rewrites every row. CreateDatabaseVersionInfo and the
        ' repair path each leave a single row.
        DB.ExecQry("UPDATE DatabaseInfo SET Versione=" & DB.fNum(lastDBversion))

    End Sub
    Public Shared Sub ApplicaPrimaLogin()
        ' Reads VersionePrimaLogin instead of Versione, with the same failure handling and repair
        ' as Applica.
        Dim oldDBversion = GetDatabaseVersionInfo(True)
        Const lastDBversion As Integer = 35
        If oldDBversion = lastDBversion Then Exit Sub

        ' Stamps only VersionePrimaLogin. Versione and the schema steps are left to Applica.
        DB.ExecQry("UPDATE DatabaseInfo SET VersionePrimaLogin=" & DB.fNum((lastDBversion)))
    End Sub

    ''' <summary>
    ''' Any failure returns 1 after creating or completing DatabaseInfo: a missing table, no row for Rows(0), or a
    ''' value that does not convert to Integer. A result of 1 makes Applica run the old-release
    ''' steps.
    ''' </summary>
    Public Shared Function GetDatabaseVersionInfo(Optional ByVal PrimaLogin As Boolean = False) As Integer
        Try
            Dim dt As DataTable = Nothing
            DB.ExecQry("SELECT Versione,VersionePrimaLogin FROM DatabaseInfo", dt)

            ' Only the first row is read. The Object from the row is converted to the Integer
            ' return type, so DBNull or non-numeric text throws and reaches the Catch.
            Return If(PrimaLogin, dt.Rows(0)("VersionePrimaLogin"), dt.Rows(0)("Versione"))

        Catch ex As Exception
            Try
                ' Creating the table throws when DatabaseInfo already exists, which moves control
                ' to the repair branch below.
                CreateDatabaseVersionInfo()
            Catch
                ' DatabaseInfo already exists: add the column or the row that an older table lacks.
                Try
                    ' Fails, and is ignored, when the column is already present.
                    DB.ExecQry("ALTER TABLE `DatabaseInfo` ADD COLUMN `VersionePrimaLogin` INTEGER")
                Catch
                End Try
                Dim dtRighe As DataTable = Nothing
                DB.ExecQry("SELECT COUNT(*) FROM DatabaseInfo", dtRighe)
                ' A count of zero means the table exists with no row, so Rows(0) failed above; a
                ' starting row at version 1 is added.
                If SharedUtils.Utils.GridFiller.cnInt(dtRighe.Rows(0)(0).ToString) <= 0 Then
                    DB.ExecQry(" INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) ")
                End If
            End Try
            ' After any repair the real stored value is not re-read; 1 is returned, so the caller
            ' treats the database as pre-versioning.
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' Throws if DatabaseInfo already exists, and GetDatabaseVersionInfo relies on that to tell a
    ''' missing table from an incomplete one.
    ''' </summary>
    Public Shared Sub CreateDatabaseVersionInfo()
        Dim stSql As String = "CREATE TABLE `DatabaseInfo`("
        stSql &= " `Versione` INTEGER, "
        stSql &= " `VersionePrimaLogin` INTEGER "
        stSql &= " )"
        DB.ExecQry(stSql)
        stSql = " INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) "
        DB.ExecQry(stSql)

    End Sub


    ''' <summary>
    ''' Order matters: ApplicaFMD creates FMDImmobili and Sincronizzazione. The two steps after it
    ''' alter FMDImmobili and update Sincronizzazione, so they must follow it.
    ''' </summary>
    Public Shared Sub ApplicaVecchieRelease()

        ApplicaTabellaTipoDichiarazione()
        ApplicaFMD()
        ApplicaDocfaMessaggiBeniComuniNonCensibili()
        ApplicaDocfaSincronizzazione()
        ApplicaBonificaPartiteIVA()

        ' Unlike the other steps there is no probe. The column type change to DOUBLE is issued
        ' every time the old-release block runs.
        ApplicaRecordNRenditaCatastaleTonda()
    End Sub

    Shared Sub ApplicaRecordNRenditaCatastaleTonda()
        DB.ExecQry("ALTER TABLE RecordN ALTER COLUMN RenditaCatastaleTonda DOUBLE")

    End Sub


    ''' <summary>
    ''' Counts Intestati rows whose CodiceFiscale is non-blank but shorter than 11 characters.
    ''' </summary>
    Shared Sub ApplicaBonificaPartiteIVA()
        Dim dt As DataTable
        Dim stSql = "  SELECT COUNT(*) "
        stSql &= " FROM Intestati "
        stSql &= " WHERE LEN(CodiceFiscale)<11 AND LTRIM(RTRIM(CodiceFiscale))<>''"
        DB.ExecQry(stSql, dt)

        ' With no such rows the upgrade continues without opening any window.
        If SharedUtils.Utils.GridFiller.cnInt(dt.Rows(0)(0).ToString) <= 0 Then Exit Sub

        Dim frmBonica As New frmBonificaPartiteIVA
        ' ShowDialog is modal, so the rest of the upgrade waits until the user closes the form.
        frmBonica.ShowDialog()

    End Sub
    Shared Sub ApplicaDocfaSincronizzazione()
        Try
            ' The probe only checks that the table exists. An exception here, for any reason,
            ' leads to the CREATE below.
            DB.ExecQry("SELECT COUNT(*) FROM DocfaIndicizzazione ")
        Catch ex As Exception
            Dim stSql As String = " CREATE TABLE `DocfaIndicizzazione` ( "
            stSql &= " `IDIndicizzazione` INTEGER ,"
            stSql &= " `FMD` VARCHAR(255),"
            stSql &= " `Sezione` VARCHAR(255), "
            stSql &= " `Foglio` VARCHAR(255), "
            stSql &= " `Numero` VARCHAR(255), "
            stSql &= " `Denominatore` INTEGER, "
            stSql &= " `Subalterno` VARCHAR(255), "
            stSql &= " `TipoOperazione` VARCHAR(255), "
            stSql &= " `Planimetria` VARCHAR(255), "
            stSql &= " `PeriodoRiferimento` VARCHAR(255), "
            stSql &= " `ProtocolloDOCFA` VARCHAR(255), "
            stSql &= " `AnnoCostruzione` INTEGER , "
            stSql &= " `AnnoRistrutturazione` INTEGER , "
            stSql &= " `Categoria` VARCHAR(255), "
            stSql &= " `Piano` VARCHAR(255), "
            stSql &= " `Classe` VARCHAR(255), "
            stSql &= " `SuperficieCatastale` INTEGER, "
            stSql &= " `Rendita` DOUBLE, "
            stSql &= " `SupTotMod2NB` INTEGER, "
            stSql &= " `SupLordaA` INTEGER, "
            stSql &= " `SupNettaA` INTEGER, "
            stSql &= " `SupNettaMagg80` VARCHAR(255), "
            stSql &= " `AccIndBC` INTEGER, "
            stSql &= " `DipEsclusiveDE` INTEGER, "
            stSql &= " `PertinenzeEsclusiveFH` INTEGER, "
            stSql &= " `Altezza` INTEGER, "
            stSql &= " `AreeScoperte` INTEGER, "

            stSql &= " `Indirizzo` VARCHAR(255) , "
            stSql &= " `Civico` VARCHAR(255), "

            stSql &= " `DataRealizzazione` DATETIME, "

            stSql &= " `DichiaranteCognome` VARCHAR(255) , "
            stSql &= " `DichiaranteNome` VARCHAR(255) , "
            stSql &= " `IntestatariCF` MEMO , "
            stSql &= " `IntestatariDenominazione` MEMO , "

            stSql &= " `fIDImport` INTEGER , "
            stSql &= " `fIDDocfa` VARCHAR(255) , "
            stSql &= " `fIDImportIDDocfa` VARCHAR(255) , "
            stSql &= " `fIDFMDImmobile` INTEGER , "
            stSql &= " `FMDPeriodoRiferimento` VARCHAR(255) , "
            stSql &= " `FMDOrigSez` VARCHAR(255) , "
            stSql &= " `FMDOrigFog` VARCHAR(255) , "
            stSql &= " `FMDOrigNum` VARCHAR(255) , "
            stSql &= " `FlagFinanziaria2005` INTEGER , "
            stSql &= " `NumeroMappale` INTEGER , "
            stSql &= " `Annotazioni` Memo , "
            stSql &= " `CausalePresentazione` VARCHAR(255) , "
            stSql &= " `DestinazioneUso` VARCHAR(255) , "
            stSql &= " `IDUnitaImmobiliari` INTEGER "
            stSql &= " ) "

            DB.ExecQry(stSql)

            ' Sets Stato to 0 on every row of Sincronizzazione, a table ApplicaFMD creates with
            ' Stato 1. Creating DocfaIndicizzazione therefore also resets that state.
            stSql = " UPDATE Sincronizzazione SET Stato=0 "
            DB.ExecQry(stSql)

        End Try
    End Sub
    Shared Sub ApplicaDocfaMessaggiBeniComuniNonCensibili()
        Try
            ' A missing DocfaMessaggi triggers both the table creation and the two data changes
            ' that follow.
            DB.ExecQry("SELECT COUNT(*) FROM DocfaMessaggi")
        Catch ex As Exception
            Dim stSql As String = " CREATE TABLE `DocfaMessaggi` ( "
            stSql &= " `IDMessaggio` INTEGER ,"
            stSql &= " `fIDImport` INTEGER,"
            stSql &= " `fIDDocfa` VARCHAR(255), "
            stSql &= " `Messaggio` VARCHAR(255) "
            stSql &= " ) "
            DB.ExecQry(stSql)

            ' FMDImmobili comes from ApplicaFMD, so this ALTER depends on that step having run
            ' earlier.
            stSql = "ALTER TABLE `FMDImmobili` ADD COLUMN `BeneNonCensibile` Varchar(1)"
            DB.ExecQry(stSql)

            ' When Foglio1 is non-empty, the inner IIF first cuts LEN(Foglio1) characters off the
            ' end of Sezione1. If what remains is longer than 4-LEN(Foglio1), that many more are
            ' cut, removing 4 characters in total. For example, with Sezione1 'A0012' and Foglio1
            ' '12', the inner value is 'A00' (3 > 2), so the result is 'A'. With Sezione1 'B12'
            ' and Foglio1 '12', the inner value is 'B' (1 is not > 2), so 'B' is kept.
            stSql = " UPDATE BeniComuniNonCensibili SET Sezione1=IIF("
            stSql &= "    LEN(IIF(Foglio1<>'' and not Foglio1 is null , MID( Sezione1,1,LEN(Sezione1)-LEN(Foglio1)),Sezione1) )>4-LEN(Foglio1)"
            stSql &= "    ,"
            stSql &= "    MID(IIF(Foglio1<>'' and not Foglio1 is null , MID( Sezione1,1,LEN(Sezione1)-LEN(Foglio1)),Sezione1) ,1,LEN(IIF(Foglio1<>'' and not Foglio1 is null , MID( Sezione1,1,LEN(Sezione1)-LEN(Foglio1)),Sezione1) ) - (4 - LEN(Foglio1)))"
            stSql &= "    ,"
            stSql &= "    IIF(Foglio1<>'' and not Foglio1 is null , MID( Sezione1,1,LEN(Sezione1)-LEN(Foglio1)),Sezione1) "
            stSql &= ")"
            stSql &= ""
            DB.ExecQry(stSql)

        End Try

    End Sub
    Public Shared Sub ApplicaFMD()
        Try
            ' The probe checks Sincronizzazione, yet this step creates several tables.
            ' Sincronizzazione is created near the end, so the probe keeps failing until the
            ' earlier statements have all run.
            DB.ExecQry("SELECT COUNT(*) FROM Sincronizzazione")
        Catch ex As Exception
            Dim stSql As String = " CREATE TABLE `FMDImmobili` ( "
            stSql &= " `IDFMDImmobile` INTEGER ,"
            stSql &= " `fIDImport` INTEGER,"
            stSql &= " `fIDImportIDDocfa` VARCHAR(255), "
            stSql &= " `TSez` VARCHAR(255), "
            stSql &= " `TFoglio` VARCHAR(255), "
            stSql &= " `TPart` VARCHAR(255), "
            stSql &= " `FSez` VARCHAR(255), "
            stSql &= " `FFoglio` VARCHAR(255), "
            stSql &= " `FPart` VARCHAR(255), "
            stSql &= " `FSub` VARCHAR(255), "
            stSql &= " `fIDDocfa` VARCHAR(255), "
            stSql &= " `AnnoDocfa` INTEGER , "
            stSql &= " `IncrociaDocfa` VARCHAR(255) "
            stSql &= " ) "
            DB.ExecQry(stSql)

            stSql = " CREATE TABLE `FMDSchede` ( "
            stSql &= " `IDFMDScheda` INTEGER ,"
            stSql &= " `fIDImport` INTEGER ,"
            stSql &= " `fIDDocfa` VARCHAR(255),"
            stSql &= " `fIDImportIDDocfa` VARCHAR(255), "
            stSql &= " `CodiceAmministrativo` VARCHAR(255), "
            stSql &= " `Sezione` VARCHAR(255), "
            stSql &= " `IdentificativoImmobile` VARCHAR(255), "
            stSql &= " `DataRegistrazione` DATETIME , "
            stSql &= " `NomeFilePlanimetrico` VARCHAR(255), "
            stSql &= " `NumeroScheda` INTEGER, "
            stSql &= " `Formato` VARCHAR(255), "
            stSql &= " `Scala` INTEGER "
            stSql &= " ) "
            DB.ExecQry(stSql)

            stSql = " CREATE TABLE `FMDDatiMetrici` ( "
            stSql &= " `IDFMDDatiMetrici` INTEGER ,"
            stSql &= " `fIDImport` INTEGER ,"
            stSql &= " `fIDDocfa` VARCHAR(255),"
            stSql &= " `fIDImportIDDocfa` VARCHAR(255), "
            stSql &= " `CodiceAmministrativo` VARCHAR(255), "
            stSql &= " `Sezione` VARCHAR(255), "
            stSql &= " `IdentificativoImmobile` VARCHAR(255), "
            stSql &= " `DataRegistrazione` DATETIME , "
            stSql &= " `ProgressivoPoligono` INTEGER, "
            stSql &= " `PoligonoSuperficie` INTEGER, "
            stSql &= " `PoligonoAmbiente` VARCHAR(255), "
            stSql &= " `PoligonoAltezza` INTEGER, "
            stSql &= " `PoligonoAltezzaMax` INTEGER "
            stSql &= " ) "
            DB.ExecQry(stSql)

            stSql = " CREATE TABLE `FMDDatiCensuari` ( "
            stSql &= " `IDFMDDatiCensuari` INTEGER ,"
            stSql &= " `fIDImport` INTEGER ,"
            stSql &= " `fIDDocfa` VARCHAR(255),"
            stSql &= " `fIDImportIDDocfa` VARCHAR(255), "
            stSql &= " `CodiceAmministrativo` VARCHAR(255), "
            stSql &= " `Sezione` VARCHAR(255), "
            stSql &= " `IdentificativoImmobile` VARCHAR(255), "
            stSql &= " `DataRegistrazione` DATETIME , "
            stSql &= " `Zona` VARCHAR(255) , "
            stSql &= " `Categoria` VARCHAR(255), "
            stSql &= " `Classe` VARCHAR(255), "
            stSql &= " `Consistenza` INTEGER, "
            stSql &= " `Superficie` INTEGER, "
            stSql &= " `RenditaEuro` DOUBLE, "
            stSql &= " `PartitaSpeciale` VARCHAR(255), "
            stSql &= " `Lotto` VARCHAR(255), "
            stSql &= " `Edificio` VARCHAR(255), "
            stSql &= " `Scala` VARCHAR(255), "
            stSql &= " `Interno1` VARCHAR(255), "
            stSql &= " `Interno2` VARCHAR(255), "
            stSql &= " `Piano1` VARCHAR(255), "
            stSql &= " `Piano2` VARCHAR(255), "
            stSql &= " `Piano3` VARCHAR(255), "
            stSql &= " `Piano4` VARCHAR(255), "
            stSql &= " `SezioneUrbana` VARCHAR(255), "
            stSql &= " `Foglio` VARCHAR(255), "
            stSql &= " `Numero` VARCHAR(255), "
            stSql &= " `Denominatore` INTEGER, "
            stSql &= " `Subalterno` VARCHAR(255), "
            stSql &= " `Edificialita` VARCHAR(255), "
            stSql &= " `PresenzaGraffati` VARCHAR(255), "

            stSql &= " `Toponimo` VARCHAR(255), "
            stSql &= " `Indirizzo` VARCHAR(255), "
            stSql &= " `Civico1` VARCHAR(255), "
            stSql &= " `Civico2` VARCHAR(255), "
            stSql &= " `Civico3` VARCHAR(255), "
            stSql &= " `PresenzaUlterioriIndirizzi` VARCHAR(255) "
            stSql &= " ) "

            DB.ExecQry(stSql)

            ' Adds import type 2 to TipoImport, next to whatever types that table already holds.
            stSql = "INSERT INTO TipoImport(IDTipoImport,DescrizioneTipoImport) VALUES (2,'Import fabbricati mai dichiarati')"
            DB.ExecQry(stSql)


            ' One statement adds six columns to UnitaImmobiliari, so they are either all added or
            ' none.
            stSql = "ALTER TABLE `UnitaImmobiliari` ADD COLUMN `FMD` Varchar(1),`FMDOrigSez` VARCHAR(255),`FMDOrigFog` VARCHAR(255),`FMDOrigNum` VARCHAR(255),`fIDFMDImmobile` INTEGER,`FMDPeriodoRiferimento` VARCHAR(255)"
            DB.ExecQry(stSql)


            stSql = " CREATE TABLE `Sincronizzazione` ( "
            stSql &= " `Stato` INTEGER "
            stSql &= " ) "
            DB.ExecQry(stSql)


            ' Starts with one row at Stato 1; ApplicaDocfaSincronizzazione later sets it to 0 when
            ' it creates its table.
            stSql = " INSERT INTO Sincronizzazione(Stato) VALUES (1)"
            DB.ExecQry(stSql)

        End Try

    End Sub
    Shared Sub ApplicaTabellaTipoDichiarazione()

        Try
            DB.ExecQry("SELECT COUNT(*) FROM TipoDichiarazione")
        Catch ex As Exception
            Dim stSql As String = " CREATE TABLE `TipoDichiarazione` ( "
            stSql &= " `Codice` VARCHAR(255),"
            stSql &= " `Descrizione` VARCHAR(255) "
            stSql &= " ) "
            DB.ExecQry(stSql)

            ' Codice stores SQL predicate fragments such as ' IS NULL ' and ' IN (3)', quoted as
            ' text by fStr, instead of plain codes.
            stSql = "INSERT INTO TipoDichiarazione(Codice,Descrizione) VALUES (" & DB.fStr(" IS NULL ") & "," & DB.fStr("Dichiarazione ordinaria") & ") "
            DB.ExecQry(stSql)

            stSql = "INSERT INTO TipoDichiarazione(Codice,Descrizione) VALUES (" & DB.fStr(" IN (3)") & "," & DB.fStr("Categoria E art. 2 c. 40 D.L. 262/2006") & ") "
            DB.ExecQry(stSql)

            stSql = "INSERT INTO TipoDichiarazione(Codice,Descrizione) VALUES (" & DB.fStr(" IN (4)") & "," & DB.fStr("Ex rurale art. 2 c. 36-37 D.L. 262/2006") & ") "
            DB.ExecQry(stSql)

            stSql = "INSERT INTO TipoDichiarazione(Codice,Descrizione) VALUES (" & DB.fStr(" IN (5)") & "," & DB.fStr("Mai dichiarato art. 2 c. 36 D.L. 262/2006") & ") "
            DB.ExecQry(stSql)

        End Try

    End Sub
End Class
