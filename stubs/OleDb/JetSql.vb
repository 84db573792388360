' Stand-in for the Jet/ACE OLE DB provider (System.Data.OleDb) over SQLite (Mono.Data.Sqlite).
' Jet SQL to SQLite: the statement is tokenised (strings, [names], #dates#, parameters) and grouped
' by parentheses, then rewritten token by token: date literals, True/False, &, + on text, TOP,
' DELETE *, UPDATE over joined tables, bracketed UNION members, Jet functions (Now also without its
' ()), @names and ?, date comparisons and assignments, date subtraction and Jet DDL types. Nothing is
' rewritten inside string literals.
Imports System.Globalization
Imports System.Text

Namespace Global.System.Data.OleDb

    Friend Enum JetTok
        Word
        Quoted
        Str
        Num
        Param
        Op
        Group
    End Enum

    Friend NotInheritable Class Tok
        Public Kind As JetTok
        Public Text As String
        Public Kids As List(Of Tok)
        Public Source As Integer
        ''' <summary>For a parameter: the column class (DATE, BOOL) its value is stored as.</summary>
        Public Coerce As String

        Public Sub New(kind As JetTok, text As String)
            Me.Kind = kind
            Me.Text = text
        End Sub

        Public Shared Function Group(kids As List(Of Tok)) As Tok
            Return New Tok(JetTok.Group, "") With {.Kids = kids}
        End Function

        Public Function IsWord(ParamArray words As String()) As Boolean
            If Kind <> JetTok.Word Then Return False
            For Each w In words
                If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        Public Function IsOp(ParamArray ops As String()) As Boolean
            Return Kind = JetTok.Op AndAlso Array.IndexOf(ops, Text) >= 0
        End Function

        ''' <summary>A column or table name without its brackets.</summary>
        Public ReadOnly Property Name As String
            Get
                If Kind = JetTok.Quoted Then Return Text.Substring(1, Text.Length - 2)
                Return Text
            End Get
        End Property
    End Class

    ''' <summary>One translated statement.</summary>
    Friend NotInheritable Class JetSql
        Public Text As String
        ''' <summary>For each ? of Text in order, the index of the OleDb parameter that fills it.</summary>
        Public ReadOnly ParamSources As New List(Of Integer)
        ''' <summary>For each ? of Text in order, the class of the column it is compared with or written to.</summary>
        Public ReadOnly ParamClasses As New List(Of String)
        ''' <summary>For a SELECT: the class of each computed column (by name) that its operands' columns give.</summary>
        Public ReadOnly ResultClasses As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>For a SELECT: the tables its FROM clause joins (not those of a subquery or derived table).</summary>
        Public ReadOnly FromTables As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Public AlterTable, AlterColumn, AlterType As String
        Public IsQuery As Boolean

        Private Shared ReadOnly Cache As New Dictionary(Of String, JetSql)

        Private _schema As JetSchema
        Private _tables As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Private Shared ReadOnly StopWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SELECT", "DISTINCT", "DISTINCTROW", "TOP", "FROM", "WHERE", "AND", "OR", "NOT", "ON", "AS", "SET", "VALUES", "INTO",
            "ORDER", "GROUP", "BY", "HAVING", "UNION", "ALL", "LIKE", "BETWEEN", "IN", "IS", "WHEN", "THEN", "ELSE", "END", "CASE",
            "JOIN", "INNER", "LEFT", "RIGHT", "OUTER", "FULL", "CROSS", "ASC", "DESC", "EXISTS", "LIMIT", "UPDATE", "DELETE",
            "INSERT", "ESCAPE", "TABLE", "ALTER", "DROP", "CREATE", "COLUMN", "ADD"}
        Private Shared ReadOnly Comparisons As String() = {"=", "<>", "<", ">", "<=", ">=", "!="}
        Private Shared ReadOnly TextFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "JETFORMAT", "UPPER", "LOWER", "TRIM", "LTRIM", "RTRIM", "SUBSTR", "JETCAT", "NZ"}
        Private Shared ReadOnly DateFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "DATEVALUE", "TIMEVALUE", "JETDATE", "JETNOW"}
        Private Shared ReadOnly Renames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"UCASE", "UPPER"}, {"LCASE", "LOWER"}, {"LEN", "LENGTH"}, {"MID", "SUBSTR"}, {"FORMAT", "JETFORMAT"},
            {"ROUND", "JETROUND"}, {"ISNULL", "JETISNULL"}, {"NOW", "JETNOW"}}

        Public Shared Function Translate(sql As String, schema As JetSchema) As JetSql
            Dim key = schema.Path & ChrW(1) & schema.Version.ToString(CultureInfo.InvariantCulture) & ChrW(1) & sql
            SyncLock Cache
                Dim t As JetSql = Nothing
                If Cache.TryGetValue(key, t) Then Return t
            End SyncLock
            Dim r As New JetSql With {._schema = schema}
            r.Build(sql)
            SyncLock Cache
                If Cache.Count > 5000 Then Cache.Clear()
                Cache(key) = r
            End SyncLock
            Return r
        End Function

        Private Sub Build(sql As String)
            Dim toks = Tokenize(sql)
            CollectTables(toks)
            If toks.Count > 0 AndAlso toks(0).IsWord("CREATE") AndAlso toks.Count > 2 AndAlso toks(1).IsWord("TABLE") Then
                Text = CreateTable(toks)
                Return
            End If
            If toks.Count > 5 AndAlso toks(0).IsWord("ALTER") AndAlso toks(1).IsWord("TABLE") Then
                If toks(3).IsWord("ALTER") Then
                    Dim i = If(toks(4).IsWord("COLUMN"), 5, 4)
                    AlterTable = toks(2).Name
                    AlterColumn = toks(i).Name
                    AlterType = ColumnType(toks.Skip(i + 1).ToList())
                    Return
                ElseIf toks(3).IsWord("ADD") Then
                    Dim i = If(toks(4).IsWord("COLUMN"), 5, 4)
                    Text = "ALTER TABLE " & JetFile.Quote(toks(2).Name) & " ADD COLUMN " & ColumnDef(toks.Skip(i).ToList(), Nothing)
                    Return
                End If
            End If
            IsQuery = toks.Count > 0 AndAlso (toks(0).IsWord("SELECT") OrElse toks(0).Kind = JetTok.Group)
            toks = UpdateJoin(toks)
            toks = Rewrite(toks)
            If toks.Count > 0 AndAlso toks(0).IsWord("SELECT") Then
                ExpressionClasses(toks)
                JetColumnNames(toks)
            End If
            Dim sb As New StringBuilder()
            Render(toks, sb)
            Text = sb.ToString()
        End Sub

