' Stand-in for SQL-DMO's SQLServer object (ProgId SQLDMO.SQLServer): there is no SQL Server on this
' machine, so Connect fails with that message and the server has no databases.
Imports System.Runtime.InteropServices

Namespace SQLDMO

    <ProgId("SQLDMO.SQLServer")>
    Public Class SQLServer
        Private ReadOnly mDatabases As New List(Of Object)

        Public Property LoginSecure As Boolean

        Public Sub Connect(Optional ByVal ServerName As Object = Nothing, Optional ByVal Login As Object = Nothing, Optional ByVal Password As Object = Nothing)
            Throw New InvalidOperationException("[SQL-DMO]SQL Server '" & If(ServerName, "(local)").ToString() & "' is not available: there is no SQL Server on this machine.")
        End Sub

        Public ReadOnly Property Databases As IEnumerable
            Get
                Return mDatabases
            End Get
        End Property

        Public Sub Close()
        End Sub
    End Class

    Public Class SQLServerClass
        Inherits SQLServer
    End Class

End Namespace
