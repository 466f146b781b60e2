' Part of the stand-in for the Jet OLE DB provider (System.Data.OleDb): what Jet SQL does that SQLite
' does not. Jet's & joins texts and takes NULL as ''; CSTR and INT are Jet functions (IIF is SQLite's
' own iif); Jet compares and sorts text without regard to case (umlauts included) and its LIKE does
' too, also in text columns added by ALTER/CREATE TABLE. Errors get Jet's wording where the code or a
' person reads them.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Enum Kind
            Space
            Str
            Ident
            Num
            Param
            LParen
            RParen
            Op
        End Enum

        Private Structure Tok
            Public K As Kind
            Public Text As String
            Public Sub New(ByVal k As Kind, ByVal text As String)
                Me.K = k
                Me.Text = text
            End Sub
        End Structure

        ' Words after which "(" opens a list or a subquery, not a function's arguments.
        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SELECT", "WHERE", "AND", "OR", "NOT", "IN", "ON", "BY", "HAVING", "SET", "VALUES", "LIKE", "IS",
            "FROM", "DISTINCT", "AS", "THEN", "ELSE", "WHEN", "CASE", "EXISTS", "BETWEEN", "JOIN", "UNION", "ALL", "INTO"}

        ' Text types in Jet DDL; their columns get SQLite's NOCASE collation (case-insensitive like Jet).
        Private Shared ReadOnly TextTypes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "TEXT", "MEMO", "VARCHAR", "CHAR", "LONGTEXT", "NVARCHAR", "NCHAR", "STRING", "CHARACTER", "NTEXT"}

        ''' <summary>Jet SQL to SQLite SQL; placeholders gets the number of positional ? parameters.</summary>
        Friend Shared Function Translate(ByVal sql As String, ByRef placeholders As Integer) As String
            Dim toks As List(Of Tok) = Tokenize(sql)
            placeholders = 0
            Dim hasAmp As Boolean = False
            For Each t As Tok In toks
                If t.K = Kind.Param Then placeholders += 1
                If t.K = Kind.Op AndAlso t.Text = "&" Then hasAmp = True
            Next
            If hasAmp Then toks = Concatenations(toks)
            If IsDdl(toks) Then toks = NoCaseColumns(toks)
            Dim sb As New StringBuilder(sql.Length + 16)
            For Each t As Tok In toks
                sb.Append(t.Text)
            Next
            Return sb.ToString
        End Function

        Private Shared Function Tokenize(ByVal s As String) As List(Of Tok)
            Dim toks As New List(Of Tok)
            Dim i As Integer = 0
            Do While i < s.Length
                Dim c As Char = s(i)
                Dim j As Integer = i + 1
                If Char.IsWhiteSpace(c) Then
                    Do While j < s.Length AndAlso Char.IsWhiteSpace(s(j))
                        j += 1
                    Loop
                    toks.Add(New Tok(Kind.Space, s.Substring(i, j - i)))
                ElseIf c = "'"c Then
                    Do While j < s.Length
                        If s(j) = "'"c Then
                            If j + 1 < s.Length AndAlso s(j + 1) = "'"c Then
                                j += 2
                                Continue Do
                            End If
                            j += 1
                            Exit Do
                        End If
                        j += 1
                    Loop
                    toks.Add(New Tok(Kind.Str, s.Substring(i, j - i)))
                ElseIf c = "["c OrElse c = """"c OrElse c = "`"c Then
                    Dim closing As Char = If(c = "["c, "]"c, c)
                    Do While j < s.Length AndAlso s(j) <> closing
                        j += 1
                    Loop
                    If j < s.Length Then j += 1
                    toks.Add(New Tok(Kind.Ident, s.Substring(i, j - i)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c Then
                    Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c)
                        j += 1
                    Loop
                    toks.Add(New Tok(Kind.Ident, s.Substring(i, j - i)))
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < s.Length AndAlso Char.IsDigit(s(j))) Then
                    Do While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c)
                        j += 1
                    Loop
                    toks.Add(New Tok(Kind.Num, s.Substring(i, j - i)))
                ElseIf c = "?"c Then
                    toks.Add(New Tok(Kind.Param, "?"))
                ElseIf c = "("c Then
                    toks.Add(New Tok(Kind.LParen, "("))
                ElseIf c = ")"c Then
                    toks.Add(New Tok(Kind.RParen, ")"))
                Else
                    ' A Jet date literal between # signs falls here as separate # tokens and is
                    ' passed on unchanged, so SQLite does not read it as a date the way Jet does.
                    toks.Add(New Tok(Kind.Op, c.ToString))
                End If
                i = j
            Loop
            Return toks
        End Function

        ' a & b & c  ->  IFNULL(a,'')||IFNULL(b,'')||IFNULL(c,''). An operand is a value, a column
        ' (Table.Column), a function call or a bracketed expression, together with the + - * / that
        ' Jet binds before &.
        Private Shared Function Concatenations(ByVal toks As List(Of Tok)) As List(Of Tok)
            Dim opens(toks.Count) As Integer, closes(toks.Count) As Integer
            Dim wrapped As New HashSet(Of Long)
            For k As Integer = 0 To toks.Count - 1
                If toks(k).K <> Kind.Op OrElse toks(k).Text <> "&" Then Continue For
                Dim ls As Integer = OperandStart(toks, Prev(toks, k))
                Dim le As Integer = Prev(toks, k)
                Dim rs As Integer = NextTok(toks, k)
                Dim re As Integer = OperandEnd(toks, rs)
                For Each range As Integer() In {New Integer() {ls, le}, New Integer() {rs, re}}
                    If range(0) < 0 OrElse range(1) < range(0) OrElse range(1) >= toks.Count Then Continue For
                    If range(0) = range(1) AndAlso (toks(range(0)).K = Kind.Str OrElse toks(range(0)).K = Kind.Num) Then Continue For
                    If wrapped.Add(CLng(range(0)) * 100000 + range(1)) Then
                        opens(range(0)) += 1
                        closes(range(1)) += 1
                    End If
                Next
            Next
            Dim result As New List(Of Tok)(toks.Count * 2)
            For k As Integer = 0 To toks.Count - 1
                For n As Integer = 1 To opens(k)
                    result.Add(New Tok(Kind.Ident, "IFNULL("))
                Next
                If toks(k).K = Kind.Op AndAlso toks(k).Text = "&" Then
                    result.Add(New Tok(Kind.Op, "||"))
                Else
                    result.Add(toks(k))
                End If
                For n As Integer = 1 To closes(k)
                    result.Add(New Tok(Kind.Op, ",'')"))
                Next
            Next
            Return result
        End Function

        Private Shared Function Prev(ByVal toks As List(Of Tok), ByVal k As Integer) As Integer
            k -= 1
            Do While k >= 0 AndAlso toks(k).K = Kind.Space
                k -= 1
            Loop
            Return k
        End Function

        Private Shared Function NextTok(ByVal toks As List(Of Tok), ByVal k As Integer) As Integer
            k += 1
            Do While k < toks.Count AndAlso toks(k).K = Kind.Space
                k += 1
            Loop
            Return k
        End Function

        Private Shared Function IsArith(ByVal toks As List(Of Tok), ByVal k As Integer) As Boolean
            ' Jet's \ (integer division) counts here as an operator that binds an operand before
            ' &. It is still passed on as it is, and SQLite has no \ operator, so a statement
            ' using it does not run as it would under Jet.
            Return k >= 0 AndAlso k < toks.Count AndAlso toks(k).K = Kind.Op AndAlso "+-*/\".Contains(toks(k).Text)
        End Function

        ' First token of the operand that ends at token e.
        Private Shared Function OperandStart(ByVal toks As List(Of Tok), ByVal e As Integer) As Integer
            Dim s As Integer = PrimaryStart(toks, e)
            Do While s >= 0
                Dim op As Integer = Prev(toks, s)
                If Not IsArith(toks, op) Then Exit Do
                Dim before As Integer = Prev(toks, op)
                If before < 0 OrElse PrimaryStart(toks, before) < 0 Then Exit Do
                s = PrimaryStart(toks, before)
            Loop
            Return s
        End Function

        Private Shared Function PrimaryStart(ByVal toks As List(Of Tok), ByVal e As Integer) As Integer
            If e < 0 Then Return -1
            Select Case toks(e).K
                Case Kind.RParen
                    Dim depth As Integer = 0, k As Integer = e
                    Do While k >= 0
                        If toks(k).K = Kind.RParen Then depth += 1
                        If toks(k).K = Kind.LParen Then
                            depth -= 1
                            If depth = 0 Then Exit Do
                        End If
                        k -= 1
                    Loop
                    If k < 0 Then Return -1
                    Dim f As Integer = Prev(toks, k)
                    If f >= 0 AndAlso toks(f).K = Kind.Ident AndAlso Not Keywords.Contains(toks(f).Text) Then Return f
                    Return k
                Case Kind.Ident
                    Dim s As Integer = e
                    Do
                        Dim dot As Integer = Prev(toks, s)
                        If dot >= 1 AndAlso toks(dot).Text = "." AndAlso toks(Prev(toks, dot)).K = Kind.Ident Then
                            s = Prev(toks, dot)
                        Else
                            Exit Do
                        End If
                    Loop
                    If Keywords.Contains(toks(s).Text) Then Return -1
                    Return s
                Case Kind.Str, Kind.Num, Kind.Param
                    Return e
                Case Else
                    Return -1
            End Select
        End Function

        ' Last token of the operand that starts at token s.
        Private Shared Function OperandEnd(ByVal toks As List(Of Tok), ByVal s As Integer) As Integer
            Dim e As Integer = PrimaryEnd(toks, s)
            Do While e >= 0
                Dim op As Integer = NextTok(toks, e)
                If Not IsArith(toks, op) Then Exit Do
                Dim after As Integer = NextTok(toks, op)
                If PrimaryEnd(toks, after) < 0 Then Exit Do
                e = PrimaryEnd(toks, after)
            Loop
            Return e
        End Function

        Private Shared Function PrimaryEnd(ByVal toks As List(Of Tok), ByVal s As Integer) As Integer
            If s < 0 OrElse s >= toks.Count Then Return -1
            Select Case toks(s).K
                Case Kind.LParen
                    Return MatchingParen(toks, s)
                Case Kind.Ident
                    If Keywords.Contains(toks(s).Text) Then Return -1
                    Dim e As Integer = s
                    Do
                        Dim dot As Integer = NextTok(toks, e)
                        Dim nameAfter As Integer = NextTok(toks, dot)
                        If dot < toks.Count AndAlso toks(dot).Text = "." AndAlso nameAfter < toks.Count AndAlso toks(nameAfter).K = Kind.Ident Then
                            e = nameAfter
                        Else
                            Exit Do
                        End If
                    Loop
                    Dim paren As Integer = NextTok(toks, e)
                    If paren < toks.Count AndAlso toks(paren).K = Kind.LParen Then Return MatchingParen(toks, paren)
                    Return e
                Case Kind.Str, Kind.Num, Kind.Param
                    Return s
                Case Else
                    Return -1
            End Select
        End Function

        Private Shared Function MatchingParen(ByVal toks As List(Of Tok), ByVal s As Integer) As Integer
            Dim depth As Integer = 0
            For k As Integer = s To toks.Count - 1
                If toks(k).K = Kind.LParen Then depth += 1
                If toks(k).K = Kind.RParen Then
                    depth -= 1
                    If depth = 0 Then Return k
                End If
            Next
            Return -1
        End Function

        Private Shared Function IsDdl(ByVal toks As List(Of Tok)) As Boolean
            Dim first As Integer = NextTok(toks, -1)
            If first >= toks.Count Then Return False
            Dim second As Integer = NextTok(toks, first)
            If second >= toks.Count Then Return False
            Return (String.Equals(toks(first).Text, "CREATE", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(toks(first).Text, "ALTER", StringComparison.OrdinalIgnoreCase)) AndAlso
                String.Equals(toks(second).Text, "TABLE", StringComparison.OrdinalIgnoreCase)
        End Function

        ' In CREATE/ALTER TABLE, a text column without a collation gets COLLATE NOCASE.
        Private Shared Function NoCaseColumns(ByVal toks As List(Of Tok)) As List(Of Tok)
            Dim result As New List(Of Tok)(toks.Count + 8)
            Dim k As Integer = 0
            Do While k < toks.Count
                result.Add(toks(k))
                If toks(k).K = Kind.Ident AndAlso TextTypes.Contains(toks(k).Text) Then
                    Dim nameBefore As Integer = Prev(toks, k)
                    If nameBefore >= 0 AndAlso toks(nameBefore).K = Kind.Ident Then
                        Dim last As Integer = k
                        Dim n As Integer = NextTok(toks, k)
                        If n < toks.Count AndAlso toks(n).K = Kind.LParen Then
                            Dim m As Integer = MatchingParen(toks, n)
                            If m > 0 Then last = m
                        End If
                        For q As Integer = k + 1 To last
                            result.Add(toks(q))
                        Next
                        k = last
                        Dim after As Integer = NextTok(toks, last)
                        If after >= toks.Count OrElse Not String.Equals(toks(after).Text, "COLLATE", StringComparison.OrdinalIgnoreCase) Then
                            result.Add(New Tok(Kind.Ident, " COLLATE NOCASE"))
                        End If
                    End If
                End If
                k += 1
            Loop
            Return result
        End Function

        ''' <summary>A parameter value as Jet stores it: True is -1, a date is its serial number.</summary>
        Friend Shared Function ParameterValue(ByVal value As Object) As Object
            If TypeOf value Is Boolean Then Return If(CBool(value), -1, 0)
            If TypeOf value Is Date Then Return CDate(value).ToOADate
            If TypeOf value Is Decimal Then Return CDbl(value)
            If TypeOf value Is Char Then Return value.ToString
            If TypeOf value Is Guid Then Return value.ToString
            If TypeOf value Is [Enum] Then Return Convert.ToInt32(value)
            Return value
        End Function

        ''' <summary>A SQLite error worded as Jet words it where the code or a person reads it.</summary>
        Friend Shared Function ToOleDbException(ByVal ex As SqliteException) As OleDbException
            Dim msg As String = ex.Message
            Dim m As Match = Regex.Match(msg, "no such table: (?:\w+\.)?(\S+)")
            If m.Success Then Return New OleDbException("The Microsoft Jet database engine cannot find the input table or query '" & m.Groups(1).Value & "'.  Make sure it exists and that its name is spelled correctly.", ex)
            If msg.Contains("no such column") Then Return New OleDbException("No value given for one or more required parameters.", ex)
            m = Regex.Match(msg, "table (\S+) already exists")
            If m.Success Then Return New OleDbException("Table '" & m.Groups(1).Value.Trim(""""c) & "' already exists.", ex)
            m = Regex.Match(msg, "duplicate column name: (\S+)")
            If m.Success Then Return New OleDbException("Field '" & m.Groups(1).Value & "' already exists in table.", ex)
            If msg.Contains("syntax error") OrElse msg.Contains("incomplete input") Then Return New OleDbException("Syntax error in SQL statement. (" & LastLine(msg) & ")", ex)
            If ex.ErrorCode = SQLiteErrorCode.Busy OrElse ex.ErrorCode = SQLiteErrorCode.Locked Then Return New OleDbException("Could not update; currently locked.", ex)
            If ex.ErrorCode = SQLiteErrorCode.ReadOnly Then Return New OleDbException("Cannot update.  Database or object is read-only.", ex)
            Return New OleDbException(LastLine(msg), ex)
        End Function

        Private Shared Function LastLine(ByVal msg As String) As String
            Dim lines() As String = msg.Split(New Char() {ChrW(13), ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
            If lines.Length = 0 Then Return msg
            Return lines(lines.Length - 1).Trim
        End Function
    End Class

    ' SQLite functions and collation registered once for every connection the stand-in opens.
    Friend NotInheritable Class JetSqlFunctions
        Private Shared _Done As Boolean

        Friend Shared Sub Register()
            If _Done Then Exit Sub
            _Done = True
            SqliteFunction.RegisterFunction(GetType(JetNoCase))
            SqliteFunction.RegisterFunction(GetType(JetLike))
            SqliteFunction.RegisterFunction(GetType(JetCStr))
            SqliteFunction.RegisterFunction(GetType(JetInt))
        End Sub

        Friend Shared Function IsNull(ByVal v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function
    End Class

    ' Jet compares text without regard to case, umlauts included; SQLite's own NOCASE folds only A-Z.
    ' The same rule for every run (invariant culture), so stored indexes stay in order.
    <SqliteFunction(Name:="NOCASE", FuncType:=FunctionType.Collation)>
    Friend NotInheritable Class JetNoCase
        Inherits SqliteFunction
        Public Overrides Function Compare(ByVal param1 As String, ByVal param2 As String) As Integer
            Return CultureInfo.InvariantCulture.CompareInfo.Compare(param1, param2, CompareOptions.IgnoreCase)
        End Function
    End Class

    ' x LIKE pattern, with Jet's ANSI wildcards % and _, case-insensitive for every letter.
    <SqliteFunction(Name:="like", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLike
        Inherits SqliteFunction
        Private _Pattern As String
        Private _Regex As Regex

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args.Length < 2 OrElse JetSqlFunctions.IsNull(args(0)) OrElse JetSqlFunctions.IsNull(args(1)) Then Return DBNull.Value
            Dim pattern As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Dim escape As String = If(args.Length > 2 AndAlso Not JetSqlFunctions.IsNull(args(2)), Convert.ToString(args(2)), "")
            If _Regex Is Nothing OrElse pattern <> _Pattern Then
                Dim sb As New StringBuilder("^")
                Dim i As Integer = 0
                Do While i < pattern.Length
                    Dim c As Char = pattern(i)
                    If escape <> "" AndAlso c = escape(0) AndAlso i + 1 < pattern.Length Then
                        sb.Append(Regex.Escape(pattern(i + 1).ToString))
                        i += 1
                    ElseIf c = "%"c Then
                        sb.Append(".*")
                    ElseIf c = "_"c Then
                        sb.Append(".")
                    Else
                        ' Characters such as [ and ] are escaped here and so match only
                        ' themselves. Jet's LIKE reads [abc] or [a-z] in a pattern as a set of
                        ' characters.
                        sb.Append(Regex.Escape(c.ToString))
                    End If
                    i += 1
                Loop
                sb.Append("$")
                _Regex = New Regex(sb.ToString, RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
                _Pattern = pattern
            End If
            Return If(_Regex.IsMatch(Convert.ToString(args(1), CultureInfo.InvariantCulture)), 1, 0)
        End Function
    End Class

    ' CSTR(x): the value as text, numbers written as in the current culture.
    <SqliteFunction(Name:="CSTR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If JetSqlFunctions.IsNull(args(0)) Then Return DBNull.Value
            Return Convert.ToString(args(0), CultureInfo.CurrentCulture)
        End Function
    End Class

    ' INT(x): the greatest whole number not above x.
    <SqliteFunction(Name:="INT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetInt
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim v As Object = args(0)
            If JetSqlFunctions.IsNull(v) Then Return DBNull.Value
            If TypeOf v Is Long Then Return v
            Dim d As Double
            If TypeOf v Is String Then
                If Not Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return DBNull.Value
            Else
                d = Convert.ToDouble(v, CultureInfo.InvariantCulture)
            End If
            Return CLng(Math.Floor(d))
        End Function
    End Class

End Namespace
