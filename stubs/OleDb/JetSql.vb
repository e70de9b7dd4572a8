' STAND-IN: part of the OLE DB stand-in (see OleDbConnection.vb). Translates the Jet SQL that the
' program sends into SQLite's dialect, so that it means what Jet would make of it.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Module JetSql
        Private ReadOnly Renamed As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"Str", "JETSTR"}, {"Format", "JETFORMAT"}, {"Val", "JETVAL"}, {"Left", "JETLEFT"}, {"Mid", "substr"}, {"First", "JETFIRST"}}
        Private ReadOnly TextFunctions As String() = {"JETSTR", "TRIM", "JETLEFT", "SUBSTR"}
        Private ReadOnly Comparisons As String() = {"=", "<>", "<", ">", "<=", ">="}

        ''' <summary>Values as SQLite stores them: dates in one text form, decimals as reals, booleans as 1/0.</summary>
        Public Function ToSqlite(v As Object) As Object
            If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            If TypeOf v Is Decimal Then Return CDbl(v)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            Return If(v, DBNull.Value)
        End Function

        ''' <summary>
        ''' files receives the other database files named as [MS Access;DATABASE=…].[table]; the
        ''' statement refers to the n-th of them as extN. A TRANSFORM reads its pivot values on conn.
        ''' </summary>
        Public Function Translate(sql As String, conn As SqliteConnection, files As List(Of String)) As String
            Dim t As List(Of String) = Tokenize(sql)
            Rewrite(t, files)
            Dim first As String = Word(t, Skip(t, 0))
            If first = "TRANSFORM" Then Return Pivot(t, conn)
            If first = "DELETE" Then Delete(t)
            If first = "UPDATE" Then Update(t)
            If first = "SELECT" Then SelectInto(t) : OrderBeforeUnion(t) : GroupByConstants(t)
            Return String.Concat(t)
        End Function

        Private Function Tokenize(sql As String) As List(Of String)
            Dim t As New List(Of String)
            Dim pattern As String = "\s+|'(?:[^']|'')*'|""(?:[^""]|"""")*""|\[[^\]]*\]|#[^#]*#|\d+(?:\.\d+)?|[\w]+|<=|>=|<>|\|\||."
            For Each m As Match In Regex.Matches(sql, pattern)
                Dim s As String = m.Value
                If Char.IsWhiteSpace(s(0)) Then
                    s = " "
                ElseIf s(0) = """"c Then
                    s = "'" & s.Substring(1, s.Length - 2).Replace("""""", """").Replace("'", "''") & "'"
                ElseIf s(0) = "#"c Then
                    s = "'" & Date.Parse(s.Trim("#"c), CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
                End If
                t.Add(s)
            Next
            Return t
        End Function

        ''' <summary>Jet's functions, operators, names and literals in SQLite's form.</summary>
        Private Sub Rewrite(t As List(Of String), files As List(Of String))
            For i As Integer = 0 To t.Count - 1
                Dim s As String = t(i)
                If s.StartsWith("[MS Access;", StringComparison.OrdinalIgnoreCase) Then
                    files.Add(Regex.Match(s, "DATABASE=([^;\]]*)", RegexOptions.IgnoreCase).Groups(1).Value.Replace("\", "/"))
                    t(i) = "ext" & (files.Count - 1)
                ElseIf s.StartsWith("[") AndAlso s.Contains(".") Then
                    t(i) = "[" & s.Substring(1, s.Length - 2).Replace(".", "].[") & "]"
                ElseIf Regex.IsMatch(s, "^'-?\d+,\d+'$") Then
                    t(i) = s.Trim("'"c).Replace(",", ".")
                ElseIf Renamed.ContainsKey(s) AndAlso Next_(t, i) = "(" Then
                    t(i) = Renamed(s)
                ElseIf s = "/" Then
                    t(i) = "*1.0/"
                End If
            Next
            For i As Integer = 0 To t.Count - 1
                If t(i) = "&" OrElse (t(i) = "+" AndAlso (IsText(t, Skip(t, i - 1, -1), -1) OrElse IsText(t, Skip(t, i + 1), 1))) Then
                    t(i) = "||"
                    ' x & "" compared with a number compares as numbers, as in Jet.
                    Dim j As Integer = Skip(t, i + 1)
                    If j < t.Count AndAlso t(j) = "''" AndAlso Comparisons.Contains(Next_(t, j)) AndAlso IsNumeric(Next_(t, Skip(t, j + 1))) Then t(j) = "''+0"
                End If
            Next
        End Sub

        ''' <summary>A string literal, or a call of a function that gives text, on that side of an operator.</summary>
        Private Function IsText(t As List(Of String), i As Integer, dir As Integer) As Boolean
            If i < 0 OrElse i >= t.Count Then Return False
            If t(i).StartsWith("'") Then Return True
            If dir > 0 Then Return TextFunctions.Contains(t(i).ToUpper) AndAlso Next_(t, i) = "("
            If t(i) <> ")" Then Return False
            Dim open As Integer = Match(t, i, -1)
            Dim f As Integer = Skip(t, open - 1, -1)
            Return f >= 0 AndAlso TextFunctions.Contains(t(f).ToUpper)
        End Function

        ''' <summary>DELETE * FROM t; DELETE a.* FROM t AS a JOIN … deletes the rows of t that the join selects.</summary>
        Private Sub Delete(t As List(Of String))
            Dim i As Integer = Skip(t, Skip(t, 0) + 1)
            If t(i) = "*" Then t.RemoveAt(i) : Exit Sub
            If Next_(t, i) <> "." Then Exit Sub
            Dim alias_ As String = t(i)
            Dim from As Integer = Find(t, "FROM", i)
            Dim rest As String = String.Concat(t.GetRange(from + 1, t.Count - from - 1)).Trim().TrimEnd(";"c)
            Dim table As String = Regex.Match(rest, "([\w\[\]]+)\s+(?:AS\s+)?" & alias_ & "\b", RegexOptions.IgnoreCase).Groups(1).Value
            Reset(t, String.Format("DELETE FROM {0} WHERE rowid IN (SELECT {1}.rowid FROM {2})", table, alias_, rest))
        End Sub

        ''' <summary>
        ''' UPDATE a INNER JOIN b ON c SET … [WHERE w] becomes UPDATE a SET … FROM b WHERE (c) [AND (w)];
        ''' the columns on the left of SET lose their table names.
        ''' </summary>
        Private Sub Update(t As List(Of String))
            Dim setAt As Integer = Find(t, "SET", 0)
            Dim whereAt As Integer = Find(t, "WHERE", setAt)
            Dim joinAt As Integer = Find(t, "JOIN", 0)
            If joinAt > setAt Then joinAt = -1
            Dim sets As New List(Of String)
            Dim assignments As String = Part(t, setAt + 1, If(whereAt < 0, t.Count, whereAt)).TrimEnd(";"c)
            For Each a As String In SplitTop(assignments)
                Dim eq As Integer = a.IndexOf("="c)
                Dim lhs As String = a.Substring(0, eq).Trim()
                sets.Add(lhs.Substring(lhs.LastIndexOf("."c) + 1) & " =" & a.Substring(eq + 1))
            Next
            Dim where As String = If(whereAt < 0, "", Part(t, whereAt + 1, t.Count).TrimEnd(";"c))
            If joinAt < 0 Then
                Reset(t, Part(t, 0, setAt) & " SET " & String.Join(", ", sets) & If(where = "", "", " WHERE " & where))
            Else
                Dim onAt As Integer = Find(t, "ON", joinAt)
                Dim target As String = Part(t, Skip(t, 0) + 1, Find(t, "INNER", 0))
                Reset(t, String.Format("UPDATE {0} SET {1} FROM {2} WHERE ({3}){4}", target, String.Join(", ", sets),
                                       Part(t, joinAt + 1, onAt), Part(t, onAt + 1, setAt), If(where = "", "", " AND (" & where & ")")))
            End If
        End Sub

        ''' <summary>SELECT … INTO t FROM … creates t from the selection.</summary>
        Private Sub SelectInto(t As List(Of String))
            Dim into As Integer = Find(t, "INTO", 0)
            Dim from As Integer = Find(t, "FROM", 0)
            If into < 0 OrElse into > from Then Exit Sub
            Dim table As String = t(Skip(t, into + 1))
            Reset(t, "CREATE TABLE " & table & " AS " & Part(t, 0, into) & " " & Part(t, from, t.Count))
        End Sub

        ''' <summary>Jet takes ORDER BY inside the first SELECT of a UNION; SQLite takes it at the end.</summary>
        Private Sub OrderBeforeUnion(t As List(Of String))
            Dim union As Integer = Find(t, "UNION", 0)
            Dim order As Integer = Find(t, "ORDER", 0)
            If union < 0 OrElse order < 0 OrElse order > union Then Exit Sub
            Dim clause As String = Part(t, order, union)
            Reset(t, Part(t, 0, order) & " " & Part(t, union, t.Count).TrimEnd(";"c) & " " & clause)
        End Sub

        ''' <summary>Jet groups by a number as by a constant, SQLite by that column: such terms are dropped.</summary>
        Private Sub GroupByConstants(t As List(Of String))
            Dim inGroup As Boolean = False, depth As Integer = 0, groupDepth As Integer = 0
            For i As Integer = 0 To t.Count - 1
                If t(i) = "(" Then depth += 1
                If t(i) = ")" Then depth -= 1
                If Word(t, i) = "BY" AndAlso Word(t, Skip(t, i - 1, -1)) = "GROUP" Then inGroup = True : groupDepth = depth : Continue For
                If depth < groupDepth OrElse {"HAVING", "ORDER", "UNION", ";"}.Contains(Word(t, i)) Then inGroup = False
                If Not inGroup OrElse depth <> groupDepth OrElse Not IsNumeric(t(i)) Then Continue For
                Dim before As Integer = Skip(t, i - 1, -1), after As Integer = Skip(t, i + 1)
                If after < t.Count AndAlso t(after) = "," Then
                    t(i) = "" : t(after) = ""
                ElseIf t(before) = "," Then
                    t(i) = "" : t(before) = ""
                End If
            Next
        End Sub

        ''' <summary>
        ''' TRANSFORM agg(x) SELECT keys FROM … GROUP BY keys PIVOT p: the keys, then one column for each
        ''' value of p, holding agg(x) over the rows with that value.
        ''' </summary>
        Private Function Pivot(t As List(Of String), conn As SqliteConnection) As String
            Dim selectAt As Integer = Find(t, "SELECT", 0)
            Dim fromAt As Integer = Find(t, "FROM", selectAt)
            Dim groupAt As Integer = Find(t, "GROUP", fromAt)
            Dim pivotAt As Integer = Find(t, "PIVOT", groupAt)
            Dim fn As Integer = Skip(t, Skip(t, 0) + 1)
            Dim open As Integer = Skip(t, fn + 1)
            Dim arg As String = Part(t, open + 1, Match(t, open, 1))
            Dim p As String = Part(t, pivotAt + 1, t.Count).TrimEnd(";"c)
            Dim source As String = Part(t, fromAt, groupAt)
            Dim columns As New List(Of String)
            Using c As New SqliteCommand("SELECT DISTINCT " & p & " " & source & " ORDER BY 1", conn)
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        If r.IsDBNull(0) Then Continue While
                        Dim v As Object = r.GetValue(0)
                        Dim literal As String = If(TypeOf v Is String, "'" & CStr(v).Replace("'", "''") & "'", Convert.ToString(v, CultureInfo.InvariantCulture))
                        columns.Add(String.Format(", {0}(CASE WHEN ({1}) = {2} THEN ({3}) END) AS [{4}]", t(fn), p, literal, arg, v))
                    End While
                End Using
            End Using
            Return Part(t, selectAt, fromAt) & String.Concat(columns) & " " & Part(t, fromAt, pivotAt)
        End Function

        Private Sub Reset(t As List(Of String), sql As String)
            t.Clear()
            t.AddRange(Tokenize(sql))
        End Sub

        Private Function Part(t As List(Of String), a As Integer, b As Integer) As String
            Return String.Concat(t.GetRange(a, b - a)).Trim()
        End Function

        ''' <summary>The next token that is not a space, from i in direction dir.</summary>
        Private Function Skip(t As List(Of String), i As Integer, Optional dir As Integer = 1) As Integer
            While i >= 0 AndAlso i < t.Count AndAlso t(i) = " "
                i += dir
            End While
            Return i
        End Function

        Private Function Next_(t As List(Of String), i As Integer) As String
            Dim j As Integer = Skip(t, i + 1)
            Return If(j < t.Count, t(j), "")
        End Function

        Private Function Word(t As List(Of String), i As Integer) As String
            Return If(i < t.Count, t(i).ToUpper, "")
        End Function

        ''' <summary>The index of the bracket that matches the one at i.</summary>
        Private Function Match(t As List(Of String), i As Integer, dir As Integer) As Integer
            Dim depth As Integer = 0
            Do
                If t(i) = "(" Then depth += dir
                If t(i) = ")" Then depth -= dir
                If depth = 0 Then Return i
                i += dir
            Loop
        End Function

        ''' <summary>The first keyword kw outside brackets from index start, or -1.</summary>
        Private Function Find(t As List(Of String), kw As String, start As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = Math.Max(start, 0) To t.Count - 1
                If t(i) = "(" Then depth += 1
                If t(i) = ")" Then depth -= 1
                If depth = 0 AndAlso String.Equals(t(i), kw, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Private Function SplitTop(s As String) As List(Of String)
            Dim parts As New List(Of String)
            Dim depth As Integer = 0, start As Integer = 0
            Dim t As List(Of String) = Tokenize(s)
            For i As Integer = 0 To t.Count - 1
                If t(i) = "(" Then depth += 1
                If t(i) = ")" Then depth -= 1
                If t(i) = "," AndAlso depth = 0 Then parts.Add(Part(t, start, i)) : start = i + 1
            Next
            parts.Add(Part(t, start, t.Count))
            Return parts
        End Function
    End Module

End Namespace