#Region " Tokens "

        Private Function Tokenize(sql As String) As List(Of Tok)
            Dim stack As New Stack(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            Dim names As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            Dim params = 0
            Dim i = 0, n = sql.Length
            While i < n
                Dim c = sql(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim sb As New StringBuilder()
                    i += 1
                    While True
                        If i >= n Then Throw Syntax(sql)
                        If sql(i) = c Then
                            If i + 1 < n AndAlso sql(i + 1) = c Then
                                sb.Append(c) : i += 2
                            Else
                                i += 1 : Exit While
                            End If
                        Else
                            sb.Append(sql(i)) : i += 1
                        End If
                    End While
                    cur.Add(New Tok(JetTok.Str, sb.ToString()))
                ElseIf c = "["c OrElse c = "`"c Then
                    Dim j = sql.IndexOf(If(c = "["c, "]"c, "`"c), i + 1)
                    If j < 0 Then Throw Syntax(sql)
                    cur.Add(New Tok(JetTok.Quoted, "[" & sql.Substring(i + 1, j - i - 1) & "]"))
                    i = j + 1
                ElseIf c = "#"c Then
                    Dim j = sql.IndexOf("#"c, i + 1)
                    Dim d As Date
                    If j < 0 OrElse Not JetValue.ParseLiteral(sql.Substring(i + 1, j - i - 1), d) Then
                        Throw New OleDbException(String.Format("Syntax error in date in query expression '{0}'.", sql.Substring(i)), -2147217900)
                    End If
                    cur.Add(New Tok(JetTok.Str, JetValue.Canonical(d)))
                    i = j + 1
                ElseIf c = "?"c Then
                    cur.Add(New Tok(JetTok.Param, "?") With {.Source = params})
                    params += 1 : i += 1
                ElseIf c = "@"c Then
                    Dim j = i + 1
                    If j < n AndAlso sql(j) = "@"c Then j += 1
                    Dim k = j
                    While k < n AndAlso (Char.IsLetterOrDigit(sql(k)) OrElse sql(k) = "_"c)
                        k += 1
                    End While
                    Dim word = sql.Substring(i, k - i)
                    If word.StartsWith("@@") Then
                        cur.Add(New Tok(JetTok.Word, If(word.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase), "last_insert_rowid()", word)))
                    Else
                        Dim src As Integer
                        If Not names.TryGetValue(word, src) Then
                            src = params : names(word) = src : params += 1
                        End If
                        cur.Add(New Tok(JetTok.Param, word) With {.Source = src})
                    End If
                    i = k
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1)) AndAlso Not PrevIsName(cur)) Then
                    Dim j = i
                    While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
                        j += 1
                    End While
                    If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(sql(j + 1)) OrElse ((sql(j + 1) = "-"c OrElse sql(j + 1) = "+"c) AndAlso j + 2 < n AndAlso Char.IsDigit(sql(j + 2)))) Then
                        j += 2
                        While j < n AndAlso Char.IsDigit(sql(j))
                            j += 1
                        End While
                    End If
                    If j < n AndAlso (Char.IsLetter(sql(j)) OrElse sql(j) = "_"c) Then
                        ' a name that starts with digits
                        While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                            j += 1
                        End While
                        cur.Add(New Tok(JetTok.Word, sql.Substring(i, j - i)))
                    Else
                        cur.Add(New Tok(JetTok.Num, sql.Substring(i, j - i)))
                    End If
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j = i
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c)
                        j += 1
                    End While
                    cur.Add(New Tok(JetTok.Word, sql.Substring(i, j - i)))
                    i = j
                ElseIf c = "("c Then
                    stack.Push(cur)
                    cur = New List(Of Tok)
                    i += 1
                ElseIf c = ")"c Then
                    If stack.Count = 0 Then Throw Syntax(sql)
                    Dim g = Tok.Group(cur)
                    cur = stack.Pop()
                    cur.Add(g)
                    i += 1
                Else
                    Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" OrElse two = "||" Then
                        cur.Add(New Tok(JetTok.Op, two)) : i += 2
                    Else
                        cur.Add(New Tok(JetTok.Op, c.ToString())) : i += 1
                    End If
                End If
            End While
            If stack.Count > 0 Then Throw Syntax(sql)
            While cur.Count > 0 AndAlso cur(cur.Count - 1).IsOp(";")
                cur.RemoveAt(cur.Count - 1)
            End While
            Return cur
        End Function

        Private Shared Function PrevIsName(cur As List(Of Tok)) As Boolean
            Return cur.Count > 0 AndAlso (cur(cur.Count - 1).Kind = JetTok.Word OrElse cur(cur.Count - 1).Kind = JetTok.Quoted OrElse cur(cur.Count - 1).Kind = JetTok.Group)
        End Function

        Private Shared Function Syntax(sql As String) As OleDbException
            Return New OleDbException(String.Format("Syntax error in query expression '{0}'.", sql), -2147217900)
        End Function

        Private Sub CollectTables(toks As List(Of Tok))
            For Each t In toks
                If t.Kind = JetTok.Group Then
                    CollectTables(t.Kids)
                ElseIf (t.Kind = JetTok.Word OrElse t.Kind = JetTok.Quoted) AndAlso _schema.HasTable(t.Name) Then
                    _tables.Add(t.Name)
                End If
            Next
        End Sub

        Private Sub Render(toks As List(Of Tok), sb As StringBuilder)
            For i = 0 To toks.Count - 1
                Dim t = toks(i)
                If i > 0 AndAlso Not t.IsOp(".") AndAlso Not toks(i - 1).IsOp(".") AndAlso
                   Not (t.Kind = JetTok.Group AndAlso toks(i - 1).Kind = JetTok.Word AndAlso Not StopWords.Contains(toks(i - 1).Text)) Then sb.Append(" "c)
                Select Case t.Kind
                    Case JetTok.Str
                        sb.Append(JetFile.Literal(t.Text))
                    Case JetTok.Param
                        ParamSources.Add(t.Source)
                        ParamClasses.Add(t.Coerce)
                        sb.Append("?"c)
                    Case JetTok.Group
                        sb.Append("("c)
                        Render(t.Kids, sb)
                        sb.Append(")"c)
                    Case Else
                        sb.Append(t.Text)
                End Select
            Next
        End Sub

        Private Shared Function SplitTop(toks As List(Of Tok), sep As Func(Of Tok, Boolean)) As List(Of List(Of Tok))
            Dim parts As New List(Of List(Of Tok)) From {New List(Of Tok)}
            For Each t In toks
                If sep(t) Then
                    parts.Add(New List(Of Tok))
                Else
                    parts(parts.Count - 1).Add(t)
                End If
            Next
            Return parts
        End Function

        Private Shared Function Join(parts As IEnumerable(Of List(Of Tok)), sep As String) As List(Of Tok)
            Dim r As New List(Of Tok)
            For Each p In parts
                If r.Count > 0 Then r.Add(New Tok(JetTok.Op, sep))
                r.AddRange(p)
            Next
            Return r
        End Function

        Private Shared Function [Call](name As String, ParamArray args As List(Of Tok)()) As List(Of Tok)
            Return New List(Of Tok) From {New Tok(JetTok.Word, name), Tok.Group(Join(args, ","))}
        End Function

