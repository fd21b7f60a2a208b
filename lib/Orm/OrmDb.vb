Imports System.Configuration
Imports System.IO
Imports Mono.Data.Sqlite
Imports MySqlConnector

Namespace Orm.Data

    ''' <summary>
    ''' The data layer of every part. The parts write Jet/Access-flavoured SQL whatever dialect they
    ''' select; ExecQry turns it into the SQL of the engine that serves the dialect here (App.config
    ''' appSettings Orm.Engine.&lt;Dialect&gt; = Sqlite or MariaDB; default MariaDB for MYSQL, SQLite
    ''' for the others). The expression builders write Jet syntax, translated the same way.
    ''' </summary>
    Partial Public Class OrmDb

        Public Enum SqlDialect
            Access
            Jet
            SQLServer
            MSSQLServer
            SQLCompact
            Builder
            Sqlite
            MYSQL
        End Enum

        Public Property SelctedSQLDialect As SqlDialect
        Public Property DatabaseName As String
        Public Property Password As String
        Public Property IP As String
        Public Property Username As String

        Public Shared Property EnableLog As Boolean
        Public Shared Property LogMethod As Action(Of String)

        Public Function Clone() As OrmDb
            Return DirectCast(MemberwiseClone(), OrmDb)
        End Function

#Region "Engines"

        ''' <summary>The dialect is served by MariaDB (Orm.Engine.&lt;Dialect&gt;), else by SQLite.</summary>
        Public ReadOnly Property IsMariaDB As Boolean
            Get
                Dim s = ConfigurationManager.AppSettings("Orm.Engine." & SelctedSQLDialect.ToString())
                If String.IsNullOrWhiteSpace(s) Then Return SelctedSQLDialect = SqlDialect.MYSQL
                Return s.Trim().Equals("MariaDB", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        ''' <summary>A name with a folder or an extension is a file path; a bare server database name
        ''' becomes &lt;Orm.SqliteFolder&gt;/&lt;name&gt;.db (default folder: Database under the exe folder).</summary>
        Friend Function SqliteFile() As String
            Dim name = If(DatabaseName, "").Trim().Replace("\"c, "/"c)
            If name.IndexOf("/"c) < 0 AndAlso Path.GetExtension(name) = "" Then
                Dim folder = ConfigurationManager.AppSettings("Orm.SqliteFolder")
                If String.IsNullOrWhiteSpace(folder) Then folder = "Database"
                name = Path.Combine(folder, name & ".db")
            End If
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
        End Function

        ''' <summary>The server database's name: DatabaseName, without its folder or extension.</summary>
        Public Function MariaDBName() As String
            Dim name = If(DatabaseName, "").Trim().Replace("\"c, "/"c)
            If name.IndexOf("/"c) >= 0 OrElse Path.GetExtension(name) <> "" Then name = Path.GetFileNameWithoutExtension(name)
            Return name
        End Function

        ''' <summary>Returns an open connection to the engine serving the dialect.</summary>
        Public Function GetNewConnection() As DbConnection
            If IsMariaDB Then Return OpenMariaDB()
            SqliteJetFunctions.Register()
            Dim file = SqliteFile()
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            Dim conn As New SqliteConnection("Data Source=" & file & ";Version=3;Journal Mode=WAL;")
            conn.Open()
            Using cmd = conn.CreateCommand()
                ' WAL lets other connections read while an import holds a write transaction.
                cmd.CommandText = "PRAGMA journal_mode=WAL; PRAGMA busy_timeout=10000;"
                cmd.ExecuteNonQuery()
            End Using
            Return conn
        End Function

        Private Function OpenMariaDB() As DbConnection
            Dim b As New MySqlConnectionStringBuilder With {
                .Server = If(String.IsNullOrWhiteSpace(IP), "127.0.0.1", IP),
                .UserID = Username, .Password = Password, .Database = MariaDBName(),
                .SslMode = MySqlSslMode.None, .IgnoreCommandTransaction = True, .AllowUserVariables = True,
                .ConvertZeroDateTime = True, .DefaultCommandTimeout = 0}
            If String.IsNullOrEmpty(Username) Then
                ' A part that sets no user (Enc) takes the server account from App.config.
                b.UserID = ConfigurationManager.AppSettings("Orm.MariaDB.User")
                b.Password = ConfigurationManager.AppSettings("Orm.MariaDB.Password")
            End If
            Dim conn As New MySqlConnection(b.ConnectionString)
            Try
                conn.Open()
            Catch ex As MySqlException When ex.ErrorCode = MySqlErrorCode.UnknownDatabase
                ' A missing database is created empty, as opening a missing SQLite file creates it.
                Dim dbName = b.Database
                b.Database = ""
                Using c As New MySqlConnection(b.ConnectionString)
                    c.Open()
                    Using cmd = c.CreateCommand()
                        cmd.CommandText = "CREATE DATABASE IF NOT EXISTS `" & dbName & "` CHARACTER SET utf8mb4"
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
                conn.Open()
            End Try
            Using cmd = conn.CreateCommand()
                ' Strings never escape with a backslash in Jet, and '\' is a literal the parts use.
                cmd.CommandText = "SET SESSION sql_mode=CONCAT(@@sql_mode,',NO_BACKSLASH_ESCAPES')"
                cmd.ExecuteNonQuery()
            End Using
            Return conn
        End Function

#End Region

#Region "Execution"

        Public Function ExecQry(sql As String) As Integer
            Return Exec(sql, Nothing, False, Nothing, Nothing, Nothing)
        End Function

        Public Function ExecQry(sql As String, ByRef dt As DataTable) As Integer
            Return Exec(sql, Nothing, True, dt, Nothing, Nothing)
        End Function

        Public Function ExecQry(sql As String, conn As DbConnection) As Integer
            Return Exec(sql, Nothing, False, Nothing, conn, Nothing)
        End Function

        Public Function ExecQry(sql As String, conn As DbConnection, trans As DbTransaction) As Integer
            Return Exec(sql, Nothing, False, Nothing, conn, trans)
        End Function

        Public Function ExecQry(sql As String, ByRef dt As DataTable, conn As DbConnection) As Integer
            Return Exec(sql, Nothing, True, dt, conn, Nothing)
        End Function

        Public Function ExecQry(sql As String, ByRef dt As DataTable, conn As DbConnection, trans As DbTransaction) As Integer
            Return Exec(sql, Nothing, True, dt, conn, trans)
        End Function

        ''' <summary>Runs the statements of sql (Jet syntax) on conn/trans, or on a connection of its own
        ''' when conn is Nothing. With fill, the last statement's rows replace dt. Throws on SQL errors.</summary>
        Friend Function Exec(sql As String, values As IList(Of Object), fill As Boolean, ByRef dt As DataTable, conn As DbConnection, trans As DbTransaction) As Integer
            If EnableLog AndAlso LogMethod IsNot Nothing Then LogMethod.Invoke(sql)
            Dim own = conn Is Nothing
            If own Then conn = GetNewConnection()
            Try
                Dim stmts = JetSql.Translate(sql, TypeOf conn Is MySqlConnection)
                Dim n As Integer
                For i = 0 To stmts.Count - 1
                    If JetSql.IsSqliteStep(stmts(i)) Then
                        JetSql.RunSqliteStep(stmts(i), conn, trans)
                        Continue For
                    End If
                    Using cmd = NewCommand(stmts(i), values, conn, trans)
                        If fill AndAlso i = stmts.Count - 1 Then
                            Dim t As New DataTable
                            Using rdr = cmd.ExecuteReader()
                                FillTable(t, rdr, sql)
                            End Using
                            dt = t
                            n = t.Rows.Count
                        Else
                            n = cmd.ExecuteNonQuery()
                        End If
                    End Using
                Next
                Return n
            Finally
                If own Then conn.Dispose()
            End Try
        End Function

        Private Shared Function NewCommand(sql As String, values As IList(Of Object), conn As DbConnection, trans As DbTransaction) As DbCommand
            Dim cmd = conn.CreateCommand()
            cmd.CommandText = sql
            cmd.Transaction = trans
            cmd.CommandTimeout = 0
            If values IsNot Nothing Then
                For i = 0 To values.Count - 1
                    Dim p = cmd.CreateParameter()
                    p.ParameterName = "@p" & i
                    p.Value = If(values(i), DBNull.Value)
                    If TypeOf values(i) Is Date Then p.Value = CDate(values(i)).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                    cmd.Parameters.Add(p)
                Next
            End If
            Return cmd
        End Function

        ''' <summary>Fills a DataTable from a reader, without key constraints (joins repeat keys). A column
        ''' whose rows hold different types (an SQLite expression such as IIF(x, 12, 'A')) becomes
        ''' Double when they are all numbers, else String, as a Jet expression column.</summary>
        Private Shared Sub FillTable(t As DataTable, rdr As DbDataReader, sql As String)
            Dim n = rdr.FieldCount
            Dim types = Enumerable.Range(0, n).Select(Function(i) rdr.GetFieldType(i)).ToArray()
            Dim declared = Enumerable.Range(0, n).Select(Function(i) rdr.GetDataTypeName(i)).ToArray()
            Dim hints As List(Of Type) = Nothing
            Dim rows As New List(Of Object())
            While rdr.Read()
                Dim v(n - 1) As Object
                For i = 0 To n - 1
                    Try
                        v(i) = rdr.GetValue(i)
                    Catch ex As FormatException
                        ' SQLite keeps any text in a date column: read it as Jet would take it, else Null.
                        v(i) = If(CObj(ToDate(rdr.GetString(i))), DBNull.Value)
                    End Try
                Next
                rows.Add(v)
            End While
            For i = 0 To n - 1
                Dim c = i
                Dim seen = rows.Select(Function(r) r(c)).Where(Function(x) Not IsDBNull(x)).Select(Function(x) x.GetType()).Distinct().ToList()
                Dim ty = If(types(i), GetType(Object))
                If seen.Count = 1 Then ty = seen(0)
                If seen.Count > 1 Then ty = If(seen.All(Function(x) x Is GetType(Long) OrElse x Is GetType(Integer) OrElse x Is GetType(Double)), GetType(Double), GetType(String))
                If seen.Count = 0 AndAlso String.IsNullOrEmpty(declared(i)) Then
                    ' An expression column with no value: the type of its expression, as from the rows.
                    If hints Is Nothing Then hints = JetSql.SelectTypes(sql)
                    If i < hints.Count AndAlso hints(i) IsNot Nothing Then ty = hints(i)
                End If
                If ty Is GetType(Object) Then ty = GetType(String)
                ' SQLite names a column of a flattened join subquery "IDImport:1"; Jet names it IDImport.
                Dim baseName = Text.RegularExpressions.Regex.Replace(rdr.GetName(i), ":\d+$", "")
                Dim name = baseName, k = 1
                While t.Columns.Contains(name)
                    name = baseName & k : k += 1
                End While
                t.Columns.Add(name, ty)
            Next
            t.BeginLoadData()
            For Each r In rows
                t.Rows.Add(r)
            Next
            t.EndLoadData()
        End Sub

        Public Function ExecDataReader(sql As String, conn As DbConnection, Optional trans As DbTransaction = Nothing) As DbDataReader
            If EnableLog AndAlso LogMethod IsNot Nothing Then LogMethod.Invoke(sql)
            Dim stmts = JetSql.Translate(sql, TypeOf conn Is MySqlConnection)
            For i = 0 To stmts.Count - 2
                Using cmd = NewCommand(stmts(i), Nothing, conn, trans)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            Return NewCommand(stmts(stmts.Count - 1), Nothing, conn, trans).ExecuteReader()
        End Function

        Public Sub ExecQrySchema(sql As String, ByRef dt As DataTable)
            ExecQry(sql, dt)
        End Sub

        ''' <summary>The next free value of idField in table (MAX + 1, 1 for an empty table), read on conn/trans.</summary>
        Public Function ProssimoID(idField As String, table As String, Optional conn As DbConnection = Nothing, Optional trans As DbTransaction = Nothing) As String
            Dim dt As DataTable = Nothing
            ExecQry("SELECT MAX(" & idField & ") FROM " & table, dt, conn, trans)
            Dim v = dt.Rows(0)(0)
            If IsDBNull(v) Then Return "1"
            Return (CLng(v) + 1).ToString(CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Kept for the import that calls it before ProssimoID; the key is read and written
        ''' inside the caller's transaction, which the engine serialises.</summary>
        Public Sub LockPerFileIncrease()
        End Sub

        ''' <summary>True when some row of table has field = value (the value is in use).</summary>
        Public Function IntegrityByField(field As String, table As String, value As Object) As Boolean
            Dim dt As DataTable = Nothing
            Exec("SELECT COUNT(*) FROM " & table & " WHERE " & field & "=@p0", New Object() {value}, True, dt, Nothing, Nothing)
            Return CLng(dt.Rows(0)(0)) > 0
        End Function

        ''' <summary>Runs SELECT selectExpr FROM fromClause whereClause and returns the values as a list for IN.</summary>
        Public Function JoinCode(fromClause As String, selectExpr As String, whereClause As String, quote As Boolean) As String
            Dim dt As DataTable = Nothing
            ExecQry("SELECT " & selectExpr & " FROM " & fromClause & " " & whereClause, dt)
            Return JoinResults(dt, quote)
        End Function

        ''' <summary>The first column's distinct values as "(v1,v2,...)"; "(NULL)" when there are none.</summary>
        Public Function JoinResults(dt As DataTable, quote As Boolean) As String
            Dim vals = dt.Rows.Cast(Of DataRow)().Where(Function(r) Not IsDBNull(r(0))).
                Select(Function(r) If(quote, fStr(r(0).ToString()), fNum(r(0)))).Distinct().ToList()
            If vals.Count = 0 Then Return "(NULL)"
            Return "(" & String.Join(",", vals) & ")"
        End Function

        ''' <summary>"field IN (...)"; values are quoted unless numeric is True. An empty list matches nothing.</summary>
        Public Function InFilter(values As List(Of String), field As String, Optional trimItems As Boolean = False, Optional numeric As Boolean = False) As String
            If values Is Nothing OrElse values.Count = 0 Then Return "(1=0)"
            Return field & " IN (" & String.Join(",", values.Select(Function(v) If(numeric, fNum(v), fStr(v)))) & ")"
        End Function

        ''' <summary>"(field='a' OR field='b' ...)"; an empty list gives "(1=0 )".</summary>
        Public Function OrFilter(values As List(Of String), field As String) As String
            If values Is Nothing OrElse values.Count = 0 Then Return "(1=0 )"
            Return "(" & String.Join(" OR ", values.Select(Function(v) field & "=" & fStr(v))) & " )"
        End Function

#End Region

    End Class

End Namespace
