' Brings the application database up to the current release by comparing stored version numbers
' with fixed thresholds and running each release step whose threshold the stored number does not
' exceed. Four entry points each read one counter from the first row of DatabaseInfo through
' GetDatabaseVersionInfo: the standard version, the standard first-login version, and their two
' enterprise counterparts. When that read fails, GetDatabaseVersionInfo creates the table or the
' missing columns and reports version 1, so every step of that path runs. Each entry point that
' runs leaves 178 in its counter, so a later start on an unchanged database runs no step.
Imports Orm.Data

Partial Public Class AggiornamentiVersione

#Region "Release database"

    ''' <summary>
    ''' Runs only when the enterprise configuration is on. The enterprise version is read through
    ''' the standard connection, and the release steps below run against the GallarexPlus database.
    ''' </summary>
    Public Shared Sub ApplicaGallarexPlus()
        ' The whole enterprise path is skipped when the flag is off, including the final version
        ' write, so the enterprise counters are left as they are.
        If LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = True Then
            Dim VersioneEnterpriseDb As Integer = GetDatabaseVersionInfo(False, True)
            ' This is captured after GetDatabaseVersionInfo, which has already set the Automatica
            ' connection, so it holds the type in force once the read is done.
            Dim tipoconnessione = Dichiarazioni.TipoConnessioneDatabaseImpostata

            Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)

            ' VersioneEnterpriseDb is read once and never refreshed. Every step whose threshold is
            ' at or above it therefore runs, in the order written. For a stored 100, the checks
            ' for 78 to 93 fail, and each step from ApplicaRelease20150211 (threshold 102) onward
            ' runs.
            If VersioneEnterpriseDb <= 78 Then
                ApplicaRelease20141006()
            End If

            If VersioneEnterpriseDb <= 79 Then
                ApplicaRelease20141020()
            End If

            If VersioneEnterpriseDb <= 80 Then
                ApplicaRelease20141024()
            End If

            If VersioneEnterpriseDb <= 81 Then
                ApplicaRelease20141030()
            End If

            If VersioneEnterpriseDb <= 82 Then
                ApplicaRelease20141112()
            End If
            If VersioneEnterpriseDb <= 83 Then
                ApplicaRelease20141113()
            End If
            ' Thresholds skip values here, going from 83 to 85. A stored 84 therefore starts at
            ' ApplicaRelease20141117.
            If VersioneEnterpriseDb <= 85 Then
                ApplicaRelease20141117()
            End If
            If VersioneEnterpriseDb <= 89 Then
                ApplicaRelease20141205()
            End If
            If VersioneEnterpriseDb <= 90 Then
                ApplicaRelease20141212()
            End If
            If VersioneEnterpriseDb <= 91 Then
                ApplicaRelease20141215()
            End If
            If VersioneEnterpriseDb <= 92 Then
                ApplicaRelease20150108()
            End If
            If VersioneEnterpriseDb <= 93 Then
                ApplicaRelease20150112()
            End If
            If VersioneEnterpriseDb <= 102 Then
                ApplicaRelease20150211()
            End If
            If VersioneEnterpriseDb <= 103 Then
                ApplicaRelease20150220()
            End If
            If VersioneEnterpriseDb <= 104 Then
                ApplicaRelease20150223()
            End If
            If VersioneEnterpriseDb <= 105 Then
                ApplicaRelease20150224()
            End If
            If VersioneEnterpriseDb <= 107 Then
                ApplicaRelease20150317()
            End If
            If VersioneEnterpriseDb <= 108 Then
                ApplicaRelease20150326()
            End If
            If VersioneEnterpriseDb <= 109 Then
                ApplicaRelease20150328()
            End If
            If VersioneEnterpriseDb <= 110 Then
                ApplicaRelease20150329()
            End If
            If VersioneEnterpriseDb <= 116 Then
                ApplicaRelease20150623()
            End If
            If VersioneEnterpriseDb <= 117 Then
                ApplicaRelease20150625()
            End If
            If VersioneEnterpriseDb <= 118 Then
                ApplicaRelease20150629()
            End If
            If VersioneEnterpriseDb <= 119 Then
                ApplicaRelease201506302()
            End If
            If VersioneEnterpriseDb <= 122 Then
                ApplicaRelease20150707()
            End If

            'al di sotto delle solo modifiche per problemi di upgrade
            If VersioneEnterpriseDb <= 123 Then
                ApplicaRelease20150724()
            End If
            If VersioneEnterpriseDb <= 125 Then
                ApplicaRelease20150904_2()
            End If
            If VersioneEnterpriseDb <= 135 Then
                ApplicaRelease20151015()
            End If
            If VersioneEnterpriseDb <= 139 Then
                ApplicaRelease20151022()
            End If
            If VersioneEnterpriseDb <= 141 Then
                ApplicaRelease20151023_2()
            End If
            If VersioneEnterpriseDb <= 147 Then
                ApplicaRelease20151217()
            End If
            If VersioneEnterpriseDb <= 151 Then
                ApplicaRelease20160306()
            End If
            If VersioneEnterpriseDb <= 154 Then
                ApplicaRelease20160330_1()
            End If
            If VersioneEnterpriseDb <= 160 Then
                ApplicaRelease20160606()
            End If
            If VersioneEnterpriseDb <= 161 Then
                ApplicaRelease20160621()
            End If
            If VersioneEnterpriseDb <= 162 Then
                ApplicaRelease20160623()
            End If
            If VersioneEnterpriseDb <= 164 Then
                ApplicaRelease20160721()
            End If
            If VersioneEnterpriseDb <= 165 Then
                ApplicaRelease20160729()
            End If
            If VersioneEnterpriseDb <= 166 Then
                ApplicaRelease20160801()
            End If
            If VersioneEnterpriseDb <= 167 Then
                ApplicaRelease20160912()
            End If
            If VersioneEnterpriseDb <= 168 Then
                ApplicaRelease20160913()
            End If
            If VersioneEnterpriseDb <= 169 Then
                ApplicaRelease20161104_Plus()
            End If
            If VersioneEnterpriseDb <= 173 Then
                ApplicaRelease20170908_Plus()
            End If
            If VersioneEnterpriseDb <= 177 Then
                ApplicaRelease20180316_Plus()
            End If

            ' Restores the earlier connection before the update, so the version is written through
            ' that connection and not through GallarexPlus.
            Dichiarazioni.InizializzaConnessioneDatabase(tipoconnessione)

            ' Any stored value other than 178 is replaced, including the 1 set by the fallback in
            ' GetDatabaseVersionInfo. When the value is already 178, no step above has run, since
            ' the highest threshold is 177.
            If VersioneEnterpriseDb <> 178 Then
                Dichiarazioni.DB.ExecQry("UPDATE DatabaseInfo SET VersioneEnterprise=" & Dichiarazioni.DB.fNum(178))
            End If
        End If
    End Sub

    Public Shared Sub ApplicaGallarexPlusPrimaLogin()
        If LicenseManager.ProductConfiguration.Current.GALLAREXEnterpise = True Then
            ' The connection is switched to Enterprise and straight back with no release step
            ' between them. Beyond the read, the only effect is the counter write below.
            Dim VersioneEnterpriseDb As Integer = GetDatabaseVersionInfo(True, True)
            Dim tipoconnessione = Dichiarazioni.TipoConnessioneDatabaseImpostata

            Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)

            Dichiarazioni.InizializzaConnessioneDatabase(tipoconnessione)

            ' Records the enterprise first-login version through the restored connection, in the
            ' same way as ApplicaGallarexPlus.
            If VersioneEnterpriseDb <> 178 Then
                Dichiarazioni.DB.ExecQry("UPDATE DatabaseInfo SET VersioneEnterprisePrimaLogin=" & Dichiarazioni.DB.fNum(178))
            End If
        End If
    End Sub

    ''' <summary>
    ''' In questo file devono essere inserite tutte le release successive
    ''' </summary>
    Public Shared Sub Applica()
        ' Unlike the enterprise path, the steps below run on whatever connection
        ' GetDatabaseVersionInfo left set.
        Dim VersioneDb As Integer = GetDatabaseVersionInfo(False, False)

        'MODIFICARE IL NUMERO DI VERSIONE ALLA FINE DELLA CHIAMATA
        If VersioneDb <= 1 Then
            ' A new or rebuilt DatabaseInfo reports 1, which passes every check below. Each step
            ' must therefore tolerate a database that already has its change, as
            ' ApplicaRelease20161104 does by probing before it alters the table.
            ApplicaRelease20140319()
        End If

        If VersioneDb <= 74 Then
            ApplicaRelease20140328()

        End If

        If VersioneDb <= 75 Then
            ApplicaRelease20140331()

        End If

        If VersioneDb <= 76 Then
            ApplicaRelease20140401()
        End If

        If VersioneDb <= 77 Then
            ApplicaRelease20140408()
        End If

        If VersioneDb <= 86 Then
            ApplicaRelease20141202()
        End If

        If VersioneDb <= 87 Then
            ApplicaRelease20141203()
        End If

        If VersioneDb <= 88 Then
            ApplicaRelease20141204()
        End If

        If VersioneDb <= 94 Then
            ApplicaRelease20150120()
        End If

        If VersioneDb <= 95 Then
            ApplicaRelease20150121()
        End If

        If VersioneDb <= 101 Then
            ApplicaRelease20150205()
        End If

        If VersioneDb <= 108 Then
            ApplicaRelease20150327()
        End If

        If VersioneDb <= 112 Then
            ApplicaRelease20150410()
        End If

        If VersioneDb <= 115 Then
            ApplicaRelease20150619()
        End If

        If VersioneDb <= 119 Then
            ApplicaRelease20150630()
        End If

        If VersioneDb <= 125 Then
            ApplicaRelease20150904()
        End If

        If VersioneDb <= 139 Then
            ApplicaRelease20151022_2()
        End If

        If VersioneDb <= 140 Then
            ApplicaRelease20151023()
        End If

        If VersioneDb <= 148 Then
            ApplicaRelease20160216()
        End If

        If VersioneDb <= 150 Then
            ApplicaRelease20160225()
        End If

        If VersioneDb <= 151 Then
            ApplicaRelease20160307()
        End If

        If VersioneDb <= 154 Then
            ApplicaRelease20160330()
        End If

        If VersioneDb <= 169 Then
            ' This is the last standard step. A stored Versione from 170 to 177 runs nothing and
            ' only gets the counter write.
            ApplicaRelease20161104()
        End If

        'MODIFICARE IL NUMERO DI VERSIONE ULTIMO DELLE chiamate
        'alle funzioni Applica.......
        If VersioneDb <> 178 Then
            ' 178 must be at least the highest threshold in Applica, ApplicaPrimaLogin,
            ' ApplicaGallarexPlus and ApplicaGallarexPlusPrimaLogin. If it were lower, a pending step
            ' would run again on every start.
            Dichiarazioni.DB.ExecQry("UPDATE DatabaseInfo SET " & "Versione" & "=" & Dichiarazioni.DB.fNum(178))
        End If
    End Sub

    Public Shared Sub ApplicaPrimaLogin()
        ' A stored 1 runs both steps below. A stored 2 to 77 runs only ApplicaRelease20140409, and
        ' 78 or more runs neither.
        Dim VersionePrimaLoginDb As Integer = GetDatabaseVersionInfo(True, False)

        'MODIFICARE IL NUMERO DI VERSIONE ALLA FINE DELLA CHIAMATA
        If VersionePrimaLoginDb <= 1 Then
            ApplicaRelease20130912()
        End If

        If VersionePrimaLoginDb <= 77 Then
            ApplicaRelease20140409()
        End If
        If VersionePrimaLoginDb <> 178 Then
            Dichiarazioni.DB.ExecQry("UPDATE DatabaseInfo SET " & "VersionePrimaLogin" & "=" & Dichiarazioni.DB.fNum(178))
        End If
    End Sub

    ''' <summary>
    ''' Returns one of four counters from the first DatabaseInfo row: PrimaLogin picks the
    ''' first-login column and enterprise picks the enterprise pair. Any failure of the read,
    ''' whether a missing table, a missing column or no row, is treated as an unversioned database.
    ''' The schema is repaired and 1 is returned.
    ''' </summary>
    Public Shared Function GetDatabaseVersionInfo(ByVal PrimaLogin As Boolean, ByVal enterprise As Boolean) As Integer
        Dim VersioneDb As Integer
        ' Every call resets the connection to Automatica, so a caller that needs another
        ' connection must set it after this call.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        If enterprise = True Then
            Try

                Dim dt As DataTable = Nothing

                Dichiarazioni.DB.ExecQry("SELECT VersioneEnterprise,VersioneEnterprisePrimaLogin FROM DatabaseInfo", dt)

                ' dt.Rows(0) throws when the table has no row, which also lands in the Catch. A
                ' NULL value makes CInt throw there too.
                VersioneDb = CInt(If(PrimaLogin, dt.Rows(0).Item("VersioneEnterprisePrimaLogin"), dt.Rows(0).Item("VersioneEnterprise")))
            Catch ex As Exception
                ' If this ALTER fails, the exception is not caught here and reaches the caller.
                CreateDatabaseVersionInfoEnterprise()
                VersioneDb = 1
            End Try
        Else
            Try

                Dim dt As DataTable = Nothing
                Dichiarazioni.DB.ExecQry("SELECT Versione,VersionePrimaLogin FROM DatabaseInfo", dt)
                VersioneDb = CInt(If(PrimaLogin, dt.Rows(0).Item("VersionePrimaLogin"), dt.Rows(0).Item("Versione")))

            Catch ex As Exception
                Try
                    ' Creating the table covers a database with no DatabaseInfo at all. When the
                    ' CREATE fails, the repair branch below runs instead.
                    CreateDatabaseVersionInfo()
                Catch
                    ' DatabaseInfo already exists: add the column or the row that an older table lacks.
                    Try
                        ' An error here, as when the column already exists, is ignored so that the
                        ' row check below still runs.
                        Dichiarazioni.DB.ExecQry("ALTER TABLE `DatabaseInfo` ADD COLUMN `VersionePrimaLogin` INTEGER")
                    Catch
                    End Try
                    Dim dtRighe As DataTable = Nothing
                    Dichiarazioni.DB.ExecQry("SELECT COUNT(*) FROM DatabaseInfo", dtRighe)
                    ' The row is inserted only when none exists, so repeated fallbacks never add a
                    ' second row. An existing row keeps its values even though 1 is returned.
                    If CInt(dtRighe.Rows(0)(0)) = 0 Then Dichiarazioni.DB.ExecQry(" INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) ")
                End Try
                ' Returning 1 makes the caller run every step of its path, after which the caller
                ' overwrites the counter with 178.
                VersioneDb = 1
            End Try
        End If
        Return VersioneDb
    End Function

    Public Shared Sub CreateDatabaseVersionInfoEnterprise()
        Dim SQL As String
        ' Both columns are added in one statement and then set to 1 in every existing row. On a
        ' table with no row, the UPDATE changes nothing.
        SQL = "ALTER TABLE DatabaseInfo ADD COLUMN VersioneEnterprisePrimaLogin INTEGER,VersioneEnterprise INTEGER "
        Dichiarazioni.DB.ExecQry(SQL)

        SQL = "UPDATE DatabaseInfo SET VersioneEnterprisePrimaLogin=1,VersioneEnterprise=1"
        Dichiarazioni.DB.ExecQry(SQL)
    End Sub

    Public Shared Sub CreateDatabaseVersionInfo()
        Dim Sql As String
        ' Builds the two-column table and seeds it with one row at version 1, the row that
        ' GetDatabaseVersionInfo reads through Rows(0). If the CREATE fails, the INSERT below is
        ' not reached.
        Sql = "CREATE TABLE `DatabaseInfo`("
        Sql = Sql & " `Versione` INTEGER, "
        Sql = Sql & " `VersionePrimaLogin` INTEGER "
        Sql = Sql & " )"

        Dichiarazioni.DB.ExecQry(Sql)

        Sql = " INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin) " &
            " VALUES (1,1) "
        Dichiarazioni.DB.ExecQry(Sql)
    End Sub
#End Region

#Region "Release"

#Region "Velocizzazione"

    ''' <summary>
    ''' Release database 4 novembre 2016
    ''' </summary>
    Private Shared Sub ApplicaRelease20161104()

        Try
            ' The SELECT is only a probe. It throws when utenzeacqua has no ConsumoFatturato
            ' column, and only then is the column added, so the step can run again on an already
            ' updated database without error.
            Dichiarazioni.DB.ExecQry("SELECT ConsumoFatturato FROM utenzeacqua")

        Catch ex As Exception
            Dichiarazioni.DB.ExecQry("ALTER TABLE utenzeacqua ADD ConsumoFatturato float ")

        End Try

    End Sub
#End Region

#End Region

End Class
