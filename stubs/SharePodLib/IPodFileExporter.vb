' Stand-in for SharePodLib's exporter (SharePodLib.Export.IPodFileExporter): copies chosen tracks from
' the iPod's folder to a folder on the computer, naming each file after a pattern such as
' "[Artist] - [Title]", and reports each track through its events.
Imports SharePodLib.Parsers.iTunesDB

Namespace SharePodLib.Export

    Public Class IPodFileExporterResult
        Friend Sub New()
        End Sub

        ''' <summary>Each copied track with the path of its copy.</summary>
        Public ReadOnly Property TracksCopied As New Dictionary(Of Track, String)
    End Class

    Public Class IPodFileExporter

        Public Enum FilenameCollisionBehavior
            Overwrite = 0
            Rename = 1
        End Enum

        Public Event ProgressEvent(ByVal track As Track)
        Public Event ProgressErrorEvent(ByVal track As Track, ByVal errorMessage As String)
        Public Event Completed(ByVal message As String)

        Private ReadOnly mIPod As IPod
        Private mTracks As New List(Of Track)

        Public Sub New(ByVal iPod As IPod)
            If iPod Is Nothing Then Throw New ArgumentNullException("iPod")
            mIPod = iPod
        End Sub

        Public Sub SetTracksToCopy(ByVal tracks As List(Of Track))
            mTracks = If(tracks Is Nothing, New List(Of Track), New List(Of Track)(tracks))
        End Sub

        ''' <summary>
        ''' Copies the tracks set before. <paramref name="fileNamePattern"/> and <paramref name="folderPattern"/>
        ''' (Nothing for none) may hold [Artist], [Title], [Album], [Track], [Year], [Genre], [Composer].
        ''' </summary>
        Public Function PerformCopy(ByVal destinationFolder As String, ByVal fileNamePattern As String,
                                    ByVal folderPattern As String, ByVal collision As FilenameCollisionBehavior) As IPodFileExporterResult
            Dim result As New IPodFileExporterResult
            Dim failed As Integer = 0
            For Each t As Track In mTracks
                RaiseEvent ProgressEvent(t)
                Try
                    Dim folder As String = destinationFolder
                    If Not String.IsNullOrEmpty(folderPattern) Then folder = JoinPath(folder, Expand(folderPattern, t, True))
                    IO.Directory.CreateDirectory(folder)
                    Dim baseName As String = Expand(If(String.IsNullOrEmpty(fileNamePattern), "[Artist] - [Title]", fileNamePattern), t, False)
                    If baseName.Trim() = "" Then baseName = IO.Path.GetFileNameWithoutExtension(t.FilePath)
                    Dim ext As String = IO.Path.GetExtension(t.FilePath)
                    Dim target As String = JoinPath(folder, baseName & ext)
                    If collision = FilenameCollisionBehavior.Rename Then
                        Dim n As Integer = 1
                        While IO.File.Exists(target)
                            n += 1
                            target = JoinPath(folder, baseName & " (" & n & ")" & ext)
                        End While
                    End If
                    IO.File.Copy(t.FilePath, target, True)
                    result.TracksCopied(t) = target
                Catch ex As Exception
                    failed += 1
                    RaiseEvent ProgressErrorEvent(t, ex.Message)
                End Try
            Next
            RaiseEvent Completed(String.Format("{0} of {1} tracks copied.", result.TracksCopied.Count, mTracks.Count))
            Return result
        End Function

        ''' <summary>Joins keeping the caller's separator when the folder already ends with one.</summary>
        Private Shared Function JoinPath(ByVal folder As String, ByVal name As String) As String
            If folder.EndsWith("\") OrElse folder.EndsWith("/") Then Return folder & name
            Return folder & IO.Path.DirectorySeparatorChar & name
        End Function

        Private Shared Function Expand(ByVal pattern As String, ByVal t As Track, ByVal allowFolders As Boolean) As String
            Dim s As String = pattern
            Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                {"Artist", t.Artist}, {"Title", t.Title}, {"Album", t.Album}, {"Genre", t.Genre}, {"Composer", t.Composer},
                {"Track", If(t.TrackNumber > 0, t.TrackNumber.ToString("00"), "")}, {"Year", If(t.Year > 0, t.Year.ToString(), "")}}
            s = Text.RegularExpressions.Regex.Replace(s, "\[([^\]]*)\]",
                Function(m) If(values.ContainsKey(m.Groups(1).Value), Clean(values(m.Groups(1).Value)), ""))
            If Not allowFolders Then s = Clean(s)
            Return s.Trim()
        End Function

        Private Shared Function Clean(ByVal s As String) As String
            For Each c As Char In IO.Path.GetInvalidFileNameChars().Concat({"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c})
                s = s.Replace(c, "_"c)
            Next
            Return s
        End Function
    End Class

End Namespace
