' Stand-in for System.Data.OleDb.OleDbException: the error the Jet OLE DB provider raises. Like the
' provider's errors it carries E_FAIL (&H80004005) as its HResult, which VB's Err.Number shows as 5.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Private Const E_FAIL As Integer = &H80004005

        Friend Sub New(ByVal message As String)
            MyBase.New(message, E_FAIL)
        End Sub

        Friend Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
            HResult = E_FAIL
        End Sub

        Public Overrides ReadOnly Property ErrorCode As Integer
            Get
                Return HResult
            End Get
        End Property

        Public Overrides Property Source As String
            Get
                Return "Microsoft JET Database Engine"
            End Get
            Set(ByVal value As String)
            End Set
        End Property
    End Class

End Namespace
