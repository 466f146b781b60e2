' Provides one OLE DB access layer for Access, SQL Server, Oracle and remote Jet databases. It
' builds provider-specific connection strings and runs queries and commands over the connection
' and data reader shared in GB_Helper.oConn and GB_Helper.oDBr. ConnectDB must run first. QueryDB
' then leaves a reader open for getDBText and getDBZahl, and the next QueryDB or Execute closes
' it. Stored text encodes non-alphanumeric characters as "<#code>" markers, which are decoded on
' read; schema and database helpers confirm success by checking afterwards, and ParseToSQLstring
' turns +, - and quoted search terms into a SELECT.
Imports System.Data.OleDb
Imports System.Management
Imports System.Data.Sql
Imports System
Public Class GB_Datenbank

#Region "DB-VERBINDEN"

    Public Function ConnectDBDefault() As Boolean
        ' Uses the stored default connection settings; the Create, Delete and Exist wrappers below
        ' pass the same five values in the same order.
        ConnectDBDefault = ConnectDB(GB_Helper.AppConnDefault.DBFilename, GB_Helper.AppConnDefault.ConnServerTyp, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password, GB_Helper.AppConnDefault.ConnServer)
    End Function

    ''' <summary>
    ''' Only builds the connection string and stores a new OleDbConnection in GB_Helper.oConn. The
    ''' connection is not opened here, so True means the constructor accepted the string, not that
    ''' the server is reachable; opening happens in QueryDB and Execute. A server type without a
    ''' case here, such as ConSrv.Oracle, leaves the string empty.
    ''' </summary>
    Public Function ConnectDB(ByVal DBName As String, ByVal ConnectServer As GB_Helper.ConSrv, Optional ByVal Username As String = "", Optional ByVal Pwd As String = "", Optional ByVal Server As String = "") As Boolean
        Dim ConnectionStr As String
        Dim ex1 As Exception
        Dim ex2 As Exception
        ConnectionStr = ""
        ConnectDB = False

        Select Case ConnectServer
            Case GB_Helper.ConSrv.Access
                ' An empty password selects the Jet admin login; otherwise the password is passed
                ' as the database password, and Username is not used for Access.
                If Pwd = "" Then
                    ConnectionStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBName & ";" _
                            & "User Id=admin;Password=;"
                Else
                    ConnectionStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBName & ";Jet OLEDB:Database Password=" & Pwd & ";"
                End If

            Case GB_Helper.ConSrv.SQL
                ' Without a password the SQL Server login uses Windows authentication (SSPI) and
                ' Username is ignored.
                If Pwd = "" Then
                    ConnectionStr = "Provider=sqloledb;" _
                         & "Data Source=" & Server & ";" _
                         & "Initial Catalog=" & DBName & ";" _
                         & "Integrated Security=SSPI;"
                Else
                    ConnectionStr = "Provider=sqloledb;" _
                         & "Data Source=" & Server & ";" _
                         & "Initial Catalog=" & DBName & ";" _
                         & "User Id=" & Username & ";" _
                         & "Password=" & Pwd & ";"
                End If
            Case GB_Helper.ConSrv.OracleXE
                ' The two Oracle branches use different providers: OraOLEDB with OS authentication
                ' when no password is given, MSDAORA with user and password otherwise.
                If Pwd = "" Then
                    ConnectionStr = "Provider=OraOLEDB.Oracle;Data Source=" & Server & ";OSAuthent=1;"
                Else
                    ConnectionStr = "Provider=MSDAORA;" _
                          & "Data Source=" & Server & ";" _
                          & "User ID=" & Username & ";" _
                          & " Password=" & Pwd & ";"

                End If

            ' Username and Pwd are not used for the remote Jet type.
            Case GB_Helper.ConSrv.MSRemote
                ConnectionStr = "Provider=MS Remote;" _
                    & "Remote Provider=Microsoft.Jet.OLEDB.4.0;" _
                    & "Data Source=" & DBName & ";" _
                    & "Remote Server=" & Server & ";"

        End Select

        ' The previous connection is closed before it is replaced; if there is no previous
        ' connection object, Close fails and the empty Catch absorbs the error.
        Try
            GB_Helper.oConn.Close()
        Catch ex1
        End Try
        Try
            GB_Helper.oConn = New OleDb.OleDbConnection(ConnectionStr)
            ConnectDB = True
        Catch ex2
        End Try

    End Function
    ''' <summary>
    ''' Runs a row-returning query and leaves both the connection and the reader in GB_Helper.oDBr
    ''' open so the getDB functions can read the result; the caller must advance the reader with
    ''' Read before fetching values. Any open or execution error returns False, which TableExist and
    ''' ColumnExist use as their existence test.
    ''' </summary>
    Public Function QueryDB(ByVal QueryString As String) As Boolean
        Dim myCommand As OleDb.OleDbCommand
        QueryDB = False
        myCommand = New OleDb.OleDbCommand(QueryString, GB_Helper.oConn)
        ' The connection is closed and reopened for every query, which also ends any reader a
        ' previous QueryDB left open.
        Try
            GB_Helper.oConn.Close()
            GB_Helper.oDBr.Close()
        Catch ex As Exception
        End Try

        Try
            GB_Helper.oConn.Open()
            GB_Helper.oDBr = myCommand.ExecuteReader
            QueryDB = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Runs a statement that returns no rows and closes the connection again on success. Because
    ''' the connection is closed first, a reader from an earlier QueryDB can no longer be read after
    ''' an Execute. The schema helpers ignore this return value and re-check the result themselves.
    ''' </summary>
    Public Function Execute(ByVal Command As String) As Boolean
        Dim dbCmd As OleDb.OleDbCommand
        dbCmd = New OleDb.OleDbCommand(Command, GB_Helper.oConn)
        Try
            GB_Helper.oConn.Close()
            GB_Helper.oDBr.Close()
        Catch ex As Exception
        End Try

        Try
            GB_Helper.oConn.Open()
            dbCmd.ExecuteNonQuery()
            GB_Helper.oConn.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "DB-QUARRY"
    ''' <summary>
    ''' Reads a column of the current reader row by name. An unknown column, a DBNull value or a
    ''' non-string column makes GetOrdinal or GetString throw, and the function returns an empty
    ''' string. Markers written by Remove_Sonderzeichen are decoded unless the second argument is
    ''' False.
    ''' </summary>
    Public Function getDBText(ByVal Spaltenname As String, Optional ByVal SonderzeichenWiederherstellen As Boolean = True) As String
        getDBText = ""
        Try
            getDBText = GB_Helper.oDBr.GetString(GB_Helper.oDBr.GetOrdinal(Spaltenname))
            If SonderzeichenWiederherstellen = True Then
                getDBText = Restore_Sonderzeichen(getDBText)
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' GetValue returns an Object that is converted to Double on assignment, so numeric columns of
    ''' any type work. DBNull, an unknown column or non-numeric text all give 0, which cannot be
    ''' told apart from a stored zero.
    ''' </summary>
    Public Function getDBZahl(ByVal Spaltenname As String) As Double
        getDBZahl = 0
        Try
            getDBZahl = GB_Helper.oDBr.GetValue(GB_Helper.oDBr.GetOrdinal(Spaltenname))
        Catch ex As Exception
            getDBZahl = 0
        End Try
    End Function

    ''' <summary>
    ''' Encodes text for storage. ASCII digits (48-57), upper-case letters (65-90), lower-case
    ''' letters (97-122) and "%" pass through; every other character becomes "&lt;#" plus its Asc
    ''' code plus "&gt;". Since "&lt;", "#" and "&gt;" are themselves encoded, a "&lt;#" in the
    ''' output always starts a marker, which Restore_Sonderzeichen relies on. Example: "A&amp;B"
    ''' gives "A&lt;#38&gt;B".
    ''' </summary>
    Public Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0) As String
        Dim Zeichen As String
        Dim Quelle As String
        Dim i As Double
        Remove_Sonderzeichen = ""
        Quelle = Text
        If Len(Quelle) = 0 Then
            Exit Function
        End If
        ' With LeerzeichenErhalten False, spaces become "%20" before the loop, and because "%" is
        ' kept, "a b" ends as "a%20b"; Restore_Sonderzeichen does not turn this back into a space.
        If LeerzeichenErhalten = False Then
            Quelle = Replace(Quelle, " ", "%20")
        End If
        For i = 1 To Len(Quelle)
            Zeichen = Mid(Quelle, i, 1)
            If Zeichen = "%" Then
                Remove_Sonderzeichen = Remove_Sonderzeichen & Zeichen
            ElseIf Asc(Zeichen) >= 48 And Asc(Zeichen) <= 57 Then
                Remove_Sonderzeichen = Remove_Sonderzeichen & Zeichen
            ElseIf Asc(Zeichen) >= 65 And Asc(Zeichen) <= 90 Then
                Remove_Sonderzeichen = Remove_Sonderzeichen & Zeichen
            ElseIf Asc(Zeichen) >= 97 And Asc(Zeichen) <= 122 Then
                Remove_Sonderzeichen = Remove_Sonderzeichen & Zeichen
            Else
                ' Format writes the Asc code as plain decimal digits with no padding, so markers
                ' vary in length.
                Remove_Sonderzeichen = Remove_Sonderzeichen & "<#" & Format(Asc(Zeichen)) & ">"
            End If
        Next i
        ' Spaces were encoded as "<#32>" like any other character and are put back here; nothing
        ' else can produce "<#32>" in the output.
        If (LeerzeichenErhalten = True) Then
            Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, "<#32>", " ")
        End If

        ' The length limit is applied to the encoded text, so marker characters count toward
        ' MaxTextLaenge.
        If MaxTextLaenge > 0 Then
            Remove_Sonderzeichen = GB_Helper.GBFF.TextMaxLaenge(Remove_Sonderzeichen, MaxTextLaenge)
        End If

    End Function

    ''' <summary>
    ''' Decodes "&lt;#code&gt;" markers from left to right. Example "A&lt;#38&gt;B": p1 is 2 and p2
    ''' is 6, the slice "&lt;#38&gt;" is trimmed to "38", Val gives 38, and r becomes "A&amp;B". A
    ''' "&lt;#" with no later "&gt;" stops the loop and the rest is returned unchanged, and marker
    ''' content that does not start with digits gives code 0 through Val.
    ''' </summary>
    Public Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim r As String
        Dim WertStr As String
        Dim WertLng As Integer
        Dim p1, p2 As Integer
        Restore_Sonderzeichen = Text
        r = Text
        p1 = InStr(1, r, "<#")
        Do While p1 > 0
            If p1 > 0 Then
                p2 = InStr(p1 + 1, r, ">")
                If p2 <= 0 Then Exit Do
                WertStr = Mid(r, p1, p2 - p1 + 1)
                WertStr = Left(WertStr, Len(WertStr) - 1)
                WertStr = Right(WertStr, Len(WertStr) - 2)
                WertLng = Val(WertStr)
                ' Only this marker is replaced, and the search continues after the decoded
                ' character, so decoded text is never read again as a marker.
                r = Left(r, p1 - 1) & Chr(WertLng) & Mid(r, p2 + 1)
                p1 = InStr(p1 + 1, r, "<#")
            End If
        Loop
        Restore_Sonderzeichen = r
    End Function

#End Region

#Region "DB-Erstellen"
    Public Function CreateDatabaseDefault() As Boolean
        CreateDatabaseDefault = CreateDatabase(GB_Helper.AppConnDefault.DBFilename, GB_Helper.AppConnDefault.ConnServerTyp, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password, GB_Helper.AppConnDefault.ConnServer)
    End Function

    ''' <summary>
    ''' Creates an empty database. For Access the file is made through the late-bound ADOX.Catalog
    ''' COM object, any error is swallowed, and success is judged only by whether the file exists
    ''' afterwards, so an already existing file also yields True. For SQL Server a CREATE DATABASE
    ''' is sent over a separate connection without an initial catalog. Other server types return
    ''' False.
    ''' </summary>
    Public Function CreateDatabase(ByVal Filename As String, ByVal DatabaseType As GB_Helper.ConSrv, Optional ByVal Username As String = "", Optional ByVal Pwd As String = "", Optional ByVal Server As String = "") As Boolean
        Dim strSql As String
        Dim o As Object
        Dim ex As Exception
        Dim dbCmd As OleDbCommand
        Dim ex2 As Exception
        CreateDatabase = False
        strSql = ""
        Select Case DatabaseType
            Case GB_Helper.ConSrv.Access
                o = CreateObject("ADOX.Catalog")
                Try
                    o.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & Filename & "';JET OLEDB:Database Password=" & Pwd & "; Jet OLEDB:Engine Type=5;")
                Catch ex
                End Try
                o = Nothing
                CreateDatabase = GB_Helper.GBFF.FileExist(Filename)
            Case GB_Helper.ConSrv.SQL
                ' Closing brackets in the name are doubled so the whole name stays inside the [ ]
                ' delimiters; DeleteDatabase quotes the same way.
                dbCmd = New OleDbCommand("CREATE DATABASE [" & Replace(Filename, "]", "]]") & "]")
                If Username = "" And Pwd = "" Then
                    dbCmd.Connection = New OleDbConnection("Provider=sqloledb;Data Source=" & Server & ";Integrated Security=SSPI;")
                Else
                    dbCmd.Connection = New OleDbConnection("Provider=sqloledb;Data Source=" & Server & ";User ID=" & Username & ";Password=" & Pwd & ";")
                End If

                ' Opening sits outside the Try, so a server that cannot be reached raises an
                ' exception to the caller instead of returning False; only a failing CREATE
                ' DATABASE is caught.
                dbCmd.Connection.Open()
                Try
                    dbCmd.ExecuteNonQuery()
                    CreateDatabase = True
                Catch ex2
                End Try
                dbCmd.Connection.Close()
                dbCmd.Dispose()

        End Select

    End Function
