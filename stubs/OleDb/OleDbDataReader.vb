' Stand-in for System.Data.OleDb.OleDbDataReader of the Jet OLE DB provider, over a SQLite reader.
' As Jet does: column names are found whatever their case, a column name that occurs twice in a
' result (SELECT * over a join) is called Table.Column, whole numbers come back as Integer when they
' fit, and GetBytes/GetChars read a blob or text in pieces.
' Jet writes each statement at once, even while a reader on the same connection is still open; in
' SQLite that reader's statement would hold the connection's transaction open (its write stays
' uncommitted and blocks every other writer, or fails on a stale snapshot). So before a write the
' connection's open readers let go of their statement: they read the rest of their rows into memory
' and go on from there (Detach).
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _Reader As SqliteDataReader
        Private ReadOnly _Command As SqliteCommand
        Private ReadOnly _Connection As OleDbConnection
        Private ReadOnly _Behavior As CommandBehavior
        Private ReadOnly _Names() As String
        Private ReadOnly _Ordinals As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private _Closed As Boolean
        Private _OnRow As Boolean
        ' The last value read by GetBytes/GetChars, so that reading a blob in pieces reads it once.
        Private _PieceKey As Integer = -1
        Private _Piece As Object
        ' After Detach: the rows not yet read (the current one first) and what the statement told.
        Private _Rows As Queue(Of Object())
        Private _Row() As Object
        Private _HasRows As Boolean
        Private _Types() As Type
        Private _Schema As DataTable
        Private _RecordsAffected As Integer

        Friend Sub New(ByVal reader As SqliteDataReader, ByVal command As SqliteCommand, ByVal connection As OleDbConnection, ByVal behavior As CommandBehavior)
            MyBase.New()
            _Reader = reader
            _Command = command
            _Connection = connection
            _Behavior = behavior
            _Connection.AddReader(Me)

            Dim n As Integer = reader.FieldCount
            ReDim _Names(n - 1)
            Dim seen As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            Dim doubled As Boolean = False
            For i As Integer = 0 To n - 1
                _Names(i) = reader.GetName(i)
                If seen.ContainsKey(_Names(i)) Then doubled = True Else seen.Add(_Names(i), i)
            Next
            If doubled Then QualifyDoubledNames()
            For i As Integer = 0 To n - 1
                If Not _Ordinals.ContainsKey(_Names(i)) Then _Ordinals.Add(_Names(i), i)
            Next
        End Sub

        ' A name that occurs more than once is given its table: "Musik_Dateien.FileID".
        Private Sub QualifyDoubledNames()
            Dim tables(_Names.Length - 1) As String
            Try
                Dim schema As DataTable = _Reader.GetSchemaTable()
                For Each row As DataRow In schema.Rows
                    Dim i As Integer = CInt(row("ColumnOrdinal"))
                    If i >= 0 AndAlso i < tables.Length AndAlso Not TypeOf row("BaseTableName") Is DBNull Then tables(i) = CStr(row("BaseTableName"))
                Next
            Catch ex As Exception
            End Try
            Dim count As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
            For Each name As String In _Names
                If count.ContainsKey(name) Then count(name) += 1 Else count.Add(name, 1)
            Next
            For i As Integer = 0 To _Names.Length - 1
                If count(_Names(i)) > 1 AndAlso Not String.IsNullOrEmpty(tables(i)) Then _Names(i) = tables(i) & "." & _Names(i)
            Next
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                CheckOpen("FieldCount")
                Return _Names.Length
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                CheckOpen("HasRows")
                If _Rows IsNot Nothing Then Return _HasRows
                Return _Reader.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _Closed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                If _Rows IsNot Nothing Then Return _RecordsAffected
                Return _Reader.RecordsAffected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            CheckOpen("Read")
            _PieceKey = -1
            _Piece = Nothing
            If _Rows IsNot Nothing Then
                _OnRow = _Rows.Count > 0
                _Row = If(_OnRow, _Rows.Dequeue(), Nothing)
                Return _OnRow
            End If
            Try
                _OnRow = _Reader.Read()
                Return _OnRow
            Catch ex As SqliteException
                Throw JetSql.ToOleDbException(ex)
            End Try
        End Function

        Public Overrides Function NextResult() As Boolean
            CheckOpen("NextResult")
            Return False
        End Function

        Public Overrides Sub Close()
            If _Closed Then Exit Sub
            _Closed = True
            If _Rows Is Nothing Then ReleaseStatement()
            _Rows = Nothing
            _Row = Nothing
            _Connection.RemoveReader(Me)
            If (_Behavior And CommandBehavior.CloseConnection) = CommandBehavior.CloseConnection Then _Connection.Close()
        End Sub

        Private Sub ReleaseStatement()
            Try
                _Reader.Close()
            Catch ex As Exception
            End Try
            Try
                _Command.Dispose()
            Catch ex As Exception
            End Try
        End Sub

        ' Reads the rows still to come (and the current one) into memory and ends the SQLite
        ' statement; the reader goes on from memory. Called by the connection before a write.
        Friend Sub Detach()
            If _Closed OrElse _Rows IsNot Nothing Then Exit Sub
            Dim rows As New Queue(Of Object())
            Dim n As Integer = _Names.Length
            ReDim _Types(n - 1)
            Try
                _HasRows = _Reader.HasRows
                _RecordsAffected = _Reader.RecordsAffected
                _Schema = _Reader.GetSchemaTable()
            Catch ex As Exception
            End Try
            For i As Integer = 0 To n - 1
                Try
                    _Types(i) = _Reader.GetFieldType(i)
                Catch ex As Exception
                    _Types(i) = GetType(Object)
                End Try
            Next
            Dim current() As Object = Nothing
            Try
                If _OnRow Then current = RawValues()
                While _Reader.Read()
                    rows.Enqueue(RawValues())
                End While
            Catch ex As Exception
                ' What could not be read ends the rows here, as a failing Read would.
            End Try
            ReleaseStatement()
            _Row = current
            _Rows = rows
        End Sub

        Private Function RawValues() As Object()
            Dim v(_Names.Length - 1) As Object
            For i As Integer = 0 To v.Length - 1
                Try
                    v(i) = _Reader.GetValue(i)
                Catch ex As Exception
                    v(i) = ex
                End Try
            Next
            Return v
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            CheckOpen("GetName")
            Return _Names(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            CheckOpen("GetOrdinal")
            Dim i As Integer
            If name IsNot Nothing AndAlso _Ordinals.TryGetValue(name, i) Then Return i
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            ' Only Integer, Double and byte-array fields get their own name here. Integer also
            ' takes in every Long column, through GetFieldType. Any other field type, Date or
            ' Boolean among them, is reported as DBTYPE_WVARCHAR, where the real reader names each
            ' column's own OLE DB type.
            Dim t As Type = GetFieldType(ordinal)
            If t Is GetType(Integer) Then Return "DBTYPE_I4"
            If t Is GetType(Double) Then Return "DBTYPE_R8"
            If t Is GetType(Byte()) Then Return "DBTYPE_BINARY"
            Return "DBTYPE_WVARCHAR"
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            CheckOpen("GetFieldType")
            Dim t As Type = If(_Rows IsNot Nothing, _Types(ordinal), _Reader.GetFieldType(ordinal))
            If t Is GetType(Long) Then Return GetType(Integer)
            Return t
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            CheckRow()
            Dim v As Object
            If _Rows IsNot Nothing Then
                v = _Row(ordinal)
                If TypeOf v Is SqliteException Then Throw JetSql.ToOleDbException(DirectCast(v, SqliteException))
                If TypeOf v Is Exception Then Throw DirectCast(v, Exception)
            Else
                Try
                    v = _Reader.GetValue(ordinal)
                Catch ex As SqliteException
                    Throw JetSql.ToOleDbException(ex)
                End Try
            End If
            If TypeOf v Is Long Then
                Dim l As Long = CLng(v)
                If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
            End If
            If v Is Nothing Then Return DBNull.Value
            Return v
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, _Names.Length)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Dim v As Object = GetValue(ordinal)
            If TypeOf v Is String Then Return DirectCast(v, String)
            ' Like OleDb: a NULL or a number is no string.
            Throw New InvalidCastException("Specified cast is not valid.")
        End Function

        ''' <summary>
        ''' This and the numeric getters below convert any non-null value with Convert. So GetInt32
        ''' on a Double column holding 2.6 returns 3, where the real reader throws
        ''' InvalidCastException unless the column has the type asked for.
        ''' </summary>
        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return Convert.ToBoolean(NotNull(ordinal))
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return Convert.ToByte(NotNull(ordinal))
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return Convert.ToChar(NotNull(ordinal))
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            ' Text goes through Date.Parse and a number is taken as an OLE Automation date, so
            ' 45000.5 gives noon of that day. The real reader accepts only a date-typed column and
            ' throws InvalidCastException for text or numbers.
            Dim v As Object = NotNull(ordinal)
            If TypeOf v Is String Then Return Date.Parse(DirectCast(v, String))
            Return Date.FromOADate(Convert.ToDouble(v))
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Convert.ToDecimal(NotNull(ordinal))
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return Convert.ToDouble(NotNull(ordinal))
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return Convert.ToSingle(NotNull(ordinal))
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            ' A byte array or any text is turned into a Guid here, where the real reader requires
            ' a GUID column.
            Dim v As Object = NotNull(ordinal)
            If TypeOf v Is Guid Then Return DirectCast(v, Guid)
            If TypeOf v Is Byte() Then Return New Guid(DirectCast(v, Byte()))
            Return New Guid(v.ToString)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return Convert.ToInt16(NotNull(ordinal))
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(NotNull(ordinal))
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return Convert.ToInt64(NotNull(ordinal))
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim data() As Byte
            Dim v As Object = Piece(ordinal)
            If TypeOf v Is Byte() Then
                data = DirectCast(v, Byte())
            ElseIf TypeOf v Is String Then
                ' An OLE Object field written with '' holds no bytes.
                data = Text.Encoding.Unicode.GetBytes(DirectCast(v, String))
            ElseIf TypeOf v Is DBNull Then
                Return 0
            Else
                Throw New InvalidCastException("Specified cast is not valid.")
            End If
            If buffer Is Nothing Then Return data.Length
            Dim n As Long = Math.Min(CLng(length), data.Length - dataOffset)
            If n <= 0 Then Return 0
            Array.Copy(data, dataOffset, buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim v As Object = Piece(ordinal)
            If TypeOf v Is DBNull Then Return 0
            ' Convert.ToString lets a number be read as characters, which the real reader refuses
            ' with InvalidCastException.
            Dim s As String = Convert.ToString(v)
            If buffer Is Nothing Then Return s.Length
            Dim n As Long = Math.Min(CLng(length), s.Length - dataOffset)
            n = Math.Min(n, buffer.Length - bufferOffset)
            If n <= 0 Then Return 0
            s.CopyTo(CInt(dataOffset), buffer, bufferOffset, CInt(n))
            Return n
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me, (_Behavior And CommandBehavior.CloseConnection) = CommandBehavior.CloseConnection)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            CheckOpen("GetSchemaTable")
            ' After Detach, if the schema could not be read, this returns a table with no columns
            ' or rows, unlike the real reader, which describes every column.
            Dim schema As DataTable = If(_Rows Is Nothing, _Reader.GetSchemaTable(), If(_Schema Is Nothing, New DataTable(), _Schema.Copy()))
            For Each row As DataRow In schema.Rows
                Dim i As Integer = CInt(row("ColumnOrdinal"))
                If i >= 0 AndAlso i < _Names.Length Then row("ColumnName") = _Names(i)
            Next
            Return schema
        End Function

        Private Function Piece(ByVal ordinal As Integer) As Object
            If _PieceKey <> ordinal Then
                _Piece = GetValue(ordinal)
                _PieceKey = ordinal
            End If
            Return _Piece
        End Function

        Private Function NotNull(ByVal ordinal As Integer) As Object
            Dim v As Object = GetValue(ordinal)
            If TypeOf v Is DBNull Then Throw New InvalidCastException("Specified cast is not valid.")
            Return v
        End Function

        Private Sub CheckOpen(ByVal method As String)
            If _Closed Then Throw New InvalidOperationException("Invalid attempt to call " & method & " when reader is closed.")
        End Sub

        Private Sub CheckRow()
            CheckOpen("Read")
            If Not _OnRow Then Throw New InvalidOperationException("No data exists for the row/column.")
        End Sub
    End Class

End Namespace
