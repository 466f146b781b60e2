' Stand-in for AudioGenie2 (a COM tag library): class AudioGenie2 and its enums PictureType and
' PictureLink, in the global namespace as the program uses them. AUDIOAnalyzeFile opens a file
' with TagLibSharp; the AUDIO*, ID3V1*, ID3V2*, WMA*, FLAC*, MP4* and LYRICS* members then read
' and change that file's tags, pictures and audio facts, and the *SaveChanges calls write them.

Public Enum PictureType
    OTHER = 0
    COVER_FRONT = 3
    COVER_BACK = 4
End Enum

Public Enum PictureLink
    AS_PICTURE = 0
    AS_LINK = 1
End Enum

Public Class AudioGenie2
    Private mFile As TagLib.File
    Private mFileName As String = ""
    Private mAnsi As Boolean = False

    ''' <summary>The real library shows a reminder window without a key; the stand-in shows none.</summary>
    Public Sub DisablePopupKey(ByVal Key As String)
    End Sub

    ''' <summary>Opens a file for the other members. Returns 0 when the name is empty or the file
    ''' cannot be read, otherwise a number for the audio format (1 MPEG, 2 WMA, 3 FLAC, 4 Ogg,
    ''' 5 MP4, 6 WAV, 7 AIFF, 9 other).</summary>
    Public Function AUDIOAnalyzeFile(ByVal FileName As String) As Short
        If mFile IsNot Nothing Then
            Try : mFile.Dispose() : Catch : End Try
        End If
        mFile = Nothing
        mFileName = ""
        mAnsi = False
        If String.IsNullOrEmpty(FileName) OrElse Not IO.File.Exists(FileName) Then Return 0
        Try
            mFile = TagLib.File.Create(FileName)
            mFileName = FileName
        Catch ex As Exception
            mFile = Nothing
            Return 0
        End Try
        If TypeOf mFile Is TagLib.Mpeg.AudioFile Then Return 1
        If TypeOf mFile Is TagLib.Asf.File Then Return 2
        If TypeOf mFile Is TagLib.Flac.File Then Return 3
        If TypeOf mFile Is TagLib.Ogg.File Then Return 4
        If TypeOf mFile Is TagLib.Mpeg4.File Then Return 5
        If TypeOf mFile Is TagLib.Riff.File Then Return 6
        If TypeOf mFile Is TagLib.Aiff.File Then Return 7
        Return 9
    End Function

#Region "Saving"
    Private Function SaveFile() As Boolean
        If mFile Is Nothing Then Return False
        Dim oldEnc As TagLib.StringType = TagLib.Id3v2.Tag.DefaultEncoding
        Dim oldForce As Boolean = TagLib.Id3v2.Tag.ForceDefaultEncoding
        Try
            If mAnsi Then
                TagLib.Id3v2.Tag.DefaultEncoding = TagLib.StringType.Latin1
                TagLib.Id3v2.Tag.ForceDefaultEncoding = True
            End If
            mFile.Save()
            Return True
        Catch ex As Exception
            Return False
        Finally
            TagLib.Id3v2.Tag.DefaultEncoding = oldEnc
            TagLib.Id3v2.Tag.ForceDefaultEncoding = oldForce
        End Try
    End Function

    Public Function AUDIOSaveChanges() As Boolean
        Return SaveFile()
    End Function

    Public Function ID3V1SaveChanges() As Boolean
        Return SaveFile()
    End Function

    Public Function ID3V2SaveChanges() As Boolean
        Return SaveFile()
    End Function

    Public Function WMASaveChanges() As Boolean
        Return SaveFile()
    End Function

    Public Function FLACSaveChanges() As Boolean
        Return SaveFile()
    End Function
#End Region

