' Stands in for the Jet OLE DB provider on SQLite: the Jet SQL the program sends is made into SQLite
' SQL, and parameter values are converted to the types of the columns they meet, as Jet converts them.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    ''' <summary>One statement ready for SQLite: its text and the values of its ? markers in order.</summary>
    Friend NotInheritable Class JetStatement
        ''' <summary>Nothing when there is nothing to run (a Memo change of a text column).</summary>
        Public Sql As String
        Public ReadOnly Values As New List(Of Object)
        Public IsDdl As Boolean

        Public Function Command(ByVal db As SqliteConnection) As SqliteCommand
            Dim cmd As SqliteCommand = db.CreateCommand()
            cmd.CommandText = Sql
            For Each v As Object In Values
                Dim p As New SqliteParameter
                p.Value = v
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function
    End Class

    Friend NotInheritable Class JetSql
        Private Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"

        Private Enum TokenKind
            Space
            Word
            Bracket
            Str
            DateLit
            Param
            Number
            Symbol
        End Enum

        Private Enum ColumnKind
            Other
            Text
            DateTime
            Int
        End Enum

        Private NotInheritable Class Token
            Public ReadOnly Kind As TokenKind
            Public ReadOnly Text As String

            Public Sub New(ByVal kind As TokenKind, ByVal text As String)
                Me.Kind = kind
                Me.Text = text
            End Sub

            ''' <summary>An identifier without its brackets.</summary>
            Public ReadOnly Property Name As String
                Get
                    If Kind = TokenKind.Bracket Then Return Text.Substring(1, Text.Length - 2)
                    Return Text
                End Get
            End Property

            Public ReadOnly Property IsName As Boolean
                Get
                    Return Kind = TokenKind.Word OrElse Kind = TokenKind.Bracket
                End Get
            End Property

            Public Function IsWord(ByVal word As String) As Boolean
                Return Kind = TokenKind.Word AndAlso String.Equals(Text, word, StringComparison.OrdinalIgnoreCase)
            End Function

            Public Function IsSymbol(ByVal symbol As String) As Boolean
                Return Kind = TokenKind.Symbol AndAlso Text = symbol
            End Function
        End Class

        Public Shared Function Translate(ByVal sql As String, ByVal parameters As OleDbParameterCollection, ByVal conn As OleDbConnection) As JetStatement
            Dim toks As List(Of Token) = Tokenize(sql)
            Dim first As Integer = NextToken(toks, -1)
            If first < 0 Then Throw New OleDbException("Invalid SQL statement; expected 'DELETE', 'INSERT', 'PROCEDURE', 'SELECT', or 'UPDATE'.")
            Select Case toks(first).Text.ToUpperInvariant
                Case "ALTER"
                    Return AlterTable(toks, conn)
                Case "CREATE"
                    Return CreateTable(toks)
            End Select
            Return Dml(toks, first, parameters, conn)
        End Function

        ''' <summary>
        ''' SELECT, INSERT, UPDATE and DELETE: DELETE * FROM loses its *, SELECT TOP n becomes LIMIT n,
        ''' #date# literals become text dates, and each ? or @name becomes a ? of SQLite. As in Jet,
        ''' every ? is a new parameter and an @name used twice is one parameter.
        ''' </summary>
        Private Shared Function Dml(ByVal toks As List(Of Token), ByVal first As Integer, ByVal parameters As OleDbParameterCollection, ByVal conn As OleDbConnection) As JetStatement
            Dim verb As String = toks(first).Text.ToUpperInvariant
            Dim skip As New HashSet(Of Integer)
            Dim limit As String = Nothing
            Dim table As String = Nothing
            Dim insertColumns As New Dictionary(Of Integer, String)

            Select Case verb
                Case "SELECT"
                    Dim k As Integer = NextToken(toks, first)
                    If k >= 0 AndAlso toks(k).IsWord("TOP") Then
                        Dim n As Integer = NextToken(toks, k)
                        If n >= 0 AndAlso toks(n).Kind = TokenKind.Number Then
                            limit = toks(n).Text
                            For i As Integer = k To n
                                skip.Add(i)
                            Next
                        End If
                    End If
                    table = NameAfter(toks, FindWord(toks, first, "FROM"))
                Case "UPDATE"
                    table = NameAfter(toks, first)
                Case "DELETE"
                    Dim k As Integer = NextToken(toks, first)
                    If k >= 0 AndAlso toks(k).IsSymbol("*") Then skip.Add(k)
                    table = NameAfter(toks, FindWord(toks, first, "FROM"))
                Case "INSERT"
                    Dim into As Integer = FindWord(toks, first, "INTO")
                    table = NameAfter(toks, into)
                    MapInsertColumns(toks, into, insertColumns)
            End Select

            Dim st As New JetStatement
            Dim sb As New StringBuilder
            Dim named As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            Dim nextIndex As Integer = 0
            For i As Integer = 0 To toks.Count - 1
                If skip.Contains(i) Then Continue For
                Dim tk As Token = toks(i)
                Select Case tk.Kind
                    Case TokenKind.Param
                        Dim src As Integer
                        If tk.Text = "?" Then
                            src = nextIndex
                            nextIndex += 1
                        ElseIf Not named.TryGetValue(tk.Text, src) Then
                            src = nextIndex
                            nextIndex += 1
                            named(tk.Text) = src
                        End If
                        If src >= parameters.Count Then Throw New OleDbException("No value given for one or more required parameters.")
                        Dim p As OleDbParameter = parameters.Item(src)
                        If p.Value Is Nothing Then Throw New OleDbException("Parameter " & If(p.ParameterName = "", "?_" & (src + 1).ToString, p.ParameterName) & " has no default value.")
                        st.Values.Add(ToColumn(p.Value, conn.ColumnType(table, ColumnOf(toks, i, insertColumns))))
                        sb.Append("?")
                    Case TokenKind.DateLit
                        Dim d As Date
                        Dim s As String = tk.Text.Substring(1, tk.Text.Length - 2).Trim()
                        ' Jet reads a #date# literal in US form (m/d/yyyy) or as yyyy-mm-dd, and
                        ' day first only where the first number cannot be a month.
                        If Not Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) AndAlso
                           Not Date.TryParse(s, CultureInfo.GetCultureInfo("en-GB"), DateTimeStyles.AllowWhiteSpaces, d) Then
                            Throw New OleDbException("Syntax error in date in query expression '" & tk.Text & "'.")
                        End If
                        sb.Append("'" & d.ToString(DateFormat, CultureInfo.InvariantCulture) & "'")
                    Case TokenKind.Str
                        Dim type As String = conn.ColumnType(table, ColumnOf(toks, i, insertColumns))
                        If KindOf(type) = ColumnKind.DateTime Then
                            Dim s As String = tk.Text.Substring(1, tk.Text.Length - 2).Replace("''", "'")
                            sb.Append("'" & CStr(ToColumn(s, type)) & "'")
                        Else
                            sb.Append(tk.Text)
                        End If
                    Case Else
                        sb.Append(tk.Text)
                End Select
            Next
            st.Sql = sb.ToString
            If limit IsNot Nothing Then st.Sql = st.Sql.TrimEnd().TrimEnd(";"c) & " LIMIT " & limit
            Return st
        End Function

        ''' <summary>
        ''' ALTER TABLE t ADD [COLUMN] c type, with the Jet type made an SQLite one. ALTER TABLE t
        ''' ALTER [COLUMN] c Memo on a text column changes nothing here: an SQLite text column
        ''' already takes text of any length.
        ''' </summary>
        Private Shared Function AlterTable(ByVal toks As List(Of Token), ByVal conn As OleDbConnection) As JetStatement
            Dim t As List(Of Token) = Words(toks)
            Dim k As Integer = 4
            If t.Count > k AndAlso t(k).IsWord("COLUMN") Then k += 1
            If t.Count <= k + 1 OrElse Not t(1).IsWord("TABLE") OrElse Not t(2).IsName OrElse Not t(k).IsName Then
                Throw New OleDbException("Syntax error in ALTER TABLE statement.")
            End If
            Dim table As String = t(2).Name
            Dim column As String = t(k).Name
            Dim type As String = String.Join(" ", t.GetRange(k + 1, t.Count - k - 1).ConvertAll(Function(x) x.Text))
            Dim counter As Boolean
            Dim st As New JetStatement
            st.IsDdl = True
            If t(3).IsWord("ADD") Then
                st.Sql = "ALTER TABLE [" & table & "] ADD COLUMN [" & column & "] " & SqliteType(type, counter)
            ElseIf t(3).IsWord("ALTER") Then
                If Not conn.TableExists(table) Then
                    Throw New OleDbException("The Microsoft Jet database engine cannot find the input table or query '" & table & "'.")
                End If
                Dim current As String = conn.ColumnType(table, column)
                If current Is Nothing Then Throw New OleDbException("Field '" & column & "' does not exist in table '" & table & "'.")
                If KindOf(SqliteType(type, counter)) <> KindOf(current) Then
                    Throw New OleDbException("Field '" & column & "' cannot be changed to " & type & ".")
                End If
                st.Sql = Nothing
            Else
                Throw New OleDbException("Syntax error in ALTER TABLE statement.")
            End If
            Return st
        End Function

        ''' <summary>CREATE TABLE with Jet column types; a COUNTER primary key becomes AUTOINCREMENT.</summary>
        Private Shared Function CreateTable(ByVal toks As List(Of Token)) As JetStatement
            Dim t As List(Of Token) = Words(toks)
            If t.Count < 5 OrElse Not t(1).IsWord("TABLE") OrElse Not t(2).IsName OrElse Not t(3).IsSymbol("(") OrElse Not t(t.Count - 1).IsSymbol(")") Then
                Throw New OleDbException("Syntax error in CREATE TABLE statement.")
            End If
            Dim defs As New List(Of String)
            Dim def As New List(Of Token)
            Dim depth As Integer = 0
            For i As Integer = 4 To t.Count - 1
                Dim tk As Token = t(i)
                If tk.IsSymbol("(") Then depth += 1
                If tk.IsSymbol(")") Then depth -= 1
                If depth < 0 OrElse (depth = 0 AndAlso tk.IsSymbol(",")) Then
                    defs.Add(ColumnDefinition(def))
                    def.Clear()
                Else
                    def.Add(tk)
                End If
            Next
            Dim st As New JetStatement
            st.IsDdl = True
            st.Sql = "CREATE TABLE " & t(2).Text & " (" & String.Join(", ", defs) & ")"
            Return st
        End Function

        Private Shared Function ColumnDefinition(ByVal def As List(Of Token)) As String
            Dim texts As List(Of String) = def.ConvertAll(Function(x) x.Text)
            If def.Count < 2 OrElse def(0).IsWord("CONSTRAINT") OrElse def(0).IsWord("PRIMARY") Then Return String.Join(" ", texts)
            Dim stops() As String = {"NOT", "NULL", "PRIMARY", "UNIQUE", "DEFAULT", "CONSTRAINT", "REFERENCES", "CHECK"}
            Dim k As Integer = 1
            While k < def.Count AndAlso Not (def(k).Kind = TokenKind.Word AndAlso Array.IndexOf(stops, def(k).Text.ToUpperInvariant) >= 0)
                k += 1
            End While
            Dim counter As Boolean
            Dim type As String = SqliteType(String.Join(" ", texts.GetRange(1, k - 1)), counter)
            Dim rest As String = String.Join(" ", texts.GetRange(k, def.Count - k))
            If counter Then rest = Regex.Replace(rest, "PRIMARY\s+KEY", "PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            Return (texts(0) & " " & type & " " & rest).TrimEnd()
        End Function

        ''' <summary>
        ''' Jet column types as SQLite ones: TEXT(n) and Memo are text compared regardless of case, as
        ''' in Jet; DateTime keeps dates; Long and COUNTER are integers.
        ''' </summary>
        Private Shared Function SqliteType(ByVal jetType As String, ByRef counter As Boolean) As String
            Dim u As String = Regex.Replace(jetType.Trim().ToUpperInvariant, "\s+", " ")
            counter = False
            Dim m As Match = Regex.Match(u, "^(TEXT|VARCHAR|CHAR)\s*(\(\s*(\d+)\s*\))?$")
            If m.Success Then Return "TEXT(" & If(m.Groups(3).Success, m.Groups(3).Value, "255") & ") COLLATE NOCASE"
            Select Case u
                Case "MEMO", "LONGTEXT"
                    Return "TEXT COLLATE NOCASE"
                Case "DATETIME", "DATE"
                    Return "DATETIME"
                Case "LONG", "LONG INTEGER", "INTEGER", "INT"
                    Return "INTEGER"
                Case "COUNTER", "AUTOINCREMENT"
                    counter = True
                    Return "INTEGER"
            End Select
            Return jetType
        End Function

        Private Shared Function KindOf(ByVal declaredType As String) As ColumnKind
            If String.IsNullOrEmpty(declaredType) Then Return ColumnKind.Other
            Dim u As String = declaredType.ToUpperInvariant
            If u.Contains("CHAR") OrElse u.Contains("TEXT") OrElse u.Contains("MEMO") Then Return ColumnKind.Text
            If u.Contains("DATE") OrElse u.Contains("TIME") Then Return ColumnKind.DateTime
            If u.Contains("INT") OrElse u.Contains("LONG") OrElse u.Contains("COUNTER") Then Return ColumnKind.Int
            Return ColumnKind.Other
        End Function

        ''' <summary>
        ''' A value as the column stores it. Text from a date column's value is read in the local
        ''' form first, as Jet does; what converts to no date or number is Jet's type mismatch.
        ''' </summary>
        Private Shared Function ToColumn(ByVal value As Object, ByVal declaredType As String) As Object
            If value Is DBNull.Value Then Return DBNull.Value
            Select Case KindOf(declaredType)
                Case ColumnKind.Text
                    If TypeOf value Is String Then Return value
                    Return Convert.ToString(value, CultureInfo.CurrentCulture)
                Case ColumnKind.DateTime
                    Dim d As Date
                    If TypeOf value Is Date Then
                        d = CDate(value)
                    ElseIf TypeOf value Is String Then
                        Dim s As String = CStr(value).Trim()
                        If Not Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) AndAlso
                           Not Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then
                            Throw New OleDbException("Data type mismatch in criteria expression.")
                        End If
                    ElseIf TypeOf value Is Boolean Then
                        Throw New OleDbException("Data type mismatch in criteria expression.")
                    Else
                        d = Date.FromOADate(Convert.ToDouble(value, CultureInfo.InvariantCulture))
                    End If
                    Return d.ToString(DateFormat, CultureInfo.InvariantCulture)
                Case ColumnKind.Int
                    Dim n As Double
                    If TypeOf value Is Boolean Then
                        Return If(CBool(value), -1L, 0L)
                    ElseIf TypeOf value Is String Then
                        If Not Double.TryParse(CStr(value).Trim(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, n) Then
                            Throw New OleDbException("Data type mismatch in criteria expression.")
                        End If
                    ElseIf TypeOf value Is Date Then
                        Throw New OleDbException("Data type mismatch in criteria expression.")
                    Else
                        n = Convert.ToDouble(value, CultureInfo.InvariantCulture)
                    End If
                    n = Math.Round(n)
                    If n < Integer.MinValue OrElse n > Integer.MaxValue Then Throw New OleDbException("Numeric field overflow.")
                    Return CLng(n)
                Case Else
                    If TypeOf value Is Date Then Return CDate(value).ToString(DateFormat, CultureInfo.InvariantCulture)
                    Return value
            End Select
        End Function

        ''' <summary>
        ''' A value as Jet returns it: Long columns as Integer, date columns as Date. A date column
        ''' holding text that is no date gives that text.
        ''' </summary>
        Friend Shared Function ReadValue(ByVal rd As SqliteDataReader, ByVal i As Integer) As Object
            If rd.IsDBNull(i) Then Return DBNull.Value
            Dim v As Object
            Try
                v = rd.GetValue(i)
            Catch ex As FormatException
                v = rd.GetString(i)
            End Try
            If KindOf(rd.GetDataTypeName(i)) = ColumnKind.Int AndAlso TypeOf v Is Long Then
                Dim n As Long = CLng(v)
                If n >= Integer.MinValue AndAlso n <= Integer.MaxValue Then Return CInt(n)
            End If
            Return v
        End Function

        Friend Shared Function FieldType(ByVal rd As SqliteDataReader, ByVal i As Integer) As Type
            If KindOf(rd.GetDataTypeName(i)) = ColumnKind.Int Then Return GetType(Integer)
            Return rd.GetFieldType(i)
        End Function

        ''' <summary>
        ''' The column a ? or literal is given to or compared with: the name before =, &lt;&gt;, &lt;,
        ''' &gt;, &lt;=, &gt;= or LIKE, or its place in an INSERT column list.
        ''' </summary>
        Private Shared Function ColumnOf(ByVal toks As List(Of Token), ByVal i As Integer, ByVal insertColumns As Dictionary(Of Integer, String)) As String
            If insertColumns.ContainsKey(i) Then Return insertColumns(i)
            Dim j As Integer = PreviousToken(toks, i)
            If j < 0 Then Return Nothing
            Dim op As Token = toks(j)
            If (op.Kind = TokenKind.Symbol AndAlso Array.IndexOf({"=", "<>", "<", ">", "<=", ">="}, op.Text) >= 0) OrElse op.IsWord("LIKE") Then
                Dim k As Integer = PreviousToken(toks, j)
                If k >= 0 AndAlso toks(k).IsName Then Return toks(k).Name
            End If
            Return Nothing
        End Function

        ''' <summary>Pairs each single-token value of INSERT ... (columns) VALUES (values) with its column.</summary>
        Private Shared Sub MapInsertColumns(ByVal toks As List(Of Token), ByVal into As Integer, ByVal map As Dictionary(Of Integer, String))
            If into < 0 Then Exit Sub
            Dim i As Integer = NextToken(toks, into)
            If i < 0 Then Exit Sub
            i = NextToken(toks, i)
            If i < 0 OrElse Not toks(i).IsSymbol("(") Then Exit Sub
            Dim columns As New List(Of String)
            i = NextToken(toks, i)
            While i >= 0 AndAlso Not toks(i).IsSymbol(")")
                If toks(i).IsName Then columns.Add(toks(i).Name)
                i = NextToken(toks, i)
            End While
            If i < 0 Then Exit Sub
            i = NextToken(toks, i)
            If i < 0 OrElse Not toks(i).IsWord("VALUES") Then Exit Sub
            i = NextToken(toks, i)
            If i < 0 OrElse Not toks(i).IsSymbol("(") Then Exit Sub
            Dim depth As Integer = 0
            Dim column As Integer = 0
            Dim lone As Integer = -1
            Dim count As Integer = 0
            i = NextToken(toks, i)
            While i >= 0
                Dim tk As Token = toks(i)
                If depth = 0 AndAlso (tk.IsSymbol(",") OrElse tk.IsSymbol(")")) Then
                    If count = 1 AndAlso column < columns.Count Then map(lone) = columns(column)
                    column += 1
                    count = 0
                    If tk.IsSymbol(")") Then Exit While
                Else
                    If tk.IsSymbol("(") Then depth += 1
                    If tk.IsSymbol(")") Then depth -= 1
                    lone = i
                    count += 1
                End If
                i = NextToken(toks, i)
            End While
        End Sub

        Private Shared Function Tokenize(ByVal sql As String) As List(Of Token)
            Dim toks As New List(Of Token)
            Dim n As Integer = sql.Length
            Dim i As Integer = 0
            While i < n
                Dim c As Char = sql(i)
                Dim start As Integer = i
                Dim kind As TokenKind
                If Char.IsWhiteSpace(c) Then
                    While i < n AndAlso Char.IsWhiteSpace(sql(i))
                        i += 1
                    End While
                    kind = TokenKind.Space
                ElseIf c = "'"c Then
                    i += 1
                    Do
                        If i >= n Then Throw New OleDbException("Syntax error in string in query expression '" & sql.Substring(start) & "'.")
                        If sql(i) = "'"c Then
                            If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                                i += 2
                                Continue Do
                            End If
                            i += 1
                            Exit Do
                        End If
                        i += 1
                    Loop
                    kind = TokenKind.Str
                ElseIf c = "["c OrElse c = "#"c Then
                    Dim j As Integer = sql.IndexOf(If(c = "["c, "]"c, "#"c), i + 1)
                    If j < 0 Then Throw New OleDbException("Syntax error in query expression '" & sql.Substring(start) & "'.")
                    i = j + 1
                    kind = If(c = "["c, TokenKind.Bracket, TokenKind.DateLit)
                ElseIf c = "?"c Then
                    i += 1
                    kind = TokenKind.Param
                ElseIf c = "@"c AndAlso i + 1 < n AndAlso IsIdentifier(sql(i + 1)) Then
                    i += 1
                    While i < n AndAlso IsIdentifier(sql(i))
                        i += 1
                    End While
                    kind = TokenKind.Param
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    While i < n AndAlso IsIdentifier(sql(i))
                        i += 1
                    End While
                    kind = TokenKind.Word
                ElseIf Char.IsDigit(c) Then
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c)
                        i += 1
                    End While
                    kind = TokenKind.Number
                ElseIf (c = "<"c OrElse c = ">"c) AndAlso i + 1 < n AndAlso (sql(i + 1) = "="c OrElse (c = "<"c AndAlso sql(i + 1) = ">"c)) Then
                    i += 2
                    kind = TokenKind.Symbol
                Else
                    i += 1
                    kind = TokenKind.Symbol
                End If
                toks.Add(New Token(kind, sql.Substring(start, i - start)))
            End While
            Return toks
        End Function

        Private Shared Function IsIdentifier(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c
        End Function

        Private Shared Function Words(ByVal toks As List(Of Token)) As List(Of Token)
            Return toks.FindAll(Function(x) x.Kind <> TokenKind.Space)
        End Function

        Private Shared Function NextToken(ByVal toks As List(Of Token), ByVal i As Integer) As Integer
            For j As Integer = i + 1 To toks.Count - 1
                If toks(j).Kind <> TokenKind.Space Then Return j
            Next
            Return -1
        End Function

        Private Shared Function PreviousToken(ByVal toks As List(Of Token), ByVal i As Integer) As Integer
            For j As Integer = i - 1 To 0 Step -1
                If toks(j).Kind <> TokenKind.Space Then Return j
            Next
            Return -1
        End Function

        ''' <summary>The first word outside parentheses after position i, or -1.</summary>
        Private Shared Function FindWord(ByVal toks As List(Of Token), ByVal i As Integer, ByVal word As String) As Integer
            Dim depth As Integer = 0
            For j As Integer = i + 1 To toks.Count - 1
                If toks(j).IsSymbol("(") Then depth += 1
                If toks(j).IsSymbol(")") Then depth -= 1
                If depth = 0 AndAlso toks(j).IsWord(word) Then Return j
            Next
            Return -1
        End Function

        Private Shared Function NameAfter(ByVal toks As List(Of Token), ByVal i As Integer) As String
            If i < 0 Then Return Nothing
            Dim j As Integer = NextToken(toks, i)
            If j >= 0 AndAlso toks(j).IsName Then Return toks(j).Name
            Return Nothing
        End Function
    End Class
End Namespace
