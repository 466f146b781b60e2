' Stand-in for System.Data.OleDb.OleDbParameter, OleDbParameterCollection and OleDbType of the Jet
' OLE DB provider. Jet binds parameters by position: names are kept but do not matter.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    ' The OLE DB type codes (DBTYPE_*) the parameters can be declared with.
    Public Enum OleDbType
        ''' <summary>
        ''' Only part of the real OleDbType set is here: members such as UnsignedInt, Filetime or
        ''' VarNumeric are missing.
        ''' </summary>
        Empty = 0
        SmallInt = 2
        [Integer] = 3
        [Single] = 4
        [Double] = 5
        Currency = 6
        [Date] = 7
        BSTR = 8
        [Boolean] = 11
        [Variant] = 12
        [Decimal] = 14
        TinyInt = 16
        UnsignedTinyInt = 17
        BigInt = 20
        Guid = 72
        Binary = 128
        [Char] = 129
        WChar = 130
        Numeric = 131
        DBDate = 133
        DBTime = 134
        DBTimeStamp = 135
        VarChar = 200
        LongVarChar = 201
        VarWChar = 202
        LongVarWChar = 203
        VarBinary = 204
        LongVarBinary = 205
    End Enum

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter
        Implements ICloneable

        Private _Name As String = ""
        Private _OleDbType As OleDbType = OleDbType.VarWChar
        Private _TypeSet As Boolean
        Private _Value As Object
        Private _Size As Integer
        Private _Direction As ParameterDirection = ParameterDirection.Input
        Private _IsNullable As Boolean
        Private _SourceColumn As String = ""
        Private _SourceColumnNullMapping As Boolean
        Private _SourceVersion As DataRowVersion = DataRowVersion.Current

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            MyBase.New()
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            MyBase.New()
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer)
            MyBase.New()
            ParameterName = name
            OleDbType = dataType
            Me.Size = size
        End Sub

        Public Overrides Property ParameterName As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                _Name = value
            End Set
        End Property

        Public Property OleDbType As OleDbType
            Get
                Return _OleDbType
            End Get
            Set(ByVal value As OleDbType)
                _OleDbType = value
                _TypeSet = True
            End Set
        End Property

        Public Overrides Property DbType As DbType
            Get
                ' DBTime falls to Case Else and gives DbType.String, and Char and WChar give
                ' AnsiString and String. The real class gives DbType.Time, AnsiStringFixedLength
                ' and StringFixedLength for these.
                Select Case _OleDbType
                    Case OleDbType.SmallInt : Return DbType.Int16
                    Case OleDbType.Integer : Return DbType.Int32
                    Case OleDbType.BigInt : Return DbType.Int64
                    Case OleDbType.Single : Return DbType.Single
                    Case OleDbType.Double : Return DbType.Double
                    Case OleDbType.Currency : Return DbType.Currency
                    Case OleDbType.Decimal, OleDbType.Numeric : Return DbType.Decimal
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp : Return DbType.DateTime
                    Case OleDbType.Boolean : Return DbType.Boolean
                    Case OleDbType.TinyInt : Return DbType.SByte
                    Case OleDbType.UnsignedTinyInt : Return DbType.Byte
                    Case OleDbType.Guid : Return DbType.Guid
                    Case OleDbType.Binary, OleDbType.VarBinary, OleDbType.LongVarBinary : Return DbType.Binary
                    Case OleDbType.Char, OleDbType.VarChar, OleDbType.LongVarChar : Return DbType.AnsiString
                    Case OleDbType.Variant : Return DbType.Object
                    Case Else : Return DbType.String
                End Select
            End Get
            Set(ByVal value As DbType)
                ' Any DbType not listed, such as Time or UInt32, becomes VarWChar here instead of
                ' the OLE DB type the real class picks for it.
                Select Case value
                    Case DbType.Int16 : OleDbType = OleDbType.SmallInt
                    Case DbType.Int32 : OleDbType = OleDbType.Integer
                    Case DbType.Int64 : OleDbType = OleDbType.BigInt
                    Case DbType.Single : OleDbType = OleDbType.Single
                    Case DbType.Double : OleDbType = OleDbType.Double
                    Case DbType.Currency : OleDbType = OleDbType.Currency
                    Case DbType.Decimal : OleDbType = OleDbType.Decimal
                    Case DbType.Date, DbType.DateTime : OleDbType = OleDbType.Date
                    Case DbType.Boolean : OleDbType = OleDbType.Boolean
                    Case DbType.Byte : OleDbType = OleDbType.UnsignedTinyInt
                    Case DbType.SByte : OleDbType = OleDbType.TinyInt
                    Case DbType.Guid : OleDbType = OleDbType.Guid
                    Case DbType.Binary : OleDbType = OleDbType.VarBinary
                    Case DbType.AnsiString : OleDbType = OleDbType.VarChar
                    Case DbType.Object : OleDbType = OleDbType.Variant
                    Case Else : OleDbType = OleDbType.VarWChar
                End Select
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            _OleDbType = OleDbType.VarWChar
            _TypeSet = False
        End Sub

        Public Overrides Property Value As Object
            Get
                Return _Value
            End Get
            Set(ByVal value As Object)
                _Value = value
                ' Without a declared type, the type follows the value, as in OleDb.
                If Not _TypeSet Then
                    ' Only five value types are told apart: a Long, Short, Single, Decimal or Guid
                    ' value leaves VarWChar. The real class infers BigInt, SmallInt, Single,
                    ' Decimal or Guid for these.
                    If TypeOf value Is Byte() Then
                        _OleDbType = OleDbType.VarBinary
                    ElseIf TypeOf value Is Integer Then
                        _OleDbType = OleDbType.Integer
                    ElseIf TypeOf value Is Double Then
                        _OleDbType = OleDbType.Double
                    ElseIf TypeOf value Is Boolean Then
                        _OleDbType = OleDbType.Boolean
                    ElseIf TypeOf value Is Date Then
                        _OleDbType = OleDbType.DBTimeStamp
                    Else
                        _OleDbType = OleDbType.VarWChar
                    End If
                End If
            End Set
        End Property

        Public Overrides Property Size As Integer
            Get
                Return _Size
            End Get
            Set(ByVal value As Integer)
                ' Any number is kept, while the real class throws ArgumentException for a size
                ' below -1.
                _Size = value
            End Set
        End Property

        Public Overrides Property Direction As ParameterDirection
            Get
                Return _Direction
            End Get
            Set(ByVal value As ParameterDirection)
                ' An undefined ParameterDirection value is stored as it is; the real class throws
                ' ArgumentOutOfRangeException for it.
                _Direction = value
            End Set
        End Property

        Public Overrides Property IsNullable As Boolean
            Get
                Return _IsNullable
            End Get
            Set(ByVal value As Boolean)
                _IsNullable = value
            End Set
        End Property

        Public Overrides Property SourceColumn As String
            Get
                Return _SourceColumn
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                _SourceColumn = value
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping As Boolean
            Get
                Return _SourceColumnNullMapping
            End Get
            Set(ByVal value As Boolean)
                _SourceColumnNullMapping = value
            End Set
        End Property

        Public Overrides Property SourceVersion As DataRowVersion
            Get
                Return _SourceVersion
            End Get
            Set(ByVal value As DataRowVersion)
                _SourceVersion = value
            End Set
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            ' Only name, type, size and value carry over. Direction, IsNullable and the
            ' SourceColumn settings start at their defaults in the copy, whereas the real Clone
            ' copies them too.
            Dim p As New OleDbParameter(_Name, _OleDbType, _Size)
            p._TypeSet = _TypeSet
            p._Value = _Value
            Return p
        End Function

        Public Overrides Function ToString() As String
            Return _Name
        End Function
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _Items As New List(Of OleDbParameter)

        Friend Sub New()
            MyBase.New()
        End Sub

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return _Items(index)
            End Get
            Set(ByVal value As OleDbParameter)
                _Items(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(ByVal parameterName As String) As OleDbParameter
            Get
                Return _Items(IndexOrThrow(parameterName))
            End Get
            Set(ByVal value As OleDbParameter)
                _Items(IndexOrThrow(parameterName)) = value
            End Set
        End Property

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            If value Is Nothing Then Throw New ArgumentNullException("value")
            ' A parameter is added even if this or another collection already holds it; the real
            ' collection throws ArgumentException then.
            _Items.Add(value)
            Return value
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType))
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType, ByVal size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size))
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            Add(DirectCast(value, OleDbParameter))
            Return _Items.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            _Items.Clear()
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _Items.Count
            End Get
        End Property

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return _Items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            DirectCast(_Items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _Items.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return _Items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            For i As Integer = 0 To _Items.Count - 1
                If String.Equals(_Items(i).ParameterName, parameterName, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            _Items.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            ' A parameter not in the list is ignored silently by List.Remove, where the real
            ' collection throws ArgumentException.
            _Items.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            _Items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            _Items.RemoveAt(IndexOrThrow(parameterName))
        End Sub

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return _Items(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return _Items(IndexOrThrow(parameterName))
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            _Items(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            _Items(IndexOrThrow(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub

        Public Overrides ReadOnly Property IsFixedSize As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsSynchronized As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return DirectCast(_Items, ICollection).SyncRoot
            End Get
        End Property

        Private Function IndexOrThrow(ByVal parameterName As String) As Integer
            Dim i As Integer = IndexOf(parameterName)
            If i < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & parameterName & "' is not contained by this OleDbParameterCollection.")
            Return i
        End Function
    End Class

End Namespace
