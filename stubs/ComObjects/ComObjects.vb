' Stand-in for COM activation by ProgId (Microsoft.VisualBasic's CreateObject and GetObject): there is no
' COM here, so these make an instance of a class of the program (in the loaded or referenced
' assemblies) whose <ProgId("...")> attribute or full name fits. The module is in the global namespace:
' the compiler finds a module of an enclosing namespace before the members of imported namespaces, so
' unqualified CreateObject/GetObject in the code bind here rather than to Interaction's.
Imports System.Reflection
Imports System.Runtime.InteropServices

Public Module ComObjects

    Private ReadOnly TypeCache As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>A new instance of the class whose ProgId (or full name) is ProgId.</summary>
    Public Function CreateObject(ByVal ProgId As String, Optional ByVal ServerName As String = "") As Object
        If Not String.IsNullOrEmpty(ServerName) AndAlso Not IsLocalMachine(ServerName) Then
            Throw New Exception("The remote server machine does not exist or is unavailable")
        End If
        Dim t As Type = FindType(ProgId)
        If t Is Nothing Then Throw New Exception("Cannot create ActiveX component.")
        Return Activator.CreateInstance(t, True)
    End Function

    ''' <summary>A moniker ("winmgmts:{...}") gets the class whose ProgId is the text before ':'; a file
    ''' with a class name gets that class. A class with a constructor taking a string gets the path.</summary>
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        Dim t As Type = Nothing
        If Not String.IsNullOrEmpty([Class]) Then
            t = FindType([Class])
        ElseIf Not String.IsNullOrEmpty(PathName) Then
            Dim colon As Integer = PathName.IndexOf(":"c)
            ' "C:\..." is a file, not a moniker.
            If colon > 1 Then t = If(FindType(PathName.Substring(0, colon)), FindType(PathName.Substring(0, colon + 1)))
        End If
        If t Is Nothing Then Throw New Exception("Cannot create ActiveX component.")
        If Not String.IsNullOrEmpty(PathName) AndAlso t.GetConstructor(New Type() {GetType(String)}) IsNot Nothing Then
            Return Activator.CreateInstance(t, PathName)
        End If
        Return Activator.CreateInstance(t, True)
    End Function

    Private Function IsLocalMachine(ByVal name As String) As Boolean
        Dim n As String = name.Trim().TrimStart("\"c)
        Return n = "" OrElse n = "." OrElse String.Equals(n, "localhost", StringComparison.OrdinalIgnoreCase) OrElse
               String.Equals(n, Environment.MachineName, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function FindType(ByVal progId As String) As Type
        If String.IsNullOrEmpty(progId) Then Return Nothing
        SyncLock TypeCache
            Dim cached As Type = Nothing
            If TypeCache.TryGetValue(progId, cached) Then Return cached
            Dim byName As Type = Nothing
            For Each asm As Assembly In CandidateAssemblies()
                For Each t As Type In TypesOf(asm)
                    If t Is Nothing OrElse Not t.IsClass OrElse t.IsAbstract Then Continue For
                    Dim attr As ProgIdAttribute = CType(Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute), False), ProgIdAttribute)
                    If attr IsNot Nothing AndAlso String.Equals(attr.Value, progId, StringComparison.OrdinalIgnoreCase) Then
                        TypeCache(progId) = t
                        Return t
                    End If
                    If byName Is Nothing AndAlso String.Equals(t.FullName, progId, StringComparison.OrdinalIgnoreCase) Then byName = t
                Next
            Next
            If byName IsNot Nothing Then TypeCache(progId) = byName
            Return byName
        End SyncLock
    End Function

    Private Function TypesOf(ByVal asm As Assembly) As Type()
        Try
            Return asm.GetTypes()
        Catch ex As ReflectionTypeLoadException
            Return ex.Types
        Catch ex As Exception
            Return New Type() {}
        End Try
    End Function

    ''' <summary>The program's own assemblies: those loaded and, following references, those not loaded
    ''' yet (framework assemblies from the global cache are left out).</summary>
    Private Function CandidateAssemblies() As List(Of Assembly)
        Dim result As New List(Of Assembly)
        Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim queue As New Queue(Of Assembly)
        For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            queue.Enqueue(a)
        Next
        Dim entry As Assembly = Assembly.GetEntryAssembly()
        If entry IsNot Nothing Then queue.Enqueue(entry)
        While queue.Count > 0
            Dim a As Assembly = queue.Dequeue()
            If Not seen.Add(a.FullName) OrElse a.IsDynamic OrElse a.GlobalAssemblyCache Then Continue While
            result.Add(a)
            For Each ref As AssemblyName In a.GetReferencedAssemblies()
                If seen.Contains(ref.FullName) Then Continue For
                Try
                    queue.Enqueue(Assembly.Load(ref))
                Catch ex As Exception
                End Try
            Next
        End While
        Return result
    End Function

End Module
