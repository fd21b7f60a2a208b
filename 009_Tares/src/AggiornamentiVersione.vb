''' <summary>
''' Brings the application's databases up to the schema level that version 15 expects and records
''' that level in the single-row DatabaseInfo table. Applica reads the stored version and runs the
''' old release steps only when it is 1 or less, then stamps 15 so later starts skip them. Each
''' release step probes for a table or column with a query and, when that query throws, creates what
''' is absent, so steps can be rerun. Steps use two connections: DB holds DatabaseInfo and
''' ENT_TARSUOggetti, and DBTarsu holds the rest. ApplicaPrimaLogin keeps a separate first-login
''' stamp in the same row.
''' </summary>
Public Class AggiornamentiVersione
    Public Shared Sub Applica()
        Dim Ver As Integer = GetDatabaseVersionInfo()
        ' A missing or unreadable DatabaseInfo yields 1 from GetDatabaseVersionInfo, so a fresh or
        ' older database also runs the old releases.
        If Ver <= 1 Then
            ApplicaVecchieRelease()
        End If

        ' Once the stamp is 15, the next start reads 15, which is above 1, so the old releases are
        ' not run again.
        If Ver <> 15 Then
            DB.ExecQry("UPDATE DatabaseInfo SET Versione=" & DB.fNum(15))
        End If

    End Sub

    Public Shared Sub ApplicaPrimaLogin()

        Dim Ver As Integer = GetDatabaseVersionInfo(True)

        If Ver <> 15 Then
            DB.ExecQry("UPDATE DatabaseInfo SET VersionePrimaLogin=" & DB.fNum(15))
        End If

    End Sub

    ''' <summary>
    ''' Any failure falls through to the catch: a missing table, a missing column, or an empty
    ''' table, because Rows(0) throws. Example: a table that has only Versione makes the SELECT fail
    ''' and CREATE fail, the ALTER adds the column, the count is 1 so nothing is inserted, and the
    ''' result is 1.
    ''' </summary>
    Public Shared Function GetDatabaseVersionInfo(Optional ByVal PrimaLogin As Boolean = False) As Integer
        Try
            Dim DDB As DataTable = Nothing
            DB.ExecQry("SELECT Versione,VersionePrimaLogin FROM DatabaseInfo", DDB)
            If PrimaLogin Then
                Return CInt(DDB.Rows(0)("VersionePrimaLogin"))
            Else
                Return CInt(DDB.Rows(0)("Versione"))
            End If
        Catch ex As Exception
            Try
                CreateDatabaseVersionInfo()
            Catch
                ' DatabaseInfo already exists: add the column or the row that an older table lacks.
                Try
                    ' Errors are ignored so that a column that already exists does not stop the
                    ' row check below.
                    DB.ExecQry("ALTER TABLE `DatabaseInfo` ADD COLUMN `VersionePrimaLogin` INTEGER")
                Catch
                End Try
                Dim dtRighe As DataTable = Nothing
                DB.ExecQry("SELECT COUNT(*) FROM DatabaseInfo", dtRighe)
                If CInt(dtRighe.Rows(0)(0)) = 0 Then DB.ExecQry(" INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) ")
            End Try
            ' Every recovery path reports version 1, whatever the row holds.
            Return 1
        End Try
    End Function

    Public Shared Sub CreateDatabaseVersionInfo()
        Dim sSQL As String = "CREATE TABLE `DatabaseInfo`("
        sSQL &= " `Versione` INTEGER, "
        sSQL &= " `VersionePrimaLogin` INTEGER "
        sSQL &= " )"
        DB.ExecQry(sSQL)
        ' Seeds both stamps at 1, matching the value GetDatabaseVersionInfo returns after creating
        ' the table.
        sSQL = " INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) "
        DB.ExecQry(sSQL)
    End Sub

    Public Shared Sub ApplicaVecchieRelease()
        ApplicaRelease201301()
        ApplicaRelease201302()

        ApplicaDatiNuovi()
    End Sub

    Public Shared Sub ApplicaDatiNuovi()
        Dim Dt As New DataTable

        Try
            Dim sSQL As String = " SELECT *  FROM  DatiNuovi"
            ' Selecting from DatiNuovi is the presence test; any error is taken to mean the whole
            ' block below has not been applied.
            DBTarsu.ExecQry(sSQL, Dt)

        Catch ex As Exception
            ' The statements run in sequence with no per-statement handling, so an error in one
            ' leaves the later ones unrun and propagates to the caller.
            Dim sSQL As String

            sSQL = "ALTER TABLE Repertorio ALTER COLUMN Numero varchar(12) NULL"
            DBTarsu.ExecQry(sSQL)

            sSQL = "ALTER TABLE Repertorio ALTER COLUMN Raccolta varchar(12) NULL"
            DBTarsu.ExecQry(sSQL)

            sSQL = " CREATE TABLE `DatiNuovi` ("
            sSQL &= " `IDImport` long, "
            sSQL &= " `SuperficieTotale` long, "
            sSQL &= " `SuperficieConvenzionale` long, "
            sSQL &= " `DataInizioValidita` varchar(8), "
            sSQL &= " `DataFineValidita` varchar(8), "
            sSQL &= " `DataCertificazione` varchar(8), "
            sSQL &= " `CodiceStradaComunale` varchar(255), "
            sSQL &= " `DatiNuovi_Id` varchar(255), "
            sSQL &= " `Uiu_Id` varchar(255) "
            sSQL &= " )"
            DBTarsu.ExecQry(sSQL)

            sSQL = " CREATE TABLE `Provvedimento` ("
            sSQL &= " `IDImport` long, "
            sSQL &= " `Data` varchar(8), "
            sSQL &= " `Protocollo` varchar(255), "
            sSQL &= " `DatiNuovi_Id` varchar(255) "
            sSQL &= " )"
            DBTarsu.ExecQry(sSQL)

            sSQL = " CREATE TABLE `CodiceStradaNazionale` ("
            sSQL &= " `IDImport` long, "
            sSQL &= " `Comune` varchar(4), "
            sSQL &= " `ProgStrada` varchar(20), "
            sSQL &= " `DatiNuovi_Id` varchar(255) "
            sSQL &= " )"

            DBTarsu.ExecQry(sSQL)


            sSQL = " ALTER TABLE DatiAtto ADD COLUMN DatiAtto_Id VarChar(255),Pf_id VarChar(255),Pnf_Id VarChar(255) "
            DBTarsu.ExecQry(sSQL)

            sSQL = " ALTER TABLE Repertorio ADD COLUMN DatiAtto_Id VarChar(255) "
            DBTarsu.ExecQry(sSQL)

        End Try

    End Sub

    Public Shared Sub ApplicaRelease201302()
        Try
            Dim sSQL As String = "SELECT CodiceStradario FROM ENT_TARSUOggetti"
            ' If CodiceStradario can be selected, the column exists and nothing is changed.
            DB.ExecQry(sSQL)
        Catch ex As Exception
            Dim sSQL As String = "ALTER TABLE ENT_TARSUOggetti ADD COLUMN [CodiceStradario] VARCHAR(50) "
            DB.ExecQry(sSQL)
        End Try
    End Sub
    Public Shared Sub ApplicaRelease201301()
        Try
            Dim sSQL As String = "SELECT fIDStrada FROM Indirizzo"
            ' The column fIDStrada serves as the marker for this release, so
            ' STRD_StradarioDatiMetrici is created only together with it.
            DBTarsu.ExecQry(sSQL)

        Catch ex As Exception

            Dim sSQL As String = "ALTER TABLE Indirizzo ADD COLUMN [fIDStrada] INTEGER "
            DBTarsu.ExecQry(sSQL)

            sSQL = "CREATE TABLE `STRD_StradarioDatiMetrici` ( " & _
                "         `IDStrada` INTEGER  ," & _
                "         `Specifica` VARCHAR(50)  ," & _
                "         `Denominazione` VARCHAR(255)  ," & _
                "         `fIDStradaUnione` INTEGER  ," & _
                "         `NumeroSomiglianze` INTEGER  ," & _
                "         `SomiglianzeAzzerateUtente` VARCHAR(1)  ," & _
                "         `StradaPredefinita` VARCHAR(1)  ," & _
                "         `Sugg_Sez` VARCHAR(50)  ," & _
                "         `Sugg_Fog` VARCHAR(50)  ," & _
                "         `Sugg_Num` VARCHAR(50)  ," & _
                "         `Sugg_Occorrenze` INTEGER  ," & _
                "         `CodStradaEnte` VARCHAR(50))"

            DBTarsu.ExecQry(sSQL)

        End Try
    End Sub

End Class
