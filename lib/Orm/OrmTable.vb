' Maps model classes onto tables through three attributes and reads, inserts, updates and deletes
' their rows with OrmDb.Exec and positional @pN parameters. MapOf builds and caches each type's
' columns, keys and child lists. GetFromDatabase queries with a template's values, Load copies the
' first row in and marks the object as stored, and LoadChildren fills the foreign-key lists
' recursively. SaveChanges then picks UPDATE or INSERT from that mark, and Delete sets a flag that
' makes later saves do nothing. Every statement runs on the object's Db, Connection and
' Transaction, so Db must be set first; a Nothing Connection lets Exec open and close a connection
' of its own.
Imports System.Reflection

Namespace Orm.Data

    ''' <summary>Maps a class to a table: the class name or the given name ("" = class name).</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class OrmTableDefinitionAttribute
        Inherits Attribute
        Public Sub New(tableName As String)
            Me.TableName = tableName
        End Sub
        Public ReadOnly Property TableName As String
    End Class

    ''' <summary>Maps a property to a column: the property name or the given name ("" = property name).</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class OrmColumnDefinitionAttribute
        Inherits Attribute
        ''' <summary>
        ''' PrimaryKey columns form the WHERE of UPDATE and DELETE, and an empty one gets MAX+1 on
        ''' insert.
        ''' </summary>
        Public Sub New(Optional columnName As String = "", Optional dataType As Type = Nothing, Optional primaryKey As Boolean = False)
            Me.ColumnName = columnName
            Me.DataType = dataType
            Me.PrimaryKey = primaryKey
        End Sub
        Public ReadOnly Property ColumnName As String
        Public ReadOnly Property DataType As Type
        Public Property PrimaryKey As Boolean
    End Class

    ''' <summary>A List(Of child) property holding the rows whose childColumn equals this row's parentColumn.</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class OrmForeignKeyAttribute
        Inherits Attribute
        ''' <summary>
        ''' ParentColumn must name a mapped column of the parent type, because TableMap.Column
        ''' throws when none matches. ChildColumn is used as written in the child table's WHERE.
        ''' </summary>
        Public Sub New(parentColumn As String, childColumn As String)
            Me.ParentColumn = parentColumn
            Me.ChildColumn = childColumn
        End Sub
        Public ReadOnly Property ParentColumn As String
        Public ReadOnly Property ChildColumn As String
    End Class

    ''' <summary>
    ''' Base class of the mapped model classes. SaveChanges inserts a new object (assigning MAX+1 to an
    ''' empty key and writing it back) or updates one read by GetFromDatabase; Delete removes the row at
    ''' once (with its loaded children when cascade is True).
    ''' </summary>
    Public Class OrmTable

        Public Sub New()
        End Sub

        ''' <summary>
        ''' LoadChildren calls this constructor for child types that have no parameterless one.
        ''' </summary>
        Public Sub New(db As OrmDb, dbConn As DbConnection, dbTrans As DbTransaction)
            Me.Db = db
            Connection = dbConn
            Transaction = dbTrans
        End Sub

        Public Property Db As OrmDb
        Public Property Connection As DbConnection
        Public Property Transaction As DbTransaction
        ''' <summary>True when the object stands for a stored row: SaveChanges then updates it.</summary>
        Public Property EntityFromDatabase As Boolean

        ''' <summary>
        ''' Delete sets this and nothing resets it, so SaveChanges returns early for a deleted
        ''' object for the rest of its life.
        ''' </summary>
        Private _deleted As Boolean

