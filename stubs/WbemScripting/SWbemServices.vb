' Stand-in for WMI scripting's service and result set (WbemScripting.SWbemServices, SWbemObjectSet), the
' object GetObject("winmgmts:...") gives (ProgId "winmgmts", the WMI moniker's). InstancesOf answers the
' WMI classes the program asks for with this machine's facts (Facts.vb); on Windows under the .NET
' Framework it hands on to the real WMI through System.Management.
Imports System.Runtime.InteropServices

Namespace WbemScripting

    <ProgId("winmgmts")>
    Public Class SWbemServices

        Public Sub New()
        End Sub

        ''' <summary>The moniker ("winmgmts:{impersonationLevel=impersonate}") names this machine; nothing else is served.</summary>
        Public Sub New(ByVal moniker As String)
            Dim m As String = If(moniker, "")
            Dim cut As Integer = m.IndexOf("!"c)
            If cut >= 0 Then
                Dim machine As String = m.Substring(cut + 1).TrimStart("\"c, "/"c).Split({"\"c, "/"c})(0)
                If machine <> "" AndAlso machine <> "." AndAlso Not String.Equals(machine, "localhost", StringComparison.OrdinalIgnoreCase) AndAlso
                   Not String.Equals(machine, Environment.MachineName, StringComparison.OrdinalIgnoreCase) Then
                    Throw New COMException("The RPC server is unavailable: " & machine)
                End If
            End If
        End Sub

        Public Function InstancesOf(ByVal strClass As String, Optional ByVal iFlags As Integer = 16, Optional ByVal objWbemNamedValueSet As Object = Nothing) As SWbemObjectSet
            Return New SWbemObjectSet(Facts.Instances(strClass).Select(Function(d) New SWbemObject(d)).ToList())
        End Function
    End Class

    Public Class SWbemObjectSet
        Implements IEnumerable

        Private ReadOnly mItems As List(Of SWbemObject)

        Friend Sub New(ByVal items As List(Of SWbemObject))
            mItems = items
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

End Namespace
