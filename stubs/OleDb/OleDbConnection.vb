' Stand-in for System.Data.OleDb.OleDbConnection (the Jet 4.0 / ACE 12 OLE DB provider), over SQLite
' (Mono.Data.Sqlite on the system's libsqlite3). Compiled into the programs as source, so it is bound
' before the OleDb classes of System.Data, which throw NotImplementedException under Mono.
' A Jet or ACE connection string opens the SQLite file named by "Data Source" (password options are
' accepted and ignored); any other provider fails as a provider that is not installed does.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Implements ICloneable

        Private _ConnectionString As String = ""
        Private _State As ConnectionState = ConnectionState.Closed
        Private _Sqlite As SqliteConnection
        Private ReadOnly _Readers As New List(Of OleDbDataReader)

        Shared Sub New()
            JetSqlFunctions.Register()
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            MyBase.New()
            Me.ConnectionString = connectionString
        End Sub

        <DefaultValue(""), RefreshProperties(RefreshProperties.All)>
        Public Overrides Property ConnectionString As String
            Get
                Return _ConnectionString
            End Get
            Set(ByVal value As String)
                If _State <> ConnectionState.Closed Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                If value Is Nothing Then value = ""
                _ConnectionString = value
            End Set
        End Property

        Public Overrides ReadOnly Property ConnectionTimeout As Integer
            Get
                Return 15
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Unquote(Keyword(_ConnectionString, "data source"))
            End Get
        End Property

        Public ReadOnly Property Provider As String
            Get
                Return Keyword(_ConnectionString, "provider")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                If _State <> ConnectionState.Open Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return _State
            End Get
        End Property

        Public Overrides Sub Open()
            If _State <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            If _ConnectionString.Trim = "" Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")

            Dim prov As String = Provider
            If prov = "" Then Throw New ArgumentException("An OLE DB Provider was not specified in the ConnectionString.  An example would be, 'Provider=SQLOLEDB;'.")
            If Not IsJetProvider(prov) Then Throw New InvalidOperationException("The '" & prov & "' provider is not registered on the local machine.")

            Dim source As String = DataSource
            Dim path As String = LocalPath(source)
            If path = "" OrElse Not File.Exists(path) Then Throw New OleDbException("Could not find file '" & source & "'.")

            Dim builder As New DbConnectionStringBuilder()
            builder("Data Source") = path
            builder("FailIfMissing") = "True"
            ' Leave the journal mode as the file has it (Mono.Data.Sqlite would set DELETE on every open).
            builder("Journal Mode") = "Default"
            Dim conn As New SqliteConnection(builder.ConnectionString)
            Try
                conn.Open()
                Using cmd As SqliteCommand = conn.CreateCommand()
                    ' Reading the schema is what tells a SQLite file from anything else.
                    cmd.CommandText = "SELECT COUNT(*) FROM sqlite_master"
                    cmd.ExecuteScalar()
                    cmd.CommandText = "PRAGMA busy_timeout=10000"
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                conn.Dispose()
                If ex.ErrorCode = SQLiteErrorCode.NotADatabase OrElse ex.ErrorCode = SQLiteErrorCode.Corrupt Then Throw New OleDbException("Unrecognized database format '" & source & "'.", ex)
                Throw New OleDbException("The Microsoft Jet database engine cannot open the file '" & source & "'.  It is already opened exclusively by another user, or you need permission to view its data.", ex)
            End Try
            ' Jet lets one connection write while another still reads; SQLite does so in WAL mode.
            ' A file that cannot be switched (read-only folder) stays as it is.
            Try
                Using cmd As SqliteCommand = conn.CreateCommand()
                    cmd.CommandText = "PRAGMA journal_mode=WAL"
                    cmd.ExecuteScalar()
                End Using
            Catch ex As Exception
            End Try

            _Sqlite = conn
            _State = ConnectionState.Open
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Public Overrides Sub Close()
            If _State = ConnectionState.Closed Then Exit Sub
            ' Closing the connection ends the readers still open on it, as in ADO.NET.
            For Each r As OleDbDataReader In _Readers.ToArray()
                Try
                    r.Close()
                Catch ex As Exception
                End Try
            Next
            _Readers.Clear()
            Try
                _Sqlite.Dispose()
            Catch ex As Exception
            End Try
            _Sqlite = Nothing
            _State = ConnectionState.Closed
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' A disposed OleDbConnection is closed and has lost its connection string, but can be
            ' given a new one and opened again.
            If disposing Then
                Close()
                _ConnectionString = ""
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal value As String)
            Throw New NotSupportedException("ChangeDatabase is not supported by the Jet provider.")
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException("Transactions are not supported here.")
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New OleDbConnection(_ConnectionString)
        End Function

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return _Sqlite
            End Get
        End Property

        Friend Sub AddReader(ByVal r As OleDbDataReader)
            _Readers.Add(r)
        End Sub

        Friend Sub RemoveReader(ByVal r As OleDbDataReader)
            _Readers.Remove(r)
        End Sub

        ' Before a write: the readers still open on this connection go on from memory, so the
        ' write is committed at once, as Jet does (see OleDbDataReader).
        Friend Sub DetachReaders()
            For Each r As OleDbDataReader In _Readers.ToArray()
                r.Detach()
            Next
        End Sub

        Private Shared Function IsJetProvider(ByVal prov As String) As Boolean
            Dim p As String = prov.Trim.ToLowerInvariant
            Return p.StartsWith("microsoft.jet.oledb.") OrElse p.StartsWith("microsoft.ace.oledb.")
        End Function

        ' Value of one keyword of an OLE DB connection string ("" when missing); keys are case-insensitive
        ' and may carry spaces around them ("Provider=...; Data Source=...").
        Private Shared Function Keyword(ByVal connStr As String, ByVal key As String) As String
            Dim result As String = ""
            For Each part As String In connStr.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(part.Substring(0, eq).Trim, key, StringComparison.OrdinalIgnoreCase) Then
                    result = part.Substring(eq + 1).Trim
                End If
            Next
            Return result
        End Function

        Private Shared Function Unquote(ByVal s As String) As String
            If s.Length >= 2 AndAlso ((s.StartsWith("'") AndAlso s.EndsWith("'")) OrElse (s.StartsWith("""") AndAlso s.EndsWith(""""))) Then
                Return s.Substring(1, s.Length - 2)
            End If
            Return s
        End Function

        ' The code builds Windows paths; on Unix the backslashes become slashes, and a file name that
        ' differs only in case is found as Windows would find it.
        Private Shared Function LocalPath(ByVal source As String) As String
            If source = "" Then Return ""
            If Path.DirectorySeparatorChar <> "/"c Then Return source
            source = source.Replace("\"c, "/"c)
            Do While source.Contains("//")
                source = source.Replace("//", "/")
            Loop
            Try
                Dim dir As String = Path.GetDirectoryName(source), name As String = Path.GetFileName(source)
                If dir = "" Then dir = "."
                If Directory.Exists(dir) Then
                    Dim found As String = ""
                    For Each entry As String In Directory.GetFiles(dir)
                        Dim entryName As String = Path.GetFileName(entry)
                        If entryName = name Then Return source
                        If found = "" AndAlso String.Equals(entryName, name, StringComparison.OrdinalIgnoreCase) Then found = Path.Combine(Path.GetDirectoryName(source), entryName)
                    Next
                    If found <> "" Then Return found
                End If
            Catch ex As Exception
            End Try
            Return source
        End Function
    End Class

End Namespace
