' Stand-in for ADOX.Catalog (ProgId ADOX.Catalog: Create makes a new, empty database) and JRO.JetEngine
' (ProgId JRO.JetEngine: CompactDatabase), through the OleDb stand-in's engine: the file the Jet
' connection string's Data Source names is a SQLite database (Mono.Data.Sqlite); Jet passwords and
' engine types are taken and ignored as the OleDb stand-in does.
Imports System.Data.Common
Imports System.IO
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace ADOX

    <ProgId("ADOX.Catalog")>
    Public Class Catalog
        ''' <summary>Creates the empty database file; an existing file is an error as with Jet.</summary>
        Public Function Create(ByVal ConnectString As String) As Object
            Dim file As String = JetFile.DataSourceOf(ConnectString)
            If IO.File.Exists(file) Then Throw New IOException("Database already exists.")
            Dim folder As String = Path.GetDirectoryName(file)
            If folder <> "" AndAlso Not Directory.Exists(folder) Then Throw New DirectoryNotFoundException("Could not find a part of the path '" & folder & "'.")
            Using conn As SqliteConnection = JetFile.Open(file)
                Using cmd As SqliteCommand = conn.CreateCommand()
                    ' Writing the header makes the file a database of its own right away.
                    cmd.CommandText = "PRAGMA user_version = 0; VACUUM"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return Nothing
        End Function
    End Class

End Namespace

Namespace JRO

    <ProgId("JRO.JetEngine")>
    Public Class JetEngine
        ''' <summary>Writes a compacted copy of the source database to the destination, which must not
        ''' exist yet.</summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal DestConnection As String)
            Dim source As String = JetFile.DataSourceOf(SourceConnection)
            Dim dest As String = JetFile.DataSourceOf(DestConnection)
            If Not File.Exists(source) Then Throw New FileNotFoundException("Could not find file '" & source & "'.", source)
            If File.Exists(dest) Then Throw New IOException("Database already exists.")
            Using conn As SqliteConnection = JetFile.Open(source)
                Using cmd As SqliteCommand = conn.CreateCommand()
                    cmd.CommandText = "VACUUM INTO @dest"
                    cmd.Parameters.AddWithValue("@dest", dest)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

    Public Class JetEngineClass
        Inherits JetEngine
    End Class

End Namespace

Friend NotInheritable Class JetFile
    Private Sub New()
    End Sub

    ''' <summary>The file named by a Jet connection string's Data Source, as a local path (on Unix the
    ''' backslashes become slashes, and an existing file differing only in case is found).</summary>
    Public Shared Function DataSourceOf(ByVal connectString As String) As String
        Dim b As New DbConnectionStringBuilder()
        b.ConnectionString = connectString
        Dim source As String = If(b.ContainsKey("Data Source"), CStr(b("Data Source")), "")
        If source.Trim() = "" Then Throw New ArgumentException("The connection string names no Data Source.")
        If Path.DirectorySeparatorChar <> "/"c Then Return source
        source = source.Replace("\"c, "/"c)
        Do While source.Contains("//")
            source = source.Replace("//", "/")
        Loop
        Dim dir As String = Path.GetDirectoryName(source)
        If dir <> "" AndAlso Directory.Exists(dir) AndAlso Not File.Exists(source) Then
            For Each entry As String In Directory.GetFiles(dir)
                If String.Equals(Path.GetFileName(entry), Path.GetFileName(source), StringComparison.OrdinalIgnoreCase) Then Return entry
            Next
        End If
        Return source
    End Function

    Public Shared Function Open(ByVal file As String) As SqliteConnection
        Dim b As New DbConnectionStringBuilder()
        b("Data Source") = file
        ' Leave the journal mode as the file has it: switching it (Mono.Data.Sqlite sets DELETE on open) waits for every other connection.
        b("Journal Mode") = "Default"
        Dim conn As New SqliteConnection(b.ConnectionString)
        conn.Open()
        Return conn
    End Function
End Class
