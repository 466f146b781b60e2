' Stand-in for System.Data.OleDb.OleDbCommand of the Jet OLE DB provider, over SQLite: the Jet SQL
' the programs send is turned into SQLite SQL (JetSql.vb), the positional ? parameters are bound in
' order, and SQLite errors come back as OleDbException.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Implements ICloneable

        Private _CommandText As String = ""
        Private _CommandTimeout As Integer = 30
        Private _CommandType As CommandType = CommandType.Text
        Private _Connection As OleDbConnection
        Private _Transaction As DbTransaction
        Private _DesignTimeVisible As Boolean = True
        Private _UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Private ReadOnly _Parameters As New OleDbParameterCollection

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            MyBase.New()
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            MyBase.New()
            CommandText = cmdText
            _Connection = connection
        End Sub

        <DefaultValue("")>
        Public Overrides Property CommandText As String
            Get
                Return _CommandText
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                _CommandText = value
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return _CommandTimeout
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw New ArgumentException("Invalid CommandTimeout value " & value & "; the value must be >= 0.")
                _CommandTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' CommandType is only stored in this stub, and every command runs as SQL text; OleDb
        ''' instead reads the whole named table for TableDirect and calls a stored procedure for
        ''' StoredProcedure.
        ''' </summary>
        Public Overrides Property CommandType As CommandType
            Get
                Return _CommandType
            End Get
            Set(ByVal value As CommandType)
                _CommandType = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _Connection
            End Get
            Set(ByVal value As OleDbConnection)
                _Connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _Connection
            End Get
            Set(ByVal value As DbConnection)
                _Connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _Parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _Transaction
            End Get
            Set(ByVal value As DbTransaction)
                _Transaction = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible As Boolean
            Get
                Return _DesignTimeVisible
            End Get
            Set(ByVal value As Boolean)
                _DesignTimeVisible = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return _UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                _UpdatedRowSource = value
            End Set
        End Property

        ''' <summary>
        ''' Cancel does nothing in this stub, unlike OleDb, which tries to stop a command that is
        ''' running.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Prepare does nothing in this stub, not even check the connection, unlike OleDb, which
        ''' throws InvalidOperationException when the connection is not set or not open.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return CreateParameter()
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim c As New OleDbCommand(_CommandText, _Connection)
            c.CommandTimeout = _CommandTimeout
            c.CommandType = _CommandType
            For Each p As OleDbParameter In _Parameters
                c.Parameters.Add(New OleDbParameter(p.ParameterName, p.OleDbType, p.Size) With {.Value = p.Value})
            Next
            Return c
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim cmd As SqliteCommand = MakeSqliteCommand("ExecuteNonQuery")
            _Connection.DetachReaders()
            Try
                Return cmd.ExecuteNonQuery()
            Catch ex As SqliteException
                Throw JetSql.ToOleDbException(ex)
            Finally
                cmd.Dispose()
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = ExecuteReader()
                If r.Read() AndAlso r.FieldCount > 0 Then Return r.GetValue(0)
            End Using
            Return Nothing
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim cmd As SqliteCommand = MakeSqliteCommand("ExecuteReader")
            If Not cmd.CommandText.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then _Connection.DetachReaders()
            Dim sr As SqliteDataReader
            Try
                sr = cmd.ExecuteReader()
            Catch ex As SqliteException
                cmd.Dispose()
                Throw JetSql.ToOleDbException(ex)
            End Try
            Return New OleDbDataReader(sr, cmd, _Connection, behavior)
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        ' Checks the state as OleDb does, translates the SQL and binds the parameters by position.
        Private Function MakeSqliteCommand(ByVal method As String) As SqliteCommand
            If _Connection Is Nothing Then Throw New InvalidOperationException(method & ": Connection property has not been initialized.")
            If _Connection.State <> ConnectionState.Open Then Throw New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is closed.")
            If _CommandText.Trim = "" Then Throw New InvalidOperationException(method & ": CommandText property has not been initialized")

            Dim placeholders As Integer
            Dim sql As String = JetSql.Translate(_CommandText, placeholders)
            If placeholders > _Parameters.Count Then Throw New OleDbException("No value given for one or more required parameters.")

            Dim cmd As SqliteCommand = _Connection.Sqlite.CreateCommand()
            cmd.CommandText = sql
            cmd.CommandTimeout = _CommandTimeout
            For i As Integer = 0 To placeholders - 1
                Dim p As OleDbParameter = _Parameters(i)
                If p.Value Is Nothing Then
                    cmd.Dispose()
                    Throw New OleDbException("Parameter ?_" & (i + 1) & " has no default value.")
                End If
                Dim sp As New SqliteParameter()
                sp.Value = JetSql.ParameterValue(p.Value)
                cmd.Parameters.Add(sp)
            Next
            Return cmd
        End Function
    End Class

End Namespace