#Region "Audio facts and the format's main tag"
    Public ReadOnly Property AUDIOGetBitrate() As Integer
        Get
            If mFile Is Nothing OrElse mFile.Properties Is Nothing Then Return 0
            Return mFile.Properties.AudioBitrate
        End Get
    End Property

    Public ReadOnly Property AUDIOGetDurationMillis() As Integer
        Get
            If mFile Is Nothing OrElse mFile.Properties Is Nothing Then Return 0
            Return CInt(mFile.Properties.Duration.TotalMilliseconds)
        End Get
    End Property

    Public ReadOnly Property AUDIOGetFileSize() As Integer
        Get
            If mFileName = "" OrElse Not IO.File.Exists(mFileName) Then Return 0
            Return CInt(Math.Min(New IO.FileInfo(mFileName).Length, Integer.MaxValue))
        End Get
    End Property

    ''' <summary>The tag the AUDIO* setters write to; it is made when the file has none yet.</summary>
    Private Function MainTag() As TagLib.Tag
        If mFile Is Nothing Then Return Nothing
        If TypeOf mFile Is TagLib.Mpeg.AudioFile OrElse TypeOf mFile Is TagLib.Riff.File OrElse TypeOf mFile Is TagLib.Aiff.File Then
            mFile.GetTag(TagLib.TagTypes.Id3v2, True)
        ElseIf TypeOf mFile Is TagLib.Flac.File Then
            mFile.GetTag(TagLib.TagTypes.Xiph, True)
        End If
        Return mFile.Tag
    End Function

    Private Function ReadTag() As TagLib.Tag
        If mFile Is Nothing Then Return Nothing
        Return mFile.Tag
    End Function

    Private Shared Function Num(ByVal Value As String) As UInteger
        Dim d As Double = Val(Value)
        If d < 0 Then Return 0
        Return CUInt(Math.Min(Math.Round(d), UInteger.MaxValue))
    End Function

    Private Shared Function NumText(ByVal Value As UInteger) As String
        If Value = 0 Then Return ""
        Return Value.ToString()
    End Function

    Private Shared Function One(ByVal Value As String) As String()
        If String.IsNullOrEmpty(Value) Then Return New String() {}
        Return New String() {Value}
    End Function

    Public Property AUDIOAlbum() As String
        Get
            Dim t As TagLib.Tag = ReadTag()
            If t Is Nothing Then Return ""
            Return If(t.Album, "")
        End Get
        Set(ByVal value As String)
            Dim t As TagLib.Tag = MainTag()
            If t IsNot Nothing Then t.Album = value
        End Set
    End Property

    Public Property AUDIOArtist() As String
        Get
            Dim t As TagLib.Tag = ReadTag()
            If t Is Nothing Then Return ""
            Return If(t.JoinedPerformers, "")
        End Get
        Set(ByVal value As String)
            Dim t As TagLib.Tag = MainTag()
            If t IsNot Nothing Then t.Performers = One(value)
        End Set
    End Property

    Public Property AUDIOTitle() As String
        Get
            Dim t As TagLib.Tag = ReadTag()
            If t Is Nothing Then Return ""
            Return If(t.Title, "")
        End Get
        Set(ByVal value As String)
            Dim t As TagLib.Tag = MainTag()
            If t IsNot Nothing Then t.Title = value
        End Set
    End Property

    Public Property AUDIOComment() As String
        Get
            Dim t As TagLib.Tag = ReadTag()
            If t Is Nothing Then Return ""
            Return If(t.Comment, "")
        End Get
        Set(ByVal value As String)
            Dim t As TagLib.Tag = MainTag()
            If t IsNot Nothing Then t.Comment = value
        End Set
    End Property

    Public Property AUDIOGenre() As String
        Get
            Dim t As TagLib.Tag = ReadTag()
            If t Is Nothing Then Return ""
            Return If(t.JoinedGenres, "")
        End Get
        Set(ByVal value As String)
            Dim t As TagLib.Tag = MainTag()
            If t IsNot Nothing Then t.Genres = One(value)
        End Set
    End Property

    Public Property AUDIOTrack() As String
        Get
            Dim t As TagLib.Tag = ReadTag()
            If t Is Nothing Then Return ""
            Return NumText(t.Track)
        End Get
        Set(ByVal value As String)
            Dim t As TagLib.Tag = MainTag()
            If t IsNot Nothing Then t.Track = Num(value)
        End Set
    End Property

    Public Property AUDIOYear() As String
        Get
            Dim t As TagLib.Tag = ReadTag()
            If t Is Nothing Then Return ""
            Return NumText(t.Year)
        End Get
        Set(ByVal value As String)
            Dim t As TagLib.Tag = MainTag()
            If t IsNot Nothing Then t.Year = Num(value)
        End Set
    End Property
#End Region

#Region "ID3v1"
    Private Function V1() As TagLib.Id3v1.Tag
        If mFile Is Nothing Then Return Nothing
        Return TryCast(mFile.GetTag(TagLib.TagTypes.Id3v1, True), TagLib.Id3v1.Tag)
    End Function

    Public Sub ID3V1RemoveTag()
        If mFile IsNot Nothing Then mFile.RemoveTags(TagLib.TagTypes.Id3v1)
    End Sub

    Public WriteOnly Property ID3V1Album() As String
        Set(ByVal value As String)
            Dim t = V1() : If t IsNot Nothing Then t.Album = value
        End Set
    End Property

    Public WriteOnly Property ID3V1Artist() As String
        Set(ByVal value As String)
            Dim t = V1() : If t IsNot Nothing Then t.Performers = One(value)
        End Set
    End Property

    Public WriteOnly Property ID3V1Comment() As String
        Set(ByVal value As String)
            Dim t = V1() : If t IsNot Nothing Then t.Comment = value
        End Set
    End Property

    Public WriteOnly Property ID3V1Genre() As String
        Set(ByVal value As String)
            Dim t = V1() : If t IsNot Nothing Then t.Genres = One(value)
        End Set
    End Property

    Public WriteOnly Property ID3V1Title() As String
        Set(ByVal value As String)
            Dim t = V1() : If t IsNot Nothing Then t.Title = value
        End Set
    End Property

    Public WriteOnly Property ID3V1Track() As String
        Set(ByVal value As String)
            Dim t = V1() : If t IsNot Nothing Then t.Track = Num(value)
        End Set
    End Property

    Public WriteOnly Property ID3V1Year() As String
        Set(ByVal value As String)
            Dim t = V1() : If t IsNot Nothing Then t.Year = Num(value)
        End Set
    End Property
#End Region

#Region "ID3v2"
    Private Function V2(ByVal Create As Boolean) As TagLib.Id3v2.Tag
        If mFile Is Nothing Then Return Nothing
        Return TryCast(mFile.GetTag(TagLib.TagTypes.Id3v2, Create), TagLib.Id3v2.Tag)
    End Function

    Private Shared Function Id(ByVal FrameId As String) As TagLib.ByteVector
        Return TagLib.ByteVector.FromString(FrameId, TagLib.StringType.Latin1)
    End Function

    Private Function V2Text(ByVal FrameId As String) As String
        Dim t = V2(False)
        If t Is Nothing Then Return ""
        Dim f = TagLib.Id3v2.TextInformationFrame.Get(t, Id(FrameId), False)
        If f Is Nothing Then Return ""
        Return f.ToString()
    End Function

    Private Sub SetV2Text(ByVal FrameId As String, ByVal Value As String)
        Dim t = V2(True)
        If t IsNot Nothing Then t.SetTextFrame(Id(FrameId), Value)
    End Sub

    Private Sub RemoveV2Frames(ByVal FrameId As String)
        Dim t = V2(False)
        If t IsNot Nothing Then t.RemoveFrames(Id(FrameId))
    End Sub

    Public ReadOnly Property ID3V2Exists() As Boolean
        Get
            If mFile Is Nothing Then Return False
            Return (mFile.TagTypesOnDisk And TagLib.TagTypes.Id3v2) <> 0
        End Get
    End Property

    Public Sub ID3V2RemoveTag()
        If mFile IsNot Nothing Then mFile.RemoveTags(TagLib.TagTypes.Id3v2)
    End Sub

    ''' <summary>Text frames are written in ISO-8859-1 from now on, for the file now open.</summary>
    Public Sub ID3V2SetTextFormatToAnsi()
        mAnsi = True
    End Sub

    Public Sub ID3V2DeleteComments()
        RemoveV2Frames("COMM")
    End Sub

    Public Sub ID3V2DeleteLyrics()
        RemoveV2Frames("USLT")
    End Sub

    Public Sub ID3V2DeletePictures()
        RemoveV2Frames("APIC")
    End Sub

    Public Sub ID3V2DeletePopularimeters()
        RemoveV2Frames("POPM")
    End Sub

    ''' <summary>Private (user) frames.</summary>
    Public Sub ID3V2DeleteUserFrames()
        RemoveV2Frames("PRIV")
    End Sub

    Public Sub ID3V2DeleteUserTexts()
        RemoveV2Frames("TXXX")
    End Sub

    Public Sub ID3V2DeleteUserURLs()
        RemoveV2Frames("WXXX")
    End Sub

    Public Sub ID3V2SetComment(ByVal Index As Short, ByVal Language As String, ByVal Description As String, ByVal Text As String)
        Dim t = V2(True)
        If t Is Nothing Then Exit Sub
        TagLib.Id3v2.CommentsFrame.Get(t, Description, Language, True).Text = Text
    End Sub

    Public Sub ID3V2SetLyric(ByVal Index As Short, ByVal Language As String, ByVal Description As String, ByVal Text As String)
        Dim t = V2(True)
        If t Is Nothing Then Exit Sub
        TagLib.Id3v2.UnsynchronisedLyricsFrame.Get(t, Description, Language, True).Text = Text
    End Sub

    Private Function LyricFrames() As List(Of TagLib.Id3v2.UnsynchronisedLyricsFrame)
        Dim t = V2(False)
        If t Is Nothing Then Return New List(Of TagLib.Id3v2.UnsynchronisedLyricsFrame)
        Return t.GetFrames(Of TagLib.Id3v2.UnsynchronisedLyricsFrame)().ToList()
    End Function

    Public ReadOnly Property ID3V2GetLyrics() As Integer
        Get
            Return LyricFrames().Count
        End Get
    End Property

    ''' <summary>Text of lyrics frame Index (from 1); "" when there is none.</summary>
    Public Function ID3V2GetLyric(ByVal Index As Short) As String
        Dim l = LyricFrames()
        If Index < 1 OrElse Index > l.Count Then Return ""
        Return If(l(Index - 1).Text, "")
    End Function

    Public ReadOnly Property ID3V2GetPictures() As Integer
        Get
            Dim t = V2(False)
            If t Is Nothing Then Return 0
            Return t.Pictures.Length
        End Get
    End Property

    Public Function ID3V2GetPicture(ByVal Index As Short, ByVal FileName As String) As Boolean
        Dim t = V2(False)
        If t Is Nothing Then Return False
        Return WritePicture(t.Pictures, Index, FileName)
    End Function

    Public Function ID3V2SetPicture(ByVal FileName As String, ByVal Description As String, ByVal Index As Short, ByVal PicType As PictureType, ByVal Link As PictureLink) As Boolean
        Dim t = V2(True)
        If t Is Nothing Then Return False
        Dim pic = MakePicture(FileName, Description, PicType, Link)
        If pic Is Nothing Then Return False
        t.Pictures = PutPicture(t.Pictures, pic, Index)
        Return True
    End Function

    Public Property ID3V2PlayCounter() As Long
        Get
            Dim t = V2(False)
            If t Is Nothing Then Return 0
            Dim f = TagLib.Id3v2.PlayCountFrame.Get(t, False)
            If f Is Nothing Then Return 0
            Return CLng(Math.Min(f.PlayCount, CULng(Long.MaxValue)))
        End Get
        Set(ByVal value As Long)
            Dim t = V2(True)
            If t Is Nothing Then Exit Property
            TagLib.Id3v2.PlayCountFrame.Get(t, True).PlayCount = CULng(Math.Max(value, 0))
        End Set
    End Property

    Public Property ID3V2Album() As String
        Get
            Return V2Text("TALB")
        End Get
        Set(ByVal value As String)
            SetV2Text("TALB", value)
        End Set
    End Property

    Public Property ID3V2Artist() As String
        Get
            Return V2Text("TPE1")
        End Get
        Set(ByVal value As String)
            SetV2Text("TPE1", value)
        End Set
    End Property

    Public Property ID3V2BeatsPerMinute() As String
        Get
            Return V2Text("TBPM")
        End Get
        Set(ByVal value As String)
            ' TBPM holds a whole number.
            SetV2Text("TBPM", NumText(Num(Replace(value, ",", "."))))
        End Set
    End Property

    Public Property ID3V2Composer() As String
        Get
            Return V2Text("TCOM")
        End Get
        Set(ByVal value As String)
            SetV2Text("TCOM", value)
        End Set
    End Property

    Public Property ID3V2Conductor() As String
        Get
            Return V2Text("TPE3")
        End Get
        Set(ByVal value As String)
            SetV2Text("TPE3", value)
        End Set
    End Property

    Public Property ID3V2Orchestra() As String
        Get
            Return V2Text("TPE2")
        End Get
        Set(ByVal value As String)
            SetV2Text("TPE2", value)
        End Set
    End Property

    Public Property ID3V2Date() As String
        Get
            Return V2Text("TDAT")
        End Get
        Set(ByVal value As String)
            SetV2Text("TDAT", value)
        End Set
    End Property

    Public Property ID3V2Genre() As String
        Get
            Return V2Text("TCON")
        End Get
        Set(ByVal value As String)
            SetV2Text("TCON", value)
        End Set
    End Property

    Public Property ID3V2OriginalAlbum() As String
        Get
            Return V2Text("TOAL")
        End Get
        Set(ByVal value As String)
            SetV2Text("TOAL", value)
        End Set
    End Property

    Public Property ID3V2OriginalArtist() As String
        Get
            Return V2Text("TOPE")
        End Get
        Set(ByVal value As String)
            SetV2Text("TOPE", value)
        End Set
    End Property

    Public Property ID3V2Publisher() As String
        Get
            Return V2Text("TPUB")
        End Get
        Set(ByVal value As String)
            SetV2Text("TPUB", value)
        End Set
    End Property

    Public Property ID3V2Time() As String
        Get
            Return V2Text("TIME")
        End Get
        Set(ByVal value As String)
            SetV2Text("TIME", value)
        End Set
    End Property

    Public Property ID3V2Title() As String
        Get
            Return V2Text("TIT2")
        End Get
        Set(ByVal value As String)
            SetV2Text("TIT2", value)
        End Set
    End Property

    Public Property ID3V2Track() As String
        Get
            Return V2Text("TRCK")
        End Get
        Set(ByVal value As String)
            SetV2Text("TRCK", value)
        End Set
    End Property

    ''' <summary>The recording year (TYER in an ID3v2.3 tag, TDRC in 2.4).</summary>
    Public Property ID3V2Year() As String
        Get
            Dim t = V2(False)
            If t Is Nothing Then Return ""
            Return NumText(t.Year)
        End Get
        Set(ByVal value As String)
            Dim t = V2(True)
            If t IsNot Nothing Then t.Year = Num(value)
        End Set
    End Property
#End Region

#Region "Lyrics3 (a block before the ID3v1 tag at the end of an MP3 file)"
    Public ReadOnly Property LYRICSLyrics() As String
        Get
            If mFileName = "" OrElse Not IO.File.Exists(mFileName) Then Return ""
            Try
                Using fs As New IO.FileStream(mFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                    Dim tail As Long = fs.Length
                    Dim buf(127) As Byte
                    If tail >= 128 Then
                        fs.Seek(tail - 128, IO.SeekOrigin.Begin) : fs.Read(buf, 0, 3)
                        If System.Text.Encoding.ASCII.GetString(buf, 0, 3) = "TAG" Then tail -= 128
                    End If
                    If tail < 15 Then Return ""
                    ' "nnnnnnLYRICS200": six digits give the size of the block before them.
                    fs.Seek(tail - 15, IO.SeekOrigin.Begin) : fs.Read(buf, 0, 15)
                    Dim foot As String = System.Text.Encoding.ASCII.GetString(buf, 0, 15)
                    If foot.Substring(6) <> "LYRICS200" OrElse Not IsNumeric(foot.Substring(0, 6)) Then Return ""
                    Dim size As Integer = CInt(foot.Substring(0, 6))
                    If size < 11 OrElse size > tail - 15 Then Return ""
                    Dim block(size - 1) As Byte
                    fs.Seek(tail - 15 - size, IO.SeekOrigin.Begin) : fs.Read(block, 0, size)
                    Dim s As String = System.Text.Encoding.GetEncoding(28591).GetString(block)
                    If Not s.StartsWith("LYRICSBEGIN") Then Return ""
                    Dim p As Integer = 11
                    ' Fields: three-letter id, five-digit length, text.
                    While p + 8 <= s.Length
                        Dim fid As String = s.Substring(p, 3)
                        Dim flen As Integer = CInt(Val(s.Substring(p + 3, 5)))
                        If p + 8 + flen > s.Length Then Exit While
                        If fid = "LYR" Then Return s.Substring(p + 8, flen)
                        p += 8 + flen
                    End While
                End Using
            Catch ex As Exception
            End Try
            Return ""
        End Get
    End Property
#End Region

#Region "WMA (ASF)"
    Private Function Asf() As TagLib.Asf.Tag
        If mFile Is Nothing Then Return Nothing
        Return TryCast(mFile.GetTag(TagLib.TagTypes.Asf, False), TagLib.Asf.Tag)
    End Function

    Public ReadOnly Property WMAGetPictures() As Integer
        Get
            Dim t = Asf()
            If t Is Nothing Then Return 0
            Return t.Pictures.Length
        End Get
    End Property

    Public Function WMAGetPicture(ByVal Index As Short, ByVal FileName As String) As Boolean
        Dim t = Asf()
        If t Is Nothing Then Return False
        Return WritePicture(t.Pictures, Index, FileName)
    End Function

    Public Function WMASetPicture(ByVal FileName As String, ByVal Description As String, ByVal Index As Short, ByVal PicType As PictureType) As Boolean
        Dim t = Asf()
        If t Is Nothing Then Return False
        Dim pic = MakePicture(FileName, Description, PicType, PictureLink.AS_PICTURE)
        If pic Is Nothing Then Return False
        t.Pictures = PutPicture(t.Pictures, pic, Index)
        Return True
    End Function

    Public Sub WMADeletePictures()
        Dim t = Asf()
        If t IsNot Nothing Then t.Pictures = New TagLib.IPicture() {}
    End Sub

    Public WriteOnly Property WMAAlbum() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Album = value
        End Set
    End Property

    Public WriteOnly Property WMAAlbumArtist() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.AlbumArtists = One(value)
        End Set
    End Property

    Public WriteOnly Property WMAArtist() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Performers = One(value)
        End Set
    End Property

    Public WriteOnly Property WMABeatsPerMinute() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.BeatsPerMinute = Num(Replace(value, ",", "."))
        End Set
    End Property

    Public WriteOnly Property WMAComment() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Comment = value
        End Set
    End Property

    Public Property WMAComposer() As String
        Get
            Dim t = Asf() : If t Is Nothing Then Return ""
            Return If(t.JoinedComposers, "")
        End Get
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Composers = One(value)
        End Set
    End Property

    Public Property WMAConductor() As String
        Get
            Dim t = Asf() : If t Is Nothing Then Return ""
            Return If(t.Conductor, "")
        End Get
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Conductor = value
        End Set
    End Property

    Public WriteOnly Property WMAGenre() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Genres = One(value)
        End Set
    End Property

    Public Property WMALyrics() As String
        Get
            Dim t = Asf() : If t Is Nothing Then Return ""
            Return If(t.Lyrics, "")
        End Get
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Lyrics = value
        End Set
    End Property

    Public WriteOnly Property WMAPublisher() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.SetDescriptorString(value, "WM/Publisher")
        End Set
    End Property

    Public WriteOnly Property WMATitle() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Title = value
        End Set
    End Property

    Public WriteOnly Property WMATrackNumber() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Track = Num(value)
        End Set
    End Property

    Public WriteOnly Property WMAYear() As String
        Set(ByVal value As String)
            Dim t = Asf() : If t IsNot Nothing Then t.Year = Num(value)
        End Set
    End Property
#End Region

#Region "FLAC (Vorbis comment)"
    Private Sub SetFlac(ByVal Field As String, ByVal Value As String)
        If mFile Is Nothing Then Exit Sub
        Dim t = TryCast(mFile.GetTag(TagLib.TagTypes.Xiph, True), TagLib.Ogg.XiphComment)
        If t IsNot Nothing Then t.SetField(Field, One(Value))
    End Sub

    Public WriteOnly Property FLACAlbum() As String
        Set(ByVal value As String)
            SetFlac("ALBUM", value)
        End Set
    End Property

    Public WriteOnly Property FLACArtist() As String
        Set(ByVal value As String)
            SetFlac("ARTIST", value)
        End Set
    End Property

    Public WriteOnly Property FLACComment() As String
        Set(ByVal value As String)
            SetFlac("COMMENT", value)
        End Set
    End Property

    Public WriteOnly Property FLACDate() As String
        Set(ByVal value As String)
            SetFlac("DATE", value)
        End Set
    End Property

    Public WriteOnly Property FLACGenre() As String
        Set(ByVal value As String)
            SetFlac("GENRE", value)
        End Set
    End Property

    Public WriteOnly Property FLACPerformer() As String
        Set(ByVal value As String)
            SetFlac("PERFORMER", value)
        End Set
    End Property

    Public WriteOnly Property FLACTitle() As String
        Set(ByVal value As String)
            SetFlac("TITLE", value)
        End Set
    End Property

    Public WriteOnly Property FLACTrack() As String
        Set(ByVal value As String)
            SetFlac("TRACKNUMBER", value)
        End Set
    End Property
#End Region

#Region "MP4"
    Private Function Apple() As TagLib.Mpeg4.AppleTag
        If mFile Is Nothing Then Return Nothing
        Return TryCast(mFile.GetTag(TagLib.TagTypes.Apple, False), TagLib.Mpeg4.AppleTag)
    End Function

    Public ReadOnly Property MP4Composer() As String
        Get
            Dim t = Apple() : If t Is Nothing Then Return ""
            Return If(t.JoinedComposers, "")
        End Get
    End Property

    Public ReadOnly Property MP4GetPictureCount() As Integer
        Get
            Dim t = Apple() : If t Is Nothing Then Return 0
            Return t.Pictures.Length
        End Get
    End Property
#End Region

#Region "Pictures"
    Private Shared Function MakePicture(ByVal FileName As String, ByVal Description As String, ByVal PicType As PictureType, ByVal Link As PictureLink) As TagLib.Picture
        Dim pic As TagLib.Picture
        If Link = PictureLink.AS_LINK Then
            ' A linked picture holds the file name instead of the image.
            pic = New TagLib.Picture(TagLib.ByteVector.FromString(FileName, TagLib.StringType.Latin1))
            pic.MimeType = "-->"
        Else
            If Not IO.File.Exists(FileName) Then Return Nothing
            pic = New TagLib.Picture(TagLib.ByteVector.FromPath(FileName))
        End If
        pic.Description = Description
        pic.Type = CType(CInt(PicType), TagLib.PictureType)
        Return pic
    End Function

    ''' <summary>Index (from 1) replaces that picture; any other index adds one.</summary>
    Private Shared Function PutPicture(ByVal Pics As TagLib.IPicture(), ByVal Pic As TagLib.IPicture, ByVal Index As Short) As TagLib.IPicture()
        Dim l As New List(Of TagLib.IPicture)
        If Pics IsNot Nothing Then l.AddRange(Pics)
        If Index >= 1 AndAlso Index <= l.Count Then
            l(Index - 1) = Pic
        Else
            l.Add(Pic)
        End If
        Return l.ToArray()
    End Function

    Private Shared Function WritePicture(ByVal Pics As TagLib.IPicture(), ByVal Index As Short, ByVal FileName As String) As Boolean
        If Pics Is Nothing OrElse Index < 1 OrElse Index > Pics.Length Then Return False
        Dim d As TagLib.ByteVector = Pics(Index - 1).Data
        If d Is Nothing OrElse d.Count = 0 Then Return False
        IO.File.WriteAllBytes(FileName, d.Data)
        Return True
    End Function
#End Region
End Class
