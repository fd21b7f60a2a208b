' Upgrades a local database's schema and seed data and records the version reached in a one-row
' DatabaseInfo table. Applica reads that stored number, runs each group of steps whose threshold
' the number does not exceed, oldest first, and then writes the new version back. Each step runs a
' probe query and reads an exception as "missing", then issues CREATE TABLE, ALTER TABLE or INSERT
' statements one at a time. The class keeps no fields: all shared state is the database itself,
' and the order of the steps matters because later ones alter or fill tables that earlier ones
' create. ApplicaPrimaLogin stamps a second version column on its own, without running any step.
Imports System.Data
Imports System.Data.Common

''' <summary>
''' Brings the local database up to the schema and data of version 56. Each step probes for the
''' table or column it adds by running a query and treating any exception as "missing". Every step
''' therefore relies on ExecQry raising an exception when a statement fails. All statements are
''' plain strings run one by one through Dichiarazioni.DB.ExecQry, with no transaction around them,
''' so a step that stops part-way leaves its earlier statements applied.
''' </summary>
Public Class AggiornamentiVersione

    ''' <summary>
    ''' The result is a side effect only: the stored Versione after this call is 56 unless an
    ''' exception escapes. A stored value of 0 or a negative number also passes every threshold, so
    ''' it runs all three steps just like 1. A stored 56 runs nothing and skips the final UPDATE. A
    ''' stored 50 skips the first two groups, runs ApplicaRelease20180315, and then is rewritten as
    ''' 56.
    ''' </summary>
    Public Shared Sub Applica()

        ' A database without DatabaseInfo yields 1 here and so goes through every step below.
        Dim Versione As Integer = GetDatabaseVersionInfo()

        ' The thresholds are cumulative, not exclusive. A database at version 1 runs all three
        ' steps, one at 2 to 42 runs the last two, and one at 43 to 55 runs only the last. Each
        ' step also probes the schema itself, so a step that runs again on a database that already
        ' has its tables does not create them twice.
        If Versione <= 1 Then
            ' Only a database recorded at 1 or lower reaches this group, including one whose
            ' version read failed. A database recorded at 2 or higher is never checked again for
            ' DichiarazioniUtente, Scarti, TracciatoCNCParametri or the Report31 tables, because
            ' no later threshold covers them.
            ApplicaVecchieRelease()
        End If

        ' A database recorded anywhere from 2 to 42 still enters this group. The step's own probe
        ' on Moltiplicatori decides whether anything is created, so a database at 30 that already
        ' has the table costs one SELECT COUNT and no writes.
        If Versione <= 42 Then
            ' Exceptions from inside this step are not caught here. One raised after
            ' Moltiplicatori is created but before its seed finishes leaves Applica at once, so
            ' ApplicaRelease20180315 and the version write below do not run on that start.
            ApplicaRelease20141201()
        End If

        ' This step must run after ApplicaRelease20141201. It only inserts into Moltiplicatori and
        ' MoltiplicatoriTerreni. If those tables are missing, its probe fails, the empty catch
        ' swallows the error, and nothing is loaded.
        If Versione <= 55 Then
            ApplicaRelease20180315()
        End If

        ' Any stored version other than 56 is overwritten with 56 once the steps above have run.
        ' This 56 and the one in ApplicaPrimaLogin must change together whenever a step is added.
        ' None of the steps above sits in a Try here. An exception that escapes one of them leaves
        ' this method before the version is written, so the next start repeats every check.
        If Versione <> 56 Then ' L'ultimo giro
            ' Only Versione is written. VersionePrimaLogin keeps what the (1,1) seed or
            ' ApplicaPrimaLogin stored. After a first run on a new database, the row therefore
            ' holds Versione 56 and VersionePrimaLogin 1 until ApplicaPrimaLogin runs. The number
            ' passes through fNum before being joined into the statement text.
            Dichiarazioni.DB.ExecQry("UPDATE DatabaseInfo SET " _
                         & "Versione=" & Dichiarazioni.DB.fNum(56))
        End If

    End Sub

    ''' <summary>
    ''' Only stamps VersionePrimaLogin with the current version; it runs no schema step. On a
    ''' database without DatabaseInfo, the read creates the table with (1,1). This method then sets
    ''' VersionePrimaLogin to 56, while Versione stays 1 until Applica runs.
    ''' </summary>
    Public Shared Sub ApplicaPrimaLogin()

        ' Passing True makes the read use VersionePrimaLogin instead of Versione. If that read
        ' fails, the same repair as in Applica creates or completes DatabaseInfo and returns 1, so
        ' the test below is true on that path and the column is stamped at once.
        Dim VersioneDB As Integer = GetDatabaseVersionInfo(True)

        ' VersionePrimaLogin is read and written independently of Versione, so the two columns can
        ' hold different values.
        If VersioneDB <> 56 Then ' L'ultimo giro
            ' The test is inequality, not less-than, so a stored 57 or 0 is replaced by 56 exactly
            ' as in Applica. Versione is not touched here, so this call alone never changes which
            ' steps Applica will run.
            Dichiarazioni.DB.ExecQry("UPDATE DatabaseInfo SET " _
                         & "VersionePrimaLogin=" & Dichiarazioni.DB.fNum(56))
        End If

    End Sub

    ''' <summary>
    ''' Returns VersionePrimaLogin when PrimaLogin is True, otherwise Versione, always taken from
    ''' the first row. Every failure lands in the catch: a missing table, an empty table where
    ''' Rows(0) throws, or a DBNull that CInt cannot convert.
    ''' </summary>
    Public Shared Function GetDatabaseVersionInfo(Optional ByVal PrimaLogin As Boolean = False) As Integer

        ' A failed read is not reported to the caller; the Catch below repairs the table and
        ' returns 1 instead. The repair itself is only partly guarded. The SELECT COUNT and the
        ' INSERT after the ALTER sit outside any inner Try, so an exception from them does reach
        ' the caller.
        Try

            ' Both columns are selected in one query, so either branch below can use the same
            ' result. A DatabaseInfo that has Versione but lacks VersionePrimaLogin makes the
            ' whole SELECT fail, and control goes to the repair path even though Versione itself
            ' could be read.
            Dim oTable As DataTable = Nothing
            ' oTable starts as Nothing. If it is still Nothing after this call, the
            ' NullReferenceException from Rows also ends in the catch below.
            Dichiarazioni.DB.ExecQry("SELECT Versione,VersionePrimaLogin FROM DatabaseInfo", oTable)
            ' Only Rows(0) is read. If DatabaseInfo ever holds several rows, the others are
            ' ignored, and with no ORDER BY the database decides which row comes first.
            If PrimaLogin Then
                ' CInt turns a stored 56 into 56. A DBNull here throws and lands in the catch;
                ' this happens, for example, when VersionePrimaLogin was just added by the ALTER
                ' below on an older table. That path returns 1, so ApplicaPrimaLogin then writes
                ' 56 into the column.
                Return CInt(oTable.Rows(0)("VersionePrimaLogin"))
            Else
                ' The same conversion for Versione: a stored 42 returns 42, which Applica then
                ' checks against its thresholds, running the middle and last groups.
                Return CInt(oTable.Rows(0)("Versione"))
            End If

        Catch ex As Exception

            ' Recreating the table stores the row (1,1), so returning 1 matches what is now stored
            ' and makes Applica run every step. If the table exists but the read failed for
            ' another reason, such as no rows or a null value, the table is completed instead.
            Try
                ' If CREATE TABLE succeeds but its INSERT then fails, the Catch below still runs.
                ' The ALTER fails because the column was just created, the count finds zero rows,
                ' and the INSERT is tried a second time.
                CreateDatabaseVersionInfo()
            Catch
                ' DatabaseInfo already exists: add the column or the row that an older table lacks.
                Try
                    ' Worked case: DatabaseInfo holds Versione 30 but has no VersionePrimaLogin
                    ' column. The SELECT above fails, CREATE TABLE fails because the table exists,
                    ' this ALTER adds the column, and the count is 1, so nothing is inserted. The
                    ' method returns 1, and Applica then runs every group, each guarded by its own
                    ' probe, before writing 56.
                    Dichiarazioni.DB.ExecQry("ALTER TABLE `DatabaseInfo` ADD COLUMN `VersionePrimaLogin` INTEGER")
                Catch
                End Try
                ' dtRighe starts as Nothing and is expected to be filled by ExecQry. If it stays
                ' Nothing, the Rows access below throws, and no handler surrounds it inside this
                ' Catch, so that exception leaves the method.
                Dim dtRighe As DataTable = Nothing
                ' COUNT(*) returns one row with one column even on an empty table, so Rows(0)(0)
                ' exists whenever the query succeeds. A zero means the row that both readers index
                ' as Rows(0) is missing.
                Dichiarazioni.DB.ExecQry("SELECT COUNT(*) FROM DatabaseInfo", dtRighe)
                ' The row is added only when the count is zero, so a table that already has rows
                ' is never given another one. A row whose Versione is null keeps that null until
                ' the UPDATE in Applica overwrites it with 56. Until then, every read of Versione
                ' falls into this catch and returns 1.
                If CInt(dtRighe.Rows(0)(0)) = 0 Then Dichiarazioni.DB.ExecQry(" INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) ")
            End Try
            ' Every path through the Catch that does not throw ends here. 1 is therefore the only
            ' value this method returns without reading it from the table.
            Return 1

        End Try

    End Function

    ''' <summary>
    ''' DatabaseInfo must hold exactly one row. Readers take Rows(0), and both UPDATE statements in
    ''' this class have no WHERE clause, so they change every row. The INSERT is reached only after
    ''' CREATE TABLE succeeds, so calling this on an existing table does not add a second row, as
    ''' long as ExecQry raises on failure.
    ''' </summary>
    Public Shared Sub CreateDatabaseVersionInfo()

        ' The columns have no key, default or NOT NULL. A null in either column is possible and is
        ' absorbed by the catch in GetDatabaseVersionInfo, and nothing in the schema itself limits
        ' the table to one row.
        Dim SQL As String = "CREATE TABLE `DatabaseInfo`("
        SQL &= " `Versione` INTEGER, "
        SQL &= " `VersionePrimaLogin` INTEGER "
        SQL &= " )"
        ' If DatabaseInfo already exists, this statement throws before the INSERT.
        ' GetDatabaseVersionInfo calls this method inside its own Try and uses that exception to
        ' tell an existing table from a missing one.
        Dichiarazioni.DB.ExecQry(SQL)

        ' The seed (1,1) is the lowest value the thresholds in Applica accept, so a freshly
        ' created table makes every group run. A seed above 1 would skip the oldest group of
        ' steps.
        SQL = " INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin) " _
            & " VALUES (1,1) "
        Dichiarazioni.DB.ExecQry(SQL)

    End Sub

    ''' <summary>
    ''' Loads building and land multipliers for 2015, 2016 and 2017. Each year gets 36 category rows
    ''' (A01 to A11, B01 to B08, C01 to C07, D01 to D10) plus one MoltiplicatoriTerreni row. That is
    ''' 37 inserts per year and 111 in total. Each year's values repeat the 2014 rows seeded by
    ''' ApplicaRelease20141201, category by category; for example A01 160, A10 80, C01 55, D05 80
    ''' and the other D categories 65.
    ''' </summary>
    Public Shared Sub ApplicaRelease20180315()

        ' dtb is a new, empty table, so its row count after the probe reflects only the query
        ' below. The values in it are never read.
        Dim dtb As New DataTable

        ' Every failure in this block is swallowed by the empty catch, including a missing table
        ' or a failed insert. A failure part-way keeps the rows already inserted. On the next run
        ' the probe above finds those rows, so the remaining ones are never added.
        Try

            ' The bound is strict. The 2014 rows seeded by ApplicaRelease20141201 do not match, so
            ' a database holding only 2009 to 2014 gets zero rows here and goes on to the inserts.
            Dim SQL As String = " SELECT * FROM Moltiplicatori WHERE Anno > 2014 "
            Dichiarazioni.DB.ExecQry(SQL, dtb)

            ' Any Moltiplicatori row after 2014, for any category, counts as already loaded. Rows
            ' for a later year therefore cannot be appended to this method: once the 2015 rows
            ' exist, the method exits here before reaching them. MoltiplicatoriTerreni is not
            ' probed at all.
            If dtb.Rows.Count > 0 Then
                Exit Sub
            End If

            ' The 2015 block matches the 2014 seed category by category. For example, 2014 C03 is
            ' 140 and 2015 C03 is 140, while C02, C06 and C07 sit at 160 in both years.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A01', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A02', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A03', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A04', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A05', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A06', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A07', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A08', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A09', 5,160)")
            ' A10 is the only A category at 80, half the 160 used by A01 to A09 and A11 in the
            ' same year.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A10', 5,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'A11', 5,160)")
            ' Every B category uses 140. This holds in all seeded years from 2009 through 2017, so
            ' B is the one group whose multiplier never changes.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B01', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B02', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B03', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B04', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B05', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B06', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B07', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'B08', 5,140)")
            ' C01 at 55 is the lowest building multiplier in the year. A lookup for C01 in 2015
            ' yields PercentualeRivalutazione 5 and Moltiplicatore 55.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C01', 5,55)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C02', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C03', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C04', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C05', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C06', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'C07', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D01', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D02', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D03', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D04', 5,65)")
            ' D05 keeps 80 while the other nine D categories use 65. Code that assumes one value
            ' per category letter would find two values for D.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D05', 5,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D06', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D07', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D08', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D09', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2015,'D10', 5,65)")
            ' Each yearly block ends with its single MoltiplicatoriTerreni row, so a failure on
            ' the land insert happens after that year's 36 category rows are already stored.
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2015, 25 ,135)")

            ' From here each row differs from its 2015 counterpart only in Anno. Changing a value
            ' for one category therefore means editing the matching row in each of the three
            ' yearly blocks.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A01', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A02', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A03', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A04', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A05', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A06', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A07', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A08', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A09', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A10', 5,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'A11', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B01', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B02', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B03', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B04', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B05', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B06', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B07', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'B08', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C01', 5,55)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C02', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C03', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C04', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C05', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C06', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'C07', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D01', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D02', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D03', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D04', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D05', 5,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D06', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D07', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D08', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D09', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2016,'D10', 5,65)")
            ' Land rows for 2015 to 2017 keep the 2012 to 2014 values, 25 and 135.
            ' MoltiplicatoriTerreni has no Categoria column, so this method adds exactly one row
            ' per year to it.
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2016, 25 ,135)")

            ' 2017 is the last year this method adds. After a complete run, the highest Anno in
            ' Moltiplicatori is 2017, with 36 rows for that year.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A01', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A02', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A03', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A04', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A05', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A06', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A07', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A08', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A09', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A10', 5,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'A11', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B01', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B02', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B03', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B04', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B05', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B06', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B07', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'B08', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C01', 5,55)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C02', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C03', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C04', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C05', 5,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C06', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'C07', 5,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D01', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D02', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D03', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D04', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D05', 5,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D06', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D07', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D08', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D09', 5,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2017,'D10', 5,65)")
            ' This is the last statement in the Try. Only when it succeeds have all three years
            ' been stored in both tables.
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2017, 25 ,135)")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates Moltiplicatori and MoltiplicatoriTerreni and seeds 2009 to 2014. That is 36 category
    ''' rows per year, 216 in all, plus one land row per year, 6 in all. Neither table declares a
    ''' key, so only the probe keeps the seed from being inserted twice.
    ''' </summary>
    Public Shared Sub ApplicaRelease20141201()

        Dim dtb As New DataTable

        ' Only whether the query succeeds matters; the count is never read. Any failure, not just
        ' a missing table, leads to the CREATE TABLE below. The database rejects that statement
        ' when the table already exists.
        Try

            ' COUNT(*) also succeeds on an empty Moltiplicatori. A table that exists but holds
            ' zero rows is therefore treated as done and never receives the seed.
            Dim SQL As String = " SELECT COUNT(*) FROM Moltiplicatori "
            Dichiarazioni.DB.ExecQry(SQL, dtb)

        Catch ex As Exception

            ' Nothing in this catch is itself caught. An insert that fails leaves this method, and
            ' Applica with it, after Moltiplicatori has already been created. On the next run the
            ' probe above succeeds, so the remaining seed rows are not inserted.
            Dim SQL As String = "CREATE TABLE `Moltiplicatori`("
            SQL &= " `Anno` INTEGER ,"
            ' Categoria is free text of up to 255 characters. The seed uses a letter plus two
            ' digits, so an equality lookup matches 'A01' but not 'A1'.
            SQL &= " `Categoria` VARCHAR(255) ,"
            ' Both numeric columns are INTEGER, so fractional multipliers cannot be stored. Every
            ' seeded value, from 34 to 160 and the 5 and 25 rates, is a whole number.
            SQL &= " `PercentualeRivalutazione` INTEGER ,"
            SQL &= " `Moltiplicatore` INTEGER "
            SQL &= " )"
            Dichiarazioni.DB.ExecQry(SQL)

            ' The yearly blocks are not interchangeable. For 2009 to 2011 most A and C categories
            ' use 100, A10 and the D categories 50, and C01 34. From 2012, A01 to A09 use 160, C01
            ' 55 and the D categories 60, rising to 65 from 2013, while D05 stays at 80. Across
            ' all years shown, PercentualeRivalutazione is 5 for every building category.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A01',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A02',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A03',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A04',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A05',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A06',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A07',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A08',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A09',	5	,100)")
            ' A10 is at 50 in 2009 to 2011, half the 100 of the other A categories. From 2012 the
            ' same halving holds, with 80 against 160.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A10',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'A11',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B01',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B02',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B06',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B07',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'B08',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C01',	5	,34)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C02',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C03',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C04',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C05',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C06',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'C07',	5	,100)")
            ' In 2009 to 2011 all ten D categories share 50, D05 included. D05 separates from the
            ' group only from 2012, at 80.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D01',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D02',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D03',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D04',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D05',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D06',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D07',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D08',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D09',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  ,'D10',	5	,50)")

            ' 2010 repeats the 2009 block row for row apart from Anno; so does 2011.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A01',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A02',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A03',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A04',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A05',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A06',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A07',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A08',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A09',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A10',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'A11',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B01',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B02',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B06',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B07',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'B08',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C01',	5	,34)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C02',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C03',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C04',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C05',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C06',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'C07',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D01',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D02',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D03',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D04',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D05',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D06',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D07',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D08',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D09',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  ,'D10',	5	,50)")

            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A01',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A02',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A03',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A04',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A05',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A06',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A07',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A08',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A09',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A10',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'A11',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B01',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B02',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B06',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B07',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'B08',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C01',	5	,34)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C02',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C03',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C04',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C05',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C06',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'C07',	5	,100)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D01',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D02',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D03',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D04',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D05',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D06',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D07',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D08',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D09',	5	,50)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  ,'D10',	5	,50)")

            ' 2012 is the year most values change. A01 goes from 100 to 160, A10 from 50 to 80 and
            ' C01 from 34 to 55. C03 to C05 move from 100 to 140, while C02, C06 and C07 go to
            ' 160.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A01',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A02',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A03',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A04',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A05',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A06',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A07',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A08',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A09',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A10',	5	,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'A11',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B01',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B02',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B06',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B07',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'B08',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C01',	5	,55)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C02',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C06',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'C07',	5	,160)")
            ' In 2012 the D categories other than D05 use 60. Moving to 2013 raises them to 65,
            ' and that is the only difference between the 2012 and 2013 blocks.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D01',	5	,60)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D02',	5	,60)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D03',	5	,60)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D04',	5	,60)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D05',	5	,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D06',	5	,60)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D07',	5	,60)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D08',	5	,60)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D09',	5	,60)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  ,'D10',	5	,60)")

            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A01',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A02',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A03',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A04',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A05',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A06',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A07',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A08',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A09',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A10',	5	,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'A11',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B01',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B02',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B06',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B07',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'B08',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C01',	5	,55)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C02',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C06',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'C07',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D01',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D02',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D03',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D04',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D05',	5	,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D06',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D07',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D08',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D09',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  ,'D10',	5	,65)")

            ' 2014 is identical to 2013 apart from Anno. Together with ApplicaRelease20180315, the
            ' building multipliers therefore stay the same from 2013 through 2017.
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A01',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A02',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A03',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A04',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A05',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A06',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A07',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A08',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A09',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A10',	5	,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'A11',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B01',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B02',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B06',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B07',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'B08',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C01',	5	,55)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C02',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C03',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C04',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C05',	5	,140)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C06',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'C07',	5	,160)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D01',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D02',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D03',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D04',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D05',	5	,80)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D06',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D07',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D08',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D09',	5	,65)")
            Dichiarazioni.DB.ExecQry("INSERT INTO Moltiplicatori(Anno,Categoria,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  ,'D10',	5	,65)")

            ' MoltiplicatoriTerreni is created only inside this catch, that is only when the
            ' Moltiplicatori probe failed. A database that has Moltiplicatori but not
            ' MoltiplicatoriTerreni does not get it here.
            SQL = "CREATE TABLE `MoltiplicatoriTerreni`("
            ' MoltiplicatoriTerreni has the columns of Moltiplicatori without Categoria, so a land
            ' multiplier is found by Anno alone.
            SQL &= " `Anno` INTEGER ,"
            SQL &= " `PercentualeRivalutazione` INTEGER ,"
            SQL &= " `Moltiplicatore` INTEGER "
            SQL &= " )"
            ' If MoltiplicatoriTerreni already exists, this CREATE throws after all 216 building
            ' rows are stored. The land rows below are then not inserted, and the probe keeps them
            ' out on later runs.
            Dichiarazioni.DB.ExecQry(SQL)

            ' Land rows use 75 for 2009 to 2011 and 135 from 2012, always with
            ' PercentualeRivalutazione 25. There is one row per year and no category column.
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2009  , 25 ,75)")
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2010  , 25 ,75)")
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2011  , 25 ,75)")
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2012  , 25 ,135)")
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2013  , 25 ,135)")
            ' 2014 is the last land row here. ApplicaRelease20180315 continues with 2015 to 2017
            ' at the same 25 and 135.
            Dichiarazioni.DB.ExecQry("INSERT INTO MoltiplicatoriTerreni(Anno,PercentualeRivalutazione,Moltiplicatore) VALUES (2014  , 25 ,135)")

        End Try

    End Sub

    ''' <summary>
    ''' Runs the schema steps for databases at version 1. Each step checks for its own table or
    ''' column, so the sequence can run on a database that already has some of them. Applica ignores
    ''' the returned True.
    ''' </summary>
    Public Shared Function ApplicaVecchieRelease() As Object

        ' ApplicaTabellaDichiarazione must stay first. ApplicaScartiDichiarazioni alters
        ' DichiarazioniUtente and ApplicaColonnaDichiarazioneUtentiDiritto alters
        ' DichiarazioniUtenteImmobili, and both tables are created only by that call.
        ApplicaTabellaDichiarazione()
        ' TracciatoCNCParametri is neither created nor altered by any other step in this class, so
        ' this call does not depend on its position in the list. It runs only if the first call
        ' did not throw.
        ApplicaParametriCNC()
        ' This step needs DichiarazioniUtente from the first call. An exception here propagates
        ' out of ApplicaVecchieRelease and Applica, for example when Scartata already exists but
        ' Scarti does not. The later calls in this list do not run on that start.
        ApplicaScartiDichiarazioni()
        ' The probe in this step selects Diritto itself, so the ALTER runs only when the column is
        ' absent. That makes the step repeatable on a database that already has it.
        ApplicaColonnaDichiarazioneUtentiDiritto()

        ' The Report31 tables depend on none of the declaration tables. This call is reached only
        ' when every call above returned without an exception.
        ApplicaTabelleReport31()

        ' True is boxed into the Object return value, and Applica discards it.
        Return True

    End Function

    ''' <summary>
    ''' Creates Report31Dichiarazioni and Report31TipoDichiarazioni with a fixed list of five types,
    ''' then adds five more columns to Report31Dichiarazioni. Both probes reuse dtb, and its
    ''' contents are never read.
    ''' </summary>
    Public Shared Sub ApplicaTabelleReport31()

        Dim dtb As New DataTable

        Try

            ' COUNT(*) succeeds on an empty table. An existing but empty Report31Dichiarazioni
            ' therefore skips both CREATE statements and the type rows.
            Dim SQL As String = " SELECT COUNT(*) FROM Report31Dichiarazioni "
            Dichiarazioni.DB.ExecQry(SQL, dtb)

        Catch ex As Exception

            ' Both Report31 tables are created only when Report31Dichiarazioni is missing;
            ' Report31TipoDichiarazioni is not probed on its own. AnnoDichiarazione is VARCHAR(4)
            ' here, unlike the INTEGER column of DichiarazioniUtente.
            Dim SQL As String = "CREATE TABLE `Report31Dichiarazioni`("
            ' The first seven columns repeat those of Scarti, including AnnoDichiarazione as
            ' VARCHAR(4); fIDTipoDichiarazione is the one addition.
            SQL &= " `IDDichiarazione` INTEGER ,"
            SQL &= " `CodiceFiscale` VARCHAR(255) ,"
            SQL &= " `Cognome` VARCHAR(255) ,"
            SQL &= " `Nome` VARCHAR(255) ,"
            SQL &= " `DataNascita` VARCHAR(255), "
            SQL &= " `Comune` VARCHAR(255), "
            SQL &= " `AnnoDichiarazione` VARCHAR(4), "
            ' Nothing in the schema ties fIDTipoDichiarazione to IDTipoDichiarazione in the table
            ' created next. Any match between them depends on the code that writes rows.
            SQL &= " `fIDTipoDichiarazione` INTEGER "
            SQL &= " )"
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = "CREATE TABLE `Report31TipoDichiarazioni`("
            SQL &= " `IDTipoDichiarazione` INTEGER ,"
            SQL &= " `DescrizioneTipoDichiarazione` VARCHAR(255)"
            SQL &= " )"
            ' If Report31TipoDichiarazioni already exists while Report31Dichiarazioni does not,
            ' this CREATE throws after the first table has been made. The next run then finds
            ' Report31Dichiarazioni and never inserts the type rows.
            Dichiarazioni.DB.ExecQry(SQL)

            ' The seeded IDs are 0, 1, 3, 4 and 5. No row with ID 2 is inserted, so a lookup by
            ' fIDTipoDichiarazione cannot assume a contiguous range.
            SQL = "INSERT INTO Report31TipoDichiarazioni(IDTipoDichiarazione,DescrizioneTipoDichiarazione) VALUES (0,'Identificativo completo riscontrato ed intestatari corrispondenti')"
            ' Each type row is built and run on its own. A failure on one leaves the earlier rows
            ' stored, and because only Report31Dichiarazioni is probed, the remaining rows are
            ' never added later.
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = "INSERT INTO Report31TipoDichiarazioni(IDTipoDichiarazione,DescrizioneTipoDichiarazione) VALUES (1,'Identificativo parziale riscontrato ed intestatari corrispondenti')"
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = "INSERT INTO Report31TipoDichiarazioni(IDTipoDichiarazione,DescrizioneTipoDichiarazione) VALUES (3,'Identificativo completo riscontrato ma intestatari non corrispondenti')"
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = "INSERT INTO Report31TipoDichiarazioni(IDTipoDichiarazione,DescrizioneTipoDichiarazione) VALUES (4,'Identificativo parziale riscontrato ma intestatari non corrispondenti')"
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = "INSERT INTO Report31TipoDichiarazioni(IDTipoDichiarazione,DescrizioneTipoDichiarazione) VALUES (5,'Identificatico immobile non riscontrato')"
            Dichiarazioni.DB.ExecQry(SQL)

        End Try

        ' The CREATE TABLE above omits Sezione, Foglio, Numero, Subalterno and FlagImmobile. A
        ' freshly created table therefore always reaches this catch and gets them in the same
        ' call. Only Sezione is probed: if it exists, the other four columns are taken as present.
        Try

            Dim SQL As String = " SELECT Sezione FROM Report31Dichiarazioni "
            Dichiarazioni.DB.ExecQry(SQL, dtb)

        Catch ex As Exception

            ' If one of these ALTER statements fails, the columns added before it stay. On the
            ' next run the Sezione probe then succeeds, so the later columns are not added.
            Dim SQL As String = " ALTER TABLE Report31Dichiarazioni ADD COLUMN Sezione VARCHAR(255)  "
            ' Like every column added in this block, Sezione is VARCHAR(255). Foglio and Numero
            ' are therefore stored as text, not numbers, and existing rows get null in all five.
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = " ALTER TABLE Report31Dichiarazioni ADD COLUMN Foglio VARCHAR(255)  "
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = " ALTER TABLE Report31Dichiarazioni ADD COLUMN Numero VARCHAR(255)  "
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = " ALTER TABLE Report31Dichiarazioni ADD COLUMN Subalterno VARCHAR(255)  "
            Dichiarazioni.DB.ExecQry(SQL)

            SQL = " ALTER TABLE Report31Dichiarazioni ADD COLUMN FlagImmobile VARCHAR(255)  "
            ' FlagImmobile is the last column added. A table created above ends with thirteen
            ' columns: the eight from CREATE TABLE plus these five.
            Dichiarazioni.DB.ExecQry(SQL)

        End Try

    End Sub

    ''' <summary>
    ''' Needs DichiarazioniUtenteImmobili to exist. If that table is missing, the ALTER inside the
    ''' catch fails and the exception is not caught here. ApplicaVecchieRelease avoids this by
    ''' calling ApplicaTabellaDichiarazione first.
    ''' </summary>
    Public Shared Sub ApplicaColonnaDichiarazioneUtentiDiritto()

        Dim dtb As New DataTable

        ' The probe selects the column itself, not a count. It fails whether the table or only the
        ' Diritto column is missing, and both cases lead to the same ALTER.
        Dim SQL As String = " SELECT Diritto  FROM DichiarazioniUtenteImmobili "
        Try

            Dichiarazioni.DB.ExecQry(SQL, dtb)

        Catch ex As Exception

            ' Diritto is added as VARCHAR(255) with no default, so rows already in
            ' DichiarazioniUtenteImmobili get a null Diritto.
            SQL = " ALTER TABLE DichiarazioniUtenteImmobili ADD COLUMN Diritto VARCHAR(255)  "
            Dichiarazioni.DB.ExecQry(SQL)

        End Try

    End Sub

    ''' <summary>
    ''' Creates Scarti and adds Scartata to DichiarazioniUtente, both only when Scarti is missing. A
    ''' database that already has Scarti is not checked for Scartata.
    ''' </summary>
    Public Shared Sub ApplicaScartiDichiarazioni()

        Dim dtb As New DataTable

        ' COUNT(*) succeeds on an empty Scarti. An existing empty table therefore counts as
        ' present, and neither statement in the Catch runs.
        Dim SQL As String = " SELECT COUNT(*)  FROM Scarti"
        Try

            Dichiarazioni.DB.ExecQry(SQL, dtb)

        Catch ex As Exception

            SQL = "CREATE TABLE `Scarti`("
            SQL &= " `IDDichiarazione` INTEGER ,"
            SQL &= " `CodiceFiscale` VARCHAR(255) ,"
            SQL &= " `Cognome` VARCHAR(255) ,"
            SQL &= " `Nome` VARCHAR(255) ,"
            SQL &= " `DataNascita` VARCHAR(255), "
            SQL &= " `Comune` VARCHAR(255), "
            SQL &= " `AnnoDichiarazione` VARCHAR(4) "
            SQL &= " )"
            Dichiarazioni.DB.ExecQry(SQL)

            ' DichiarazioniUtente must exist and must not already have Scartata, or this ALTER
            ' fails uncaught after Scarti has been created. The next run then finds Scarti and
            ' skips this statement.
            SQL = " ALTER TABLE DichiarazioniUtente ADD COLUMN Scartata VARCHAR(1)  "
            ' Scartata is VARCHAR(1), a single character, with no default. Rows already in
            ' DichiarazioniUtente get null for it.
            Dichiarazioni.DB.ExecQry(SQL)

        End Try

    End Sub

    ''' <summary>
    ''' Creates TracciatoCNCParametri with no rows; nothing in this class ever inserts into it.
    ''' </summary>
    Public Shared Sub ApplicaParametriCNC()

        Dim dtb As New DataTable

        ' Only the table's presence is tested. An existing TracciatoCNCParametri with other
        ' columns is left as it is.
        Dim SQL As String = " SELECT COUNT(*)  FROM TracciatoCNCParametri"
        Try

            Dichiarazioni.DB.ExecQry(SQL, dtb)

        Catch ex As Exception

            SQL = "CREATE TABLE `TracciatoCNCParametri`("
            ' DataInvio is declared DATE. Birth dates in the other tables are VARCHAR(255), except
            ' NascitaData, which is DATETIME.
            SQL &= " `DataInvio` DATE ,"
            SQL &= " `NomeComune` VARCHAR(255) ,"
            SQL &= " `Provincia` VARCHAR(255) ,"
            ' ProgressivoInvio and CodiceIstatComune are text columns, so a value written with
            ' leading zeros, such as 012, keeps them.
            SQL &= " `ProgressivoInvio` VARCHAR(255) ,"
            SQL &= " `CodiceIstatComune` VARCHAR(255) "
            SQL &= " )"
            Dichiarazioni.DB.ExecQry(SQL)

        End Try

    End Sub

    ''' <summary>
    ''' Only DichiarazioniUtente is probed. DichiarazioniUtenteContitolare and
    ''' DichiarazioniUtenteImmobili are created with it and are never checked on their own. No ID
    ''' column in these three tables is declared as a key or autoincrement. The tables therefore
    ''' enforce neither uniqueness nor any link between fIDDichiarazioneUtente and
    ''' IDDichiarazioneUtente.
    ''' </summary>
    Public Shared Sub ApplicaTabellaDichiarazione()

        Dim dtb As New DataTable

        ' COUNT(*) on DichiarazioniUtente is the single gate for three tables. An empty but
        ' existing DichiarazioniUtente still passes, and the other two tables are then assumed
        ' present.
        Dim SQL As String = " SELECT COUNT(*)  FROM DichiarazioniUtente"
        Try

            Dichiarazioni.DB.ExecQry(SQL, dtb)

        Catch ex As Exception

            ' Scartata is not declared here; ApplicaScartiDichiarazioni adds it. AnnoDichiarazione
            ' is INTEGER here but VARCHAR(4) in Scarti and Report31Dichiarazioni, so comparisons
            ' across these tables mix types.
            SQL = "CREATE TABLE `DichiarazioniUtente`("
            ' No autoincrement or default is declared, so the code that inserts a row must supply
            ' IDDichiarazioneUtente itself.
            SQL &= " `IDDichiarazioneUtente` INTEGER ,"
            SQL &= " `ContribuenteCF` VARCHAR(255) ,"
            SQL &= " `ContribuenteTelefonoPrefisso` VARCHAR(255) ,"
            SQL &= " `ContribuenteTelefonoNumero` VARCHAR(255) ,"
            SQL &= " `ContribuenteMail` VARCHAR(255) ,"
            SQL &= " `ContribuenteDenominazione` VARCHAR(255) ,"
            SQL &= " `ContribuenteNome` VARCHAR(255) ,"
            SQL &= " `ContribuenteDataNascita` VARCHAR(255) ,"
            SQL &= " `ContribuenteSesso` VARCHAR(255) ,"
            SQL &= " `ContribuenteNascitaComune` VARCHAR(255) ,"
            SQL &= " `ContribuenteNascitaProvincia` VARCHAR(255) ,"
            SQL &= " `ContribuenteDomicilio` VARCHAR(255) ,"
            SQL &= " `ContribuenteCAP` VARCHAR(255) ,"
            SQL &= " `ContribuenteDomicilioComune` VARCHAR(255) ,"
            SQL &= " `ContribuenteDomicilioProvincia` VARCHAR(255) ,"
            ' The Denunciante columns follow the Contribuente ones but are named differently:
            ' ContribuenteTelefonoPrefisso pairs with DenunciantePrefisso, and
            ' ContribuenteTelefonoNumero with DenuncianteTelefono. Denunciante has no birth or sex
            ' columns.
            SQL &= " `DenuncianteCF` VARCHAR(255) ,"
            SQL &= " `DenuncianteNatura` VARCHAR(255) ,"
            SQL &= " `DenunciantePrefisso` VARCHAR(255) ,"
            SQL &= " `DenuncianteTelefono` VARCHAR(255) ,"
            SQL &= " `DenuncianteMail` VARCHAR(255) ,"
            SQL &= " `DenuncianteDenominazione` VARCHAR(255) ,"
            SQL &= " `DenuncianteNome` VARCHAR(255) ,"
            SQL &= " `DenuncianteDomicilio` VARCHAR(255) ,"
            SQL &= " `DenuncianteCAP` VARCHAR(255) ,"
            SQL &= " `DenuncianteDomicilioComune` VARCHAR(255) ,"
            SQL &= " `DenuncianteDomicilioProvincia` VARCHAR(255) ,"
            ' Convalidata is stored as text up to 255 characters, not as a boolean. Scartata,
            ' added later by another step, is a separate VARCHAR(1).
            SQL &= " `Convalidata` VARCHAR(255) ,"
            SQL &= " `AnnoDichiarazione` INTEGER "
            SQL &= " )"
            ' If this CREATE fails, nothing has been made and the exception leaves the method. If
            ' a later CREATE fails, DichiarazioniUtente stays, and the probe then skips the
            ' remaining tables on every later run.
            Dichiarazioni.DB.ExecQry(SQL)

            ' NascitaData here is DATETIME, while DichiarazioniUtente stores
            ' ContribuenteDataNascita as text. Birth dates for the declarant and for co-owners are
            ' therefore held in different types.
            SQL = "  CREATE TABLE `DichiarazioniUtenteContitolare`("
            SQL &= " `IDDichiarazioniContitolare` INTEGER ,"
            SQL &= " `fIDDichiarazioneUtente` INTEGER ,"
            SQL &= " `Lotto` VARCHAR(255) ,"
            SQL &= " `CodiceFiscale` VARCHAR(255) ,"
            SQL &= " `Cognome` VARCHAR(255) ,"
            SQL &= " `Nome` VARCHAR(255) ,"
            SQL &= " `NascitaComune` VARCHAR(255) ,"
            SQL &= " `NascitaProvincia` VARCHAR(255) ,"
            SQL &= " `NascitaData` DATETIME ,"
            SQL &= " `SessoTipoPersona` VARCHAR(255) ,"
            SQL &= " `DomicilioFiscale` VARCHAR(255) ,"
            SQL &= " `DomicilioFiscaleCAP` VARCHAR(255) ,"
            SQL &= " `DomicilioFiscaleComune` VARCHAR(255) ,"
            SQL &= " `DomicilioFiscaleProvincia` VARCHAR(255) ,"
            ' PossessoPercentuale and DetrazioneAbitazionePrincipale are DOUBLE, the only
            ' non-integer numbers in this table; PossessoMesi is INTEGER.
            SQL &= " `PossessoPercentuale` DOUBLE ,"
            SQL &= " `PossessoMesi` INTEGER ,"
            SQL &= " `DetrazioneAbitazionePrincipale` DOUBLE ,"
            SQL &= " `FlagPosseduto` VARCHAR(255) ,"
            SQL &= " `FlagEsclusoEsente` VARCHAR(255) ,"
            SQL &= " `FlagRiduzione` VARCHAR(255) ,"
            SQL &= " `FlagAbitazionePrincipale` VARCHAR(255) "
            SQL &= " )"
            Dichiarazioni.DB.ExecQry(SQL)

            ' Other queries must use these column names exactly as declared, including Catagoria
            ' and PosessoMesiDetrazioneImporto. Diritto is not in this list;
            ' ApplicaColonnaDichiarazioneUtentiDiritto adds it afterwards.
            SQL = " CREATE TABLE `DichiarazioniUtenteImmobili`("
            SQL &= " `IDDichiarazioniImmobile` INTEGER ,"
            SQL &= " `fIDDichiarazioneUtente` INTEGER ,"
            SQL &= " `Lotto` VARCHAR(255) ,"
            SQL &= " `TipoImmobile` VARCHAR(255) ,"
            SQL &= " `Indirizzo` VARCHAR(255) ,"
            SQL &= " `Sezione` VARCHAR(255) ,"
            SQL &= " `Foglio` VARCHAR(255) ,"
            SQL &= " `Particella` VARCHAR(255) ,"
            SQL &= " `Subalterno` VARCHAR(255) ,"
            SQL &= " `Catagoria` VARCHAR(255) ,"
            SQL &= " `Classe` VARCHAR(255) ,"
            SQL &= " `Protocollo` VARCHAR(255) ,"
            ' Anno is INTEGER here, the same type as AnnoDichiarazione in DichiarazioniUtente, so
            ' the two can be compared without conversion.
            SQL &= " `Anno` INTEGER ,"
            SQL &= " `FlagImmobileStorico` VARCHAR(255) ,"
            ' Valore and PossessoPercentuale are DOUBLE and keep fractional parts, as in the
            ' co-owner table.
            SQL &= " `Valore` DOUBLE ,"
            SQL &= " `PossessoPercentuale` DOUBLE ,"
            SQL &= " `PossessoMesi` INTEGER ,"
            ' PossessoMesi, PossessoMesiEsclusione, PossessoMesiRiduzione and
            ' PossessoMesiDetrazione are INTEGER. PosessoMesiDetrazioneImporto beside them is
            ' DOUBLE.
            SQL &= " `PossessoMesiEsclusione` INTEGER ,"
            SQL &= " `PossessoMesiRiduzione` INTEGER ,"
            SQL &= " `PossessoMesiDetrazione` INTEGER ,"
            SQL &= " `PosessoMesiDetrazioneImporto` DOUBLE ,"
            SQL &= " `FlagAcquisto` VARCHAR(255) ,"
            SQL &= " `FlagCessione` VARCHAR(255) ,"
            SQL &= " `FlagPosseduto` VARCHAR(255) ,"
            SQL &= " `FlagEsclusoEsente` VARCHAR(255) ,"
            SQL &= " `FlagRiduzione` VARCHAR(255) ,"
            SQL &= " `FlagAbitazionePrincipale` VARCHAR(255) ,"
            ' Annotazioni is LONGCHAR, the only column in these three tables not limited to 255
            ' characters.
            SQL &= " `Annotazioni` LONGCHAR "
            SQL &= " )"
            ' This is the last statement of the method, and all three tables exist only if it
            ' succeeds. A failure here leaves the first two in place, and because the probe finds
            ' DichiarazioniUtente, no later run creates the third.
            Dichiarazioni.DB.ExecQry(SQL)

        End Try

    End Sub

End Class