#End Region

#Region " Rewriting "

        Private Function Rewrite(seq As List(Of Tok)) As List(Of Tok)
            For Each t In seq
                If t.Kind = JetTok.Group Then t.Kids = Rewrite(t.Kids)
            Next
            ' Jet's Now without its (): as Now()
            For i = seq.Count - 1 To 0 Step -1
                If seq(i).IsWord("NOW") AndAlso Not (i > 0 AndAlso seq(i - 1).IsOp(".")) AndAlso
                   Not (i + 1 < seq.Count AndAlso (seq(i + 1).Kind = JetTok.Group OrElse seq(i + 1).IsOp("."))) Then seq.Insert(i + 1, Tok.Group(New List(Of Tok)))
            Next
            ' Jet functions and literals
            For i = 0 To seq.Count - 1
                Dim t = seq(i)
                If t.Kind <> JetTok.Word Then Continue For
                Dim prevDot = i > 0 AndAlso seq(i - 1).IsOp(".")
                If i + 1 < seq.Count AndAlso seq(i + 1).Kind = JetTok.Group AndAlso Not prevDot Then
                    Dim r As String = Nothing
                    If Renames.TryGetValue(t.Text, r) Then t.Text = r
                ElseIf Not prevDot AndAlso Not (i + 1 < seq.Count AndAlso seq(i + 1).IsOp(".")) Then
                    If t.IsWord("TRUE") Then
                        seq(i) = New Tok(JetTok.Num, "-1")
                    ElseIf t.IsWord("FALSE") Then
                        seq(i) = New Tok(JetTok.Num, "0")
                    End If
                End If
            Next
            ' (SELECT …) UNION (SELECT …)
            For i = seq.Count - 1 To 0 Step -1
                Dim t = seq(i)
                If t.Kind = JetTok.Group AndAlso t.Kids.Count > 0 AndAlso t.Kids(0).IsWord("SELECT") AndAlso
                   ((i > 0 AndAlso seq(i - 1).IsWord("UNION", "ALL")) OrElse (i + 1 < seq.Count AndAlso seq(i + 1).IsWord("UNION"))) Then
                    seq.RemoveAt(i)
                    seq.InsertRange(i, t.Kids)
                End If
            Next
            ' SELECT TOP n … → SELECT … LIMIT n
            For i = 0 To seq.Count - 1
                If Not seq(i).IsWord("SELECT") Then Continue For
                Dim j = i + 1
                If j < seq.Count AndAlso seq(j).IsWord("DISTINCT", "ALL", "DISTINCTROW") Then
                    ' DISTINCTROW becomes DISTINCT here, so duplicates are judged on the selected
                    ' columns alone, whereas Jet's DISTINCTROW drops only rows whose whole
                    ' underlying records repeat, which differs when a join repeats the selected
                    ' values.
                    If seq(j).IsWord("DISTINCTROW") Then seq(j).Text = "DISTINCT"
                    j += 1
                End If
                If j + 1 < seq.Count AndAlso seq(j).IsWord("TOP") AndAlso seq(j + 1).Kind = JetTok.Num Then
                    Dim n = seq(j + 1)
                    seq.RemoveRange(j, 2)
                    Dim e = j
                    While e < seq.Count AndAlso Not seq(e).IsWord("UNION")
                        e += 1
                    End While
                    ' LIMIT n gives exactly n rows, whereas Jet's TOP n also returns the rows that
                    ' tie with the last one on the ORDER BY columns; TOP n PERCENT is not read as
                    ' a share of the rows here, as Jet reads it, since only TOP and n are removed.
                    seq.Insert(e, New Tok(JetTok.Word, "LIMIT"))
                    seq.Insert(e + 1, n)
                End If
            Next
            ' DELETE * FROM, DELETE t.* FROM
            If seq.Count > 1 AndAlso seq(0).IsWord("DELETE") Then
                If seq(1).IsOp("*") Then
                    seq.RemoveAt(1)
                ElseIf seq.Count > 3 AndAlso seq(2).IsOp(".") AndAlso seq(3).IsOp("*") Then
                    seq.RemoveRange(1, 3)
                End If
            End If
            ' expressions between the stop words
            Dim segs = Segments(seq)
            For Each s In segs
                If Not s.IsStop Then s.Toks = Expr(s.Toks)
            Next
            ApplyContexts(segs)
            Dim result As New List(Of Tok)
            For Each s In segs
                result.AddRange(s.Toks)
            Next
            Return result
        End Function

        ''' <summary>
        ''' UPDATE (a INNER JOIN b ON …) SET a.x = … WHERE … (Jet's update over joined tables) as
        ''' UPDATE a SET x = … WHERE rowid IN (SELECT a.rowid FROM (a INNER JOIN b ON …) WHERE …).
        ''' </summary>
        Private Shared Function UpdateJoin(toks As List(Of Tok)) As List(Of Tok)
            If toks.Count < 7 OrElse Not toks(0).IsWord("UPDATE") OrElse toks(1).Kind <> JetTok.Group OrElse
               Not toks(2).IsWord("SET") OrElse Not toks(4).IsOp(".") Then Return toks
            Dim target = toks(3)
            Dim w = toks.FindIndex(Function(t) t.IsWord("WHERE"))
            If w < 0 Then w = toks.Count
            Dim sets = toks.GetRange(3, w - 3)
            For i = sets.Count - 2 To 0 Step -1
                If sets(i).Name = target.Name AndAlso sets(i + 1).IsOp(".") AndAlso (i = 0 OrElse sets(i - 1).IsOp(",")) Then sets.RemoveRange(i, 2)
            Next
            Dim inner As New List(Of Tok) From {New Tok(JetTok.Word, "SELECT"), target, New Tok(JetTok.Op, "."), New Tok(JetTok.Word, "rowid"), New Tok(JetTok.Word, "FROM"), toks(1)}
            inner.AddRange(toks.Skip(w))
            Dim r As New List(Of Tok) From {toks(0), target, toks(2)}
            r.AddRange(sets)
            r.AddRange({New Tok(JetTok.Word, "WHERE"), New Tok(JetTok.Word, "rowid"), New Tok(JetTok.Word, "IN"), Tok.Group(inner)})
            Return r
        End Function

        Private NotInheritable Class Seg
            Public IsStop As Boolean
            Public Toks As New List(Of Tok)
            Public ReadOnly Property First As Tok
                Get
                    Return Toks(0)
                End Get
            End Property
        End Class

        Private Function IsStopAt(seq As List(Of Tok), i As Integer) As Boolean
            Dim t = seq(i)
            If t.Kind = JetTok.Op Then Return t.IsOp(",", ";") OrElse t.IsOp(Comparisons)
            If t.Kind <> JetTok.Word OrElse Not StopWords.Contains(t.Text) Then Return False
            If t.IsWord("LEFT", "RIGHT") AndAlso i + 1 < seq.Count AndAlso seq(i + 1).Kind = JetTok.Group Then Return False
            Return Not (i > 0 AndAlso seq(i - 1).IsOp("."))
        End Function

        ''' <summary>Splits a token list into stop tokens and the expressions between them.</summary>
        Private Function Segments(seq As List(Of Tok)) As List(Of Seg)
            Dim segs As New List(Of Seg)
            Dim cur As Seg = Nothing
            Dim expectOperand = True
            For i = 0 To seq.Count - 1
                Dim t = seq(i)
                If IsStopAt(seq, i) Then
                    segs.Add(New Seg With {.IsStop = True, .Toks = New List(Of Tok) From {t}})
                    cur = Nothing : expectOperand = True
                    Continue For
                End If
                If t.Kind = JetTok.Op Then
                    If cur Is Nothing Then cur = New Seg : segs.Add(cur)
                    cur.Toks.Add(t) : expectOperand = True
                    Continue For
                End If
                If Not expectOperand AndAlso cur IsNot Nothing Then
                    If t.Kind = JetTok.Group AndAlso cur.Toks(cur.Toks.Count - 1).Kind = JetTok.Word Then
                        cur.Toks.Add(t)
                        Continue For
                    End If
                    cur = Nothing
                End If
                If cur Is Nothing Then cur = New Seg : segs.Add(cur)
                cur.Toks.Add(t) : expectOperand = False
            Next
            Return segs
        End Function

        ''' <summary>&amp; chains, + on text and date subtraction inside one expression.</summary>
        Private Function Expr(toks As List(Of Tok)) As List(Of Tok)
            Dim cat = SplitTop(toks, Function(t) t.IsOp("&"))
            If cat.Count > 1 Then Return [Call]("JETCAT", cat.Select(Function(p) Expr(p)).ToArray())
            ' additive terms
            Dim terms As New List(Of List(Of Tok)) From {New List(Of Tok)}
            Dim ops As New List(Of String)
            For i = 0 To toks.Count - 1
                Dim t = toks(i)
                If t.IsOp("+", "-") AndAlso terms(terms.Count - 1).Count > 0 AndAlso Not toks(i - 1).Kind = JetTok.Op Then
                    ops.Add(t.Text)
                    terms.Add(New List(Of Tok))
                Else
                    terms(terms.Count - 1).Add(t)
                End If
            Next
            If ops.Count = 0 Then Return toks
            If ops.Contains("-") AndAlso terms.Where(Function(x) IsDateTerm(x)).Count() >= 2 Then
                Dim r As New List(Of Tok)
                For k = 0 To terms.Count - 1
                    If k > 0 Then r.Add(New Tok(JetTok.Op, ops(k - 1)))
                    r.AddRange(If(IsDateTerm(terms(k)), [Call]("JETNUM", terms(k)), terms(k)))
                Next
                Return r
            End If
            If Not ops.Contains("-") AndAlso (terms.Any(Function(x) IsTextValue(x)) OrElse terms.All(Function(x) ClassOf(x, Nothing) = "TEXT")) Then
                Return Join(terms.Select(Function(x) New List(Of Tok) From {Tok.Group(x)}), "||")
            End If
            Return toks
        End Function

        ''' <summary>(qualifier, column) when the tokens are just a column name.</summary>
        Private Shared Function ColumnRef(toks As List(Of Tok), ByRef qualifier As String, ByRef column As String) As Boolean
            qualifier = Nothing
            Dim isName = Function(t As Tok) t.Kind = JetTok.Quoted OrElse (t.Kind = JetTok.Word AndAlso Not StopWords.Contains(t.Text) AndAlso Not t.IsWord("NULL"))
            If toks.Count = 1 AndAlso isName(toks(0)) Then
                column = toks(0).Name : Return True
            End If
            If toks.Count = 3 AndAlso isName(toks(0)) AndAlso toks(1).IsOp(".") AndAlso isName(toks(2)) Then
                qualifier = toks(0).Name : column = toks(2).Name : Return True
            End If
            Return False
        End Function

        Private Function ClassOf(toks As List(Of Tok), table As String) As String
            Dim q As String = Nothing, c As String = Nothing
            If ColumnRef(toks, q, c) Then
                If q Is Nothing AndAlso table IsNot Nothing Then q = table
                Return _schema.ColumnClass(q, c, _tables)
            End If
            If toks.Count = 2 AndAlso toks(0).Kind = JetTok.Word AndAlso toks(1).Kind = JetTok.Group AndAlso DateFunctions.Contains(toks(0).Text) Then Return "DATE"
            Return ""
        End Function

        Private Function IsDateTerm(toks As List(Of Tok)) As Boolean
            Return ClassOf(toks, Nothing) = "DATE"
        End Function

        ''' <summary>A string literal, a text function or a concatenation.</summary>
        Private Function IsTextValue(toks As List(Of Tok)) As Boolean
            If toks.Count = 1 AndAlso toks(0).Kind = JetTok.Str Then Return True
            If toks.Count = 2 AndAlso toks(0).Kind = JetTok.Word AndAlso toks(1).Kind = JetTok.Group AndAlso TextFunctions.Contains(toks(0).Text) Then Return True
            If toks.Count = 1 AndAlso toks(0).Kind = JetTok.Group Then Return toks(0).Kids.Any(Function(t) t.IsOp("||")) OrElse IsTextValue(toks(0).Kids)
            Return False
        End Function

        ''' <summary>The other side of a comparison or assignment made to fit a Date or Yes/No column.</summary>
        Private Shared Function Coerce(toks As List(Of Tok), cls As String) As List(Of Tok)
            If toks.Count = 0 OrElse (toks.Count = 1 AndAlso toks(0).IsWord("NULL")) Then Return toks
            Dim single1 = If(toks.Count = 1, toks(0), Nothing)
            Select Case cls
                Case "DATE"
                    If single1 IsNot Nothing AndAlso single1.Kind = JetTok.Str Then
                        Dim d As Date
                        If JetValue.ParseText(single1.Text, d) Then Return New List(Of Tok) From {New Tok(JetTok.Str, JetValue.Canonical(d))}
                        Return toks
                    End If
                    If single1 IsNot Nothing AndAlso single1.Kind = JetTok.Num Then
                        Return New List(Of Tok) From {New Tok(JetTok.Str, CStr(JetValue.ToStored(Double.Parse(single1.Text, CultureInfo.InvariantCulture))))}
                    End If
                    If single1 IsNot Nothing AndAlso single1.Kind = JetTok.Param Then
                        single1.Coerce = cls
                        Return toks
                    End If
                    Return [Call]("JETDATE", toks)
                Case "BOOL"
                    If single1 IsNot Nothing AndAlso single1.Kind = JetTok.Str Then
                        Dim v = JetValue.ToBool(single1.Text)
                        If TypeOf v Is Integer Then Return New List(Of Tok) From {New Tok(JetTok.Num, CStr(v))}
                    ElseIf single1 IsNot Nothing AndAlso single1.Kind = JetTok.Param Then
                        single1.Coerce = cls
                    End If
                Case "CUR"
                    If single1 Is Nothing Then Return [Call]("JETROUND", toks, New List(Of Tok) From {New Tok(JetTok.Num, "4")})
            End Select
            Return toks
        End Function

        Private Sub ApplyContexts(segs As List(Of Seg))
            Dim table As String = Nothing
            Dim inSet = False
            For k = 0 To segs.Count - 1
                Dim s = segs(k)
                If Not s.IsStop Then Continue For
                Dim t = s.First
                If t.IsWord("UPDATE") AndAlso k + 1 < segs.Count AndAlso Not segs(k + 1).IsStop Then
                    Dim q As String = Nothing, c As String = Nothing
                    If ColumnRef(segs(k + 1).Toks, q, c) Then table = c
                ElseIf t.IsWord("SET") Then
                    inSet = True
                ElseIf t.IsWord("WHERE", "FROM") Then
                    inSet = False
                ElseIf t.IsWord("INSERT") Then
                    InsertValues(segs, k)
                ElseIf t.IsOp(Comparisons) AndAlso k > 0 AndAlso k + 1 < segs.Count AndAlso Not segs(k - 1).IsStop AndAlso Not segs(k + 1).IsStop Then
                    Dim lc = ClassOf(segs(k - 1).Toks, If(inSet, table, Nothing))
                    Dim rc = If(inSet, "", ClassOf(segs(k + 1).Toks, Nothing))
                    ' Jet compares text without its trailing blanks: a literal compared with = or <> drops them
                    For Each side In {segs(k - 1), segs(k + 1)}
                        If Not inSet AndAlso t.IsOp("=", "<>") AndAlso side.Toks.Count = 1 AndAlso side.First.Kind = JetTok.Str Then side.First.Text = side.First.Text.TrimEnd(" "c)
                    Next
                    If inSet AndAlso t.IsOp("=") Then
                        If lc <> "" AndAlso rc <> lc Then segs(k + 1).Toks = Coerce(segs(k + 1).Toks, lc)
                        ' SET t.col = … : SQLite takes the column name alone
                        If segs(k - 1).Toks.Count = 3 AndAlso segs(k - 1).Toks(1).IsOp(".") Then segs(k - 1).Toks.RemoveRange(0, 2)
                    ElseIf (lc = "DATE" OrElse lc = "BOOL") AndAlso rc <> lc Then
                        segs(k + 1).Toks = Coerce(segs(k + 1).Toks, lc)
                    ElseIf (rc = "DATE" OrElse rc = "BOOL") AndAlso lc <> rc Then
                        segs(k - 1).Toks = Coerce(segs(k - 1).Toks, rc)
                    End If
                ElseIf t.IsWord("BETWEEN") AndAlso k + 3 < segs.Count AndAlso segs(k + 2).IsStop AndAlso segs(k + 2).First.IsWord("AND") Then
                    Dim l = If(k > 0 AndAlso Not segs(k - 1).IsStop, k - 1, If(k > 1 AndAlso segs(k - 1).First.IsWord("NOT") AndAlso Not segs(k - 2).IsStop, k - 2, -1))
                    If l >= 0 Then
                        Dim lc = ClassOf(segs(l).Toks, Nothing)
                        If (lc = "DATE" OrElse lc = "BOOL") AndAlso Not segs(k + 1).IsStop AndAlso Not segs(k + 3).IsStop Then
                            segs(k + 1).Toks = Coerce(segs(k + 1).Toks, lc)
                            segs(k + 3).Toks = Coerce(segs(k + 3).Toks, lc)
                        End If
                    End If
                ElseIf t.IsWord("IN") AndAlso k + 1 < segs.Count AndAlso Not segs(k + 1).IsStop AndAlso segs(k + 1).Toks.Count = 1 AndAlso segs(k + 1).First.Kind = JetTok.Group Then
                    Dim g = segs(k + 1).First
                    Dim l = If(k > 0 AndAlso Not segs(k - 1).IsStop, k - 1, If(k > 1 AndAlso segs(k - 1).First.IsWord("NOT") AndAlso Not segs(k - 2).IsStop, k - 2, -1))
                    If l >= 0 AndAlso g.Kids.Count > 0 AndAlso Not g.Kids(0).IsWord("SELECT") Then
                        Dim lc = ClassOf(segs(l).Toks, Nothing)
                        If lc = "DATE" OrElse lc = "BOOL" Then
                            g.Kids = Join(SplitTop(g.Kids, Function(x) x.IsOp(",")).Select(Function(p) Coerce(p, lc)), ",")
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>INSERT INTO t (c1, …) VALUES (v1, …): each value made to fit its column.</summary>
        Private Sub InsertValues(segs As List(Of Seg), k As Integer)
            If k + 4 >= segs.Count OrElse Not segs(k + 1).First.IsWord("INTO") OrElse segs(k + 2).IsStop Then Return
            Dim target = segs(k + 2).Toks
            If target.Count <> 2 OrElse target(1).Kind <> JetTok.Group Then Return
            Dim table = target(0).Name
            If Not segs(k + 3).IsStop OrElse Not segs(k + 3).First.IsWord("VALUES") OrElse segs(k + 4).IsStop OrElse segs(k + 4).Toks.Count <> 1 Then Return
            Dim vals = segs(k + 4).First
            If vals.Kind <> JetTok.Group Then Return
            Dim cols = SplitTop(target(1).Kids, Function(x) x.IsOp(","))
            Dim items = SplitTop(vals.Kids, Function(x) x.IsOp(","))
            If cols.Count <> items.Count Then Return
            For i = 0 To cols.Count - 1
                Dim cls = ClassOf(cols(i), table)
                If cls = "DATE" OrElse cls = "BOOL" OrElse cls = "CUR" Then items(i) = Coerce(items(i), cls)
            Next
            vals.Kids = Join(items, ",")
        End Sub

#End Region

#Region " Result column names "

        ''' <summary>
        ''' Jet names result columns that share a name after their table as written in the query
        ''' ("t.SignedTimeIn" beside "FORMAT(…) AS SignedTimeIn"); SQLite would repeat the name. A column
        ''' written with its table keeps its own name.
        ''' </summary>
        Private Sub JetColumnNames(toks As List(Of Tok))
            Dim start = If(toks.Count > 1 AndAlso toks(1).IsWord("DISTINCT", "ALL"), 2, 1)
            Dim from = toks.FindIndex(start, Function(t) t.IsWord("FROM"))
            If from < 0 Then Return
            ' tables of the FROM clause as written (alias or name) → table
            Dim sources As New List(Of KeyValuePair(Of String, String))
            Dim fromEnd = toks.FindIndex(from, Function(t) t.IsWord("WHERE", "GROUP", "ORDER", "HAVING", "UNION", "LIMIT"))
            CollectSources(toks.GetRange(from + 1, If(fromEnd < 0, toks.Count, fromEnd) - from - 1), sources)
            If sources.Count = 0 Then Return
            Dim items = SplitTop(toks.GetRange(start, from - start), Function(t) t.IsOp(","))
            ' each item's columns: (output name, qualifier as written or Nothing for an alias)
            Dim cols As New List(Of List(Of KeyValuePair(Of String, String)))
            For Each it In items
                Dim list As New List(Of KeyValuePair(Of String, String))
                Dim q As String = Nothing, c As String = Nothing
                If it.Count = 1 AndAlso it(0).IsOp("*") Then
                    For Each s In sources
                        list.AddRange(_schema.Tables(s.Value).Keys.Select(Function(k) New KeyValuePair(Of String, String)(k, s.Key)))
                    Next
                ElseIf it.Count = 3 AndAlso it(1).IsOp(".") AndAlso it(2).IsOp("*") Then
                    Dim s = sources.FirstOrDefault(Function(x) x.Key.Equals(it(0).Name, StringComparison.OrdinalIgnoreCase))
                    If s.Key Is Nothing Then Return
                    list.AddRange(_schema.Tables(s.Value).Keys.Select(Function(k) New KeyValuePair(Of String, String)(k, s.Key)))
                ElseIf ColumnRef(it, q, c) Then
                    If q Is Nothing Then q = sources.Where(Function(x) _schema.Tables(x.Value).ContainsKey(c)).Select(Function(x) x.Key).FirstOrDefault()
                    list.Add(New KeyValuePair(Of String, String)(c, q))
                ElseIf it.Count > 2 AndAlso it(it.Count - 2).IsWord("AS") Then
                    list.Add(New KeyValuePair(Of String, String)(it(it.Count - 1).Name, Nothing))
                End If
                cols.Add(list)
            Next
            ' (A column listed twice from the same table keeps its own name.)
            Dim dup = cols.SelectMany(Function(l) l).GroupBy(Function(x) x.Key, StringComparer.OrdinalIgnoreCase).
                Where(Function(g) g.Select(Function(x) If(x.Value, "")).Distinct(StringComparer.OrdinalIgnoreCase).Count() > 1).Select(Function(g) g.Key).ToList()
            Dim isDup = Function(n As String) dup.Contains(n, StringComparer.OrdinalIgnoreCase)
            Dim result As New List(Of List(Of Tok))
            For i = 0 To items.Count - 1
                Dim it = items(i)
                Dim list = cols(i)
                If Not list.Any(Function(x) x.Value IsNot Nothing AndAlso isDup(x.Key)) Then
                    ' SQLite names a column taken through a bracketed join after that join's own columns
                    ' ("Comments:1" where two of its tables have Comments); Jet gives the column's name.
                    If it.Count = 3 AndAlso it(1).IsOp(".") AndAlso Not it(2).IsOp("*") Then
                        result.Add(it.Concat({New Tok(JetTok.Word, "AS"), New Tok(JetTok.Quoted, "[" & it(2).Name & "]")}).ToList())
                    Else
                        result.Add(it)
                    End If
                ElseIf list.Count = 1 AndAlso Not it(it.Count - 1).IsOp("*") Then
                    result.Add(it.Concat({New Tok(JetTok.Word, "AS"), New Tok(JetTok.Quoted, "[" & list(0).Value & "." & list(0).Key & "]")}).ToList())
                Else
                    For Each x In list
                        Dim one As New List(Of Tok) From {New Tok(JetTok.Quoted, "[" & x.Value & "]"), New Tok(JetTok.Op, "."), New Tok(JetTok.Quoted, "[" & x.Key & "]")}
                        If isDup(x.Key) Then one.AddRange({New Tok(JetTok.Word, "AS"), New Tok(JetTok.Quoted, "[" & x.Value & "." & x.Key & "]")})
                        result.Add(one)
                    Next
                End If
            Next
            toks.RemoveRange(start, from - start)
            toks.InsertRange(start, Join(result, ","))
        End Sub

        ''' <summary>
        ''' Jet types a computed column from its operands (IIf(…, a, b) as a and b), with or without rows;
        ''' SQLite declares no type for it. Each named expression whose value columns agree keeps their class.
        ''' </summary>
        Private Sub ExpressionClasses(toks As List(Of Tok))
            Dim start = If(toks.Count > 1 AndAlso toks(1).IsWord("DISTINCT", "ALL"), 2, 1)
            Dim from = toks.FindIndex(start, Function(t) t.IsWord("FROM"))
            If from < 0 Then Return
            Dim sources As New List(Of KeyValuePair(Of String, String))
            CollectSources(toks.Skip(from + 1).ToList(), sources)
            CollectJoined(toks.Skip(from + 1).TakeWhile(Function(t) Not t.IsWord("WHERE", "GROUP", "ORDER", "HAVING", "UNION")).ToList())
            For Each it In SplitTop(toks.GetRange(start, from - start), Function(t) t.IsOp(","))
                If it.Count < 3 OrElse Not it(it.Count - 2).IsWord("AS") Then Continue For
                Dim cls = ValueClass(it.GetRange(0, it.Count - 2), sources)
                If cls <> "" Then ResultClasses(it(it.Count - 1).Name) = cls
            Next
        End Sub

        Private Function ValueClass(toks As List(Of Tok), sources As List(Of KeyValuePair(Of String, String))) As String
            Dim q As String = Nothing, c As String = Nothing
            If ColumnRef(toks, q, c) Then
                Dim table = sources.FirstOrDefault(Function(x) String.Equals(x.Key, q, StringComparison.OrdinalIgnoreCase)).Value
                Return _schema.ColumnClass(If(table, q), c, _tables)
            End If
            If toks.Count = 1 AndAlso toks(0).Kind = JetTok.Group Then Return ValueClass(toks(0).Kids, sources)
            If toks.Count <> 2 OrElse Not toks(0).IsWord("IIF") OrElse toks(1).Kind <> JetTok.Group Then Return ""
            Dim args = SplitTop(toks(1).Kids, Function(t) t.IsOp(","))
            If args.Count <> 3 Then Return ""
            Dim classes = args.Skip(1).Where(Function(a) Not (a.Count = 1 AndAlso a(0).IsWord("NULL"))).Select(Function(a) ValueClass(a, sources)).Distinct().ToList()
            Return If(classes.Count = 1, classes(0), "")
        End Function

        Private Sub CollectJoined(toks As List(Of Tok))
            For Each t In toks
                If t.Kind = JetTok.Group Then
                    If t.Kids.Count = 0 OrElse Not t.Kids(0).IsWord("SELECT") Then CollectJoined(t.Kids)
                ElseIf (t.Kind = JetTok.Word OrElse t.Kind = JetTok.Quoted) AndAlso _schema.HasTable(t.Name) Then
                    FromTables.Add(t.Name)
                End If
            Next
        End Sub

        ''' <summary>The tables of a FROM clause (joins and brackets included) with the name each is written under.</summary>
        Private Sub CollectSources(toks As List(Of Tok), sources As List(Of KeyValuePair(Of String, String)))
            For i = 0 To toks.Count - 1
                Dim t = toks(i)
                If t.Kind = JetTok.Group Then
                    CollectSources(t.Kids, sources)
                ElseIf (t.Kind = JetTok.Word OrElse t.Kind = JetTok.Quoted) AndAlso _schema.HasTable(t.Name) AndAlso
                       Not (i + 1 < toks.Count AndAlso toks(i + 1).IsOp(".")) AndAlso Not (i > 0 AndAlso toks(i - 1).IsOp(".")) Then
                    Dim name = t.Name
                    Dim j = i + 1
                    If j < toks.Count AndAlso toks(j).IsWord("AS") Then j += 1
                    If j < toks.Count AndAlso (toks(j).Kind = JetTok.Quoted OrElse (toks(j).Kind = JetTok.Word AndAlso Not StopWords.Contains(toks(j).Text))) Then name = toks(j).Name
                    sources.Add(New KeyValuePair(Of String, String)(name, t.Name))
                End If
            Next
        End Sub

#End Region

#Region " DDL "

        Private Function CreateTable(toks As List(Of Tok)) As String
            Dim name = toks(2).Name
            If toks.Count < 4 OrElse toks(3).Kind <> JetTok.Group Then Throw Syntax("CREATE TABLE " & name)
            Dim defs As New List(Of String)
            Dim identity = False
            Dim constraints As New List(Of List(Of Tok))
            For Each part In SplitTop(toks(3).Kids, Function(x) x.IsOp(","))
                If part.Count = 0 Then Continue For
                If part(0).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN") Then
                    constraints.Add(part)
                    Continue For
                End If
                Dim auto = False
                defs.Add(ColumnDef(part, auto))
                identity = identity Or auto
            Next
            For Each c In constraints
                If identity AndAlso c.Any(Function(x) x.IsWord("PRIMARY")) Then Continue For
                Dim sb As New StringBuilder()
                Render(c, sb)
                defs.Add(sb.ToString())
            Next
            Return "CREATE TABLE " & JetFile.Quote(name) & " (" & String.Join(", ", defs) & ")"
        End Function

        ''' <summary>One column definition: name, Jet type and NOT NULL / DEFAULT / PRIMARY KEY.</summary>
        Private Function ColumnDef(part As List(Of Tok), ByRef identity As Boolean) As String
            Dim name = part(0).Name
            Dim rest = part.Skip(1).ToList()
            If rest.Any(Function(x) x.IsWord("IDENTITY", "AUTOINCREMENT", "COUNTER")) Then
                identity = True
                Return JetFile.Quote(name) & " INTEGER PRIMARY KEY AUTOINCREMENT"
            End If
            Dim decl = ColumnType(rest)
            Dim sb As New StringBuilder(JetFile.Quote(name) & " " & decl)
            If JetSchema.ClassOf(decl) = "TEXT" Then sb.Append(" COLLATE NOCASE")
            Dim notNull = False
            For i = 0 To rest.Count - 1
                If rest(i).IsWord("NOT") AndAlso i + 1 < rest.Count AndAlso rest(i + 1).IsWord("NULL") Then notNull = True
                If rest(i).IsWord("PRIMARY") Then sb.Append(" PRIMARY KEY")
                If rest(i).IsWord("UNIQUE") Then sb.Append(" UNIQUE")
                If rest(i).IsWord("DEFAULT") AndAlso i + 1 < rest.Count Then
                    Dim d As New StringBuilder()
                    Render(New List(Of Tok) From {rest(i + 1)}, d)
                    sb.Append(" DEFAULT " & d.ToString())
                End If
            Next
            If JetSchema.ClassOf(decl) = "BOOL" Then
                sb.Append(" NOT NULL ON CONFLICT REPLACE")
                If Not rest.Any(Function(x) x.IsWord("DEFAULT")) Then sb.Append(" DEFAULT 0")
            ElseIf notNull Then
                sb.Append(" NOT NULL")
            End If
            Return sb.ToString()
        End Function

        ''' <summary>A Jet DDL type as it is declared in the SQLite file.</summary>
        Private Shared Function ColumnType(rest As List(Of Tok)) As String
            If rest.Count = 0 OrElse rest(0).Kind <> JetTok.Word Then Return "VARCHAR(255)"
            Dim size = ""
            If rest.Count > 1 AndAlso rest(1).Kind = JetTok.Group AndAlso rest(1).Kids.Count > 0 Then size = rest(1).Kids(0).Text
            Select Case rest(0).Text.ToUpperInvariant()
                Case "LONG", "INT", "INTEGER", "LONGINTEGER", "INTEGER4" : Return "LONG"
                Case "SHORT", "SMALLINT", "INTEGER2" : Return "SMALLINT"
                Case "BYTE", "TINYINT", "INTEGER1" : Return "BYTE"
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP" : Return "DATETIME"
                Case "VARCHAR", "NVARCHAR", "TEXT", "CHAR", "NCHAR", "CHARACTER", "STRING", "ALPHANUMERIC"
                    If size = "" AndAlso rest(0).IsWord("TEXT") Then Return "VARCHAR(255)"
                    Return "VARCHAR(" & If(size = "", "255", size) & ")"
                Case "MEMO", "LONGTEXT", "LONGCHAR", "NOTE", "NTEXT" : Return "MEMO"
                Case "CURRENCY", "MONEY" : Return "CURRENCY"
                Case "BIT", "YESNO", "LOGICAL", "LOGICAL1", "BOOLEAN" : Return "YESNO"
                Case "DOUBLE", "FLOAT", "FLOAT8", "NUMBER", "IEEEDOUBLE", "NUMERIC", "DECIMAL" : Return "DOUBLE"
                Case "SINGLE", "REAL", "FLOAT4", "IEEESINGLE" : Return "SINGLE"
                Case "GUID", "UNIQUEIDENTIFIER" : Return "GUID"
                Case "BINARY", "VARBINARY", "LONGBINARY", "OLEOBJECT", "IMAGE", "GENERAL" : Return "LONGBINARY"
            End Select
            Return rest(0).Text.ToUpperInvariant()
        End Function

#End Region

    End Class

End Namespace