#Region "Mapping"

        Private Class ColumnMap
            Public Prop As PropertyInfo
            Public Name As String
            Public Key As Boolean
        End Class

        Private Class TableMap
            Public Name As String
            Public Columns As New List(Of ColumnMap)
            Public Children As New List(Of KeyValuePair(Of PropertyInfo, OrmForeignKeyAttribute))
            ''' <summary>
            ''' Keys is evaluated on each use, in property order; several key columns make a
            ''' composite key.
            ''' </summary>
            Public ReadOnly Property Keys As IEnumerable(Of ColumnMap)
                Get
                    Return Columns.Where(Function(c) c.Key)
                End Get
            End Property
            ''' <summary>
            ''' Matches ignoring case and throws InvalidOperationException when no column has the
            ''' name.
            ''' </summary>
            Public Function Column(name As String) As ColumnMap
                Return Columns.First(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
            End Function
        End Class

        ''' <summary>
        ''' Shared by all instances and threads, guarded by the SyncLock in MapOf. Entries are never
        ''' removed.
        ''' </summary>
        Private Shared ReadOnly Maps As New Dictionary(Of Type, TableMap)

        Private Shared Function MapOf(t As Type) As TableMap
            SyncLock Maps
                Dim m As TableMap = Nothing
                If Maps.TryGetValue(t, m) Then Return m
                m = New TableMap
                Dim ta = t.GetCustomAttribute(Of OrmTableDefinitionAttribute)()
                m.Name = If(ta Is Nothing OrElse String.IsNullOrEmpty(ta.TableName), t.Name, ta.TableName)
                ' Only public instance properties are read, and one property may carry both a
                ' column and a foreign-key attribute.
                For Each p In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                    Dim ca = p.GetCustomAttribute(Of OrmColumnDefinitionAttribute)()
                    If ca IsNot Nothing Then
                        m.Columns.Add(New ColumnMap With {.Prop = p, .Key = ca.PrimaryKey,
                            .Name = If(String.IsNullOrEmpty(ca.ColumnName), p.Name, ca.ColumnName)})
                    End If
                    Dim fk = p.GetCustomAttribute(Of OrmForeignKeyAttribute)()
                    If fk IsNot Nothing Then m.Children.Add(New KeyValuePair(Of PropertyInfo, OrmForeignKeyAttribute)(p, fk))
                Next
                Maps(t) = m
                Return m
            End SyncLock
        End Function

        ''' <summary>
        ''' Nothing, or a value type at its default (0, False, Date.MinValue, Guid.Empty), counts as
        ''' empty. "" is not empty. A Nullable(Of Integer) holding 0 boxes to Integer 0, so it is
        ''' empty.
        ''' </summary>
        Private Shared Function IsEmpty(v As Object) As Boolean
            Return v Is Nothing OrElse (v.GetType().IsValueType AndAlso v.Equals(Activator.CreateInstance(v.GetType())))
        End Function

        ''' <summary>
        ''' Read-only properties are skipped. A NULL clears only reference or Nullable properties,
        ''' so a plain Integer keeps its old value. Text goes to a Date through ToDate, and "S" goes
        ''' to a Boolean True through Bool. Anything else uses ChangeType, for example ProssimoID's
        ''' "8" becomes 8 in an Integer key.
        ''' </summary>
        Private Shared Sub SetValue(o As Object, c As ColumnMap, v As Object)
            If Not c.Prop.CanWrite Then Return
            Dim t = If(Nullable.GetUnderlyingType(c.Prop.PropertyType), c.Prop.PropertyType)
            If v Is Nothing OrElse IsDBNull(v) Then
                If Not c.Prop.PropertyType.IsValueType OrElse Nullable.GetUnderlyingType(c.Prop.PropertyType) IsNot Nothing Then c.Prop.SetValue(o, Nothing)
                Return
            End If
            If t Is GetType(Date) AndAlso Not TypeOf v Is Date Then
                v = OrmDb.ToDate(v)
            ElseIf t Is GetType(Boolean) Then
                v = New OrmDb().Bool(v)
            ElseIf Not t.IsInstanceOfType(v) Then
                v = Convert.ChangeType(v, t, CultureInfo.InvariantCulture)
            End If
            c.Prop.SetValue(o, v)
        End Sub

        ''' <summary>
        ''' Columns missing from the row leave their properties unchanged.
        ''' </summary>
        Private Shared Sub Load(o As OrmTable, r As DataRow, m As TableMap)
            For Each c In m.Columns
                If r.Table.Columns.Contains(c.Name) Then SetValue(o, c, r(c.Name))
            Next
            o.EntityFromDatabase = True
        End Sub

#End Region

        ''' <summary>Loads into this object the row matching the template's key (or, when the key is not
        ''' set, its other set columns); with loadChildren the foreign-key lists are filled too.</summary>
        Public Sub GetFromDatabase(template As OrmTable, Optional loadChildren As Boolean = False)
            Dim m = MapOf(Me.GetType())
            ' When every key is set, only the keys filter. When none or just some are set, every
            ' non-empty column filters, for example key (A,B) with only A set. If all columns are
            ' empty the query has no WHERE, and the first row of the table is loaded.
            Dim cols = m.Keys.Where(Function(c) Not IsEmpty(c.Prop.GetValue(template))).ToList()
            If cols.Count = 0 OrElse cols.Count < m.Keys.Count() Then cols = m.Columns.Where(Function(c) Not IsEmpty(c.Prop.GetValue(template))).ToList()
            Dim dt = Query(m, cols.Select(Function(c) c.Name).ToList(), cols.Select(Function(c) c.Prop.GetValue(template)).ToList())
            ' With no match the object and its EntityFromDatabase flag stay as they were.
            If dt.Rows.Count = 0 Then Return
            Load(Me, dt.Rows(0), m)
            If loadChildren Then Me.LoadChildren(m)
        End Sub

        Private Function Query(m As TableMap, names As List(Of String), values As List(Of Object)) As DataTable
            Dim sql = "SELECT * FROM [" & m.Name & "]"
            ' The parameter numbers follow the order of names and match values by position, for
            ' example [A]=@p0 AND [B]=@p1.
            If names.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", names.Select(Function(n, i) "[" & n & "]=@p" & i))
            Dim dt As DataTable = Nothing
            Db.Exec(sql, values, True, dt, Connection, Transaction)
            Return dt
        End Function

        Private Sub LoadChildren(m As TableMap)
            For Each ch In m.Children
                ' The property must be a generic list, and its first type argument is the child
                ' model type.
                Dim itemType = ch.Key.PropertyType.GetGenericArguments()(0)
                Dim list = TryCast(ch.Key.GetValue(Me), IList)
                If list Is Nothing Then
                    list = DirectCast(Activator.CreateInstance(ch.Key.PropertyType), IList)
                    ch.Key.SetValue(Me, list)
                End If
                ' Children loaded earlier are discarded before the query.
                list.Clear()
                Dim cm = MapOf(itemType)
                ' The filter value is the parent's own property mapped to ParentColumn.
                Dim dt = Query(cm, New List(Of String) From {ch.Value.ChildColumn}, New List(Of Object) From {m.Column(ch.Value.ParentColumn).Prop.GetValue(Me)})
                For Each r As DataRow In dt.Rows
                    ' The model classes have New() or New(db, conn, trans) with optional arguments.
                    Dim child = DirectCast(If(itemType.GetConstructor(Type.EmptyTypes) IsNot Nothing, Activator.CreateInstance(itemType),
                                              Activator.CreateInstance(itemType, Db, Connection, Transaction)), OrmTable)
                    ' Children share the parent's connection and transaction, so their saves and
                    ' deletes run in the same unit of work.
                    child.Db = Db : child.Connection = Connection : child.Transaction = Transaction
                    Load(child, r, cm)
                    ' Recursion fills grandchildren down through each child's own foreign-key
                    ' lists.
                    child.LoadChildren(cm)
                    list.Add(child)
                Next
            Next
        End Sub

        ''' <summary>Writes the object: UPDATE when it came from the database, else INSERT with an empty
        ''' key set to MAX+1 and written back. Does nothing after Delete.</summary>
        Public Sub SaveChanges(Optional cascade As Boolean = False)
            If _deleted Then Return
            Dim m = MapOf(Me.GetType())
            Dim values As New List(Of Object)
            Dim sql As String
            If EntityFromDatabase Then
                Dim sets = m.Columns.Where(Function(c) Not c.Key).ToList()
                Dim keys = m.Keys.ToList()
                ' The SET parameters come first and the key parameters after them. With 3 non-key
                ' columns and 1 key, the SET uses @p0 to @p2 and the WHERE uses @p3, and the
                ' values are added in that same order.
                sql = "UPDATE [" & m.Name & "] SET " & String.Join(",", sets.Select(Function(c, i) "[" & c.Name & "]=@p" & i)) &
                      " WHERE " & String.Join(" AND ", keys.Select(Function(c, i) "[" & c.Name & "]=@p" & (sets.Count + i)))
                values.AddRange(sets.Concat(keys).Select(Function(c) c.Prop.GetValue(Me)))
            Else
                For Each k In m.Keys
                    ' ProssimoID reads MAX on the same connection and transaction, and SetValue
                    ' converts its text result to the key's type.
                    If IsEmpty(k.Prop.GetValue(Me)) Then SetValue(Me, k, Db.ProssimoID("[" & k.Name & "]", "[" & m.Name & "]", Connection, Transaction))
                Next
                ' Every mapped column is inserted, including the keys just assigned.
                sql = "INSERT INTO [" & m.Name & "] (" & String.Join(",", m.Columns.Select(Function(c) "[" & c.Name & "]")) &
                      ") VALUES (" & String.Join(",", m.Columns.Select(Function(c, i) "@p" & i)) & ")"
                values.AddRange(m.Columns.Select(Function(c) c.Prop.GetValue(Me)))
            End If
            Db.Exec(sql, values, False, Nothing, Connection, Transaction)
            ' After the first save, further saves of this object become UPDATEs.
            EntityFromDatabase = True
        End Sub

        ''' <summary>Deletes the row now (first its loaded children when cascade is True).</summary>
        Public Sub Delete(Optional cascade As Boolean = False)
            Dim m = MapOf(Me.GetType())
            ' Only the children already loaded in the lists are deleted, depth-first and before
            ' the parent row.
            If cascade Then
                For Each ch In m.Children
                    Dim list = TryCast(ch.Key.GetValue(Me), IList)
                    If list IsNot Nothing Then
                        For Each child As OrmTable In list
                            child.Delete(True)
                        Next
                    End If
                Next
            End If
            Dim keys = m.Keys.ToList()
            ' The row is matched on all key values, numbered @p0 upward.
            Db.Exec("DELETE FROM [" & m.Name & "] WHERE " & String.Join(" AND ", keys.Select(Function(c, i) "[" & c.Name & "]=@p" & i)),
                    keys.Select(Function(c) c.Prop.GetValue(Me)).ToList(), False, Nothing, Connection, Transaction)
            _deleted = True
        End Sub

        ''' <summary>A reader value as an SQL literal by its type (DBNull is NULL).</summary>
        Public Function SqlDatabaseFormat(value As Object, type As Type) As String
            ' The literal is chosen by the value's runtime type through Literal.
            Return New OrmDb().Literal(value)
        End Function

    End Class

End Namespace
