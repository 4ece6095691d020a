' Part of the stand-in for System.Data.OleDb (see OleDb.vb): the Jet SQL that the project sends is
' rewritten here into SQLite SQL, and the Jet functions SQLite lacks are added as SQLite functions.
' The rules follow what Jet does with the statements in src/: True is -1, Not is bitwise, TOP n,
' DISTINCTROW, Delete *, SELECT ... INTO, counter columns, multi-table UPDATE, "union (select ...)",
' & and string + concatenation, #date# literals, Like with * and ?, Left/Right/Len/IsNull/CStr/CDbl/
' Int, text compared without case, a derived table's column named by its inner alias, and a SELECT *
' over joined tables naming a column held by more than one table "alias.Column" (e.g. "f.FileID").

Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        ''' <summary>Jet functions that SQLite lacks or names otherwise (see JetFunctions below).</summary>
        Private Shared ReadOnly FunctionNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"Left", "JetLeft"}, {"Right", "JetRight"}, {"IsNull", "JetIsNull"}, {"CStr", "JetCStr"},
            {"CDbl", "JetCDbl"}, {"Int", "JetInt"}, {"Len", "length"}}

        ''' <summary>Words that cannot be a table or column name where a name is looked for.</summary>
        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SELECT", "FROM", "WHERE", "GROUP", "ORDER", "HAVING", "UNION", "LIMIT", "INNER", "LEFT", "RIGHT",
            "OUTER", "JOIN", "ON", "AS", "AND", "OR", "NOT", "IN", "IS", "NULL", "LIKE", "EXISTS", "BETWEEN", "SET"}

        ''' <summary>What may follow a name that Not applies to as a whole comparison, not as a bitwise Not.</summary>
        Private Shared ReadOnly Operators As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "=", "<", ">", "<=", ">=", "<>", "+", "-", "*", "/", "&", "||", "IN", "IS", "LIKE", "BETWEEN", "NOT"}

        ''' <summary>A value as Jet stores it: yes/no as -1/0, Nothing as Null.</summary>
        Shared Function Value(ByVal v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            Return v
        End Function

        ''' <summary>The first table named after FROM, e.g. "Files" for "Select FileID from Files".</summary>
        Shared Function SourceTable(ByVal sql As String) As String
            Dim t As List(Of String) = Tokenize(sql)
            Return Unquote(t(t.FindIndex(Function(s) s.Equals("FROM", StringComparison.OrdinalIgnoreCase)) + 1))
        End Function

        ''' <summary>
        ''' The SQL as SQLite runs it. A SELECT ... INTO a text file or an Excel sheet comes back as the
        ''' plain select, with its target, e.g. "[Text;DATABASE=C:\out].[r.csv]", in exportTo.
        ''' </summary>
        Shared Function Translate(ByVal sql As String, ByVal conn As SqliteConnection, Optional ByRef exportTo As String = Nothing) As String
            Dim t As List(Of String) = Tokenize(sql)
            Dim k As Integer

            For k = t.Count - 1 To 0 Step -1
                Dim u As String = t(k).ToUpperInvariant()
                If t(k).StartsWith("#") Then
                    ' #05/Mar/2020# as the text that DATE columns hold, which sorts and compares in date order.
                    Dim d As Date = Date.Parse(t(k).Trim("#"c), CultureInfo.CurrentCulture)
                    t(k) = "'" & d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture) & "'"
                ElseIf (u = "TRUE" OrElse u = "FALSE") AndAlso (k = 0 OrElse t(k - 1) <> ".") Then
                    t(k) = If(u = "TRUE", "-1", "0")
                ElseIf u = "&" Then
                    t(k) = "||"
                ElseIf u = "+" AndAlso k > 0 AndAlso k < t.Count - 1 AndAlso (t(k - 1).StartsWith("'") OrElse t(k + 1).StartsWith("'")) Then
                    t(k) = "||"
                ElseIf u = "DISTINCTROW" OrElse (u = "*" AndAlso k = 1 AndAlso t(0).ToUpperInvariant() = "DELETE") Then
                    t.RemoveAt(k)
                ElseIf t(k).StartsWith("'") AndAlso k > 0 AndAlso t(k - 1).ToUpperInvariant() = "LIKE" Then
                    t(k) = t(k).Replace("*", "%").Replace("?", "_")
                ElseIf FunctionNames.ContainsKey(t(k)) AndAlso k < t.Count - 1 AndAlso t(k + 1) = "(" Then
                    ' Jet compares and groups text without regard to case, also the parts Left and Right give.
                    If u = "LEFT" OrElse u = "RIGHT" Then t.Insert(ScopeEnd(t, k + 2) + 1, "COLLATE NOCASE")
                    t(k) = FunctionNames(t(k))
                ElseIf u = "NOT" AndAlso k < t.Count - 1 AndAlso IsName(t(k + 1)) Then
                    ' Jet's Not is bitwise (Not -1 = 0, Not 0 = -1); SQLite's NOT gives 1 for 0.
                    Dim after As Integer = If(k + 3 < t.Count AndAlso t(k + 2) = ".", k + 4, k + 2)
                    If after >= t.Count OrElse Not Operators.Contains(t(after)) Then t(k) = "~"
                End If
            Next

            ' "... union (select ...)": SQLite takes the second select without parentheses.
            For k = t.Count - 2 To 0 Step -1
                If t(k).ToUpperInvariant() = "UNION" AndAlso t(k + 1) = "(" Then
                    t.RemoveAt(ScopeEnd(t, k + 2))
                    t.RemoveAt(k + 1)
                End If
            Next

            ' TOP n becomes LIMIT n at the end of its own select, which may be a subquery.
            k = t.FindIndex(Function(s) s.Equals("TOP", StringComparison.OrdinalIgnoreCase))
            While k > 0
                Dim n As String = t(k + 1)
                t.RemoveRange(k, 2)
                t.InsertRange(ScopeEnd(t, k), {"LIMIT", n})
                k = t.FindIndex(Function(s) s.Equals("TOP", StringComparison.OrdinalIgnoreCase))
            End While

            Select Case t(0).ToUpperInvariant()
                Case "SELECT"
                    ' SELECT ... INTO target FROM ... creates the target from the select.
                    k = IndexAtLevel(t, 0, "INTO")
                    If k > 0 Then
                        Dim fromAt As Integer = IndexAtLevel(t, k, "FROM")
                        Dim target As List(Of String) = t.GetRange(k + 1, If(fromAt < 0, t.Count, fromAt) - k - 1)
                        t.RemoveRange(k, target.Count + 1)
                        If target(0).StartsWith("[Text;", StringComparison.OrdinalIgnoreCase) OrElse target(0).StartsWith("[Excel", StringComparison.OrdinalIgnoreCase) Then
                            ' Export (ExportResult): Jet writes a text file or an Excel sheet through
                            ' the installable ISAM named in the target; JetExport does that here.
                            exportTo = String.Join("", target)
                        Else
                            t.InsertRange(0, {"CREATE", "TABLE"})
                            t.InsertRange(2, target)
                            t.Insert(2 + target.Count, "AS")
                        End If
                    End If
                Case "ALTER"
                    ' add column X counter: the new autonumber numbers the rows in their order.
                    If t(t.Count - 1).ToUpperInvariant() = "COUNTER" Then
                        t(t.Count - 1) = "INTEGER;"
                        t.AddRange({"UPDATE", t(2), "SET", t(t.Count - 2), "=", "rowid"})
                    End If
                Case "CREATE"
                    k = t.FindIndex(Function(s) s.Equals("COUNTER", StringComparison.OrdinalIgnoreCase))
                    If k > 0 Then t(k) = "INTEGER PRIMARY KEY AUTOINCREMENT"
                Case "UPDATE"
                    ' Update a [x], b [y] set ... where ...  ->  UPDATE a AS x SET ... FROM b y WHERE ...
                    Dim setAt As Integer = IndexAtLevel(t, 0, "SET")
                    Dim comma As Integer = t.IndexOf(",")
                    If comma > 0 AndAlso comma < setAt Then
                        Dim others As List(Of String) = t.GetRange(comma + 1, setAt - comma - 1)
                        Dim whereAt As Integer = IndexAtLevel(t, setAt, "WHERE")
                        If whereAt < 0 Then whereAt = t.Count
                        t.InsertRange(whereAt, others)
                        t.Insert(whereAt, "FROM")
                        t.RemoveRange(comma, setAt - comma)
                        If comma = 3 Then t.Insert(2, "AS")
                    End If
            End Select

            ' Names as Jet resolves them in selects.
            For k = t.Count - 2 To 0 Step -1
                If t(k).ToUpperInvariant() = "SELECT" AndAlso t(k + 1) = "*" Then ExpandStar(t, k, conn)
            Next
            k = IndexAtLevel(t, 0, "SELECT")
            If k >= 0 Then Unqualify(t, k, New HashSet(Of String))
            Return Join(t)
        End Function

        ''' <summary>
        ''' SELECT * over joined tables lists the columns itself, and a column name held by more than
        ''' one of the tables gets the name Jet gives it, table alias (or name) and column: with
        ''' "Files f inner join Folders d", FolderID becomes "f.FolderID" and "d.FolderID".
        ''' </summary>
        Private Shared Sub ExpandStar(ByVal t As List(Of String), ByVal sel As Integer, ByVal conn As SqliteConnection)
            Dim tables As List(Of String()) = FromList(t, sel)
            If tables.Count < 2 OrElse tables.Exists(Function(tb) tb(0) Is Nothing) Then Exit Sub
            Dim columns As New List(Of String()) ' {alias, column}
            For Each tb As String() In tables
                Using info As New SqliteCommand("PRAGMA table_info([" & tb(0) & "])", conn)
                    Using r As SqliteDataReader = info.ExecuteReader()
                        While r.Read()
                            columns.Add({tb(1), CStr(r("name"))})
                        End While
                    End Using
                End Using
            Next
            Dim list As New List(Of String)
            For Each c As String() In columns
                Dim name As String = c(1)
                If columns.FindAll(Function(o) o(1).Equals(name, StringComparison.OrdinalIgnoreCase)).Count > 1 Then
                    list.Add(c(0) & ".[" & c(1) & "] AS [" & Unquote(c(0)) & "." & c(1) & "]")
                Else
                    list.Add(c(0) & ".[" & c(1) & "]")
                End If
            Next
            t(sel + 1) = String.Join(", ", list)
        End Sub

        ''' <summary>
        ''' Jet lets a select name a column of a derived table by the alias the column had inside it
        ''' ("g.DupeGroupID" over "(select ..., g.DupeGroupID from ... g ...) as fj"); SQLite knows
        ''' such a column only by its name, so a qualifier naming no table the select sees is dropped.
        ''' Returns where the select ends.
        ''' </summary>
        Private Shared Function Unqualify(ByVal t As List(Of String), ByVal sel As Integer, ByVal visible As HashSet(Of String)) As Integer
            Dim own As New HashSet(Of String)(visible, StringComparer.OrdinalIgnoreCase)
            For Each tb As String() In FromList(t, sel)
                If tb(0) IsNot Nothing Then own.Add(tb(0))
                own.Add(Unquote(tb(1)))
            Next
            Dim level As Integer = 0
            Dim k As Integer = sel + 1
            While k < t.Count
                If t(k) = "(" AndAlso k + 1 < t.Count AndAlso t(k + 1).ToUpperInvariant() = "SELECT" Then
                    k = Unqualify(t, k + 1, own) + 1
                    Continue While
                End If
                If t(k) = "(" Then level += 1
                If t(k) = ")" Then
                    If level = 0 Then Return k
                    level -= 1
                End If
                If level = 0 AndAlso t(k).ToUpperInvariant() = "UNION" Then
                    Return Unqualify(t, t.FindIndex(k, Function(s) s.Equals("SELECT", StringComparison.OrdinalIgnoreCase)), visible)
                End If
                If k + 2 < t.Count AndAlso t(k + 1) = "." AndAlso IsName(t(k)) AndAlso Not own.Contains(Unquote(t(k))) Then t.RemoveRange(k, 2)
                k += 1
            End While
            Return t.Count
        End Function

        ''' <summary>
        ''' {table, alias} for each table in the FROM clause of the select at sel (the alias is the
        ''' table's name when it has none); a derived table "(select ...) as x" gives {Nothing, x}.
        ''' </summary>
        Private Shared Function FromList(ByVal t As List(Of String), ByVal sel As Integer) As List(Of String())
            Dim list As New List(Of String())
            Dim fromAt As Integer = IndexAtLevel(t, sel, "FROM")
            If fromAt < 0 Then Return list
            Dim level As Integer = 0
            Dim k As Integer = fromAt + 1
            While k < t.Count
                Dim u As String = t(k).ToUpperInvariant()
                If u = "(" AndAlso k + 1 < t.Count AndAlso t(k + 1).ToUpperInvariant() = "SELECT" Then
                    k = ScopeEnd(t, k + 1)
                    Dim d As Integer = If(k + 1 < t.Count AndAlso t(k + 1).ToUpperInvariant() = "AS", k + 2, k + 1)
                    If d < t.Count AndAlso IsName(t(d)) Then list.Add({Nothing, t(d)})
                    k += 1
                    Continue While
                End If
                If u = "(" Then level += 1
                If u = ")" Then level -= 1
                If level < 0 OrElse (level = 0 AndAlso (u = "WHERE" OrElse u = "GROUP" OrElse u = "ORDER" OrElse u = "HAVING" OrElse u = "UNION" OrElse u = "LIMIT")) Then Exit While
                Dim p As Integer = k - 1
                While t(p) = "(" : p -= 1 : End While
                Dim pu As String = t(p).ToUpperInvariant()
                If IsName(t(k)) AndAlso (pu = "FROM" OrElse pu = "JOIN" OrElse pu = ",") Then
                    Dim a As Integer = If(k + 1 < t.Count AndAlso t(k + 1).ToUpperInvariant() = "AS", k + 2, k + 1)
                    list.Add({Unquote(t(k)), If(a < t.Count AndAlso IsName(t(a)), t(a), t(k))})
                End If
                k += 1
            End While
            Return list
        End Function

        ''' <summary>Index of the first token equal to word at the parenthesis level of token start, or -1.</summary>
        Private Shared Function IndexAtLevel(ByVal t As List(Of String), ByVal start As Integer, ByVal word As String) As Integer
            Dim level As Integer = 0
            For k As Integer = start To t.Count - 1
                If t(k) = "(" Then level += 1
                If t(k) = ")" Then level -= 1
                If level < 0 Then Return -1
                If level = 0 AndAlso t(k).Equals(word, StringComparison.OrdinalIgnoreCase) Then Return k
            Next
            Return -1
        End Function

        ''' <summary>Where the select holding token start ends: its closing parenthesis or the end.</summary>
        Private Shared Function ScopeEnd(ByVal t As List(Of String), ByVal start As Integer) As Integer
            Dim level As Integer = 0
            For k As Integer = start To t.Count - 1
                If t(k) = "(" Then level += 1
                If t(k) = ")" Then
                    If level = 0 Then Return k
                    level -= 1
                End If
            Next
            Return t.Count
        End Function

        Private Shared Function IsName(ByVal s As String) As Boolean
            Return s.StartsWith("[") OrElse ((Char.IsLetter(s(0)) OrElse s(0) = "_"c) AndAlso Not Keywords.Contains(s))
        End Function

        Private Shared Function Unquote(ByVal s As String) As String
            Return s.Trim("["c, "]"c)
        End Function

        ''' <summary>Splits SQL into names, numbers, 'strings', [names], #dates# and operators.</summary>
        Private Shared Function Tokenize(ByVal sql As String) As List(Of String)
            Dim t As New List(Of String)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                If Char.IsWhiteSpace(c) Then
                    i = j
                    Continue While
                End If
                If c = "'"c Then
                    ' '' inside a string is a quote.
                    Do
                        j = sql.IndexOf("'"c, j) + 1
                        If j = 0 Then j = sql.Length
                        If j >= sql.Length OrElse sql(j) <> "'"c Then Exit Do
                        j += 1
                    Loop
                ElseIf c = "["c OrElse c = "#"c Then
                    j = sql.IndexOf(If(c = "["c, "]"c, "#"c), j) + 1
                    If j = 0 Then j = sql.Length
                ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse (Char.IsDigit(c) AndAlso sql(j) = "."c))
                        j += 1
                    End While
                ElseIf j < sql.Length AndAlso ((c = "<"c AndAlso (sql(j) = "="c OrElse sql(j) = ">"c)) OrElse (c = ">"c AndAlso sql(j) = "="c) OrElse (c = "|"c AndAlso sql(j) = "|"c)) Then
                    j += 1
                End If
                t.Add(sql.Substring(i, j - i))
                i = j
            End While
            Return t
        End Function

        Private Shared Function Join(ByVal t As List(Of String)) As String
            Dim sb As New Text.StringBuilder
            For k As Integer = 0 To t.Count - 1
                If k > 0 AndAlso t(k) <> "." AndAlso t(k - 1) <> "." Then sb.Append(" ")
                sb.Append(t(k))
            Next
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>
    ''' Jet's functions, with Jet's results. Left/Right: a count past the length gives the whole
    ''' string, Right(x, 0) gives "". IsNull gives -1/0 like a Jet yes/no. Int rounds down.
    ''' </summary>
    Friend NotInheritable Class JetFunctions
        Shared Sub Register()
            For Each f As Type In {GetType(JetLeft), GetType(JetRight), GetType(JetIsNull), GetType(JetCStr), GetType(JetCDbl), GetType(JetInt)}
                SqliteFunction.RegisterFunction(f)
            Next
        End Sub

        <SqliteFunction(Name:="JetLeft", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Private Class JetLeft
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If IsDBNull(args(0)) Then Return DBNull.Value
                Return Strings.Left(CStr(args(0)), CInt(args(1)))
            End Function
        End Class

        <SqliteFunction(Name:="JetRight", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Private Class JetRight
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If IsDBNull(args(0)) Then Return DBNull.Value
                Return Strings.Right(CStr(args(0)), CInt(args(1)))
            End Function
        End Class

        <SqliteFunction(Name:="JetIsNull", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Private Class JetIsNull
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return If(IsDBNull(args(0)), -1, 0)
            End Function
        End Class

        <SqliteFunction(Name:="JetCStr", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Private Class JetCStr
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If IsDBNull(args(0)) Then Return DBNull.Value
                Return CStr(args(0))
            End Function
        End Class

        <SqliteFunction(Name:="JetCDbl", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Private Class JetCDbl
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If IsDBNull(args(0)) Then Return DBNull.Value
                Return CDbl(args(0))
            End Function
        End Class

        <SqliteFunction(Name:="JetInt", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Private Class JetInt
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If IsDBNull(args(0)) Then Return DBNull.Value
                Return CLng(Math.Floor(CDbl(args(0))))
            End Function
        End Class
    End Class

End Namespace
