' Stand-in for the audio-CD drive (shared by the AudioDjStudio and AudioSoundRecorder stand-ins;
' this file is compiled into both). Drive 0 is a folder: the one named by the environment
' variable ACA_CD_DRIVE, else "CdDrive" beside the program. Its sound files, in name order, are
' the tracks of the disc in the drive; a missing or empty folder is an empty drive.
Friend Module CdDriveStandIn

    Private ReadOnly SoundExtensions() As String = {".wav", ".flac", ".mp3", ".ogg", ".wma", ".m4a", ".aiff", ".aif"}

    Friend Function Folder(ByVal nDrive As Integer) As String
        If nDrive <> 0 Then Return ""
        Dim f As String = Environment.GetEnvironmentVariable("ACA_CD_DRIVE")
        If String.IsNullOrEmpty(f) Then f = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CdDrive")
        Return f
    End Function

    Friend Function Tracks(ByVal nDrive As Integer) As String()
        Dim f As String = Folder(nDrive)
        If f = "" OrElse Not IO.Directory.Exists(f) Then Return New String() {}
        Dim l As New List(Of String)
        For Each s As String In IO.Directory.GetFiles(f)
            If Array.IndexOf(SoundExtensions, IO.Path.GetExtension(s).ToLowerInvariant()) >= 0 Then l.Add(s)
        Next
        l.Sort(StringComparer.OrdinalIgnoreCase)
        Return l.ToArray()
    End Function

    ''' <summary>File of track nTrack (from 1), or "" when the disc has no such track.</summary>
    Friend Function TrackFile(ByVal nDrive As Integer, ByVal nTrack As Integer) As String
        Dim t() As String = Tracks(nDrive)
        If nTrack < 1 OrElse nTrack > t.Length Then Return ""
        Return t(nTrack - 1)
    End Function

    Friend Function HasDisc(ByVal nDrive As Integer) As Boolean
        Return Tracks(nDrive).Length > 0
    End Function

End Module
