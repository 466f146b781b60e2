Imports System.Data.OleDb
Imports System.IO

Public Class GB_Datenbank
    Private TheFirstQueryErr As Boolean
#Region "Verbindung zu Datenbank"
    ''' <summary>
    ''' Forwards the stored default settings (database file or name, server type, user, password,
    ''' server) to ConnectDB, so code working on the application's main database needs no
    ''' parameters.
    ''' </summary>
    Public Function ConnectDBDefault() As Boolean
        Return ConnectDB(GB_Helper.AppConnDefault.DBFilename, GB_Helper.AppConnDefault.ConnServerTyp, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password, GB_Helper.AppConnDefault.ConnServer)
    End Function

    ''' <summary>
    ''' Builds an OLE DB connection string for the chosen server type and replaces the shared
    ''' GB_Helper.oConn with a new connection that is still closed; QueryDB, Execute and the file
    ''' methods open and close it per call. An empty Pwd selects the provider's Windows or OS login
    ''' variant and ignores Username. Returns True once the OleDbConnection object was constructed,
    ''' which only tests the string's syntax, not whether the database can be reached.
    ''' </summary>
    Public Function ConnectDB(ByVal DBName As String, ByVal ConnectServer As GB_Helper.ConSrv, Optional ByVal Username As String = "", Optional ByVal Pwd As String = "", Optional ByVal Server As String = "") As Boolean
        If AllowULog = True Then WP.AddToUserActionLog("Connect-DB", DBName & " an " & ConnectServer.ToString)
        Dim strConn As String = ""
        Dim BoolWrk As Boolean

        BoolWrk = False
        ' Server types with no Case below leave strConn empty.
        Select Case ConnectServer
            Case GB_Helper.ConSrv.Access
                ' Without a password the default admin account with an empty password is named
                ' explicitly.
                If Pwd = "" Then
                    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBName & ";User Id=admin;Password=;"
                Else
                    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBName & ";Jet OLEDB:Database Password=" & Pwd & ";"
                End If

            ' The password for this provider goes into the same Jet OLEDB property as for the
            ' older Jet provider.
            Case GB_Helper.ConSrv.Access2007
                If Pwd = "" Then
                    strConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DBName & ";Persist Security Info=False;"
                Else
                    strConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DBName & ";Jet OLEDB:Database Password=" & Pwd & ";"
                End If

            Case GB_Helper.ConSrv.SQL
                If Pwd = "" Then
                    strConn = "Provider=sqloledb;Data Source=" & Server & ";Initial Catalog=" & DBName & ";Integrated Security=SSPI;"
                Else
                    strConn = "Provider=sqloledb;Data Source=" & Server & ";Initial Catalog=" & DBName & ";User Id=" & Username & ";Password=" & Pwd & ";"
                End If

            Case GB_Helper.ConSrv.SQL2005
                If Pwd = "" Then
                    strConn = "Provider=SQLNCLI;Server=" & Server & ";Database=" & DBName & ";Trusted_Connection=yes;"
                Else
                    strConn = "Provider=SQLNCLI;Server=" & Server & ";Database=" & DBName & ";UID=" & Username & ";PWD=" & Pwd & ";"
                End If

            Case GB_Helper.ConSrv.OracleXE
                If Pwd = "" Then
                    strConn = "Provider=OraOLEDB.Oracle;Data Source=" & Server & ";OSAuthent=1;"
                Else
                    strConn = "Provider=MSDAORA;Data Source=" & Server & ";User ID=" & Username & "; Password=" & Pwd & ";"
                End If

            ' This type ignores Username and Pwd: the Jet file named by DBName is opened through
            ' the remote server given in Server.
            Case GB_Helper.ConSrv.MSRemote
                strConn = "Provider=MS Remote;Remote Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBName & ";Remote Server=" & Server & ";"
        End Select

        ' The previous connection is closed first so its reader and file lock are released; the
        ' empty Catch also absorbs the case where oConn was never created.
        Try
            GB_Helper.oConn.Close()
        Catch ex As Exception
        End Try

        Try
            ' Constructing the connection does not open it; a malformed connection string throws
            ' here and leaves BoolWrk False.
            GB_Helper.oConn = New OleDbConnection(strConn)
            BoolWrk = True
        Catch ex As Exception
        End Try

        ' The string is stored in oConnConStr even when construction failed.
        oConnConStr = strConn

        Return BoolWrk
    End Function
#End Region

#Region "Querys ausführen"
    ''' <summary>
    ''' Runs a SELECT and leaves its open reader in GB_Helper.oDBr for the getDB* methods, which
    ''' read columns of that reader's current row. Returns True only when the reader was created,
    ''' which TableExist and ColumnExist use as an existence test. Because the reader stays open on
    ''' oConn, the next QueryDB or Execute closes the connection first, which ends the previous
    ''' reader.
    ''' </summary>
    Public Function QueryDB(ByVal QueryString As String) As Boolean
        Dim resultSet As Boolean = False

        If AllowULog = True Then WP.AddToUserActionLog("DB-Query", QueryString)

        Dim oComm As New OleDbCommand(QueryString, GB_Helper.oConn)

        Try
            ' Open requires a closed connection; closing here also ends any reader left over from
            ' an earlier call.
            If GB_Helper.oConn.State <> ConnectionState.Closed Then GB_Helper.oConn.Close()
        Catch ex As Exception
        End Try

        Try
            GB_Helper.oConn.Open()
            GB_Helper.oDBr = oComm.ExecuteReader
            resultSet = True
        Catch ex As Exception
            ' Consider the Database as destroyed in case the Access Datenbase does not AutoRepair
            If TheFirstQueryErr = False Then
                TheFirstQueryErr = True

                ' Inside a Catch the VB Err object holds the exception's number and text, so this
                ' matches error number 5 together with the Jet message about two users changing
                ' the same data, in German or in English; that message is taken as the sign of an
                ' unrepairable file.
                If Err.Number = 5 AndAlso (InStr(LCase$(Err.Description), LCase("Vorgang angehalten, da Sie und ein weiterer Benutzer gleichzeitig versuchen, dieselben Daten zu verändern")) > 0 Or InStr(LCase$(Err.Description), LCase("engine stopped the process because you and another user are attempting to change the same data at the same time")) > 0) Then
                    Dim Msg As String = "Die Datenbank ist bei der letzten Verwendung stark beschädigt worden. Dies kann geschehen, wenn während eines Speichervorgangs die Verbindung zur Datenbank getrennt wird."
                    Msg &= vbCrLf & vbCrLf & "Wenn Sie die Datenbank auf einem Netzlaufwerk gespeichert haben, kann es sein, dass die Verbindung zum Netzwerk unterbrochen wurde."
                    Msg &= vbCrLf & vbCrLf & "Wenn Sie die Datenbank lokal gespeichert haben, ist dies ein Anzeichen für mögliche Beschädigungen an der Festplatte, sehr starker Fragmentierung oder sehr langsamen Zugriffszeiten."
                    Msg &= vbCrLf & vbCrLf & "Diese Datenbank kann nicht mehr verwendet werden. Möchten Sie jetzt Ihre letzte Datensicherung wiederherstellen?"
                    ' Yes sets both DBRestore and DBzerschossen, No sets only DBzerschossen; the
                    ' flags are left for other code to act on, and this method still returns
                    ' False.
                    If GB_Helper.GBFunc.GBmsg(Msg, "Datenbank irreparabel beschädigt", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 0, False) = MsgBoxResult.Yes Then
                        DBRestore = True
                        DBzerschossen = True
                    Else
                        DBzerschossen = True
                    End If
                End If
            End If

            ' Every failed query is logged, including the expected failures that TableExist and
            ' ColumnExist provoke.
            If GlobalSettings.WriteSessionErrorLog = True Then WP.AddToErrorLog("DB-Query Error", Err.Description, QueryString)
            Console.WriteLine("DB-Query Error: " & Err.Description & ": " & QueryString)
            Console.WriteLine(QueryString)
        End Try

        Return resultSet
    End Function

    ''' <summary>
    ''' Runs a statement that returns no rows (INSERT, UPDATE, ALTER, DROP and the like) on oConn,
    ''' opening and closing the connection around it. Returns True on success; any exception is
    ''' logged and yields False.
    ''' </summary>
    Public Function Execute(ByVal Command As String) As Boolean
        If AllowULog = True Then WP.AddToUserActionLog("DB-Execute", Command)

        Dim oComm As New OleDbCommand(Command, GB_Helper.oConn)

        Try
            ' Both closes share one Try, so when closing the connection throws, the reader is not
            ' closed here.
            GB_Helper.oConn.Close()
            GB_Helper.oDBr.Close()
        Catch ex As Exception
        End Try

        Try
            GB_Helper.oConn.Open()
            oComm.ExecuteNonQuery()
            ' On success the connection is closed again; on failure it may stay open, and the
            ' close at the start of the next call handles that.
            GB_Helper.oConn.Close()
            Return True
        Catch ex As Exception
            Execute = False
            If GlobalSettings.WriteSessionErrorLog = True Then WP.AddToErrorLog("DB-Execute Error", Err.Description, Command)
            Console.WriteLine("DB-Execute Error: " & Err.Description)
            Console.WriteLine(Command)
        End Try
    End Function
#End Region

#Region "Inhalte aus Datenbank auslesen"
    ''' <summary>
    ''' Reads a text column by name from the current row of GB_Helper.oDBr. GetString throws for
    ''' NULL or non-text values and for unknown column names; all of these return "". By default
    ''' stored &lt;#n&gt; codes are turned back into characters with Restore_Sonderzeichen.
    ''' </summary>
    Public Function getDBText(ByVal Spaltenname As String, Optional ByVal SonderzeichenWiederherstellen As Boolean = True, Optional ByVal TabsEntfernen As Boolean = False) As String
        Dim strWrk As String = ""

        Try
            strWrk = GB_Helper.oDBr.GetString(GB_Helper.oDBr.GetOrdinal(Spaltenname))

            If SonderzeichenWiederherstellen = True Then
                strWrk = Restore_Sonderzeichen(strWrk)
                ' Tab removal sits inside the restore branch, so TabsEntfernen has no effect when
                ' SonderzeichenWiederherstellen is False.
                If TabsEntfernen = True Then strWrk = Replace(strWrk, vbTab, " ")
            End If
        Catch ex As Exception

        End Try

        Return strWrk
    End Function

    ''' <summary>
    ''' Reads at most MaxZeichen+10 characters of a text column with GetChars, so a long memo value
    ''' is not fetched whole, then restores codes and cuts the result to MaxZeichen with
    ''' TextMaxLaenge. The bound MaxZeichen+10 gives MaxZeichen+11 slots, one more than requested;
    ''' with the default 150, up to 160 characters are read.
    ''' </summary>
    Public Function getDBText2(ByVal Spaltenname As String, Optional ByVal SonderzeichenWiederherstellen As Boolean = True, Optional ByVal MaxZeichen As Integer = 150) As String
        Dim localResult As Double
        Dim localString As String = ""
        Dim charArray(MaxZeichen + 10) As Char

        Try
            localResult = GB_Helper.oDBr.GetChars(GB_Helper.oDBr.GetOrdinal(Spaltenname), 0, charArray, 0, (MaxZeichen + 10))
            ' GetChars returns how many characters it copied; shrinking the array to that count
            ' keeps unused zero characters out of the string. A count of 0 gives an empty array
            ' and so an empty string.
            ReDim Preserve charArray(CInt(localResult - 1))
            localString = New String(charArray)

            If localString <> "" Then
                If SonderzeichenWiederherstellen = True Then localString = Restore_Sonderzeichen(localString)
                localString = Trim(GB_Helper.GBFF.TextMaxLaenge(localString, MaxZeichen))
            End If
        Catch ex As Exception

        End Try

        Return localString
    End Function

    ''' <summary>
    ''' GetValue plus CDbl accepts any numeric column type as well as numeric text. NULL,
    ''' non-numeric text or an unknown column return DefaultValue, e.g. a NULL value read with
    ''' DefaultValue -1 gives -1.
    ''' </summary>
    Public Function getDBZahl(ByVal Spaltenname As String, Optional ByVal DefaultValue As Double = 0) As Double
        Dim intNr As Double = DefaultValue

        Try
            intNr = CDbl(GB_Helper.oDBr.GetValue(GB_Helper.oDBr.GetOrdinal(Spaltenname)))
        Catch ex As Exception
            intNr = DefaultValue
        End Try

        Return intNr
    End Function

    ''' <summary>
    ''' NULL, non-Boolean columns and unknown names all give False; unlike the other readers, this
    ''' one writes the failure to the console together with the column name.
    ''' </summary>
    Public Function getDBBool(ByVal Spaltenname As String) As Boolean
        Dim boolWrk As Boolean = False

        Try
            boolWrk = GB_Helper.oDBr.GetBoolean(GB_Helper.oDBr.GetOrdinal(Spaltenname))
        Catch ex As Exception
            boolWrk = False
            Console.WriteLine("Error GetDBBool: " & ex.Message & " --> " & Spaltenname)
        End Try

        Return boolWrk
    End Function
#End Region

#Region "Dateien Hinzufügen/Auslesen"
    ''' <summary>
    ''' Stellt eine Verbindung zur Datenbank her, die aktualisiert werden soll
    ''' </summary>
    ''' <param name="Filename">Dateiname der in die Datenbank geschrieben werden soll (kompletter Pfad)</param>
    ''' <param name="Table">Zieltabelle, in der die Datei geschrieben werden soll</param>
    ''' <param name="ColName">Spaltenname in die die Datei geschrieben werden soll</param>
    ''' <param name="QueryOhneWhere">Query mit der Bedingung, in welchem Datensatz die Datei geschrieben werden soll</param>
    ''' <returns>True, wenn ein Datensatz die Datei erhalten hat</returns>
    Public Function InsertFile(ByVal Filename As String, ByVal Table As String, ByVal ColName As String, ByVal QueryOhneWhere As String) As Boolean
        ' A missing file leaves the function without assigning a result, so it returns False.
        If File.Exists(Filename) = False Then Exit Function
        Dim Command As OleDbCommand

        If AllowULog = True Then WP.AddToUserActionLog("InsertFile", Table & ", " & ColName & ", " & QueryOhneWhere)

        ' Datei in Byte-Array einlesen
        Dim Inhalt() As Byte = GetFile(Filename)

        ' SQL-Statement mit Platzhalter erzeugen
        Command = New OleDbCommand("UPDATE " & Table & " SET " & ColName & "=? WHERE " & QueryOhneWhere, GB_Helper.oConn)

        ' Parameter erzeugen und mit Array initialisieren
        Command.Parameters.Add("?", OleDbType.Binary, Inhalt.Length).Value = Inhalt

        ' Datenbankverbindung öffnen
        Try
            ' If oConn is already open, Open throws; the error is swallowed and the statement runs
            ' on the connection that is already open.
            GB_Helper.oConn.Open()
        Catch ex As Exception
        End Try

        ' SQL-Statement ausführen
        Try
            ' OLE DB matches ? placeholders by position, so the single parameter fills ColName.
            ' The result is True only when at least one row was updated; a failing UPDATE leaves
            ' it False.
            InsertFile = Command.ExecuteNonQuery() > 0
        Catch ex As Exception
        End Try

        ' Datenbankverbindung wieder schließen
        Try
            ' The connection is closed afterwards even if it was already open before the call.
            GB_Helper.oConn.Close()
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Follows the same UPDATE-with-parameter path as InsertFile, but on a connection supplied by
    ''' the caller and without the File.Exists check, so a missing file makes GetFile throw out of
    ''' this method. CloseConn=False leaves the connection open for further work; a later call on it
    ''' then gets an exception from Open, which is swallowed.
    ''' </summary>
    Public Function InsertFile_NonDefault(ByVal TheConnection As OleDbConnection, ByVal Filename As String, ByVal Table As String, ByVal ColName As String, ByVal QueryOhneWhere As String, Optional ByVal CloseConn As Boolean = True) As Boolean
        Dim Command As OleDbCommand

        If AllowULog = True Then WP.AddToUserActionLog("InsertFile_NonDefault", TheConnection.ConnectionString & ", " & Table & ", " & ColName & ", " & QueryOhneWhere)

        ' Datei in Byte-Array einlesen
        Dim Inhalt() As Byte = GetFile(Filename)

        ' SQL-Statement mit Platzhalter erzeugen
        Command = New OleDbCommand("UPDATE " & Table & " SET " & ColName & "=? WHERE " & QueryOhneWhere, TheConnection)

        ' Parameter erzeugen und mit Array initialisieren
        Command.Parameters.Add("?", OleDbType.Binary, Inhalt.Length).Value = Inhalt

        ' Datenbankverbindung öffnen
        Try
            TheConnection.Open()
        Catch ex As Exception
        End Try

        ' SQL-Statement ausführen
        Try
            InsertFile_NonDefault = Command.ExecuteNonQuery() > 0
        Catch ex As Exception
        End Try

        If CloseConn = True Then
            ' Datenbankverbindung wieder schließen
            Try
                TheConnection.Close()
            Catch ex As Exception
            End Try
        End If
    End Function

    ''' <summary>
    ''' Holt eine Datei in die Datenbank
    ''' </summary>
    ''' <param name="filePath">Dateiname mit dem die Datei in die Datenbank geschrieben wird</param>
    ''' <returns>Byte-Array mit dem Inhalt der Datei</returns>
    Private Shared Function GetFile(ByVal filePath As String) As Byte()
        ' Stream zum Laden anlegen
        Dim s As New IO.FileStream(filePath, IO.FileMode.Open, IO.FileAccess.Read)

        ' Binäres Lesen vorbereiten
        Dim br As New IO.BinaryReader(s)

        ' Daten binär Einlesen
        Dim result() As Byte = br.ReadBytes(CInt(s.Length))

        ' Stream zum Laden schließen
        br.Close()
        s.Close()

        ' result holds the whole file in memory; CInt(s.Length) throws OverflowException for files
        ' of 2 GiB or more before anything is read.
        Return result
    End Function

    ''' <summary>
    ''' Tells whether the binary column of the row matched by QueryOhneWhere holds any bytes. It
    ''' copies the start of the value into a GUID-named .bin file in GB_Helper.SessionTemp and
    ''' checks whether that file is non-empty. The temporary file is deleted before returning. A
    ''' missing row, a NULL value or a query error all end with an empty file and therefore False.
    ''' </summary>
    Public Function isBinaryDataPresent(ByVal Table As String, ByVal ColName As String, ByVal QueryOhneWhere As String) As Boolean
        If AllowULog = True Then WP.AddToUserActionLog("isBinaryDataPresent", Table & ", " & ColName & ", " & QueryOhneWhere)

        Dim oComm As New OleDbCommand("SELECT " & ColName & " From " & Table & " WHERE " & QueryOhneWhere, GB_Helper.oConn)
        ' Only a few bytes are needed to answer the question, so the chunk size is 5 bytes.
        Dim Charbuffer As Integer = 5
        Dim LoadTo As String = GB_Helper.SessionTemp & System.Guid.NewGuid.ToString & ".bin"
        Dim Reader As OleDbDataReader
        Dim IsPresent As Boolean = False
        Dim bufferSize As Integer = Charbuffer
        Dim outByte(bufferSize - 1) As Byte
        Dim outbytes As Long
        Dim startReadFrom As Long = 0
        ' The file is created before the query runs, so it exists even when reading fails; the
        ' GUID gives each call its own name.
        Dim writeStream As System.IO.FileStream = New System.IO.FileStream(LoadTo, IO.FileMode.CreateNew, IO.FileAccess.Write, IO.FileShare.Write)
        Dim fileWriter As System.IO.BinaryWriter
        Dim ConnOpened As Boolean = False

        Try
            GB_Helper.oConn.Open()
            ConnOpened = True
        Catch ex As Exception
        End Try

        Try
            ' SequentialAccess streams the column and requires it to be read with increasing
            ' offsets, which the GetBytes calls below do.
            Reader = oComm.ExecuteReader(CommandBehavior.SequentialAccess)

            ' With no matching row Read returns False and the following GetBytes throws, which
            ' lands in the Catch.
            Reader.Read() ' immer
            fileWriter = New System.IO.BinaryWriter(writeStream)
            startReadFrom = 0
            outbytes = Reader.GetBytes(0, startReadFrom, outByte, 0, bufferSize)

            ' The Exit Do ends the loop after one pass, so at most two 5-byte chunks (10 bytes)
            ' reach the file.
            Do While outbytes = bufferSize
                fileWriter.Write(outByte)
                fileWriter.Flush()
                startReadFrom = startReadFrom + bufferSize
                outbytes = Reader.GetBytes(0, startReadFrom, outByte, 0, bufferSize)
                Exit Do
            Loop

            ' Writes the last, possibly partial chunk; outbytes is its length, and 0 when the
            ' value ended exactly at a chunk boundary.
            fileWriter.Write(outByte, 0, CInt(outbytes))
            fileWriter.Flush()
            fileWriter.Close()
            writeStream.Close()
            Try
                Reader.Close()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            writeStream.Close()
            Try
                Reader.Close()
            Catch ex2 As Exception
            End Try
            ' On failure the connection is closed only if this method opened it.
            If ConnOpened = True Then GB_Helper.oConn.Close()
        End Try

        ' An empty file means no bytes were read; deleting it makes the File.Exists test below
        ' yield False.
        If System.IO.File.Exists(LoadTo) = True Then
            If GB_Helper.GBFF.FileSize(LoadTo) = 0 Then
                Try
                    writeStream.Dispose()
                Catch ex As Exception

                End Try
                GB_Helper.GBFF.DeleteFile(LoadTo, False, False)
            End If
        End If

        ' The answer is taken from the file's existence before the unconditional delete on the
        ' next line.
        IsPresent = System.IO.File.Exists(LoadTo)
        GB_Helper.GBFF.DeleteFile(LoadTo, False, False)


        Return IsPresent
    End Function

    ''' <summary>
    ''' Writes BinData to a new file and returns whether a non-empty file exists afterwards.
    ''' CreateNew throws if Filename already exists; the error is swallowed and the result then
    ''' describes that existing file. An empty BinData produces a zero-length file, which is
    ''' deleted, so the result is False.
    ''' </summary>
    Public Function WriteLongBinaryDataToFile(ByVal Filename As String, ByVal BinData() As Byte) As Boolean
        Try
            Dim writeStream As System.IO.FileStream = New System.IO.FileStream(Filename, IO.FileMode.CreateNew, IO.FileAccess.Write, IO.FileShare.Write)
            Dim fileWriter As System.IO.BinaryWriter

            fileWriter = New System.IO.BinaryWriter(writeStream)
            fileWriter.Write(BinData)
            fileWriter.Flush()
            fileWriter.Close()
            writeStream.Close()
        Catch ex As Exception

        End Try

        If GB_Helper.GBFF.FileSize(Filename) = 0 Then GB_Helper.GBFF.DeleteFile(Filename, False, False)

        Return System.IO.File.Exists(Filename)
    End Function

    ''' <summary>
    ''' Liest eine Datei aus der Datenbank aus
    ''' </summary>
    ''' <param name="Filename">Dateiname unter dem die Datei entpackt werden soll (kompletter Pfad)</param>
    ''' <param name="Table">Quelltabelle in der die Datei enthalten ist</param>
    ''' <param name="ColName">Spaltenname in dem die Datei enthalten ist</param>
    ''' <param name="QueryOhneWhere">Query, um den Datensatz zu finden, in der die Datei enthalten ist</param>
    Public Sub ExtractFile(ByVal Filename As String, ByVal Table As String, ByVal ColName As String, ByVal QueryOhneWhere As String, Optional ByVal ReadBuffer As Integer = 1000000)
        If AllowULog = True Then WP.AddToUserActionLog("ExtractFile", Filename & ", " & Table & ", " & ColName & ", " & QueryOhneWhere)

        Try
            ' Deleting first lets the File.Exists check below detect a target that could not be
            ' removed, e.g. because it is open elsewhere; in that case nothing is extracted.
            File.Delete(Filename)
        Catch ex As Exception
        End Try

        ' The target folder must exist before the FileStream below can create the file.
        GB_Helper.GBFF.MakeDir(GB_Helper.GBFF.FolderNameFromFilename(Filename))

        Dim oComm As New OleDbCommand("SELECT " & ColName & " From " & Table & " WHERE " & QueryOhneWhere, GB_Helper.oConn)
        Dim Reader As OleDbDataReader
        Dim writeStream As System.IO.FileStream = Nothing
        Dim fileWriter As System.IO.BinaryWriter
        Dim bufferSize As Integer = ReadBuffer
        ' The chunk buffer holds ReadBuffer bytes; with the default the column is read in chunks
        ' of 1,000,000 bytes.
        Dim outByte(bufferSize - 1) As Byte
        Dim outbytes As Long
        Dim startReadFrom As Long = 0

        If File.Exists(Filename) = False Then
            writeStream = New System.IO.FileStream(Filename, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            Dim ConnOpened As Boolean = False

            Try
                ' If oConn is already open, Open throws and the already open connection is used.
                GB_Helper.oConn.Open()
                ConnOpened = True
            Catch ex As Exception
            End Try

            Try
                Reader = oComm.ExecuteReader(CommandBehavior.SequentialAccess)
                ' The stream is closed at the end of the first row, so QueryOhneWhere is expected
                ' to match a single row.
                Do While Reader.Read
                    fileWriter = New System.IO.BinaryWriter(writeStream)
                    startReadFrom = 0
                    ' GetBytes returns how many bytes it copied, and a full chunk means more may
                    ' follow. For example, 2,500,000 bytes with the default buffer give two full
                    ' writes in the inner loop and a final write of 500,000. A size that is an
                    ' exact multiple of the buffer ends with a read of 0 bytes.
                    outbytes = Reader.GetBytes(0, startReadFrom, outByte, 0, bufferSize)

                    Do While outbytes = bufferSize
                        fileWriter.Write(outByte)
                        fileWriter.Flush()
                        startReadFrom = startReadFrom + bufferSize
                        outbytes = Reader.GetBytes(0, startReadFrom, outByte, 0, bufferSize)
                    Loop

                    fileWriter.Write(outByte, 0, CInt(outbytes))
                    fileWriter.Flush()
                    fileWriter.Close()
                    writeStream.Close()
                Loop
                Reader.Close()
            Catch ex As Exception
                ' CanWrite is still True only when the failure happened before the stream was
                ' closed, so only a partly written file is removed.
                If writeStream.CanWrite = True Then
                    writeStream.Close()
                    GB_Helper.GBFF.DeleteFile(Filename, False, False)
                End If
                Try
                    Reader.Close()
                Catch ex2 As Exception
                End Try
                If ConnOpened = True Then GB_Helper.oConn.Close()
            End Try
        End If

        ' A NULL or empty value leaves a zero-length file; it is deleted so that callers can use
        ' File.Exists to see whether anything was extracted.
        If File.Exists(Filename) Then
            If GB_Helper.GBFF.FileSize(Filename) = 0 Then
                Try
                    writeStream.Dispose()
                Catch ex As Exception

                End Try
                GB_Helper.GBFF.DeleteFile(Filename, False, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same chunked extraction as ExtractFile, but on the caller's connection nConn, which
    ''' is closed at the end in every case. Unlike ExtractFile, read errors are swallowed without
    ''' deleting the partly written file; only zero-length results are removed.
    ''' </summary>
    Public Sub ExtractFile_nonDefault(ByVal Filename As String, ByVal Table As String, ByVal ColName As String, ByVal QueryOhneWhere As String, ByVal nConn As OleDbConnection, Optional ByVal ReadBuffer As Integer = 1000000)
        If AllowULog = True Then WP.AddToUserActionLog("ExtractFile_nonDefault", Filename & ", " & Table & ", " & ColName & ", " & QueryOhneWhere)

        GB_Helper.GBFF.DeleteFile(Filename, False, False)

        GB_Helper.GBFF.MakeDir(GB_Helper.GBFF.FolderNameFromFilename(Filename))

        Try
            File.Delete(Filename)
        Catch ex As Exception

        End Try

        ' If neither delete attempt removed the target, extraction is skipped and only a log entry
        ' records that the file is present and in use.
        If File.Exists(Filename) = False Then
            Dim oComm As New OleDbCommand("SELECT " & ColName & " From " & Table & " WHERE " & QueryOhneWhere, nConn)
            Dim Reader As OleDbDataReader
            Dim fileWriter As System.IO.BinaryWriter
            Dim bufferSize As Integer = ReadBuffer
            Dim outByte(bufferSize - 1) As Byte
            Dim outbytes As Long
            Dim startReadFrom As Long = 0
            ' CreateNew needs the target to be absent, which the check above ensures.
            Dim writeStream As System.IO.FileStream = New System.IO.FileStream(Filename, IO.FileMode.CreateNew, IO.FileAccess.Write, IO.FileShare.Write)

            Try
                nConn.Open()
            Catch ex As Exception
            End Try

            Try
                Reader = oComm.ExecuteReader(CommandBehavior.SequentialAccess)
                Do While Reader.Read
                    fileWriter = New System.IO.BinaryWriter(writeStream)
                    startReadFrom = 0
                    outbytes = Reader.GetBytes(0, startReadFrom, outByte, 0, bufferSize)

                    Do While outbytes = bufferSize
                        fileWriter.Write(outByte)
                        fileWriter.Flush()
                        startReadFrom = startReadFrom + bufferSize
                        outbytes = Reader.GetBytes(0, startReadFrom, outByte, 0, bufferSize)
                    Loop

                    fileWriter.Write(outByte, 0, CInt(outbytes))
                    fileWriter.Flush()
                    fileWriter.Close()
                    writeStream.Close()
                Loop
                Reader.Close()
            Catch ex As Exception
            End Try

            If File.Exists(Filename) Then
                If GB_Helper.GBFF.FileSize(Filename) = 0 Then
                    Try
                        writeStream.Dispose()
                    Catch ex As Exception

                    End Try
                    Try
                        File.Delete(Filename)
                    Catch ex As Exception

                    End Try
                End If
            End If
        Else
            If AllowULog = True Then WP.AddToUserActionLog("ExtractFile_nonDefault", "Die zu extrahierende Datei ist bereits vorhanden und in Verwendung!")
        End If

        Try
            nConn.Close()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Text<>DB"
    ''' <summary>
    ''' Encodes characters that clash with SQL literals or the stored text as &lt;#n&gt;, where n is
    ''' the character's decimal code, e.g. "it's" becomes "it&lt;#39&gt;s"; Restore_Sonderzeichen
    ''' reverses this. NurFehlerAbfangen limits encoding to Chr(0) and the apostrophe.
    ''' LeerzeichenErhalten=False also encodes spaces. MaxTextLaenge&gt;0 shortens the result
    ''' without leaving a broken code at its end.
    ''' </summary>
    Public Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        Dim strWrk As String = Text
        Dim intWrk As Double
        Dim i, p As Integer

        If NurFehlerAbfangen = False Then
            ' Each code from 0 to 255 is checked, and every occurrence of a listed character is
            ' replaced by its <#n> code.
            For intWrk = 0 To 255
                Select Case intWrk
                    ' Code 171 is not encoded as itself. Only when WP41Importer is set does it
                    ' become the codes for carriage return and line feed, which
                    ' Restore_Sonderzeichen later turns into a line break.
                    Case 171
                        If WP41Importer = True Then
                            strWrk = Replace(strWrk, Chr(CInt(intWrk)), "<#13><#10>")
                        End If
                    ' The list covers control characters 0 to 31, the double quote, apostrophe,
                    ' asterisk, comma, square brackets, DEL and a few codes above 127.
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39 'Kontrollzeichen
                        If InStr(strWrk, Chr(CInt(intWrk))) > 0 Then strWrk = Replace(strWrk, Chr(CInt(intWrk)), "<#" & Format(intWrk, "") & ">")
                End Select
            Next
        Else
            ' Nur die reservierten Zeichen ausfiltern
            If InStr(strWrk, Chr(0)) > 0 Then strWrk = Replace(strWrk, Chr(0), "<#0>")
            If InStr(strWrk, "'") > 0 Then strWrk = Replace(strWrk, "'", "<#39>")
        End If

        If LeerzeichenErhalten = False Then
            strWrk = Replace(strWrk, " ", "<#32>")
        End If

        If MaxTextLaenge > 0 Then
            strWrk = TextMaxLaengeCodes(strWrk, MaxTextLaenge) ' Auf Länge kürzen

            ' Checken, ob ein Sonderzeichen im Text abgeschnitten wurde -> ansonsten über den Export hinaus Sonderzeichen schreiben, die nicht ins Feld passen
            p = InStrRev(strWrk, "<#")
            ' For example, if shortening leaves "ab<#3", the last "<#" is at position 3 with no
            ' ">" after it, so the text is cut to "ab".
            If p > 0 Then
                i = InStr(p, strWrk, ">")
                If i = 0 Then strWrk = Left(strWrk, p - 1)
            End If
        End If

        Return strWrk
    End Function

    ''' <summary>
    ''' Replaces every &lt;#n&gt; code with the character whose code is n, e.g. "it&lt;#39&gt;s"
    ''' gives "it's". Each pass takes the first remaining code and replaces all its occurrences at
    ''' once. Codes above 255 go through ChrW, the rest through Chr. The loop stops when no "&lt;#"
    ''' is left or the first one has no closing "&gt;", so text from an unclosed code onward stays
    ''' as it is.
    ''' </summary>
    Public Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim pos1, pos2 As Integer
        Dim strWrk As String = Text
        Dim strTemp, strZeichen As String
        Dim intZeichen As Integer

        strTemp = Text
        pos1 = InStr(1, strTemp, "<#")
        Do While pos1 > 0
            pos1 = InStr(1, strTemp, "<#")
            If pos1 > 0 Then
                pos2 = InStr(pos1 + 1, strTemp, ">")
                If pos2 <= 0 Then Exit Do
                strZeichen = Mid(strTemp, pos1, pos2 - pos1 + 1)
                strZeichen = Left(strZeichen, Len(strZeichen) - 1)
                strZeichen = Right(strZeichen, Len(strZeichen) - 2) ' "<" und "#" Weg
                ' Val reads the leading digits; a code without digits yields 0 and is replaced by
                ' Chr(0).
                intZeichen = CInt(Val(strZeichen))
                If intZeichen > 255 Then
                    strTemp = Replace(strTemp, "<#" & strZeichen & ">", ChrW(intZeichen))
                Else
                    strTemp = Replace(strTemp, "<#" & strZeichen & ">", Chr(intZeichen))
                End If
            End If
        Loop
        strWrk = strTemp

        Restore_Sonderzeichen = strWrk
    End Function

    ''' <summary>
    ''' Turns user text into a number under any culture's decimal separator. AllowedChars is given
    ''' the digits and that separator, and the separator is then replaced by "." because Val only
    ''' understands a dot. With a comma separator, "12,5" becomes "12.5" and so 12.5.
    ''' </summary>
    Public Function TextzuZahl(ByVal Text As String) As Double
        Dim s As String

        s = GB_Helper.GBFunc.AllowedChars(Text, "0123456789" & System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        s = Replace(s, System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
        Return Val(s)
    End Function

    ''' <summary>
    ''' Formats with up to nine decimal places and no grouping, then replaces a comma decimal
    ''' separator by "." for use in SQL text, e.g. 3.25 under German settings gives "3,25" and then
    ''' "3.25"; 0 gives "0".
    ''' </summary>
    Public Function ZahlzuDBstring(ByVal Zahl As Double) As String
        Dim strWrk As String = Format(Zahl, "##############0.#########")

        strWrk = Replace(strWrk, ",", ".")
        Return strWrk
    End Function

    ''' <summary>
    ''' Normalises a typed duration to "H:MM". Comma, dot and slash all count as separators, and
    ''' minutes of 60 or more carry into the hours, e.g. "1,75" becomes "1:75" and then "2:15".
    ''' Input without a separator is hours only, so "3" gives "3:00".
    ''' </summary>
    Public Function TextZuZeitString(ByVal Text As String) As String
        Dim strWrk As String
        Dim zH, zM As Double
        Dim strParts() As String

        strWrk = GB_Helper.GBFunc.AllowedChars(Text, "0123456789:,./")
        strWrk = Replace(strWrk, ",", ":")
        strWrk = Replace(strWrk, ".", ":")
        strWrk = Replace(strWrk, "/", ":")

        strParts = Split(strWrk, ":")
        ' ReDim Preserve makes exactly two parts: a missing minutes part becomes Nothing, which
        ' Val reads as 0, and any third part is dropped.
        ReDim Preserve strParts(1)

        zH = Val(strParts(0))
        zM = Val(strParts(1))
        Do While zM >= 60
            zH += 1
            zM += -60
        Loop

        TextZuZeitString = Format(zH, "########0") & ":" & Format(zM, "00")
    End Function

    ''' <summary>
    ''' Converts "H:MM" into decimal hours, e.g. "2:15" gives 2 + 15/60 = 2.25; a missing minutes
    ''' part counts as 0.
    ''' </summary>
    Public Function ZeitstringZuStundenfaktor(ByVal ZeitString As String) As Double
        Dim doubleWholeZeit, doubleMinuten As Double
        Dim doubleFractionMin As Double
        Dim strTime() As String

        strTime = Split(ZeitString, ":")
        ReDim Preserve strTime(1)

        doubleWholeZeit = Val(strTime(0))
        doubleMinuten = Val(strTime(1))

        doubleFractionMin = doubleMinuten / 60

        Return doubleWholeZeit + doubleFractionMin
    End Function
#End Region

#Region "Datenbanken anlegen/löschen/checken"
    ''' <summary>
    ''' Creates the application's default database from the stored connection settings.
    ''' </summary>
    Public Function CreateDatabaseDefault() As Boolean
        Return CreateDatabase(GB_Helper.AppConnDefault.DBFilename, GB_Helper.AppConnDefault.ConnServerTyp, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password, GB_Helper.AppConnDefault.ConnServer)
    End Function

    ''' <summary>
    ''' Creates an empty database. For Access, ADOX creates the file in Jet 4.0 format (Engine Type
    ''' 5), and success is judged only by whether the file exists afterwards. For SQL a CREATE
    ''' DATABASE runs on a server-level connection without a catalog; its Open lies outside the Try,
    ''' so connection failures propagate to the caller. Every other server type returns False.
    ''' </summary>
    Public Function CreateDatabase(ByVal Filename As String, ByVal DatabaseType As GB_Helper.ConSrv, Optional ByVal Username As String = "", Optional ByVal Pwd As String = "", Optional ByVal Server As String = "") As Boolean
        Dim Ergebnis As Boolean = False
        Dim strWrk As String = ""
        Dim oADOX As Object
        Dim oComm As System.Data.OleDb.OleDbCommand

        Select Case DatabaseType
            Case GB_Helper.ConSrv.Access
                oADOX = CreateObject("ADOX.Catalog")
                Try
                    oADOX.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source='" & Filename & "';JET OLEDB:Database Password=" & Pwd & "; Jet OLEDB:Engine Type=5;")
                Catch ex As Exception
                End Try

                oADOX = Nothing

                Ergebnis = File.Exists(Filename)

            Case GB_Helper.ConSrv.SQL
                oComm = New OleDbCommand("CREATE DATABASE " & Filename)

                ' The Windows login is used only when both Username and Pwd are empty.
                If Username = "" And Pwd = "" Then
                    oComm.Connection = New OleDb.OleDbConnection("Provider=sqloledb;Data Source=" & Server & ";Integrated Security=SSPI;")
                Else
                    oComm.Connection = New OleDb.OleDbConnection("Provider=sqloledb;Data Source=" & Server & ";User ID=" & Username & ";Password=" & Pwd & ";")
                End If

                oComm.Connection.Open()

                Try
                    oComm.ExecuteNonQuery()
                    Ergebnis = True
                Catch ex As Exception
                End Try

                oComm.Connection.Close()
                oComm.Dispose()
        End Select

        Return Ergebnis
    End Function

    ''' <summary>
    ''' Deletes the application's default database using the stored connection settings.
    ''' </summary>
    Public Function DeleteDatabaseDefault() As Boolean
        Return DeleteDatabase(GB_Helper.AppConnDefault.DBFilename, GB_Helper.AppConnDefault.ConnServerTyp, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password, GB_Helper.AppConnDefault.ConnServer)
    End Function

    ''' <summary>
    ''' Removes a database after closing the shared reader and connection, so the Access file is no
    ''' longer held by them; DoEvents processes pending messages before the delete. For Access the
    ''' file is deleted and success means it is gone. For SQL a DROP DATABASE runs on a server-level
    ''' connection, and any error gives False. Other types return False.
    ''' </summary>
    Public Function DeleteDatabase(ByVal Databasename As String, ByVal DatabaseType As GB_Helper.ConSrv, Optional ByVal Username As String = "", Optional ByVal Pwd As String = "", Optional ByVal Server As String = "") As Boolean
        Dim Ergebnis As Boolean = False
        Dim strWrk As String = ""
        Dim oComm As System.Data.OleDb.OleDbCommand

        Try
            GB_Helper.oDBr.Close()
        Catch ex As Exception
        End Try
        Try
            GB_Helper.oConn.Close()
        Catch ex As Exception

        End Try

        My.Application.DoEvents()

        Select Case DatabaseType
            Case GB_Helper.ConSrv.Access
                GB_Helper.GBFF.DeleteFile(Databasename, False, False)
                Ergebnis = Not File.Exists(Databasename)

            Case GB_Helper.ConSrv.SQL

                oComm = New OleDbCommand("DROP DATABASE " & Databasename)

                If Username = "" And Pwd = "" Then
                    oComm.Connection = New OleDb.OleDbConnection("Provider=sqloledb;Data Source=" & Server & ";Integrated Security=SSPI;")
                Else
                    oComm.Connection = New OleDb.OleDbConnection("Provider=sqloledb;Data Source=" & Server & ";User ID=" & Username & ";Password=" & Pwd & ";")
                End If

                Try
                    oComm.Connection.Open()
                    oComm.ExecuteNonQuery()
                    Ergebnis = True
                Catch ex As Exception
                Finally
                    oComm.Connection.Close()
                    oComm.Dispose()
                End Try

        End Select

        Return Ergebnis
    End Function

    ''' <summary>
    ''' Checks the default database using the stored connection settings.
    ''' </summary>
    Public Function DatabaseExistDefault() As Boolean
        Return DatabaseExist(GB_Helper.AppConnDefault.DBFilename, GB_Helper.AppConnDefault.ConnServerTyp, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password, GB_Helper.AppConnDefault.ConnServer)
    End Function

    ''' <summary>
    ''' For Access this checks for the file. For SQL it lists the server's databases and compares
    ''' names case-insensitively. The listing is called with empty credentials, so it logs in with
    ''' Windows authentication whatever Username and Pwd contain. An empty list skips the loop and
    ''' returns False.
    ''' </summary>
    Public Function DatabaseExist(ByVal Filename As String, ByVal DatabaseType As GB_Helper.ConSrv, Optional ByVal Username As String = "", Optional ByVal Pwd As String = "", Optional ByVal Server As String = "") As Boolean
        Dim Ergebnis As Boolean = False
        Dim strWrk() As String

        Select Case DatabaseType
            Case GB_Helper.ConSrv.Access
                Ergebnis = File.Exists(Filename)

            Case GB_Helper.ConSrv.SQL
                strWrk = GB_Helper.GBDB.GetSqlServerDatabases(Server, "", "")

                Dim i As Integer
                For i = LBound(strWrk) To UBound(strWrk)
                    If LCase(Filename) = LCase(strWrk(i)) Then
                        Ergebnis = True
                        Exit For
                    End If
                Next
        End Select

        Return Ergebnis
    End Function

    ''' <summary>
    ''' Asks SqlDataSourceEnumerator for SQL Server instances visible on the network and keeps rows
    ''' whose Version passes the filter, which compares text. Named instances are returned as
    ''' "Server\Instance", default ones as "Server". A NULL ServerName or InstanceName makes CStr
    ''' throw and is treated as ""; rows without a server name are skipped.
    ''' </summary>
    Public Function EnumLocalSQLServer8AndHigher() As String()
        Dim dataSources As Data.Sql.SqlDataSourceEnumerator = Data.Sql.SqlDataSourceEnumerator.Instance
        Dim dataTable As System.Data.DataTable = dataSources.GetDataSources()
        Dim foundInstances As System.Collections.ArrayList = New System.Collections.ArrayList
        Dim dbRows() As System.Data.DataRow

        Dim SQLServer As String = ""
        Dim SQLInstance As String = ""

        dbRows = dataTable.Select("Version >= '8%'")
        For Each dbRow As DataRow In dbRows
            Try
                SQLServer = CStr(dbRow("ServerName"))
            Catch ex As Exception
                SQLServer = ""
            End Try
            Try
                SQLInstance = CStr(dbRow("InstanceName"))
            Catch ex As Exception
                SQLInstance = ""
            End Try

            If SQLServer <> "" And SQLInstance <> "" Then
                foundInstances.Add(SQLServer & "\" & SQLInstance)
            ElseIf SQLServer <> "" Then
                foundInstances.Add(SQLServer)
            End If
        Next

        Return CType(foundInstances.ToArray(GetType(System.String)), String())
    End Function
#End Region

#Region "Datenbanken auflisten"
    ''' <summary>
    ''' Lists the databases on the default server with the stored credentials.
    ''' </summary>
    Public Function GetSqlServerDatabasesDefault() As String()
        Return GetSqlServerDatabases(GB_Helper.AppConnDefault.ConnServer, GB_Helper.AppConnDefault.Username, GB_Helper.AppConnDefault.Password)
    End Function

    ''' <summary>
    ''' Lists the database names on strServer through SQL-DMO, using a trusted Windows login when
    ''' both user and password are empty. A failed connect or enumeration is swallowed, so the
    ''' result is empty or holds the names collected before the error.
    ''' </summary>
    Public Function GetSqlServerDatabases(ByVal strServer As String, Optional ByVal strUser As String = "", Optional ByVal strPassword As String = "") As String()
        Dim o_server As New SQLDMO.SQLServer
        Dim o_db As Object
        Dim al As New ArrayList
        Dim Ergebnis() As String

        If strUser = "" And strPassword = "" Then
            o_server.LoginSecure = True
        End If

        Try
            o_server.Connect(strServer, strUser, strPassword)
            For Each o_db In o_server.Databases
                If Not o_db.name Is Nothing Then
                    Call al.Add(o_db.name)
                End If
            Next
        Catch ex As Exception
        End Try

        ' Close runs even when Connect failed.
        o_server.Close()

        Ergebnis = CType(al.ToArray(GetType(System.String)), String())

        Return Ergebnis
    End Function
#End Region

#Region "Tabelle Spalten hinzufügen"
    ''' <summary>
    ''' Tests for a table by selecting from it: a missing table makes QueryDB fail and return False.
    ''' Success leaves an open reader in GB_Helper.oDBr, and a failure is written to the error logs
    ''' like any other query.
    ''' </summary>
    Public Function TableExist(ByVal TableName As String) As Boolean
        Dim boolWrk As Boolean

        boolWrk = QueryDB("Select * FROM " & TableName)

        Return boolWrk
    End Function

    ''' <summary>
    ''' Creates a table with the single int column ID. The result comes from TableExist, so it is
    ''' also True when the table already existed.
    ''' </summary>
    Public Function AddTable(ByVal Tablename As String) As Boolean
        Execute("CREATE TABLE " & Tablename & " (ID int)")
        Return TableExist(Tablename)
    End Function

    ''' <summary>
    ''' Translates an abstract field type into the column type for the server type in AppConnDefault
    ''' and adds the column with ALTER TABLE, e.g. adText1000 on Access gives "ALTER TABLE T ADD
    ''' Notes Memo". The Execute result is ignored, and success is judged by ColumnExist. Server
    ''' types without a case leave Column empty.
    ''' </summary>
    Public Function AddColumn(ByVal TableName As String, ByVal Columnname As String, ByVal Typ As GB_Helper.FeldDatenType) As Boolean
        Dim Column As String = ""

        Select Case Typ
            Case GB_Helper.FeldDatenType.adAutowert
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "Identity(1,1)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "Int"
                    Case GB_Helper.ConSrv.SQL
                        Column = "uniqueidentifier"
                End Select
            Case GB_Helper.FeldDatenType.adDateTime
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "DateTime"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "Date"
                    Case GB_Helper.ConSrv.SQL
                        Column = "DateTime"
                End Select
            Case GB_Helper.FeldDatenType.adDecimal
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "Decimal(18,9)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "Decimal(18,9)"
                    Case GB_Helper.ConSrv.SQL
                        Column = "Decimal(18,9)"

                End Select
            Case GB_Helper.FeldDatenType.adDouble
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "Double"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "Number"
                    Case GB_Helper.ConSrv.SQL
                        Column = "Float"
                End Select
            Case GB_Helper.FeldDatenType.adInteger
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "Integer"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "Int"
                    Case GB_Helper.ConSrv.SQL
                        Column = "Int"
                End Select
            Case GB_Helper.FeldDatenType.adOLEObject
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "OLEObject"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "Blob"
                    Case GB_Helper.ConSrv.SQL
                        Column = "Image"
                End Select
            Case GB_Helper.FeldDatenType.adText5
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "Text(5)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "VarChar(5)"
                    Case GB_Helper.ConSrv.SQL
                        Column = "VarChar(5)"
                End Select
            Case GB_Helper.FeldDatenType.adText50
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "Text(50)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "VarChar(50)"
                    Case GB_Helper.ConSrv.SQL
                        Column = "VarChar(50)"
                End Select
            Case GB_Helper.FeldDatenType.adText250
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "Text(250)"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "VarChar(250)"
                    Case GB_Helper.ConSrv.SQL
                        Column = "VarChar(250)"
                End Select
            Case GB_Helper.FeldDatenType.adText1000
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        ' Access Text columns hold at most 255 characters, so both longer text
                        ' types map to Memo there.
                        Column = "Memo"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "VarChar2(1000)"
                    Case GB_Helper.ConSrv.SQL
                        Column = "VarChar(1000)"
                End Select
            Case GB_Helper.FeldDatenType.adText4000
                Select Case GB_Helper.AppConnDefault.ConnServerTyp
                    Case GB_Helper.ConSrv.Access, GB_Helper.ConSrv.MSRemote
                        Column = "Memo"
                    Case GB_Helper.ConSrv.Oracle, GB_Helper.ConSrv.OracleXE
                        Column = "VarChar2(4000)"
                    Case GB_Helper.ConSrv.SQL
                        Column = "VarChar(4000)"
                End Select
        End Select

        Execute("ALTER TABLE " & TableName & " ADD " & Columnname & " " & Column)

        Return ColumnExist(TableName, Columnname)
    End Function

    ''' <summary>
    ''' Selects only the named column, so the query fails and returns False when either the column
    ''' or the table is missing.
    ''' </summary>
    Public Function ColumnExist(ByVal TableName As String, ByVal Columnname As String) As Boolean
        Dim boolWrk As Boolean

        boolWrk = QueryDB("SELECT (" & Columnname & ") FROM " & TableName)

        Return boolWrk
    End Function

    ''' <summary>
    ''' Success means the column can no longer be selected afterwards.
    ''' </summary>
    Public Function DeleteColumn(ByVal Tablename As String, ByVal Columnname As String) As Boolean
        Execute("ALTER TABLE " & Tablename & " DROP COLUMN " & Columnname)

        Return Not ColumnExist(Tablename, Columnname)
    End Function

    ''' <summary>
    ''' Success means a SELECT on the table fails afterwards.
    ''' </summary>
    Public Function DeleteTable(ByVal Tablename As String) As Boolean
        Execute("DROP TABLE " & Tablename)

        Return Not TableExist(Tablename)
    End Function
#End Region

#Region "Texte maskieren"
    ''' <summary>
    ''' Counts the double quotes in Text and appends one more when the count is odd, so
    ''' ParseToSQLstring always sees closed quoted phrases, e.g. live "unplugged becomes live
    ''' "unplugged". The count is also written to the console.
    ''' </summary>
    Private Function CheckAnfuehrungszeichen(ByVal Text As Object) As String
        Dim Anzahl As Integer
        Dim pos As Integer = 0

        Anzahl = 0
        pos = InStr(CStr(Text), """")
        If pos > 0 Then
            Anzahl = 1
            Do While pos > 0
                pos = InStr(pos + 1, CStr(Text), """")
                If pos > 0 Then Anzahl += 1
            Loop
        End If

        Console.WriteLine(Anzahl)

        ' Anzahl / 2 is a floating division and Anzahl \ 2 an integer division; they differ only
        ' for odd counts, e.g. 3/2 = 1.5 against 3\2 = 1.
        If Anzahl / 2 <> Anzahl \ 2 Then
            Return CStr(Text + """"c)
        End If

        Return CStr(Text)
    End Function

    ''' <summary>
    ''' Turns a search line into a SELECT over Table. Words without a prefix are joined with OR,
    ''' words prefixed "+" are required (AND ... LIKE) and words prefixed "-" are excluded (AND ...
    ''' NOT LIKE). Text in double quotes counts as one term. The listed columns are concatenated
    ''' with spaces, so a term may match in any of them. Returns "" when the input has no letter A
    ''' to Z and no digit.
    ''' </summary>
    Public Function ParseToSQLstring(ByVal strString As String, ByVal Table As String, ByVal SpaltenKommaGetrennt As String, Optional ByVal WholeWord As Boolean = False, Optional ByVal SelSpalten As String = "*", Optional ByVal SonderzeichenEntfernen As Boolean = True) As String
        If AllowULog = True Then WP.AddToUserActionLog("Pare to SQL", strString & ", " & Table & ", " & SpaltenKommaGetrennt & ", " & WholeWord.ToString & ", " & SelSpalten)

        Dim strWhere As String = ""
        Dim intZaehlerOR As Integer = 0
        Dim i As Integer
        Dim pos_anf, pos_end As Integer
        Dim wf, vz, st1, st1b As String
        Dim MatchedStrings() As String
        Dim AZChars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        Dim charFound As Boolean

        ' Balancing the quotes first means every opening quote finds a closing one in the loop.
        strString = CheckAnfuehrungszeichen(strString)

        MatchedStrings = Split(SpaltenKommaGetrennt, ",")

        ' wf becomes the Access-style concatenation of all listed columns, e.g. "Artist, Title"
        ' gives "Artist & ' ' & Title".
        wf = Trim(MatchedStrings(0))
        For i = 1 To UBound(MatchedStrings)
            wf += " & ' ' & " & Trim(MatchedStrings(i))
        Next

        If WholeWord = True Then
            ' The surrounding spaces let whole-word matches use LIKE '% term %', which also finds
            ' a term at the start or end of the combined text.
            wf = "' '&" & wf & "&' '"
        End If

        charFound = False
        ' UCase makes lower-case letters count too; input made only of other characters, such as
        ' umlauts or punctuation, returns "".
        For i = 1 To 36
            If InStr(1, UCase$(strString), Mid(AZChars, i, 1)) <> 0 Then
                charFound = True
            End If
        Next

        If charFound = False Then
            Return ""
        End If

        ' Padding with spaces makes each term start after a space. After each step the remaining
        ' text again starts with a space, so pos_end is always 1 inside the loop: vz is the term's
        ' first character and st1 its second.
        strString = " " & Trim(strString) & " "

        intZaehlerOR = 0

        pos_end = 0

        Do While InStr(strString, " ") <> 0
            pos_end = InStr(strString, " ")
            If pos_end = 0 Then
                vz = Mid(strString, pos_end, 1)
                st1 = Mid(strString, pos_end + 1, 1)
            Else
                vz = Mid(strString, pos_end + 1, 1)
                st1 = Mid(strString, pos_end + 2, 1)
            End If
            pos_anf = InStr(pos_end + 1, strString, " ")

            ' For a quoted phrase starting at position 2 with its closing quote at q, st1b =
            ' Mid(s, 3, q-3), the text between the quotes, and the next step starts just after the
            ' closing quote.
            If vz = """" Then
                st1b = Mid(strString, InStr(pos_end, strString, """") + 1, InStr(pos_end + 2, strString, """") - 3)
                pos_anf = InStr(pos_end + 2, strString, """") + 1
            ElseIf st1 = """" Then
                st1b = ""
                Try
                    st1b = "  " & Mid(strString, InStr(pos_end, strString, """") + 1, InStr(pos_end + 4, strString, """") - 4)
                Catch ex As Exception
                End Try
                pos_anf = InStr(pos_end + 4, strString, """") + 1
            Else
                ' For an unquoted term st1b runs from the leading space through the next space,
                ' e.g. " +live ".
                st1b = Mid(strString, 1, InStr(pos_end + 2, strString, " "))
            End If

            ' The term is encoded the same way Remove_Sonderzeichen encodes text, and any <#43> or
            ' <#45> codes are turned back into + and -. Without encoding, apostrophes are doubled
            ' for the SQL literal instead.
            If SonderzeichenEntfernen = True Then
                st1b = Remove_Sonderzeichen(st1b)
                st1b = Replace(st1b, "<#43>", "+")
                st1b = Replace(st1b, "<#45>", "-")
            Else
                st1b = Replace(st1b, "'", "''")
            End If

            Select Case vz
                Case "+"
                    ' The counter is 0 only for the first term, so the first clause gets no AND or
                    ' OR in front.
                    If intZaehlerOR <> 0 Then strWhere = strWhere & " AND"
                    If WholeWord = False Then
                        strWhere = strWhere & " " & wf & " LIKE '%"
                        strWhere = strWhere & Trim(Mid$(st1b, 3))
                        strWhere = strWhere & "%'"
                    Else
                        strWhere = strWhere & " (" & wf & " LIKE '% "
                        strWhere = strWhere & Trim(Mid$(st1b, 3))
                        strWhere = strWhere & " %'"
                        strWhere = strWhere & " OR " & wf & "='" & Trim(st1b) & "')"
                    End If
                Case "-"
                    If intZaehlerOR <> 0 Then strWhere = strWhere & " AND"
                    If WholeWord = False Then
                        strWhere = strWhere & " " & wf & " NOT LIKE '%"
                        strWhere = strWhere & Trim(Mid$(st1b, 3))
                        strWhere = strWhere & "%'"
                    Else
                        strWhere = strWhere & " " & wf & " NOT LIKE '% "
                        strWhere = strWhere & Trim(Mid$(st1b, 3))
                        strWhere = strWhere & " %'"
                    End If
                ' An empty chunk from doubled spaces or from the end of the text adds nothing.
                Case " ", ""
                    strWhere = strWhere
                Case Else
                    If vz <> "+" And vz <> "-" And vz <> " " Then
                        If intZaehlerOR <> 0 Then strWhere = strWhere & " OR"
                        If WholeWord = False Then
                            strWhere = strWhere & " " & wf & " LIKE '%"
                            strWhere = strWhere & Trim$(st1b)
                            strWhere = strWhere & "%'"
                        Else
                            strWhere = strWhere & " (" & wf & " LIKE '% "
                            strWhere = strWhere & Trim$(st1b)
                            strWhere = strWhere & " %'"
                            strWhere = strWhere & " OR " & wf & "='" & Trim(st1b) & "')"
                        End If
                    End If
            End Select

            intZaehlerOR += 1
            ' Drops the processed term; pos_anf points to the space, or the character after a
            ' closing quote, where the next term begins. For example, "rock +live -demo" on
            ' "Artist, Title" yields WHERE Artist & ' ' & Title LIKE '%rock%' AND Artist & ' ' &
            ' Title LIKE '%live%' AND Artist & ' ' & Title NOT LIKE '%demo%'.
            strString = Right$(strString, Len(strString) - pos_anf + 1)

            ' After the last term the remaining text is a single space; vz is then "" and the loop
            ' ends.
            If vz = "" Then Exit Do
        Loop

        If AllowULog = True Then WP.AddToUserActionLog("Parse to SQL Ergebnis", "SELECT " & Trim(SelSpalten) & " FROM " & Trim(Table) & " WHERE " & Trim(strWhere))

        ParseToSQLstring = "SELECT " & Trim(SelSpalten) & " FROM " & Trim(Table) & " WHERE " & Trim(strWhere)
    End Function
#End Region

#Region "Sonstiges"
    ''' <summary>
    ''' Compacts a Jet database file with JRO. It closes the shared connection, keeps a .bak copy,
    ''' compacts into a temporary file beside the original and copies that back over it. Returns
    ''' False without changes when the file is missing or in use. On failure the temporary file is
    ''' deleted and the original is restored from the backup.
    ''' </summary>
    Public Function DBcompress(ByVal MDBFilename As String, Optional ByVal dbPasswort As String = "") As Boolean
        If AllowULog = True Then WP.AddToUserActionLog("Datenbank komprimieren", MDBFilename)

        Try
            GB_Helper.oConn.Close()
        Catch ex As Exception

        End Try

        DBcompress = False
        If File.Exists(MDBFilename) = True Then
            Dim jroObject As JRO.JetEngine
            jroObject = New JRO.JetEngineClass
            Dim ext As String
            Dim strNewConn As String
            Dim strOldConn As String
            Dim pos As Integer
            Dim newFile As String

            ' A file still opened elsewhere cannot be compacted, so the method stops here and
            ' returns False.
            If GB_Helper.GBFF.FileInUse(MDBFilename) = True Then
                Exit Function
            End If

            ' The registry DWORD JRO.Engine.Error under HKCU is set to 1 before compaction and
            ' reset to 0 only after success, so the value stays 1 if the compaction fails or the
            ' process stops.
            GB_Helper.GBReg.WriteDWord(GB_Helper.HKey.HKCU, "Software\DordaVia", "JRO.Engine.Error", 1)
            GB_Helper.GBFF.FileCopy(MDBFilename, MDBFilename & ".bak", True, False)

            ' The temporary name inserts "%temp%" before the extension, e.g. "C:\Daten\cds.mdb"
            ' gives "C:\Daten\cds%temp%.mdb"; it is a literal part of the name, not an environment
            ' variable. CompactDatabase needs a destination that does not exist yet, so any
            ' leftover is deleted first.
            pos = InStrRev(MDBFilename, ".")
            ext = Right(MDBFilename, Len(MDBFilename) - pos)
            newFile = Replace(MDBFilename, "." & ext, "%temp%." & ext)
            GB_Helper.GBFF.DeleteFile(newFile, False, False)

            strOldConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MDBFilename & ";Jet OLEDB:Database Password=" & dbPasswort
            ' The compacted copy is written in Jet 4.0 format (Engine Type 5) with the same
            ' password as the original.
            strNewConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & newFile & ";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Password=" & dbPasswort

            Try
                jroObject.CompactDatabase(strOldConn, strNewConn)

                ' The backup is deleted only after the compacted file has been copied over the
                ' original.
                GB_Helper.GBFF.FileCopy(newFile, MDBFilename, True, False)
                GB_Helper.GBFF.DeleteFile(newFile, False, False)
                GB_Helper.GBFF.DeleteFile(MDBFilename & ".bak", False, False)
                DBcompress = True
                GB_Helper.GBReg.WriteDWord(GB_Helper.HKey.HKCU, "Software\DordaVia", "JRO.Engine.Error", 0)
            Catch ex As Exception
                GB_Helper.GBFF.DeleteFile(newFile, False, False)

                ' The original is replaced only when a backup exists, so a failed compaction
                ' restores the state from before the call.
                If File.Exists(MDBFilename & ".bak") = True Then
                    GB_Helper.GBFF.DeleteFile(MDBFilename, False, False)
                    GB_Helper.GBFF.FileCopy(MDBFilename & ".bak", MDBFilename, True, False)
                End If
            End Try
        End If
    End Function
#End Region

End Class
