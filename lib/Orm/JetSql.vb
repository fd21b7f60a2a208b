' Translates SQL written in the Jet/Access and T-SQL dialects into statements that SQLite or
' MariaDB accept. The text becomes a token tree in which each parenthesised group is one token
' holding its own list. Translate splits at top-level semicolons and sends each statement either
' to a DDL rewriter or to Xform, which rewrites inner groups before the statement; Render then
' joins the tokens back into text. What SQLite has no single statement for comes back as a marked
' string, which IsSqliteStep recognises and RunSqliteStep executes. SelectTypes reports the Jet
' types of constant select columns.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Orm.Data

    ''' <summary>
    ''' Turns the Jet/Access-flavoured SQL the parts write into SQLite or MariaDB SQL: quoted names,
    ''' #date# literals, &amp; concatenation, TOP n, DELETE *, Jet functions, Jet DDL types and
    ''' ALTER TABLE ADD/ALTER COLUMN. Works on a token tree (parenthesised groups nested).
    ''' </summary>
    Friend Module JetSql

        ''' <summary>
        ''' Ws is a whitespace run collapsed to one space. Str is a literal already re-quoted with
        ''' single quotes. QId is a bracketed or backquoted name without its quotes. Group keeps its
        ''' contents in Items. Raw is text produced by a rewrite, emitted as is and treated as an
        ''' operand.
        ''' </summary>
        Private Enum TokenKind
            Ws
            Str
            Num
            Word
            QId
            Op
            Group
            Raw
        End Enum

        ''' <summary>
        ''' Rewrites edit tokens in place and find them again by reference with IndexOf. This works
        ''' because Sig returns the same token objects rather than copies.
        ''' </summary>
        Private Class Tok
            Public Kind As TokenKind
            Public Text As String
            Public Items As List(Of Tok)
            Public IsText As Boolean ' a string literal or an expression that gives text
            Public Sub New(kind As TokenKind, text As String, Optional items As List(Of Tok) = Nothing)
                Me.Kind = kind : Me.Text = text : Me.Items = items
            End Sub
            ''' <summary>
            ''' Matches case-insensitively, so keywords are found however the SQL spells them.
            ''' </summary>
            Public Function IsWord(ParamArray words() As String) As Boolean
                Return Kind = TokenKind.Word AndAlso words.Any(Function(w) String.Equals(w, Text, StringComparison.OrdinalIgnoreCase))
            End Function
            Public Function IsOp(ParamArray ops() As String) As Boolean
                Return Kind = TokenKind.Op AndAlso ops.Contains(Text)
            End Function
        End Class

        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        ''' <summary>
        ''' Marks a translated string as an instruction for RunSqliteStep rather than SQL; the same
        ''' character separates its fields.
        ''' </summary>
        Private Const SqliteStepMark As Char = ChrW(1)