#End Region

#Region "DB-Löschen"
    Public Function DeleteDatabaseDefault() As Boolean
        DeleteDatabaseDefault = DeleteDatabase(GB_Helper.AppConnDefault.DBFilename, GB_Helper.AppConnDefault.ConnServerTyp, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password, GB_Helper.AppConnDefault.ConnServer)
    End Function
    ''' <summary>
    ''' Removes a database. The shared reader and connection are closed first so the shared
    ''' connection is not left open on the database being deleted. Access files are removed through
    ''' GB_Helper.GBFF.DeleteFile, and success means the file is gone. SQL Server gets a DROP
    ''' DATABASE on a fresh connection, and any error there, including a failed open, returns False.
    ''' </summary>
    Public Function DeleteDatabase(ByVal Databasename As String, ByVal DatabaseType As GB_Helper.ConSrv, Optional ByVal Username As String = "", Optional ByVal Pwd As String = "", Optional ByVal Server As String = "") As Boolean
        Dim strSql As String

        Dim dbCmd As OleDbCommand
        Dim ex As Exception
        DeleteDatabase = False
        strSql = ""
        Try
            GB_Helper.oDBr.Close()
        Catch ex
        End Try
        Try
            GB_Helper.oConn.Close()
        Catch ex
        End Try
        My.Application.DoEvents()

        Select Case DatabaseType
            Case GB_Helper.ConSrv.Access
                GB_Helper.GBFF.DeleteFile(Databasename, False, False)
                DeleteDatabase = Not GB_Helper.GBFF.FileExist(Databasename)
            Case GB_Helper.ConSrv.SQL
                dbCmd = New OleDbCommand("DROP DATABASE [" & Replace(Databasename, "]", "]]") & "]")
                If Username = "" And Pwd = "" Then
                    dbCmd.Connection = New OleDbConnection("Provider=sqloledb;Data Source=" & Server & ";Integrated Security=SSPI;")
                Else
                    dbCmd.Connection = New OleDbConnection("Provider=sqloledb;Data Source=" & Server & ";User ID=" & Username & ";Password=" & Pwd & ";")
                End If
                Try
                    dbCmd.Connection.Open()
                    dbCmd.ExecuteNonQuery()
                    DeleteDatabase = True
                Catch ex
                Finally
                    dbCmd.Connection.Close()
                    dbCmd.Dispose()
                End Try

        End Select

    End Function
