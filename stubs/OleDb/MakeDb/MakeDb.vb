' Build tool of the OleDb stand-in (stubs/OleDb): makes the SQLite files the programs open through
' their Jet connection strings, going through the stand-in itself as the programs do.
'   MakeDb lang <LangTxt.tsv> <lang.mdb>     table LangTxt (ID, de, en) from a tab-separated file
'                                             (first line: ID, de, en; texts in the programs' <#NN> form)
'   MakeDb schema <schema.sql> <file>         an empty database from a SQL file (statements end with ;)
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Module MakeDb

    Function Main(ByVal args() As String) As Integer
        If args.Length <> 3 OrElse (args(0) <> "lang" AndAlso args(0) <> "schema") Then
            Console.Error.WriteLine("usage: MakeDb lang <LangTxt.tsv> <lang.mdb> | MakeDb schema <schema.sql> <file>")
            Return 2
        End If
        Try
            Dim target As String = args(2)
            For Each f As String In {target, target & "-wal", target & "-shm", target & "-journal"}
                If File.Exists(f) Then File.Delete(f)
            Next
            ' Like ADOX Catalog.Create: an empty database file, which the provider then opens.
            File.WriteAllBytes(target, New Byte() {})
            Using conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & target & ";")
                conn.Open()
                If args(0) = "lang" Then
                    Console.WriteLine("lang.mdb: " & MakeLang(conn, args(1)) & " texts -> " & target)
                Else
                    Console.WriteLine("schema: " & RunScript(conn, File.ReadAllText(args(1), Encoding.UTF8)) & " statements -> " & target)
                End If
            End Using
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("MakeDb: error: " & ex.Message)
            Return 1
        End Try
    End Function

    Private Function MakeLang(ByVal conn As OleDbConnection, ByVal tsv As String) As Integer
        Exec(conn, "CREATE TABLE LangTxt (ID INTEGER PRIMARY KEY, de TEXT, en TEXT)")
        Exec(conn, "BEGIN")
        Dim n As Integer = 0, lineNo As Integer = 0
        For Each line As String In File.ReadAllLines(tsv, Encoding.UTF8)
            lineNo += 1
            If lineNo = 1 OrElse line.Trim = "" Then Continue For
            Dim f() As String = line.Split(ControlChars.Tab)
            If f.Length <> 3 Then Throw New InvalidDataException(tsv & ":" & lineNo & ": 3 tab-separated fields expected")
            Dim id As Integer
            If Not Integer.TryParse(f(0), id) Then Throw New InvalidDataException(tsv & ":" & lineNo & ": ID is not a number")
            Using cmd As New OleDbCommand("INSERT INTO LangTxt (ID, de, en) VALUES (?, ?, ?)", conn)
                cmd.Parameters.AddWithValue("?", id)
                cmd.Parameters.AddWithValue("?", f(1))
                cmd.Parameters.AddWithValue("?", f(2))
                cmd.ExecuteNonQuery()
            End Using
            n += 1
        Next
        Exec(conn, "COMMIT")
        Return n
    End Function

    Private Function RunScript(ByVal conn As OleDbConnection, ByVal script As String) As Integer
        Dim n As Integer = 0
        Dim sb As New StringBuilder
        For Each line As String In script.Split(ControlChars.Lf)
            Dim l As String = line.TrimEnd(ControlChars.Cr)
            If l.TrimStart.StartsWith("--") Then Continue For
            sb.AppendLine(l)
            If l.TrimEnd.EndsWith(";") Then
                Dim stmt As String = sb.ToString.Trim
                sb.Clear()
                stmt = stmt.Substring(0, stmt.Length - 1)
                If stmt.Trim <> "" Then
                    Exec(conn, stmt)
                    n += 1
                End If
            End If
        Next
        If sb.ToString.Trim <> "" Then
            Exec(conn, sb.ToString.Trim)
            n += 1
        End If
        Return n
    End Function

    Private Sub Exec(ByVal conn As OleDbConnection, ByVal sql As String)
        Using cmd As New OleDbCommand(sql, conn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Module