#Region "Tokens"

        ''' <summary>
        ''' Scans once from left to right; j is the end of the current token, and i jumps to it at
        ''' the bottom of the loop. '(' pushes the current list and continues inside a new group,
        ''' and ')' pops back, with an unmatched ')' dropped. Groups or strings left open simply end
        ''' at the end of the text.
        ''' </summary>
        Private Function Tokenize(s As String) As List(Of Tok)
            Dim root As New List(Of Tok), stack As New Stack(Of List(Of Tok)), cur = root
            Dim i = 0
            While i < s.Length
                Dim c = s(i)
                Dim j = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
                    ' Whitespace is collapsed to keep the output compact; Sig drops these tokens
                    ' wherever positions matter.
                    cur.Add(New Tok(TokenKind.Ws, " "))
                ElseIf c = "'"c OrElse c = """"c Then
                    ' Jet takes "..." as a string literal too.
                    Dim sb As New StringBuilder
                    While j < s.Length
                        If s(j) = c Then
                            ' A doubled quote inside the literal is an escaped quote. Example:
                            ' 'it''s' reads as it's, and "a'b" reads as a'b.
                            If j + 1 < s.Length AndAlso s(j + 1) = c Then sb.Append(c) : j += 2 : Continue While
                            Exit While
                        End If
                        sb.Append(s(j)) : j += 1
                    End While
                    j += 1
                    ' Whatever quote the input used, the output uses single quotes with inner
                    ' single quotes doubled, so "a'b" becomes 'a''b'.
                    cur.Add(New Tok(TokenKind.Str, "'" & sb.ToString().Replace("'", "''") & "'") With {.IsText = True})
                ElseIf c = "["c OrElse c = "`"c Then
                    ' Without a closing bracket the name runs to the end of the text.
                    j = s.IndexOf(If(c = "["c, "]"c, "`"c), i + 1)
                    If j < 0 Then j = s.Length
                    cur.Add(New Tok(TokenKind.QId, s.Substring(i + 1, j - i - 1)))
                    j += 1
                ElseIf c = "#"c AndAlso DateLiteral(s, i, j, cur) Then
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < s.Length AndAlso Char.IsDigit(s(j)) AndAlso (cur.Count = 0 OrElse cur.Last().Kind <> TokenKind.Word)) Then
                    ' Matches forms like 12, 1.5, .5, 3. and 2e-3. A leading dot starts a number
                    ' only when the previous token isn't a word, so t.5 keeps its dot as an
                    ' operator. Math.Max ensures progress of at least one character.
                    Dim m = Regex.Match(s.Substring(i), "^(\d*\.?\d+|\d+\.)([eE][-+]?\d+)?")
                    j = i + Math.Max(1, m.Length)
                    cur.Add(New Tok(TokenKind.Num, s.Substring(i, j - i)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c Then
                    ' '@' starts a word, so a T-SQL parameter such as @id stays one token.
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c) : j += 1 : End While
                    cur.Add(New Tok(TokenKind.Word, s.Substring(i, j - i)))
                ElseIf c = "("c Then
                    Dim g As New Tok(TokenKind.Group, "", New List(Of Tok))
                    cur.Add(g) : stack.Push(cur) : cur = g.Items
                ElseIf c = ")"c Then
                    If stack.Count > 0 Then cur = stack.Pop()
                ElseIf c = "-"c AndAlso j < s.Length AndAlso s(j) = "-"c Then
                    ' A -- comment is skipped up to the newline, which is then read as whitespace.
                    j = s.IndexOf(ChrW(10), i)
                    If j < 0 Then j = s.Length
                Else
                    Dim two = If(j < s.Length, s.Substring(i, 2), "")
                    ' Two-character operators are tried first so that <> is not split into < and
                    ' >. Everything else, including * , ; and a stray #, becomes a one-character
                    ' Op.
                    If {"<>", "<=", ">=", "!=", "||"}.Contains(two) Then j += 1 : cur.Add(New Tok(TokenKind.Op, two)) Else cur.Add(New Tok(TokenKind.Op, c.ToString()))
                End If
                i = j
            End While
            Return root
        End Function

        ''' <summary>#m/d/yyyy [h:mm:ss]# (Jet writes dates US-style) becomes a 'yyyy-MM-dd HH:mm:ss' literal.</summary>
        Private Function DateLiteral(s As String, i As Integer, ByRef j As Integer, cur As List(Of Tok)) As Boolean
            ' Returns False when there is no closing # or the text isn't a date, and the caller
            ' then tokenizes '#' as an operator.
            Dim e = s.IndexOf("#"c, i + 1)
            If e < 0 Then Return False
            Dim d As Date
            ' Parsed with en-US rules whatever the machine's culture, so the month comes before
            ' the day.
            If Not Date.TryParse(s.Substring(i + 1, e - i - 1), CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.None, d) Then Return False
            ' The token is not flagged IsText. DatesIntoText later recognises it by exactly this
            ' format.
            cur.Add(New Tok(TokenKind.Str, "'" & d.ToString("yyyy-MM-dd HH:mm:ss", Inv) & "'"))
            j = e + 1
            Return True
        End Function

        ''' <summary>
        ''' Bracketed names are re-quoted for the engine: backquotes for MariaDB, brackets for
        ''' SQLite. Groups recurse inside their parentheses, and every other token is emitted as its
        ''' Text.
        ''' </summary>
        Private Function Render(items As IEnumerable(Of Tok), mariaDb As Boolean) As String
            Dim sb As New StringBuilder
            For Each t In items
                Select Case t.Kind
                    Case TokenKind.QId : sb.Append(If(mariaDb, "`" & t.Text & "`", "[" & t.Text & "]"))
                    Case TokenKind.Group : sb.Append("(").Append(Render(t.Items, mariaDb)).Append(")")
                    Case Else : sb.Append(t.Text)
                End Select
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Splits a token list at the given top-level operator (comma or semicolon).</summary>
        Private Function SplitAt(items As List(Of Tok), op As String) As List(Of List(Of Tok))
            ' Starts with one empty part, so an empty list gives one empty part and a trailing
            ' separator gives an empty last part. Separators inside groups are never seen, because
            ' each group is a single token.
            Dim parts As New List(Of List(Of Tok)) From {New List(Of Tok)}
            For Each t In items
                If t.IsOp(op) Then parts.Add(New List(Of Tok)) Else parts.Last().Add(t)
            Next
            Return parts
        End Function

        ''' <summary>
        ''' Indexes into this list count only significant tokens, which is how the pattern checks
        ''' address s(0), s(1) and so on.
        ''' </summary>
        Private Function Sig(items As List(Of Tok)) As List(Of Tok)
            Return items.Where(Function(t) t.Kind <> TokenKind.Ws).ToList()
        End Function

#End Region

        ''' <summary>The engine statements for one Jet SQL text (statements split at top-level ';').</summary>
        Friend Function Translate(sql As String, mariaDb As Boolean) As List(Of String)
            Dim result As New List(Of String)
            For Each stmt In SplitAt(Tokenize(sql), ";")
                Dim s = Sig(stmt)
                If s.Count = 0 Then Continue For
                ' The fixed positions fit IF OBJECT_ID (group) IS NOT NULL DROP TABLE: IF is at 0
                ' and TABLE at 7, so the name starts at index 8.
                If s.Count > 8 AndAlso s(0).IsWord("IF") AndAlso s(1).IsWord("OBJECT_ID") AndAlso s(6).IsWord("DROP") AndAlso s(7).IsWord("TABLE") Then
                    ' T-SQL IF OBJECT_ID('x', 'U') IS NOT NULL DROP TABLE x
                    result.Add("DROP TABLE IF EXISTS " & Render(s.Skip(8), mariaDb))
                ElseIf s.Count = 4 AndAlso s(0).IsWord("sp_rename") AndAlso s(2).IsOp(",") Then
                    ' s(1) and s(3) are rendered exactly as they were tokenized.
                    result.Add("ALTER TABLE " & Render({s(1)}, mariaDb) & " RENAME TO " & Render({s(3)}, mariaDb))
                ElseIf s.Count > 2 AndAlso s(0).IsWord("ALTER") AndAlso s(1).IsWord("TABLE") Then
                    result.AddRange(AlterTable(s, mariaDb))
                ElseIf s.Count > 2 AndAlso s(0).IsWord("CREATE") AndAlso s(1).IsWord("TABLE") Then
                    result.Add(CreateTable(s, mariaDb))
                ElseIf s(0).IsWord("SELECT") AndAlso s.FindIndex(Function(t) t.IsWord("INTO")) > 0 Then
                    ' A statement reaches SelectInto only when it starts with SELECT and has INTO
                    ' after its first token; INSERT INTO starts with INSERT and goes to the
                    ' general branch.
                    result.AddRange(SelectInto(stmt, mariaDb))
                Else
                    ' DatesIntoText edits Str tokens in place. Those tokens are shared with stmt,
                    ' so the change reaches the Render below.
                    If Not mariaDb Then DatesIntoText(s)
                    ' Trim removes the whitespace token left after the previous ';'.
                    result.Add(Render(Xform(stmt, mariaDb), mariaDb).Trim())
                End If
            Next
            ' Text with no significant tokens, such as blank text or only comments, is passed
            ' through unchanged, so the caller still gets one statement.
            If result.Count = 0 Then result.Add(sql)
            Return result
        End Function

#Region "Queries"

        ''' <summary>The type Jet gives, whatever the rows, to the columns of the last SELECT whose expression
        ''' is a number (Long or Double), a text literal, COUNT, ROUND (Double) or an IIF whose typed branches
        ''' agree; Nothing for the others. SQLite tells no type of an expression column of an empty result.</summary>
        Friend Function SelectTypes(sql As String) As List(Of Type)
            ' Uses the last non-empty statement and unwraps outer parentheses such as ((SELECT
            ' ...)) until the SELECT is reached.
            Dim s = Sig(SplitAt(Tokenize(sql), ";").Last(Function(x) Sig(x).Count > 0))
            While s.Count > 0 AndAlso s(0).Kind = TokenKind.Group : s = Sig(s(0).Items) : End While
            Dim result As New List(Of Type)
            If s.Count = 0 OrElse Not s(0).IsWord("SELECT") Then Return result
            ' DISTINCT and TOP n are skipped so that at points to the first select-list item.
            Dim at = If(s.Count > 1 AndAlso s(1).IsWord("DISTINCT"), 2, 1)
            If s.Count > at + 1 AndAlso s(at).IsWord("TOP") Then at += 2
            Dim upTo = s.FindIndex(Function(t) t.IsWord("FROM"))
            ' Items run up to FROM, or to the end when there is no FROM. Example: SELECT 1, 2.5 AS
            ' x, 'a' b, COUNT(*) FROM t gives Long, Double, String, Long.
            For Each item In SplitAt(s.GetRange(at, If(upTo < 0, s.Count, upTo) - at), ",")
                Dim asAt = item.FindIndex(Function(t) t.IsWord("AS"))
                If asAt > 0 Then
                    item = item.Take(asAt).ToList()
                ElseIf item.Count > 1 AndAlso (item.Last().Kind = TokenKind.Word OrElse item.Last().Kind = TokenKind.QId) AndAlso Not item(item.Count - 2).IsOp(".") Then
                    item.RemoveAt(item.Count - 1)
                End If
                result.Add(ExprType(item))
            Next
            Return result
        End Function

        Private Function ExprType(item As List(Of Tok)) As Type
            ' A leading minus is dropped, so -3 is typed as a number.
            If item.Count = 2 AndAlso item(0).IsOp("-") Then item = item.Skip(1).ToList()
            ' A dot or an exponent makes the type Double and anything else Long: 10 is Long, 1e3
            ' is Double.
            If item.Count = 1 AndAlso item(0).Kind = TokenKind.Num Then Return If(item(0).Text.IndexOfAny({"."c, "e"c, "E"c}) >= 0, GetType(Double), GetType(Long))
            If item.Count = 1 AndAlso item(0).Kind = TokenKind.Str Then Return GetType(String)
            ' Apart from single literals, only a name followed by a group is typed.
            If item.Count <> 2 OrElse item(1).Kind <> TokenKind.Group Then Return Nothing
            If item(0).IsWord("COUNT") Then Return GetType(Long)
            If item(0).IsWord("ROUND") Then Return GetType(Double)
            If Not item(0).IsWord("IIF") Then Return Nothing
            ' IIF(c, ROUND(x,2), NULL): the type of the branches whose type is known.
            Dim types = SplitAt(Sig(item(1).Items), ",").Skip(1).Select(AddressOf ExprType).Where(Function(t) t IsNot Nothing).Distinct().ToList()
            Return If(types.Count = 1, types(0), Nothing)
        End Function

        ''' <summary>Jet stores a date written into a text column as its short date text (with the time
        ''' when it has one), SQLite as the literal. A date literal given as a whole value of INSERT ...
        ''' VALUES or UPDATE ... SET becomes that text where the column's declared type is text.</summary>
        Private Sub DatesIntoText(s As List(Of Tok))
            Dim table As Tok = Nothing, values As New List(Of (Col As String, Value As List(Of Tok)))
            If s.Count > 4 AndAlso s(0).IsWord("INSERT") AndAlso s(1).IsWord("INTO") Then
                table = s(2)
                Dim at = If(s(3).Kind = TokenKind.Group, 4, 3)
                If at + 1 >= s.Count OrElse Not s(at).IsWord("VALUES") OrElse s(at + 1).Kind <> TokenKind.Group Then Return
                ' The column name is the last significant token of each entry, so [t].[c] gives c.
                Dim cols = If(at = 4, SplitAt(s(3).Items, ",").Select(Function(c) Sig(c).LastOrDefault()?.Text).ToList(), Nothing)
                Dim vals = SplitAt(s(at + 1).Items, ",")
                For v = 0 To vals.Count - 1
                    ' Values beyond the end of the column list get a Nothing column and are
                    ' skipped below.
                    values.Add((If(cols Is Nothing, "#" & v, If(v < cols.Count, cols(v), Nothing)), Sig(vals(v))))
                Next
            ElseIf s.Count > 5 AndAlso s(0).IsWord("UPDATE") AndAlso s(2).IsWord("SET") Then
                table = s(1)
                Dim upTo = s.FindIndex(Function(t) t.IsWord("WHERE"))
                ' SET items run up to WHERE, and each a = value item keeps the tokens after '='.
                For Each item In SplitAt(s.GetRange(3, If(upTo < 0, s.Count, upTo) - 3), ",")
                    Dim eq = item.FindIndex(Function(t) t.IsOp("="))
                    If eq > 0 Then values.Add((item(eq - 1).Text, item.Skip(eq + 1).ToList()))
                Next
            End If
            Dim q = Function(x As String) "'" & x.Replace("'", "''") & "'"
            For Each cv In values
                Dim d As Date
                ' Only a value that is a single string token in exactly the format DateLiteral
                ' writes qualifies, so other text literals are never touched.
                If cv.Col Is Nothing OrElse cv.Value.Count <> 1 OrElse cv.Value(0).Kind <> TokenKind.Str OrElse
                    Not Date.TryParseExact(cv.Value(0).Text.Trim("'"c), "yyyy-MM-dd HH:mm:ss", Inv, DateTimeStyles.None, d) Then Continue For
                Dim col = If(cv.Col.StartsWith("#"), "cid=" & cv.Col.Substring(1), "name=" & q(cv.Col) & " COLLATE NOCASE")
                ' SQLite decides when the statement runs, from the column's declared type. A
                ' text-like column gets the date as current-culture text, short date when the time
                ' is midnight and general date with time otherwise. Any other column keeps the ISO
                ' literal. table.Text is the name without brackets.
                cv.Value(0).Text = "(CASE WHEN (SELECT type LIKE '%CHAR%' OR type LIKE '%TEXT%' OR type LIKE '%CLOB%' FROM pragma_table_info(" & q(table.Text) & ") WHERE " & col & ") THEN " &
                    q(d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "d", "G"), CultureInfo.CurrentCulture)) & " ELSE " & cv.Value(0).Text & " END)"
            Next
        End Sub

        ''' <summary>
        ''' Keywords that are never operands. IsAtom rejects them, and Xform doesn't treat them as
        ''' function names before a parenthesis, except LEFT and RIGHT.
        ''' </summary>
        Private ReadOnly StopWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "AND", "OR", "NOT", "LIKE", "IS", "IN", "BETWEEN", "AS", "FROM", "WHERE", "ORDER", "GROUP", "BY", "HAVING",
            "SELECT", "ON", "JOIN", "LEFT", "RIGHT", "INNER", "OUTER", "FULL", "CROSS", "UNION", "ALL", "DISTINCT", "SET",
            "VALUES", "INTO", "THEN", "ELSE", "WHEN", "END", "CASE", "ASC", "DESC", "LIMIT", "TOP", "UPDATE", "DELETE", "INSERT", "ESCAPE"}

        ''' <summary>
        ''' Calls whose result is text. Their rewritten token is flagged IsText, which changes how
        ''' Concatenations and NumericComparisons treat it.
        ''' </summary>
        Private ReadOnly TextFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "CSTR", "MID", "SUBSTRING", "LEFT", "RIGHT", "TRIM", "LTRIM", "RTRIM", "UPPER", "LOWER", "UCASE", "LCASE", "REPLACE", "FORMAT"}

        ''' <summary>Rewrites one token list (a statement or a parenthesised group), groups first.</summary>
        Private Function Xform(items As List(Of Tok), mariaDb As Boolean) As List(Of Tok)
            ' Works on a copy of the list, but the token objects and the groups' Items are shared
            ' and rewritten in place. The steps run in a fixed order, because later steps look for
            ' the Raw tokens and IsText flags that earlier steps produce.
            Dim list = New List(Of Tok)(items)
            For Each t In list
                If t.Kind = TokenKind.Group Then t.Items = Xform(t.Items, mariaDb)
            Next
            ' T-SQL owner before a table name: dbo.T, [dbo].[T]
            For x = list.Count - 3 To 0 Step -1
                If (list(x).Kind = TokenKind.Word OrElse list(x).Kind = TokenKind.QId) AndAlso list(x).Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso
                    list(x + 1).IsOp(".") AndAlso (list(x + 2).Kind = TokenKind.Word OrElse list(x + 2).Kind = TokenKind.QId) Then list.RemoveRange(x, 2)
            Next
            Dim s = Sig(list)
            ' MariaDB takes no LIMIT in an IN subquery, but does in a derived table inside it.
            For x = 1 To s.Count - 1
                ' Depends on groups being rewritten first: by now an inner TOP has already become
                ' a Raw " LIMIT n" token at the end of the group.
                If mariaDb AndAlso s(x).Kind = TokenKind.Group AndAlso s(x - 1).IsWord("IN") AndAlso s(x).Items.Any(Function(t) t.Kind = TokenKind.Raw AndAlso t.Text.StartsWith(" LIMIT ")) Then
                    s(x).Items.Insert(0, New Tok(TokenKind.Raw, "SELECT * FROM ("))
                    s(x).Items.Add(New Tok(TokenKind.Raw, ") AS orm_in"))
                End If
            Next
            ' INFORMATION_SCHEMA.COLUMNS: SQLite's table_info of every table; MariaDB's own, for this database.
            For x = list.Count - 3 To 0 Step -1
                If list(x).IsWord("INFORMATION_SCHEMA") AndAlso list(x + 1).IsOp(".") AndAlso list(x + 2).IsWord("COLUMNS") Then
                    list.RemoveRange(x, 3)
                    list.Insert(x, New Tok(TokenKind.Raw, If(mariaDb, "(SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA=DATABASE()) AS orm_cols",
                        "(SELECT m.name AS TABLE_NAME, p.name AS COLUMN_NAME, LOWER(CASE WHEN INSTR(p.type,'(')>0 THEN SUBSTR(p.type,1,INSTR(p.type,'(')-1) ELSE p.type END) AS DATA_TYPE, " &
                        "CASE WHEN INSTR(p.type,'(')>0 THEN CAST(SUBSTR(p.type,INSTR(p.type,'(')+1) AS INTEGER) END AS CHARACTER_MAXIMUM_LENGTH FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type='table')")))
                End If
            Next
            ' DELETE * FROM t
            If s.Count > 2 AndAlso s(0).IsWord("DELETE") AndAlso s(1).IsOp("*") Then list.Remove(s(1))
            ' ORDER BY c after SELECT t.c: SQL Server takes the column of the select list, SQLite finds c
            ' ambiguous where another table of the join has it too.
            Dim ob = s.FindIndex(Function(t) t.IsWord("ORDER")), fr = s.FindIndex(Function(t) t.IsWord("FROM"))
            ' Applies only on SQLite, to a SELECT ... FROM ... ORDER BY with no UNION anywhere in
            ' the list.
            If Not mariaDb AndAlso s.Count > 3 AndAlso s(0).IsWord("SELECT") AndAlso fr > 0 AndAlso ob > fr AndAlso ob + 1 < s.Count AndAlso s(ob + 1).IsWord("BY") AndAlso
                Not s.Any(Function(t) t.IsWord("UNION")) Then
                ' These are the select-list items between SELECT and FROM.
                Dim cols = SplitAt(s.GetRange(1, fr - 1), ",")
                For Each item In SplitAt(s.Skip(ob + 2).ToList(), ",")
                    ' Only bare names are considered; t.c or f(...) after ORDER BY stay as
                    ' written.
                    If item.Count = 0 OrElse item(0).Kind <> TokenKind.Word OrElse (item.Count > 1 AndAlso (item(1).IsOp(".") OrElse item(1).Kind = TokenKind.Group)) Then Continue For
                    Dim n = item(0).Text
                    Dim named = cols.Where(Function(c) c.Count >= 3 AndAlso c.Last().Text.Equals(n, StringComparison.OrdinalIgnoreCase) AndAlso
                                               (c(c.Count - 2).IsOp(".") OrElse c(c.Count - 2).IsWord("AS"))).ToList()
                    ' The name is replaced only when exactly one select item ends in it and that
                    ' item is a qualified t.c rather than an alias. Example: SELECT a.id, b.x FROM
                    ' a JOIN b ... ORDER BY id becomes ORDER BY a.id.
                    If named.Count = 1 AndAlso named(0)(named(0).Count - 2).IsOp(".") Then
                        list(list.IndexOf(item(0))) = New Tok(TokenKind.Raw, Render(named(0).Skip(named(0).Count - 3), mariaDb))
                    End If
                Next
            End If
            ' SELECT [DISTINCT] TOP n ... becomes ... LIMIT n
            If s.Count > 3 AndAlso s(0).IsWord("SELECT") Then
                Dim at = If(s(1).IsWord("DISTINCT"), 2, 1)
                ' Only a numeric TOP is moved; TOP followed by an expression stays as written.
                If s.Count > at + 1 AndAlso s(at).IsWord("TOP") AndAlso s(at + 1).Kind = TokenKind.Num Then
                    list.Remove(s(at)) : list.Remove(s(at + 1))
                    ' LIMIT goes at the end of this token list, after any ORDER BY, and also
                    ' inside a subquery group.
                    list.Add(New Tok(TokenKind.Raw, " LIMIT " & s(at + 1).Text))
                End If
            End If
            ' Jet functions
            For i = list.Count - 1 To 0 Step -1
                If list(i).Kind <> TokenKind.Word Then Continue For
                Dim g = i + 1
                ' Whitespace is allowed between the name and its '(', as in COUNT (*).
                While g < list.Count AndAlso list(g).Kind = TokenKind.Ws : g += 1 : End While
                If g >= list.Count OrElse list(g).Kind <> TokenKind.Group Then Continue For
                Dim args = SplitAt(list(g).Items, ",").Select(Function(a) Render(a, mariaDb).Trim()).ToList()
                ' name() gives one empty argument from SplitAt; clearing it makes the count 0.
                If args.Count = 1 AndAlso args(0) = "" Then args.Clear()
                Dim f = CallOf(list(i).Text.ToUpperInvariant(), args, list(g).Items, mariaDb)
                ' Any other call (not a keyword before a parenthesis) becomes one operand as written.
                If f Is Nothing AndAlso (Not StopWords.Contains(list(i).Text) OrElse list(i).IsWord("LEFT", "RIGHT")) Then f = list(i).Text & Render({list(g)}, mariaDb)
                ' Collapsing the call into one Raw token lets Concatenations and
                ' NumericComparisons treat it as a single operand. LEFT and RIGHT pass the keyword
                ' test because they are also function names.
                If f IsNot Nothing Then
                    ' A CAST to a character type counts as text too.
                    Dim asText = TextFunctions.Contains(list(i).Text) OrElse
                        (list(i).IsWord("CAST") AndAlso Sig(list(g).Items).Any(Function(t) t.IsWord("VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT")))
                    list.RemoveRange(i, g - i + 1)
                    list.Insert(i, New Tok(TokenKind.Raw, f) With {.IsText = asText})
                End If
            Next
            If Not mariaDb Then
                ' Jet divides as floating point, SQLite as integers when both sides are.
                For i = 0 To list.Count - 1
                    ' MOD becomes %, and every '/' becomes '*1.0/', so 7/2 gives 3.5 as in Jet
                    ' rather than 3.
                    If list(i).IsWord("MOD") Then list(i) = New Tok(TokenKind.Op, "%")
                    If list(i).IsOp("/") Then list(i) = New Tok(TokenKind.Op, "*1.0/")
                Next
            End If
            ' & runs before + because & always concatenates and flags its result IsText, which can
            ' then turn a neighbouring + chain into a concatenation.
            Concatenations(list, "&", mariaDb)
            Concatenations(list, "+", mariaDb)
            If Not mariaDb Then
                ' Runs after functions and concatenations have become Raw tokens, which are what
                ' it looks for.
                NumericComparisons(list)
                ' (SELECT ...) UNION (SELECT ...): SQLite takes a parenthesised SELECT as a subquery only.
                Dim u = Sig(list)
                For x = 0 To u.Count - 1
                    Dim g = If(u(x).Kind = TokenKind.Group, Sig(u(x).Items), Nothing)
                    If g Is Nothing OrElse g.Count = 0 OrElse Not g(0).IsWord("SELECT") Then Continue For
                    ' A parenthesised SELECT next to UNION or UNION ALL is wrapped as SELECT *
                    ' FROM (...).
                    If (x > 0 AndAlso u(x - 1).IsWord("UNION")) OrElse (x > 1 AndAlso u(x - 1).IsWord("ALL") AndAlso u(x - 2).IsWord("UNION")) OrElse
                        (x + 1 < u.Count AndAlso u(x + 1).IsWord("UNION")) Then list(list.IndexOf(u(x))) = New Tok(TokenKind.Raw, " SELECT * FROM " & Render({u(x)}, mariaDb) & " ")
                Next
            End If
            ' INSERT INTO t [(cols)] (SELECT ...): SQLite takes the SELECT without its parentheses.
            If Not mariaDb AndAlso s.Count >= 4 AndAlso s.Count <= 5 AndAlso s(0).IsWord("INSERT") AndAlso s.Last().Kind = TokenKind.Group AndAlso
                Sig(s.Last().Items).Count > 0 AndAlso Sig(s.Last().Items)(0).IsWord("SELECT") Then
                ' Splices the group's items in place of the group, so its parentheses disappear.
                Dim at = list.IndexOf(s.Last())
                If at >= 0 Then list.InsertRange(at + 1, s.Last().Items) : list.RemoveAt(at)
            End If
            Return list
        End Function

        ''' <summary>
        ''' These are the tokens that can stand as an operand; a word counts unless it is a keyword.
        ''' </summary>
        Private Function IsAtom(t As Tok) As Boolean
            Select Case t.Kind
                Case TokenKind.Str, TokenKind.Num, TokenKind.QId, TokenKind.Group, TokenKind.Raw : Return True
                Case TokenKind.Word : Return Not StopWords.Contains(t.Text)
            End Select
            Return False
        End Function

        Private Function IsArith(t As Tok) As Boolean
            ' '.' counts as a link, so t.c is walked as one operand.
            Return t.IsOp(".", "+", "-", "*", "/", "*1.0/", "\", "^", "%") OrElse t.IsWord("MOD")
        End Function

        ''' <summary>Index just past (right) or at the start of (left) the operand next to position p.</summary>
        Private Function OperandEnd(list As List(Of Tok), p As Integer, dirn As Integer, atomsOnly As Boolean) As Integer
            Dim i = p, last = -1, wantAtom = True
            While i >= 0 AndAlso i < list.Count
                Dim t = list(i)
                If t.Kind = TokenKind.Ws Then
                ElseIf wantAtom AndAlso IsAtom(t) Then
                    last = i : wantAtom = False
                ElseIf wantAtom AndAlso t.IsOp("-", "+") AndAlso dirn > 0 Then
                ElseIf Not wantAtom AndAlso IsArith(t) AndAlso (Not atomsOnly OrElse t.IsOp(".")) Then
                    ' Going right, a + or - before an operand is skipped as a sign. After an
                    ' operand, an arithmetic operator extends it, but with atomsOnly only '.'
                    ' does.
                    wantAtom = True
                Else
                    Exit While
                End If
                i += dirn
            End While
            Return last
        End Function

        ''' <summary>a &amp; b &amp; c (Jet: Null counts as '') and, where a string literal takes part,
        ''' a + 'x' + b become the engine's concatenation.</summary>
        Private Sub Concatenations(list As List(Of Tok), op As String, mariaDb As Boolean)
            ' Turns each chain a op b op c into one Raw token and carries on scanning after it.
            Dim i = 0
            While i < list.Count
                If Not list(i).IsOp(op) Then i += 1 : Continue While
                Dim atomsOnly = op = "+"
                ' first is where the left operand starts; an operator with no operand before it is
                ' skipped.
                Dim first = OperandEnd(list, i - 1, -1, atomsOnly)
                If first < 0 Then i += 1 : Continue While
                Dim operands As New List(Of String) From {Render(list.GetRange(first, i - first), mariaDb).Trim()}
                ' An operand is text only if every one of its significant tokens is text.
                Dim texts As New List(Of Boolean) From {Sig(list.GetRange(first, i - first)).All(Function(t) t.IsText)}
                Dim hasString = list(first).IsText
                Dim pos = i, lastEnd = i - 1
                While pos < list.Count AndAlso list(pos).IsOp(op)
                    Dim e = OperandEnd(list, pos + 1, 1, atomsOnly)
                    If e < 0 Then Exit While
                    operands.Add(Render(list.GetRange(pos + 1, e - pos), mariaDb).Trim())
                    texts.Add(Sig(list.GetRange(pos + 1, e - pos)).All(Function(t) t.IsText))
                    hasString = hasString OrElse texts.Last()
                    lastEnd = e
                    pos = e + 1
                    While pos < list.Count AndAlso list(pos).Kind = TokenKind.Ws : pos += 1 : End While
                End While
                ' With + and no text operand the chain is numeric addition and is left as is;
                ' scanning resumes after it.
                If lastEnd < i OrElse (op = "+" AndAlso Not hasString) Then i = Math.Max(pos, i + 1) : Continue While
                Dim text As String
                ' On SQLite, text operands get IFNULL(x,''), so Null counts as ''. Other operands
                ' also turn a whole real into an integer, so 'n' & 2.0 gives n2. MariaDB's
                ' CONCAT_WS with '' skips Nulls.
                If op = "&" Then
                    ' SQLite writes a whole DOUBLE as 1.0, Jet as 1.
                    text = If(mariaDb, "CONCAT_WS(''," & String.Join(",", operands) & ")",
                              "(" & String.Join(" || ", operands.Select(Function(o, n) If(texts(n), "IFNULL(" & o & ",'')",
                                  "(CASE WHEN typeof(" & o & ")='real' AND " & o & "=CAST(" & o & " AS INTEGER) THEN CAST(" & o & " AS INTEGER) ELSE IFNULL(" & o & ",'') END)"))) & ")")
                Else
                    ' With +, neither form adds IFNULL, so a Null operand makes the whole result
                    ' Null.
                    text = If(mariaDb, "CONCAT(" & String.Join(",", operands) & ")", "(" & String.Join(" || ", operands) & ")")
                End If
                list.RemoveRange(first, lastEnd - first + 1)
                ' The result is flagged as text so that a later + chain treats it as a string.
                list.Insert(first, New Tok(TokenKind.Raw, text) With {.IsText = True})
                i = first + 1
            End While
        End Sub

        ''' <summary>SQLite takes a number and a text as different values, Jet compares them by value.
        ''' A literal compared with an expression (a column brings its own type) gets numeric affinity,
        ''' so the other side is compared as a number where it reads as one: a number literal, or a text
        ''' literal holding a number where the expression may give a number (not text).</summary>
        Private Sub NumericComparisons(list As List(Of Tok))
            ' Each pair is tried both ways, so 5 = expr and expr = 5 are both handled. Only a Raw
            ' other side triggers the cast. Example: LEN(x) = '3' becomes LENGTH(x) = CAST('3' AS
            ' NUMERIC).
            Dim s = Sig(list)
            For x = 1 To s.Count - 2
                If Not s(x).IsOp("=", "<>", "!=", "<", ">", "<=", ">=") Then Continue For
                For Each pair In {(s(x - 1), s(x + 1)), (s(x + 1), s(x - 1))}
                    Dim lit = pair.Item1, other = pair.Item2
                    If other.Kind <> TokenKind.Raw Then Continue For
                    If lit.Kind = TokenKind.Num OrElse (lit.Kind = TokenKind.Str AndAlso Not other.IsText AndAlso Regex.IsMatch(lit.Text, "^'\s*[-+]?(\d+\.?\d*|\.\d+)\s*'$")) Then
                        list(list.IndexOf(lit)) = New Tok(TokenKind.Raw, "CAST(" & lit.Text & " AS NUMERIC)")
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Turns a quoted unit such as 'YYYY' into yyyy for the interval switches.
        ''' </summary>
        Private Function Unquote(a As String) As String
            Return a.Trim().Trim("'"c).Trim().ToLowerInvariant()
        End Function

        ''' <summary>The engine form of a Jet (or T-SQL) function call, or Nothing to keep it as written.</summary>
        Private Function CallOf(name As String, a As List(Of String), raw As List(Of Tok), mariaDb As Boolean) As String
            Dim n = a.Count
            Select Case name
                Case "IIF"
                    ' IIF with another number of arguments falls through to Nothing.
                    If n = 3 Then Return "(CASE WHEN " & a(0) & " THEN " & a(1) & " ELSE " & a(2) & " END)"
                Case "MID", "SUBSTRING"
                    Return If(mariaDb, "SUBSTRING(", "SUBSTR(") & String.Join(",", a) & ")"
                Case "LEN"
                    ' Counts characters on MariaDB, where LENGTH counts bytes.
                    Return If(mariaDb, "CHAR_LENGTH(", "LENGTH(") & a(0) & ")"
                Case "LEFT"
                    If Not mariaDb AndAlso n = 2 Then Return "SUBSTR(" & a(0) & ",1," & a(1) & ")"
                Case "RIGHT"
                    If Not mariaDb AndAlso n = 2 Then Return "JRIGHT(" & a(0) & "," & a(1) & ")"
                Case "NZ", "ISNULL"
                    If n = 2 Then Return "IFNULL(" & a(0) & "," & a(1) & ")"
                    ' One-argument ISNULL(x) is a test and gives a boolean.
                    If n = 1 AndAlso Not mariaDb Then Return "(" & a(0) & " IS NULL)"
                Case "UCASE" : Return "UPPER(" & a(0) & ")"
                Case "LCASE" : Return "LOWER(" & a(0) & ")"
                Case "ASCII"
                    If Not mariaDb Then Return "UNICODE(" & a(0) & ")"
                Case "GETDATE" : Return "NOW()"
                Case "CHARINDEX"
                    ' CHARINDEX(find, text) swaps its arguments into INSTR(text, find).
                    If n = 2 Then Return "INSTR(" & a(1) & "," & a(0) & ")"
                Case "LTRIMZERI"
                    ' Strips leading zeros, so '007' gives '7'.
                    Return If(mariaDb, "TRIM(LEADING '0' FROM " & a(0) & ")", "LTRIM(" & a(0) & ",'0')")
            End Select
            If Not mariaDb Then Return Nothing ' SQLite: the rest are registered functions (SqliteJetFunctions)
            Select Case name
                Case "ISNUMERIC"
                    ' Accepts optional spaces, a sign, a dot or comma decimal and an exponent.
                    Return "(" & a(0) & " REGEXP '^[[:space:]]*[-+]?([0-9]+[.,]?[0-9]*|[.,][0-9]+)([eE][-+]?[0-9]+)?[[:space:]]*$')"
                ' Rounds before the cast instead of truncating.
                Case "CLNG", "CINT" : Return "CAST(ROUND(" & a(0) & ") AS SIGNED)"
                Case "CSTR" : Return "CAST(" & a(0) & " AS CHAR)"
                Case "CDBL" : Return "CAST(" & a(0) & " AS DOUBLE)"
                ' Tries day/month/year first and falls back to the engine's own DATETIME
                ' conversion.
                Case "CDATE" : Return "COALESCE(STR_TO_DATE(" & a(0) & ",'%d/%m/%Y'),CAST(" & a(0) & " AS DATETIME))"
                ' Adding 0 makes MariaDB read the leading number of a text.
                Case "VAL" : Return "(" & a(0) & "+0)"
                Case "CAST"
                    Dim s = Sig(raw)
                    Dim asAt = s.FindIndex(Function(t) t.IsWord("AS"))
                    If asAt > 0 AndAlso asAt < s.Count - 1 Then
                        Dim target As String = Nothing
                        Select Case s(asAt + 1).Text.ToUpperInvariant()
                            Case "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "TEXT" : target = "CHAR"
                            Case "INT", "INTEGER", "BIGINT", "LONG", "SMALLINT" : target = "SIGNED"
                            Case "FLOAT", "REAL", "DOUBLE" : target = "DOUBLE"
                        End Select
                        ' The tokens before AS are rendered with MariaDB quoting; CAST(x AS
                        ' VARCHAR(10)) becomes CAST(x AS CHAR).
                        If target IsNot Nothing Then Return "CAST(" & Render(raw.GetRange(0, raw.IndexOf(s(asAt))), True) & " AS " & target & ")"
                    End If
                Case "DATEDIFF"
                    If n = 3 Then
                        Dim x = a(1), y = a(2)
                        ' DateDiff(unit, start, end) counts end minus start. Year, quarter and
                        ' month count calendar boundaries crossed, not whole periods, so two days
                        ' that fall in consecutive months give 1.
                        Select Case Unquote(a(0))
                            Case "yyyy", "yy", "year" : Return "(YEAR(" & y & ")-YEAR(" & x & "))"
                            Case "q", "quarter" : Return "((YEAR(" & y & ")-YEAR(" & x & "))*4+QUARTER(" & y & ")-QUARTER(" & x & "))"
                            Case "m", "mm", "month" : Return "((YEAR(" & y & ")-YEAR(" & x & "))*12+MONTH(" & y & ")-MONTH(" & x & "))"
                            Case "w", "ww", "wk", "week" : Return "FLOOR(DATEDIFF(" & y & "," & x & ")/7)"
                            Case "h", "hh", "hour" : Return "TIMESTAMPDIFF(HOUR," & x & "," & y & ")"
                            Case "n", "mi", "minute" : Return "TIMESTAMPDIFF(MINUTE," & x & "," & y & ")"
                            Case "s", "ss", "second" : Return "TIMESTAMPDIFF(SECOND," & x & "," & y & ")"
                            ' Any other unit is taken as days.
                            Case Else : Return "DATEDIFF(" & y & "," & x & ")"
                        End Select
                    End If
                Case "DATEADD"
                    If n = 3 Then
                        ' An unknown unit falls back to DAY.
                        Dim unit = "DAY"
                        Select Case Unquote(a(0))
                            Case "yyyy", "yy", "year" : unit = "YEAR"
                            Case "q", "quarter" : unit = "QUARTER"
                            Case "m", "mm", "month" : unit = "MONTH"
                            Case "ww", "wk", "week" : unit = "WEEK"
                            Case "h", "hh", "hour" : unit = "HOUR"
                            Case "n", "mi", "minute" : unit = "MINUTE"
                            Case "s", "ss", "second" : unit = "SECOND"
                        End Select
                        ' DateAdd(unit, n, date) becomes DATE_ADD(date, INTERVAL (n) unit).
                        Return "DATE_ADD(" & a(2) & ",INTERVAL (" & a(1) & ") " & unit & ")"
                    End If
                Case "FORMAT"
                    ' Only a format given as a literal string is translated.
                    If n = 2 AndAlso a(1).StartsWith("'") Then
                        Dim f = a(1).Trim("'"c)
                        If f.Equals("Percent", StringComparison.OrdinalIgnoreCase) Then Return "CONCAT(FORMAT((" & a(0) & ")*100,2,'it_IT'),'%')"
                        If f.Equals("Standard", StringComparison.OrdinalIgnoreCase) OrElse f.Equals("Fixed", StringComparison.OrdinalIgnoreCase) Then Return "FORMAT(" & a(0) & ",2,'it_IT')"
                        ' A format made only of zeros pads with zeros to its length, so '0000'
                        ' applied to 42 gives 0042.
                        If f.Trim("0"c) = "" Then Return "LPAD(" & a(0) & "," & f.Length & ",'0')"
                        Return "DATE_FORMAT(" & a(0) & ",'" & MySqlDateFormat(f) & "')"
                    End If
            End Select
            Return Nothing
        End Function

        ''' <summary>Jet date format (dd/mm/yyyy hh:nn:ss) to MariaDB's DATE_FORMAT codes.</summary>
        Private Function MySqlDateFormat(f As String) As String
            ' Longer alternatives come first, so yyyy is not read as yy twice. mm right after ':'
            ' means minutes. Example: dd/mm/yyyy hh:nn gives %d/%m/%Y %H:%i.
            Return Regex.Replace(f, "yyyy|yy|mm|m|dd|d|hh|h|nn|ss", Function(m)
                                                                        Select Case m.Value.ToLowerInvariant()
                                                                            Case "yyyy" : Return "%Y"
                                                                            Case "yy" : Return "%y"
                                                                            Case "mm" : Return If(m.Index > 0 AndAlso f(m.Index - 1) = ":"c, "%i", "%m")
                                                                            Case "m" : Return "%c"
                                                                            Case "dd" : Return "%d"
                                                                            Case "d" : Return "%e"
                                                                            Case "hh", "h" : Return "%H"
                                                                            Case "nn" : Return "%i"
                                                                            Case Else : Return "%s"
                                                                        End Select
                                                                    End Function, RegexOptions.IgnoreCase)
        End Function

#End Region

#Region "DDL"

        ''' <summary>Jet SELECT ... INTO new FROM ...: a new table holding the rows. SELECT * INTO new FROM
        ''' old takes old's column definitions on SQLite (CREATE TABLE AS would lose the date types).</summary>
        Private Function SelectInto(stmt As List(Of Tok), mariaDb As Boolean) As List(Of String)
            Dim s = Sig(stmt)
            Dim at = s.FindIndex(Function(t) t.IsWord("INTO"))
            Dim target = s(at + 1)
            ' Dropping INTO and the target leaves a plain SELECT.
            Dim rest = stmt.Where(Function(t) t IsNot s(at) AndAlso t IsNot target).ToList()
            Dim query = Render(Xform(rest, mariaDb), mariaDb).Trim()
            ' Only SELECT * INTO new FROM old on SQLite, with INTO at index 2 and a plain table
            ' name after FROM, takes this path.
            If Not mariaDb AndAlso at = 2 AndAlso s(1).IsOp("*") AndAlso s.Count > 5 AndAlso s(4).IsWord("FROM") AndAlso (s(5).Kind = TokenKind.Word OrElse s(5).Kind = TokenKind.QId) Then
                ' The step string is mark, LIKE, mark, old, mark, new, which RunSqliteStep splits
                ' into p(1) to p(3). It is followed by the copy of the rows.
                Return New List(Of String) From {SqliteStepMark & "LIKE" & SqliteStepMark & s(5).Text & SqliteStepMark & target.Text, "INSERT INTO " & Render({target}, mariaDb) & " " & query}
            End If
            ' Otherwise CREATE TABLE ... AS takes its column types from the query.
            Return New List(Of String) From {"CREATE TABLE " & Render({target}, mariaDb) & " AS " & query}
        End Function

        ''' <summary>A Jet, T-SQL or MariaDB column type as the engine's type.</summary>
        Private Function MapType(word As String, size As String, mariaDb As Boolean) As String
            ' On SQLite, text columns get COLLATE NOCASE so comparisons ignore case, as in Jet.
            Dim text = If(mariaDb, "", " COLLATE NOCASE")
            Select Case word.ToUpperInvariant()
                Case "TEXT", "VARCHAR", "CHAR", "NVARCHAR", "NCHAR", "CHARACTER", "STRING", "VARCHAR2"
                    ' A sized text type written without a size gets 255, while plain TEXT stays
                    ' unsized.
                    If size Is Nothing AndAlso word.ToUpperInvariant() <> "TEXT" Then size = "(255)"
                    ' An unsized TEXT or a (MAX) size becomes an unlimited text type.
                    If size Is Nothing OrElse size.ToUpperInvariant().Contains("MAX") Then Return If(mariaDb, "LONGTEXT", "TEXT" & text)
                    Return If(mariaDb AndAlso {"CHAR", "NCHAR"}.Contains(word.ToUpperInvariant()), "CHAR", "VARCHAR") & size & text
                Case "MEMO", "LONGTEXT", "NTEXT", "LONGCHAR", "NOTE", "CLOB" : Return If(mariaDb, "LONGTEXT", "TEXT" & text)
                ' COUNTER and AUTOINCREMENT map to a plain INT.
                Case "LONG", "INTEGER", "INT", "COUNTER", "AUTOINCREMENT", "INT4", "INTEGER4" : Return "INT"
                Case "SHORT", "SMALLINT", "INT2", "INTEGER2" : Return "SMALLINT"
                Case "BYTE", "TINYINT", "INTEGER1" : Return If(mariaDb, "TINYINT UNSIGNED", "TINYINT")
                Case "DOUBLE", "FLOAT", "FLOAT8", "NUMBER", "IEEEDOUBLE" : Return "DOUBLE"
                Case "REAL", "SINGLE", "FLOAT4", "IEEESINGLE" : Return If(mariaDb, "FLOAT", "REAL")
                Case "CURRENCY", "MONEY", "SMALLMONEY" : Return "DECIMAL(19,4)"
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP", "SMALLDATETIME", "DATETIME2" : Return "DATETIME"
                Case "YESNO", "BIT", "BOOLEAN", "LOGICAL", "LOGICAL1" : Return If(mariaDb, "TINYINT(1)", "BIT")
                Case "GUID", "UNIQUEIDENTIFIER" : Return "CHAR(38)"
                Case "IMAGE", "OLEOBJECT", "LONGBINARY", "BINARY", "VARBINARY", "BLOB" : Return If(mariaDb, "LONGBLOB", "BLOB")
            End Select
            ' Unknown types pass through with their size.
            Return word & size
        End Function

        ''' <summary>A column definition "name type[(size)] rest" with its type mapped; Nothing for a
        ''' table constraint. With forAdd (SQLite ADD COLUMN) a NOT NULL without DEFAULT is dropped.</summary>
        Private Function ColumnDef(item As List(Of Tok), mariaDb As Boolean, Optional forAdd As Boolean = False) As String
            ' Example: [Nome] TEXT(50) NOT NULL on SQLite gives [Nome] VARCHAR(50) COLLATE NOCASE
            ' NOT NULL.
            Dim s = Sig(item)
            If s.Count = 0 Then Return ""
            ' Table constraints are copied without CLUSTERED or NONCLUSTERED, and without anything
            ' from WITH or ON onwards.
            If s(0).Kind = TokenKind.Word AndAlso {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX", "KEY"}.Contains(s(0).Text.ToUpperInvariant()) Then
                Dim upTo = s.FindIndex(Function(t) t.IsWord("WITH", "ON"))
                Return String.Join(" ", s.Take(If(upTo < 0, s.Count, upTo)).Where(Function(t) Not t.IsWord("CLUSTERED", "NONCLUSTERED")).Select(Function(t) Render({t}, mariaDb)))
            End If
            Dim sb As New StringBuilder(Render({s(0)}, mariaDb))
            Dim i = 1
            ' The type may itself be a bracketed name. A definition with no type keeps its name
            ' and the rest.
            If i < s.Count AndAlso (s(i).Kind = TokenKind.Word OrElse s(i).Kind = TokenKind.QId) Then
                Dim size As String = Nothing
                If i + 1 < s.Count AndAlso s(i + 1).Kind = TokenKind.Group Then size = Render({s(i + 1)}, mariaDb)
                sb.Append(" ").Append(MapType(s(i).Text, size, mariaDb))
                i += If(size Is Nothing, 1, 2)
            End If
            Dim rest = s.Skip(i).ToList()
            ' SQLite refuses ADD COLUMN with NOT NULL and no default, so the NOT NULL is dropped.
            If forAdd AndAlso Not mariaDb AndAlso Not rest.Any(Function(t) t.IsWord("DEFAULT")) Then
                Dim nn = rest.FindIndex(Function(t) t.IsWord("NOT"))
                If nn >= 0 AndAlso nn + 1 < rest.Count AndAlso rest(nn + 1).IsWord("NULL") Then rest.RemoveRange(nn, 2)
            End If
            For Each t In rest
                sb.Append(" ").Append(Render({t}, mariaDb))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The table name tokens of "... TABLE name": drops a T-SQL owner ([dbo].).</summary>
        Private Function TableName(s As List(Of Tok), ByRef i As Integer, mariaDb As Boolean) As String
            ' Skips an owner and its dot, so [dbo].[T] leaves i on T.
            If i + 2 < s.Count AndAlso s(i + 1).IsOp(".") Then i += 2
            Dim name = Render({s(i)}, mariaDb)
            i += 1
            Return name
        End Function

        Private Function CreateTable(s As List(Of Tok), mariaDb As Boolean) As String
            Dim i = 2
            Dim name = TableName(s, i, mariaDb)
            ' Without a column list the statement is only re-rendered.
            If i >= s.Count OrElse s(i).Kind <> TokenKind.Group Then Return Render(s, mariaDb)
            ' Anything after the column list (ON [PRIMARY]) is SQL Server storage.
            Return "CREATE TABLE " & name & " (" & String.Join(", ", SplitAt(s(i).Items, ",").Select(Function(c) ColumnDef(c, mariaDb))) & ")"
        End Function

        Private Function AlterTable(s As List(Of Tok), mariaDb As Boolean) As List(Of String)
            Dim i = 2
            Dim name = TableName(s, i, mariaDb)
            Dim result As New List(Of String)
            ' A comma list after ADD becomes one ALTER TABLE ... ADD COLUMN per column.
            If i < s.Count AndAlso s(i).IsWord("ADD") Then
                i += 1
                If i < s.Count AndAlso s(i).IsWord("COLUMN") Then i += 1
                ' On SQLite, ADD CONSTRAINT name PRIMARY KEY or UNIQUE (cols) becomes a unique
                ' index named after the constraint, over the first parenthesised group.
                If i + 3 < s.Count AndAlso s(i).IsWord("CONSTRAINT") AndAlso Not mariaDb AndAlso s(i + 2).IsWord("PRIMARY", "UNIQUE") Then
                    ' SQLite adds no constraint to a table: a unique index keeps the keys apart.
                    result.Add("CREATE UNIQUE INDEX " & Render({s(i + 1)}, mariaDb) & " ON " & name & " " & Render({s.Skip(i).First(Function(t) t.Kind = TokenKind.Group)}, mariaDb))
                ElseIf i < s.Count AndAlso s(i).IsWord("CONSTRAINT") Then
                    ' Other constraints go through ColumnDef's constraint branch.
                    result.Add("ALTER TABLE " & name & " ADD " & ColumnDef(s.Skip(i).ToList(), mariaDb))
                Else
                    For Each def In SplitAt(s.Skip(i).ToList(), ",")
                        result.Add("ALTER TABLE " & name & " ADD COLUMN " & ColumnDef(def, mariaDb, True))
                    Next
                End If
                Return result
            End If
            If i + 1 < s.Count AndAlso s(i).IsWord("ALTER") AndAlso s(i + 1).IsWord("COLUMN") Then
                Dim def = ColumnDef(s.Skip(i + 2).ToList(), mariaDb)
                If mariaDb Then
                    ' MariaDB changes the column in place with MODIFY COLUMN.
                    result.Add("ALTER TABLE " & name & " MODIFY COLUMN " & def)
                Else
                    ' SQLite emits a step with the fields ALTER, table, column and new definition,
                    ' each after a mark. The table index skips an owner such as dbo.
                    result.Add(SqliteStepMark & "ALTER" & SqliteStepMark & s(2 + If(s(3).IsOp("."), 2, 0)).Text & SqliteStepMark & s(i + 2).Text & SqliteStepMark & def)
                End If
                Return result
            End If
            ' Any other ALTER TABLE passes through re-rendered.
            result.Add(Render(s, mariaDb))
            Return result
        End Function

        ''' <summary>
        ''' Callers test each translated statement with this before executing it as SQL.
        ''' </summary>
        Friend Function IsSqliteStep(stmt As String) As Boolean
            Return stmt.Length > 0 AndAlso stmt(0) = SqliteStepMark
        End Function

        ''' <summary>Runs what SQLite has no statement for, from the table's stored definition:
        ''' ALTER (Jet ALTER COLUMN) rebuilds the table with the new column definition (data copied,
        ''' indexes recreated, so the new type applies to the stored values too); LIKE (Jet SELECT *
        ''' INTO) creates a new empty table with the columns of another.</summary>
        Friend Sub RunSqliteStep(stmt As String, conn As DbConnection, trans As DbTransaction)
            ' p(0) is the empty text before the leading mark, p(1) the kind and p(2) the table.
            ' Then come LIKE's new table, or ALTER's column and definition.
            Dim p = stmt.Split(SqliteStepMark)
            Dim kind = p(1), table = p(2)
            ' Runs one statement in the caller's transaction with the table name bound to @t. With
            ' scalar it returns ExecuteScalar's value; otherwise it returns the first column of
            ' every row as strings.
            Dim run = Function(sql As String, scalar As Boolean) As Object
                          Using cmd = conn.CreateCommand()
                              cmd.Transaction = trans
                              cmd.CommandText = sql
                              Dim v = cmd.CreateParameter()
                              v.ParameterName = "@t" : v.Value = table
                              cmd.Parameters.Add(v)
                              If scalar Then Return cmd.ExecuteScalar()
                              Dim l As New List(Of String)
                              Using r = cmd.ExecuteReader()
                                  While r.Read() : l.Add(r.GetString(0)) : End While
                              End Using
                              Return l
                          End Using
                      End Function
            ' The table name matches case-insensitively. A missing table stops the step with an
            ' exception.
            Dim create = TryCast(run("SELECT sql FROM sqlite_master WHERE type='table' AND name=@t COLLATE NOCASE", True), String)
            If create Is Nothing Then Throw New InvalidOperationException("no such table: " & table)
            ' The first group of the stored CREATE TABLE is the column list, and each comma part
            ' is one column or constraint definition.
            Dim cols = SplitAt(Tokenize(create).First(Function(t) t.Kind = TokenKind.Group).Items, ",")
            Dim defs = cols.Select(Function(c) Render(c, False).Trim()).ToList()
            If kind = "LIKE" Then
                ' The new table gets the old one's definitions but not its indexes.
                run("CREATE TABLE [" & p(3) & "] (" & String.Join(", ", defs) & ")", True)
                Return
            End If
            ' Matches the column by its first token, trimming single quotes that a stored
            ' definition may keep around the name.
            Dim at = cols.FindIndex(Function(c) Sig(c).Count > 0 AndAlso String.Equals(Sig(c)(0).Text.Trim("'"c), p(3), StringComparison.OrdinalIgnoreCase))
            If at < 0 Then Throw New InvalidOperationException("ALTER TABLE " & table & ": no such column: " & p(3))
            ' Only this definition changes; the others are copied as stored.
            defs(at) = p(4)
            ' Index SQL is read before the table is dropped, because dropping it removes its
            ' indexes. Indexes whose sql is NULL are excluded.
            Dim indexes = DirectCast(run("SELECT sql FROM sqlite_master WHERE type='index' AND tbl_name=@t COLLATE NOCASE AND sql IS NOT NULL", False), List(Of String))
            Dim q = "[" & table & "]", tmp = "[" & table & "_orm_rebuild]"
            ' Rebuild order: drop any leftover temporary table, create it with the new
            ' definitions, copy the rows by position with SELECT *, drop the original, rename the
            ' copy, then recreate the indexes.
            For Each stmtSql In {"DROP TABLE IF EXISTS " & tmp, "CREATE TABLE " & tmp & " (" & String.Join(", ", defs) & ")",
                             "INSERT INTO " & tmp & " SELECT * FROM " & q, "DROP TABLE " & q, "ALTER TABLE " & tmp & " RENAME TO " & q}.Concat(indexes)
                run(stmtSql, True)
            Next
        End Sub

#End Region

    End Module

End Namespace