#End Region

#Region "DB-Exist"

    Public Function DatabaseExistDefault() As Boolean
        DatabaseExistDefault = DatabaseExist(GB_Helper.AppConnDefault.DBFilename, GB_Helper.AppConnDefault.ConnServerTyp, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password, GB_Helper.AppConnDefault.ConnServer)
    End Function
    ''' <summary>
    ''' An Access database exists when its file is present. For SQL Server the names come from
    ''' GetSqlServerDatabases on GB_Helper.GBDB, called with the server only, so Username and Pwd
    ''' are not passed on. Names are compared case-insensitively.
    ''' </summary>
    Public Function DatabaseExist(ByVal Filename As String, ByVal DatabaseType As GB_Helper.ConSrv, Optional ByVal Username As String = "", Optional ByVal Pwd As String = "", Optional ByVal Server As String = "") As Boolean
        Dim DB() As String
        Dim i As Integer
        DatabaseExist = False
        Select Case DatabaseType

            Case GB_Helper.ConSrv.Access
                DatabaseExist = GB_Helper.GBFF.FileExist(Filename)

            Case GB_Helper.ConSrv.SQL
                DB = GB_Helper.GBDB.GetSqlServerDatabases(Server)
                For i = LBound(DB) To UBound(DB)
                    If LCase(Filename) = LCase(DB(i)) Then
                        DatabaseExist = True : Exit For
                    End If
                Next
        End Select

    End Function
#End Region

#Region "SQL-Server-Datenbanken"
    ''' <summary>
    ''' Lists SQL Server instances found by SqlDataSourceEnumerator.GetDataSources, which browses
    ''' the network, and keeps only rows whose Version reads as 8 or higher. Val takes the leading
    ''' number, so "9.00.1399.06" gives 9 and is kept, while "7.00.623" gives 7 and is skipped. Each
    ''' entry is "Server\Instance", or only the server name when there is no instance name; rows
    ''' without a server name are dropped.
    ''' </summary>
    Public Function EnumLocalSQLServer8AndHigher() As String()
        'MSsql >= 8 benötigt
        Dim instance As System.Data.Sql.SqlDataSourceEnumerator
        Dim dtSources As DataTable
        Dim rows As DataRow()
        Dim MyArray As New ArrayList
        Dim strServerName As String = ""
        Dim strServerInstanz As String = ""
        instance = SqlDataSourceEnumerator.Instance
        dtSources = instance.GetDataSources
        rows = dtSources.Select("Version IS NOT NULL")
        For Each dr As DataRow In rows
            If Val(CStr(dr.Item("Version"))) < 8 Then Continue For
            ' A DBNull cell cannot be assigned to a String and throws; the Catch turns that into
            ' an empty name. Both variables are set on every row, so no value carries over from
            ' the previous server.
            Try
                strServerName = dr.Item("ServerName")
            Catch exeptservername As Exception
                strServerName = ""
            End Try
            Try
                strServerInstanz = dr.Item("InstanceName")
            Catch exeptservername As Exception
                strServerInstanz = ""
            End Try
            If (Not strServerName = "") And (Not strServerInstanz = "") Then
                MyArray.Add(strServerName & "\" & strServerInstanz)
            ElseIf (Not strServerName = "") Then
                MyArray.Add(strServerName)
            End If
        Next

        ' ToArray(GetType(String)) yields a String array, which is empty rather than Nothing when
        ' no server matches.
        EnumLocalSQLServer8AndHigher = MyArray.ToArray(GetType(String))


    End Function
    'Liste vorhandener Datenbanken
    Public Function GetSqlServerDatabasesDefault() As String()
        GetSqlServerDatabasesDefault = GetSqlServerDatabases(GB_Helper.AppConnDefault.ConnServer, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password)
    End Function

    ''' <summary>
    ''' Uses the SQL-DMO COM library to list the database names on a server, and with no user and no
    ''' password LoginSecure switches to Windows authentication. Any connect or enumeration error is
    ''' swallowed, and the names collected until then are returned, possibly none. Close runs in
    ''' both cases.
    ''' </summary>
    Public Function GetSqlServerDatabases(ByVal strServer As String, Optional ByVal strUser As String = "", Optional ByVal strPassword As String = "") As String()
        Dim sqlDmoLib As SQLDMO.SQLServer
        Dim lstDBs As New ArrayList()
        sqlDmoLib = New SQLDMO.SQLServerClass()

        If (strUser = "" And strPassword = "") Then
            sqlDmoLib.LoginSecure = True
        End If

        Try
            sqlDmoLib.Connect(strServer, strUser, strPassword)
            For Each dbase As Object In sqlDmoLib.Databases

                ' Members of the COM Databases collection are late-bound, so name is resolved at
                ' run time; entries whose name is Nothing are skipped.
                If (dbase.name IsNot Nothing) Then
                    lstDBs.Add(dbase.name)
                End If
            Next
        Catch exec As Exception
        End Try
        sqlDmoLib.Close()
        GetSqlServerDatabases = lstDBs.ToArray(GetType(String))

    End Function
#End Region

#Region "DB-Table Add/Del"
    ''' <summary>
    ''' Existence is tested by running SELECT * on the table: True when the query executes, False on
    ''' any error, including an unreachable server. As a side effect the shared reader now holds
    ''' that table's rows, and any earlier reader is closed.
    ''' </summary>
    Public Function TableExist(ByVal TableName As String) As Boolean
        TableExist = QueryDB("Select * FROM " & TableName)
    End Function

    ''' <summary>
    ''' The table is created with one int ID column so the statement is valid. The result comes from
    ''' TableExist, so a table that already existed also gives True.
    ''' </summary>
    Public Function AddTable(ByVal Tablename As String) As Boolean
        Execute("CREATE TABLE " & Tablename & " (ID int)")
        AddTable = TableExist(Tablename)
    End Function


    ''' <summary>
    ''' Maps the field type to a column type for the server type in GB_Helper.AppConnDefault, not
    ''' for whatever ConnectDB was last called with, then adds the column and confirms it with
    ''' ColumnExist. A type and server combination with no case here leaves DataType empty, and the
    ''' ALTER TABLE is sent with nothing after the column name.
    ''' </summary>
    Public Function AddColumn(ByVal TableName As String, ByVal Columnname As String, ByVal Typ As GB_Helper.FeldDatenType) As Boolean
        Dim DataType As String = ""
        Select Case Typ
            Case GB_Helper.FeldDatenType.adAutowert
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    ' The auto-value type differs in kind per server: Identity(1,1) for Access, a
                    ' plain Int for Oracle and a uniqueidentifier column for SQL Server.
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Identity(1,1)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "Int"
                    Case GB_Helper.ConSrv.SQL : DataType = "uniqueidentifier"
                End Select
            Case GB_Helper.FeldDatenType.adDateTime
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "DateTime"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "Date"
                    Case GB_Helper.ConSrv.SQL : DataType = "DateTime"
                End Select
            Case GB_Helper.FeldDatenType.adDecimal
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Decimal(18,9)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "Decimal(18,9)"
                    Case GB_Helper.ConSrv.SQL : DataType = "Decimal(18,9)"
                End Select
            Case GB_Helper.FeldDatenType.adDouble
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Double"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "Number"
                    Case GB_Helper.ConSrv.SQL : DataType = "Float"
                End Select
            Case GB_Helper.FeldDatenType.adInteger
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Integer"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "Int"
                    Case GB_Helper.ConSrv.SQL : DataType = "Int"
                End Select
            Case GB_Helper.FeldDatenType.adOLEObject
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "OLEObject"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "Blob"
                    Case GB_Helper.ConSrv.SQL : DataType = "Image"
                End Select
            Case GB_Helper.FeldDatenType.adText5
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Text(5)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "VarChar(5)"
                    Case GB_Helper.ConSrv.SQL : DataType = "VarChar(5)"
                End Select
            Case GB_Helper.FeldDatenType.adText50
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Text(50)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "VarChar(50)"
                    Case GB_Helper.ConSrv.SQL : DataType = "VarChar(50)"
                End Select
            Case GB_Helper.FeldDatenType.adText250
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Text(250)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "VarChar(250)"
                    Case GB_Helper.ConSrv.SQL : DataType = "VarChar(250)"
                End Select
            Case GB_Helper.FeldDatenType.adText1000
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    ' Both long text sizes map to Access Memo, so on Access adText1000 and
                    ' adText4000 give the same column type.
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Memo"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "VarChar2(1000)"
                    Case GB_Helper.ConSrv.SQL : DataType = "VarChar(1000)"
                End Select
            Case GB_Helper.FeldDatenType.adText4000
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote : DataType = "Memo"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE : DataType = "VarChar2(4000)"
                    Case GB_Helper.ConSrv.SQL : DataType = "VarChar(4000)"
                End Select
        End Select

        Execute("ALTER TABLE " & TableName & " ADD " & Columnname & " " & DataType)
        AddColumn = ColumnExist(TableName, Columnname)
    End Function
    ''' <summary>
    ''' The column is selected in parentheses, and a successful query is taken as proof that the
    ''' column exists; like TableExist, this replaces the shared reader.
    ''' </summary>
    Public Function ColumnExist(ByVal TableName As String, ByVal Columnname As String) As Boolean
        ColumnExist = QueryDB("SELECT (" & Columnname & ") FROM " & TableName)
    End Function

    ''' <summary>
    ''' Both delete helpers report success as the negated existence check, so any error in that
    ''' check query also reads as deleted.
    ''' </summary>
    Public Function DeleteColumn(ByVal Tablename As String, ByVal Columnname As String) As Boolean
        Execute("ALTER TABLE " & Tablename & " DROP COLUMN " & Columnname)
        DeleteColumn = Not ColumnExist(Tablename, Columnname)
    End Function

    Public Function DeleteTable(ByVal Tablename As String) As Boolean
        Execute("DROP TABLE " & Tablename)
        DeleteTable = Not TableExist(Tablename)
    End Function

#End Region

#Region "Parse to SQL-String"
    ''' <summary>
    ''' Builds a search statement from free text. The listed columns are joined with the Jet "&amp;"
    ''' operator and a space so they are searched as one string, and WholeWord also pads that string
    ''' with spaces so "% term %" matches whole words. Tokens starting with "+" are required (AND
    ''' LIKE), "-" tokens are excluded (AND NOT LIKE), and all others are optional (OR LIKE); double
    ''' quotes group a phrase. Example: "foo +bar" over column T gives "SELECT * FROM Tab WHERE T
    ''' LIKE '%foo%' AND T LIKE '%bar%'".
    ''' </summary>
    Public Function ParseToSQLstring(ByVal strString As String, ByVal Table As String, ByVal SpaltenKommaGetrennt As String, Optional ByVal WholeWord As Boolean = False, Optional ByVal SelSpalten As String = "*", Optional ByVal SonderzeichenEntfernen As Boolean = True)
        Dim Spalten() As String
        Dim txtSpaltenname As String
        Dim Strings As String
        Dim i, i2, p22 As Integer
        Dim StrErg As String
        Dim String2 As String
        Dim p21 As String
        Dim c, cList As String
        Dim True_ As Boolean
        ParseToSQLstring = ""
        StrErg = ""
        Spalten = Split(SpaltenKommaGetrennt, ",")
        txtSpaltenname = Trim(Spalten(0))
        For i = 1 To UBound(Spalten)
            txtSpaltenname = txtSpaltenname & " & ' ' & " & Trim(Spalten(i))
        Next i
        If WholeWord = True Then
            txtSpaltenname = "' '&" & txtSpaltenname & "&' '"
        End If

        ' The search runs only if the upper-cased text holds at least one A-Z letter or digit;
        ' otherwise an empty string is returned instead of a statement.
        cList = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        True_ = False
        For i = 1 To 36
            c = Mid(cList, i, 1)
            If InStr(1, UCase(strString), c) <> 0 Then True_ = True
        Next

        If True_ = False Then Exit Function

        ' Padding makes sure every token is preceded by a space, which the loop uses as its
        ' cursor, and that the last token is followed by one, so "foo +bar" becomes " foo +bar ".
        strString = " " & Trim(strString) & " "
        i = 0
        i2 = 0
        ' Each pass handles the token after the first space, then cuts strString so it starts at
        ' the separator after that token. Trace: " foo +bar " yields the foo term and leaves "
        ' +bar ", which yields the AND term for bar and leaves " ". That last pass sees an empty
        ' String2 and stops.
        Do While InStr(strString, " ") <> 0
            i2 = InStr(strString, " ")
            If i2 = 0 Then
                String2 = Mid(strString, i2, 1)
                p21 = Mid(strString, i2 + 1, 1)
            Else
                ' String2 is the token's first character, its sign or an opening quote, and p21 is
                ' the second, used to detect a quoted phrase after "+" or "-".
                String2 = Mid(strString, i2 + 1, 1)
                p21 = Mid(strString, i2 + 2, 1)
            End If
            p22 = InStr(i2 + 1, strString, " ")
            ' A phrase with no closing quote is closed at the end of the input. Strings becomes
            ' the text between the quotes, and p22 moves past the closing quote so a phrase
            ' containing spaces is consumed as one token.
            If String2 = """" Then
                If InStr(i2 + 2, strString, """") = 0 Then strString = strString & """"
                Strings = Mid(strString, InStr(i2, strString, """") + 1, InStr(i2 + 2, strString, """") - 3)
                p22 = InStr(i2 + 2, strString, """") + 1
            ElseIf p21 = """" Then
                If InStr(i2 + 4, strString, """") = 0 Then strString = strString & """"
                ' Two spaces are prefixed so that Mid(Strings, 3) in the "+" and "-" branches
                ' returns the phrase, just as it returns the word after " +" for unquoted tokens.
                Strings = "  " & Mid(strString, InStr(i2, strString, """") + 1, InStr(i2 + 4, strString, """") - 4)
                p22 = InStr(i2 + 4, strString, """") + 1
            Else
                ' An unquoted token runs from the start up to the space that follows it, with its
                ' leading and trailing spaces; Trim removes them when the term is written.
                Strings = Mid(strString, 1, InStr(i2 + 2, strString, " "))
            End If
            If SonderzeichenEntfernen = True Then
                ' Search terms are encoded the same way as stored text so LIKE compares encoded
                ' text with encoded text. For signed tokens the first two characters, space and
                ' sign, are kept aside so the sign is not turned into a marker.
                If String2 = "+" Or String2 = "-" Then
                    Strings = Left(Strings, 2) & Remove_Sonderzeichen(Mid(Strings, 3))
                Else
                    Strings = Remove_Sonderzeichen(Strings)
                End If
            End If
            ' Single quotes are doubled so each term stays inside its quoted SQL literal.
            Strings = Replace(Strings, "'", "''")

            Select Case String2
                Case "+"
                    ' i counts the tokens handled so far, so only the first term is written
                    ' without a leading AND or OR.
                    If i <> 0 Then StrErg = StrErg & " AND"
                    If WholeWord = False Then
                        StrErg = StrErg & " " & txtSpaltenname & " LIKE '%"
                        StrErg = StrErg & Trim(Mid(Strings, 3))
                        StrErg = StrErg & "%'"
                    Else
                        StrErg = StrErg & " (" & txtSpaltenname & " LIKE '% "
                        StrErg = StrErg & Trim(Mid(Strings, 3))
                        StrErg = StrErg & " %'"
                        ' In whole-word mode an equality test is added as an alternative to the
                        ' padded LIKE.
                        StrErg = StrErg & " OR " & txtSpaltenname & "='" & Trim(Strings) & "')"
                    End If
                Case "-"
                    If i <> 0 Then StrErg = StrErg & " AND"
                    If WholeWord = False Then
                        StrErg = StrErg & " " & txtSpaltenname & " NOT LIKE '%"
                        StrErg = StrErg & Trim(Mid(Strings, 3))
                        StrErg = StrErg & "%'"
                    Else
                        StrErg = StrErg & " " & txtSpaltenname & " NOT LIKE '% "
                        StrErg = StrErg & Trim(Mid(Strings, 3))
                        StrErg = StrErg & " %'"
                    End If
                ' A token starting with a space adds nothing, and an empty String2 means the input
                ' is used up, which ends the loop below.
                Case " ", ""
                    StrErg = StrErg
                Case Else
                    If i <> 0 Then StrErg = StrErg & " OR"
                    If WholeWord = False Then
                        StrErg = StrErg & " " & txtSpaltenname & " LIKE '%"
                        StrErg = StrErg & Trim(Strings)
                        StrErg = StrErg & "%'"
                    Else
                        StrErg = StrErg & " (" & txtSpaltenname & " LIKE '% "
                        StrErg = StrErg & Trim(Strings)
                        StrErg = StrErg & " %'"
                        StrErg = StrErg & " OR " & txtSpaltenname & "='" & Trim(Strings) & "')"
                    End If
            End Select
            i = i + 1
            ' p22 is the separator after the token, and Right keeps it, so the next token again
            ' starts after a space.
            strString = Right(strString, Len(strString) - p22 + 1)
            If String2 = "" Then Exit Do
        Loop
        ' StrErg starts with a space that Trim removes, and SelSpalten defaults to every column.
        ParseToSQLstring = "SELECT " & Trim(SelSpalten) & " FROM " & Trim(Table) & " WHERE " & Trim(StrErg)
    End Function

#End Region

End Class
