' Extracts an embedded cover picture from an audio file into a cover cache JPEG, by default fitted
' into 150 by 150 pixels. When the file yields no cover, it can fall back to the album's large
' cover from the archive database. Erstell_150erCoverCacheBild picks the tag reader by file
' extension (AudioGenie for mp3 and wma, TagLib for mp4/m4a and all others) and writes candidate
' pictures to a GUID-named temp file. It then hands them to StandardBildResize or
' StandardResizeFromImage, which share one aspect-keeping scale rule and JPEG encoding through
' GetEncoderInfo. The shared flag noTagOps is held True during extraction, so a call arriving
' meanwhile skips the tag readers; extraction and resizing record durations, minima, maxima and a
' capped history in CUsettings.PerformanceIndex unless the counter is disabled. mfPictureToImage
' and mfImageToPicture convert between TagLib pictures and GDI+ images, and LvwHighlight marks the
' selected rows of a list view.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Win32
Imports System.Text
Imports System.Web
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Checksums
Imports ICSharpCode.SharpZipLib.Tar
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Windows.Forms

Partial Public Class WP_Class1


    ''' <summary>
    ''' Writes the cover of MP3Filename to CacheBild and reports success only through whether
    ''' CacheBild exists afterwards. OriginalGroesse copies the extracted picture unscaled instead
    ''' of fitting it into 150 by 150, except for mp4/m4a, where the copy is a 300 by 300 stretch.
    ''' BildAuchAusAlbumBildHolen allows the database fallback when no picture was extracted. A copy
    ''' or resize that reaches CacheBild overwrites it.
    ''' </summary>
    Public Sub Erstell_150erCoverCacheBild(ByVal MP3Filename As String, ByVal CacheBild As String, Optional ByVal OriginalGroesse As Boolean = False, Optional ByVal BildAuchAusAlbumBildHolen As Boolean = False)
        '******************************************************************************************
        'Für MPC, WAV, etc.. Coverextrakt...
        '******************************************************************************************


        Dim mp3ext() As String = Split(MP3Filename, ".")
        ' ext is the text after the last dot, trimmed and lower-cased:
        ' "D:\Musik\Live.2001\Track.MP3" gives "mp3". A name without a dot yields the whole
        ' lower-cased path, which matches no case and goes to TagLib in Case Else.
        Dim ext As String = LCase(Trim(mp3ext(UBound(mp3ext))))
        ' A new GUID per call keeps calls from sharing a temp cover; the file is deleted at the
        ' end of the method.
        Dim CoverTMPDataname As String = GB_Helper.SessionTemp & System.Guid.NewGuid.ToString & ".jpg"

        If IO.File.Exists(MP3Filename) Then
            ' AGenie is created once and kept for later calls; right after creation it analyzes an
            ' empty file name and reads AUDIOAlbum, and both results are discarded.
            If AGenie Is Nothing Then
                AGenie = New AudioGenie2
                AGenie.DisablePopupKey("AUDIOGENIE_KEY_PLACEHOLDER")
                Dim isMP3 As String = ""
                With AGenie
                    isMP3 = .AUDIOAnalyzeFile("")
                    isMP3 = .AUDIOAlbum.ToString()
                End With
            End If

            ' noTagOps is program-wide: while one extraction runs it is True, and a call made
            ' meanwhile skips every tag reader, prints "NoTagOps!" and can still reach the
            ' database fallback below. Each Case catches its own exceptions, so the reset after
            ' the Select is reached.
            If Not noTagOps Then
                If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                    ' Start time of the extraction statistic that is completed further down once
                    ' CacheBild exists.
                    CUsettings.PerformanceIndex.Begin_CBExtrakt = TimeDouble()
                End If
                noTagOps = True


                Select Case ext
                    Case "mp3"
                        Try
                            With AGenie
                                Try
                                    ' A failing analysis is ignored; the picture count is then
                                    ' read from whatever the engine holds, and an exception there
                                    ' ends the branch through the outer Catch.
                                    .AUDIOAnalyzeFile(MP3Filename)
                                Catch ex As Exception

                                End Try
                                If .ID3V2GetPictures > 0 Then
                                    ' Pictures are numbered from 1. The loop stops at the first
                                    ' index whose extraction actually produced the temp file, so
                                    ' one unreadable picture does not end the search.
                                    For i As Integer = 1 To .ID3V2GetPictures
                                        Try
                                            .ID3V2GetPicture(i, CoverTMPDataname)
                                        Catch ex As Exception
                                        End Try

                                        If IO.File.Exists(CoverTMPDataname) Then
                                            'Bei dem Coverextract braucht es das 150er Cover nicht. Weil das ja sonst sofort im Cache gespeichert wird. Daher Bildextrakt Begrenzung hier raus
                                            Exit For
                                        End If
                                    Next
                                    If IO.File.Exists(CoverTMPDataname) Then
                                        'Gefundenes Temporäres Cover speichern...
                                        If OriginalGroesse Then
                                            IO.File.Copy(CoverTMPDataname, CacheBild, True)
                                        Else
                                            ' Without OriginalGroesse the temp picture is fitted
                                            ' into 150 by 150 at JPEG quality 87, keeping its
                                            ' aspect ratio.
                                            StandardBildResize(CoverTMPDataname, CacheBild, 150, 150, 87)

                                        End If
                                    End If
                                End If
                                .AUDIOAnalyzeFile("")
                            End With
                        Catch ex As Exception

                        End Try
                    Case "wma"
                        Try
                            With AGenie
                                ' Unlike the mp3 case, an analysis failure here is not caught
                                ' separately and leaves the whole wma branch through the outer
                                ' Catch.
                                .AUDIOAnalyzeFile(MP3Filename)
                                If .WMAGetPictures > 0 Then
                                    For i As Integer = 1 To .WMAGetPictures


                                        .WMAGetPicture(i, CoverTMPDataname)


                                        If IO.File.Exists(CoverTMPDataname) Then
                                            'Bei dem Coverextract braucht es das 150er Cover nicht. Weil das ja sonst sofort im Cache gespeichert wird. Daher Bildextrakt Begrenzung hier raus
                                            Exit For
                                        End If
                                    Next
                                    If IO.File.Exists(CoverTMPDataname) Then
                                        'Gefundenes Temporäres Cover speichern...
                                        If OriginalGroesse Then
                                            IO.File.Copy(CoverTMPDataname, CacheBild, True)
                                        Else
                                            StandardBildResize(CoverTMPDataname, CacheBild, 150, 150, 87)

                                        End If
                                    End If
                                End If

                            End With
                        Catch ex As Exception

                        End Try
                    Case "mp4", "m4a"

                        Try
                            ' The file is opened by the TagLib Mpeg4 reader; only the first
                            ' picture of the tag is used.
                            Dim f1 As TagLib.Mpeg4.File = New TagLib.Mpeg4.File(MP3Filename)
                            With f1
                                .Mode = TagLib.File.AccessMode.Read

                                With .Tag
                                    Dim mtagpictures() As TagLib.IPicture = Nothing
                                    Try
                                        mtagpictures = .Pictures
                                    Catch ex As Exception

                                    End Try
                                    If mtagpictures IsNot Nothing Then
                                        If mtagpictures.Length > 0 Then
                                            ' Decodes the tag picture into an independent bitmap;
                                            ' data GDI+ cannot decode raises an exception here and
                                            ' ends the branch through the outer Catch.
                                            Dim i As System.Drawing.Image = mfPictureToImage(mtagpictures(0))

                                            ' The temp name is a fresh GUID, so the file normally
                                            ' does not exist yet and this block renders the temp
                                            ' cover.
                                            If Not IO.File.Exists(CoverTMPDataname) Then

                                                Dim mCov As New PictureBox
                                                mCov.Image = i.Clone
                                                Dim newPixelX As Integer = 150
                                                Dim newPixelY As Integer = 150
                                                ' The temp picture is stretched to a fixed square,
                                                ' 150 by 150 or with OriginalGroesse 300 by 300,
                                                ' without keeping the aspect ratio: a 600 by 400
                                                ' cover becomes a distorted square.
                                                If OriginalGroesse Then
                                                    newPixelX = 300
                                                    newPixelY = 300
                                                End If
                                                Dim scaledZoomImage As New System.Drawing.Bitmap(newPixelX, newPixelY)
                                                Dim graph As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(scaledZoomImage)
                                                graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                                                graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                                                graph.DrawRectangle(Pens.White, -5, -5, scaledZoomImage.Width + 10, scaledZoomImage.Height + 10)
                                                Try
                                                    graph.DrawImage(mCov.Image, 0, 0, newPixelX, newPixelY)
                                                Catch ex As Exception

                                                End Try
                                                graph.Dispose()
                                                Dim myImageCodecInfo As Imaging.ImageCodecInfo
                                                Dim myEncoder As System.Drawing.Imaging.Encoder
                                                Dim myEncoderParameters As Imaging.EncoderParameters
                                                Dim myEncoderParameter As Imaging.EncoderParameter
                                                myImageCodecInfo = GetEncoderInfo("image/jpeg")
                                                myEncoder = Imaging.Encoder.Compression
                                                myEncoderParameters = New Imaging.EncoderParameters(1)
                                                ' The temp cover is written at JPEG quality 92; a
                                                ' failing save is swallowed.
                                                myEncoderParameter = New Imaging.EncoderParameter(Imaging.Encoder.Quality, 92)
                                                myEncoderParameters.Param(0) = myEncoderParameter
                                                Try
                                                    Using fs As New IO.FileStream(CoverTMPDataname, IO.FileMode.Create)
                                                        scaledZoomImage.Save(fs, myImageCodecInfo, myEncoderParameters)
                                                    End Using
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    scaledZoomImage.Dispose()
                                                Catch ex As Exception

                                                End Try
                                                mCov.Image.Dispose()
                                                mCov.Dispose()


                                            End If
                                            If i IsNot Nothing Then
                                                ' With OriginalGroesse the 300 by 300 temp square
                                                ' becomes the cache image. Otherwise the temp file
                                                ' only proves the render succeeded, and the cache
                                                ' image is made afresh from the decoded picture i,
                                                ' keeping its aspect ratio.
                                                If IO.File.Exists(CoverTMPDataname) Then
                                                    'Gefundenes Temporäres Cover speichern...
                                                    If OriginalGroesse Then
                                                        IO.File.Copy(CoverTMPDataname, CacheBild, True)
                                                    Else
                                                        StandardResizeFromImage(i, CacheBild, 150, 150, 87)
                                                    End If

                                                End If
                                                i.Dispose()
                                                If IO.File.Exists(CacheBild) Then
                                                    ' A cache image under 100 bytes counts as failed,
                                                    ' for instance the empty file a failing JPEG save
                                                    ' leaves behind, and is deleted; Exit Try then
                                                    ' leaves the branch without the success message.
                                                    If GB_Helper.GBFF.FileSize(CacheBild) < 100 Then
                                                        Try
                                                            IO.File.Delete(CacheBild)
                                                        Catch ex As Exception

                                                        End Try
                                                        Exit Try
                                                    End If
                                                    Console.WriteLine("Erfolgreich Extract von: " & ext)
                                                End If
                                            End If
                                        End If
                                    End If

                                End With
                            End With
                        Catch ex As Exception

                        End Try
                    Case Else
                        Try
                            ' TagLib.File.Create chooses the reader from the file's extension or
                            ' type; every picture of the tag is tried in order.
                            Dim MTMD1 As TagLib.File = TagLib.File.Create(MP3Filename)
                            Dim mganzebildliste As System.Collections.Generic.IList(Of TagLib.IPicture)
                            mganzebildliste = MTMD1.Tag.Pictures
                            For Each einzelbild As TagLib.IPicture In mganzebildliste
                                Dim mtagpic As System.Drawing.Image = mfPictureToImage(einzelbild)
                                ' mfPictureToImage returns Nothing only for a Nothing picture;
                                ' data it cannot decode raises an exception instead and ends the
                                ' loop through the outer Catch.
                                If mtagpic IsNot Nothing Then
                                    ' The raw tag bytes are written unchanged, so with
                                    ' OriginalGroesse the cache image holds exactly the embedded
                                    ' picture in whatever format it was stored.
                                    IO.File.WriteAllBytes(CoverTMPDataname, einzelbild.Data.Data)
                                    If IO.File.Exists(CoverTMPDataname) Then
                                        If OriginalGroesse Then
                                            IO.File.Copy(CoverTMPDataname, CacheBild, True)
                                        Else
                                            StandardResizeFromImage(mtagpic, CacheBild, 150, 150, 87)
                                        End If

                                    End If
                                    If IO.File.Exists(CacheBild) Then
                                        ' A result under 100 bytes is deleted and the next picture
                                        ' is tried; the first usable one ends the loop via Exit
                                        ' Try.
                                        If GB_Helper.GBFF.FileSize(CacheBild) < 100 Then
                                            Try
                                                IO.File.Delete(CacheBild)
                                            Catch ex As Exception

                                            End Try
                                            Continue For
                                        End If
                                        Console.WriteLine("Erfolgreich Extract von: " & ext)
                                        Exit Try
                                    End If
                                End If

                            Next
                        Catch ex As Exception

                        End Try
                End Select
                noTagOps = False
            Else
                Console.WriteLine("NoTagOps!")
            End If
        End If

        ' The database fallback runs only when no cache image exists yet: the file was missing,
        ' nothing was extracted, or tag reading was skipped because noTagOps was set. The Else
        ' branch instead records the extraction duration.
        If Not IO.File.Exists(CacheBild) Then 'Nur wenn vorher noch nicht erfolgreich extrahiert wurde (erst das Detailbild, dann anderes Bild aus Album DB holen..)
            If BildAuchAusAlbumBildHolen Then
                Console.WriteLine("Erstell 150er Cover: Versuch aus DB")
                If Not IO.File.Exists(CacheBild) Then
                    Dim aconn As New System.Data.OleDb.OleDbConnection(oConnConStr)
                    Dim acmd As New System.Data.OleDb.OleDbCommand
                    acmd.Connection = aconn
                    Dim adr As OleDbDataReader = Nothing
                    ' Maps the file to its CD. GetFileIDFromFilename gives the FileID, a Nothing
                    ' result becomes "" through If(..., ""), and OleDb binds the value to the ? by
                    ' position, not by the name "@FileID".
                    acmd.CommandText = "SELECT CDID FROM Tracks WHERE FileID=?"
                    acmd.Parameters.AddWithValue("@FileID", If(CStr(GB_Helper.DB.GetFileIDFromFilename(MP3Filename, False)), ""))
                    Dim cdids As String = ""
                    Try
                        aconn.Open()
                        adr = acmd.ExecuteReader
                        ' Only the first matching row is read. When there is none, or CDID is
                        ' null, GetString throws inside the inner Try and cdids stays "", which
                        ' skips the cover lookup.
                        adr.Read()
                        Try
                            cdids = adr.GetString(0)
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    Finally
                        ' Reader and connection are closed in Finally, so a failing Open or query
                        ' does not leave them open.
                        If adr IsNot Nothing Then adr.Close()
                        aconn.Close()
                        aconn.Dispose()
                    End Try

                    If cdids <> "" Then
                        ' The large album cover is expected at Ordner_Datenbank & "Cover\Large\" &
                        ' CDID & ".jpg", so Ordner_Datenbank must end with a backslash: CDID "A17"
                        ' gives "...\Cover\Large\A17.jpg".
                        If IO.File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & cdids & ".jpg") Then
                            If OriginalGroesse Then
                                IO.File.Copy(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & cdids & ".jpg", CacheBild, True)
                            Else
                                StandardBildResize(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & cdids & ".jpg", CacheBild, 150, 150, 87)

                            End If

                        End If
                    End If
                End If
            End If
        Else

            If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                ' Runs whenever CacheBild exists at this point. A minimum of 0 means none has been
                ' recorded and is first raised to 999999, so the first positive duration becomes
                ' the minimum: durations 40 then 25 leave Min 25 and Max at least 40.
                CUsettings.PerformanceIndex.CBExtrakt_Duration = TimeDouble() - CUsettings.PerformanceIndex.Begin_CBExtrakt
                If CUsettings.PerformanceIndex.CBExtrakt_Duration > 0 Then
                    If CUsettings.PerformanceIndex.CBExtrakt_Duration_Min = 0 Then
                        CUsettings.PerformanceIndex.CBExtrakt_Duration_Min = 999999
                    End If
                    If CUsettings.PerformanceIndex.CBExtrakt_Duration > CUsettings.PerformanceIndex.CBExtrakt_Duration_Max Then
                        CUsettings.PerformanceIndex.CBExtrakt_Duration_Max = CUsettings.PerformanceIndex.CBExtrakt_Duration
                    End If


                    If CUsettings.PerformanceIndex.CBExtrakt_Duration < CUsettings.PerformanceIndex.CBExtrakt_Duration_Min Then
                        CUsettings.PerformanceIndex.CBExtrakt_Duration_Min = CUsettings.PerformanceIndex.CBExtrakt_Duration
                    End If
                    ' The history is trimmed from its oldest end, so it holds at most 1,000,000
                    ' entries after the Add; each entry is the duration rounded to a whole number
                    ' by the format string.
                    Do While CUsettings.PerformanceIndex.CBExtrakt_Data.Count > 999999
                        CUsettings.PerformanceIndex.CBExtrakt_Data.RemoveAt(0)
                    Loop
                    'speicherdauer in ms
                    CUsettings.PerformanceIndex.CBExtrakt_Data.Add(Format(CUsettings.PerformanceIndex.CBExtrakt_Duration, "#################0"))
                End If
            End If
        End If

        Try
            ' Deleting the temp cover is attempted even when it was never created; errors are
            ' ignored.
            IO.File.Delete(CoverTMPDataname)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns an independent GDI+ bitmap of the picture's bytes, or Nothing for a Nothing picture.
    ''' An image from FromStream needs its stream to stay open, so copying it into New Bitmap lets
    ''' both the stream and the decoded image be disposed here.
    ''' </summary>
    Public Function mfPictureToImage(ByVal pic As TagLib.IPicture) As System.Drawing.Image
        Dim result As System.Drawing.Image = Nothing
        If pic IsNot Nothing Then
            Using stream As System.IO.MemoryStream = New System.IO.MemoryStream(pic.Data.Data.Length)
                stream.Write(pic.Data.Data, 0, pic.Data.Data.Length)
                stream.Flush()

                Using tmpImg As System.Drawing.Image = System.Drawing.Bitmap.FromStream(stream)
                    result = New System.Drawing.Bitmap(tmpImg)
                End Using

                stream.Close()

            End Using
        End If
        Return result
    End Function
    ''' <summary>
    ''' Encodes the image as JPEG and wraps the bytes in a TagLib picture; the caller keeps
    ''' ownership of img, and the picture's other fields stay at TagLib's defaults.
    ''' </summary>
    Public Function mfImageToPicture(ByVal img As System.Drawing.Image) As TagLib.IPicture
        Dim bytesArr As Byte()
        'Convert the Bitmap into a stream of bytes
        Dim streamF As IO.MemoryStream = New IO.MemoryStream()
        img.Save(streamF, System.Drawing.Imaging.ImageFormat.Jpeg)
        bytesArr = streamF.ToArray()
        streamF.Flush()
        streamF.Close()
        streamF.Dispose()

        Dim pict1 As TagLib.Picture = New TagLib.Picture(New TagLib.ByteVector(bytesArr))
        Return pict1

    End Function
    ''' <summary>
    ''' Fits the image file Source into PixelX by PixelY, keeping the aspect ratio and never
    ''' enlarging, and writes it to Destination as a JPEG of quality JPGQualitaet. A missing or
    ''' undecodable Source leaves Destination untouched.
    ''' </summary>
    Private Sub StandardBildResize(ByVal Source As String, ByVal Destination As String, ByVal PixelX As Integer, ByVal PixelY As Integer, Optional ByVal JPGQualitaet As Integer = 87)
        If IO.File.Exists(Source) Then
            Dim Bild1 As New PictureBox
            Dim ergladenOK As Boolean = False
            Try
                ' Reading the bytes first leaves the source file unlocked, so callers can delete
                ' it afterwards; the MemoryStream stays with the image, as GDI+ needs.
                Bild1.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Source)))
                ergladenOK = True
            Catch ex As Exception

            End Try


            If ergladenOK Then
                'Bildexchange


                If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                    CUsettings.PerformanceIndex.Begin_BildResize = TimeDouble()
                End If

                Dim BildWidth As Integer = Bild1.Image.PhysicalDimension.Width
                Dim BildHeight As Integer = Bild1.Image.PhysicalDimension.Height
                Dim BildRes As Integer = Bild1.Image.HorizontalResolution
                Dim IntFaktor As Single = 1
                ' The scale factor is the larger of width/PixelX and height/PixelY, or
                ' width/PixelX alone for a square image. For 600 by 400 into 150 by 150 that is 4
                ' and 2.67, so the factor is 4 and the result 150 by 100. Factors under 1 become
                ' 1, so a 100 by 80 image keeps its size.
                If BildWidth = BildHeight Then
                    IntFaktor = BildWidth / PixelX
                Else
                    Dim IntFaktor_1 As Single = BildWidth / PixelX
                    Dim IntFaktor_2 As Single = BildHeight / PixelY

                    If IntFaktor_1 > IntFaktor_2 Then
                        IntFaktor = IntFaktor_1
                    Else
                        IntFaktor = IntFaktor_2
                    End If

                End If

                'wenn int faktor kleiner eins ist kann man ihn weglassen
                If IntFaktor < 1 Then
                    IntFaktor = 1

                End If

                ' The Single quotients are rounded to Integer on assignment: 500 by 333 with
                ' factor 3.333 gives 150 by 100. The clamps to 1 keep extreme strips valid, e.g.
                ' 3000 by 1 has factor 20 and gives 150 by 1 rather than a zero height.
                Dim BildNewX As Integer = BildWidth / IntFaktor
                Dim BildNewY As Integer = BildHeight / IntFaktor
                If BildNewX < 1 Then
                    BildNewX = 1
                End If
                If BildNewY < 1 Then
                    BildNewY = 1
                End If
                Dim scaledZoomImage As New System.Drawing.Bitmap(BildNewX, BildNewY)

                Dim graph As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(scaledZoomImage)
                graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                graph.DrawRectangle(Pens.White, -5, -5, scaledZoomImage.Width + 10, scaledZoomImage.Height + 10)
                Try
                    graph.DrawImage(Bild1.Image, 0, 0, BildNewX, BildNewY)
                Catch ex As Exception

                End Try



                graph.Dispose()

                'Hier kann die Qualität des Bildes geändert werden...
                Dim myImageCodecInfo As Imaging.ImageCodecInfo
                Dim myEncoder As System.Drawing.Imaging.Encoder
                Dim myEncoderParameters As Imaging.EncoderParameters
                Dim myEncoderParameter As Imaging.EncoderParameter

                myImageCodecInfo = GetEncoderInfo("image/jpeg")
                myEncoder = Imaging.Encoder.Compression
                myEncoderParameters = New Imaging.EncoderParameters(1)
                myEncoderParameter = New Imaging.EncoderParameter(Imaging.Encoder.Quality, JPGQualitaet)
                myEncoderParameters.Param(0) = myEncoderParameter

                Try
                    ' FileMode.Create truncates an existing Destination first, so a failing save
                    ' leaves an empty file, which the 100-byte checks in
                    ' Erstell_150erCoverCacheBild remove in its mp4 and Case Else branches.
                    Using fs As New IO.FileStream(Destination, IO.FileMode.Create)
                        scaledZoomImage.Save(fs, myImageCodecInfo, myEncoderParameters)
                    End Using
                Catch ex As Exception

                End Try
                Try
                    scaledZoomImage.Dispose()

                Catch ex As Exception

                End Try
                If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                    ' Same statistic scheme as the extraction: a minimum of 0 means unset, maximum
                    ' and minimum are updated, and the list is created when Nothing and trimmed to
                    ' at most 1,000,000 entries.
                    CUsettings.PerformanceIndex.Bildresize_Duration = TimeDouble() - CUsettings.PerformanceIndex.Begin_BildResize
                    If CUsettings.PerformanceIndex.Bildresize_Duration > 0 Then

                        If CUsettings.PerformanceIndex.Bildresize_Duration_Min = 0 Then
                            CUsettings.PerformanceIndex.Bildresize_Duration_Min = 999999
                        End If
                        If CUsettings.PerformanceIndex.Bildresize_Duration > CUsettings.PerformanceIndex.Bildresize_Duration_Max Then
                            CUsettings.PerformanceIndex.Bildresize_Duration_Max = CUsettings.PerformanceIndex.Bildresize_Duration
                        End If

                        If CUsettings.PerformanceIndex.Bildresize_Duration < CUsettings.PerformanceIndex.Bildresize_Duration_Min Then
                            CUsettings.PerformanceIndex.Bildresize_Duration_Min = CUsettings.PerformanceIndex.Bildresize_Duration
                        End If

                        If CUsettings.PerformanceIndex.Bildresize_Data Is Nothing Then
                            CUsettings.PerformanceIndex.Bildresize_Data = New ArrayList
                        End If
                        Do While CUsettings.PerformanceIndex.Bildresize_Data.Count > 999999
                            CUsettings.PerformanceIndex.Bildresize_Data.RemoveAt(0)
                        Loop
                        'speicherdauer in ms
                        CUsettings.PerformanceIndex.Bildresize_Data.Add(Format(CUsettings.PerformanceIndex.Bildresize_Duration, "#################0"))
                    End If
                End If
            End If
            Try
                If Bild1.Image IsNot Nothing Then Bild1.Image.Dispose()
                Bild1.Dispose()
            Catch ex As Exception

            End Try
        End If


    End Sub
    ''' <summary>
    ''' Same fitting rule and encoding as StandardBildResize, but from an image in memory. It works
    ''' on a clone and disposes only the clone, so SImg stays usable and remains the caller's to
    ''' dispose.
    ''' </summary>
    Private Sub StandardResizeFromImage(ByVal SImg As System.Drawing.Image, ByVal Destination As String, ByVal PixelX As Integer, ByVal PixelY As Integer, Optional ByVal JPGQualitaet As Integer = 87)
        Dim Bild1 As New PictureBox
        Dim ergladenOK As Boolean = False
        Try
            Bild1.Image = SImg.Clone
            ergladenOK = True
        Catch ex As Exception

        End Try


        If ergladenOK Then
            'Bildexchange


            If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                CUsettings.PerformanceIndex.Begin_BildResize = TimeDouble()
            End If

            Dim BildWidth As Integer = Bild1.Image.PhysicalDimension.Width
            Dim BildHeight As Integer = Bild1.Image.PhysicalDimension.Height
            Dim BildRes As Integer = Bild1.Image.HorizontalResolution
            Dim IntFaktor As Single = 1
            If BildWidth = BildHeight Then
                IntFaktor = BildWidth / PixelX
            Else
                Dim IntFaktor_1 As Single = BildWidth / PixelX
                Dim IntFaktor_2 As Single = BildHeight / PixelY

                If IntFaktor_1 > IntFaktor_2 Then
                    IntFaktor = IntFaktor_1
                Else
                    IntFaktor = IntFaktor_2
                End If

            End If

            'wenn int faktor kleiner eins ist kann man ihn weglassen
            If IntFaktor < 1 Then
                IntFaktor = 1

            End If

            Dim BildNewX As Integer = BildWidth / IntFaktor
            Dim BildNewY As Integer = BildHeight / IntFaktor
            If BildNewX < 1 Then
                BildNewX = 1
            End If
            If BildNewY < 1 Then
                BildNewY = 1
            End If
            Dim scaledZoomImage As New System.Drawing.Bitmap(BildNewX, BildNewY)

            Dim graph As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(scaledZoomImage)
            graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            graph.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            graph.DrawRectangle(Pens.White, -5, -5, scaledZoomImage.Width + 10, scaledZoomImage.Height + 10)
            Try
                graph.DrawImage(Bild1.Image, 0, 0, BildNewX, BildNewY)
            Catch ex As Exception

            End Try



            graph.Dispose()

            'Hier kann die Qualität des Bildes geändert werden...
            Dim myImageCodecInfo As Imaging.ImageCodecInfo
            Dim myEncoder As System.Drawing.Imaging.Encoder
            Dim myEncoderParameters As Imaging.EncoderParameters
            Dim myEncoderParameter As Imaging.EncoderParameter

            myImageCodecInfo = GetEncoderInfo("image/jpeg")
            myEncoder = Imaging.Encoder.Compression
            myEncoderParameters = New Imaging.EncoderParameters(1)
            myEncoderParameter = New Imaging.EncoderParameter(Imaging.Encoder.Quality, JPGQualitaet)
            myEncoderParameters.Param(0) = myEncoderParameter

            Try
                Using fs As New IO.FileStream(Destination, IO.FileMode.Create)
                    scaledZoomImage.Save(fs, myImageCodecInfo, myEncoderParameters)
                End Using
            Catch ex As Exception

            End Try
            Try
                scaledZoomImage.Dispose()

            Catch ex As Exception

            End Try
            If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                CUsettings.PerformanceIndex.Bildresize_Duration = TimeDouble() - CUsettings.PerformanceIndex.Begin_BildResize
                If CUsettings.PerformanceIndex.Bildresize_Duration > 0 Then

                    If CUsettings.PerformanceIndex.Bildresize_Duration_Min = 0 Then
                        CUsettings.PerformanceIndex.Bildresize_Duration_Min = 999999
                    End If
                    If CUsettings.PerformanceIndex.Bildresize_Duration > CUsettings.PerformanceIndex.Bildresize_Duration_Max Then
                        CUsettings.PerformanceIndex.Bildresize_Duration_Max = CUsettings.PerformanceIndex.Bildresize_Duration
                    End If

                    If CUsettings.PerformanceIndex.Bildresize_Duration < CUsettings.PerformanceIndex.Bildresize_Duration_Min Then
                        CUsettings.PerformanceIndex.Bildresize_Duration_Min = CUsettings.PerformanceIndex.Bildresize_Duration
                    End If

                    If CUsettings.PerformanceIndex.Bildresize_Data Is Nothing Then
                        CUsettings.PerformanceIndex.Bildresize_Data = New ArrayList
                    End If
                    Do While CUsettings.PerformanceIndex.Bildresize_Data.Count > 999999
                        CUsettings.PerformanceIndex.Bildresize_Data.RemoveAt(0)
                    Loop
                    'speicherdauer in ms
                    CUsettings.PerformanceIndex.Bildresize_Data.Add(Format(CUsettings.PerformanceIndex.Bildresize_Duration, "#################0"))
                End If
            End If
        End If
        Try
            If Bild1.Image IsNot Nothing Then Bild1.Image.Dispose()
            Bild1.Dispose()
        Catch ex As Exception

        End Try



    End Sub
    ''' <summary>
    ''' Linear search of the installed GDI+ encoders for an exact, case-sensitive MIME type match;
    ''' Nothing when none matches.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As Imaging.ImageCodecInfo
        Dim j As Integer
        Dim encoders() As Imaging.ImageCodecInfo
        encoders = Imaging.ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function
    ''' <summary>
    ''' Shows the selected rows of LV bold on light blue and all others in the regular font on the
    ''' list's own BackColor. Every item must have a subitem for each column, since indexes 1 to
    ''' Columns.Count - 1 are set without a check.
    ''' </summary>
    Public Sub LvwHighlight(ByVal LV As DevComponents.DotNetBar.Controls.ListViewEx)
        Dim mColor As New Color
        mColor = Color.FromArgb(255, 167, 205, 240) 'normals blue
        Dim oldColor As Color = LV.BackColor
        ' One bold and one regular font are made per call and shared by all rows.
        Dim boldFont As New Font(LV.Font, FontStyle.Bold)
        Dim regularFont As New Font(LV.Font, FontStyle.Regular)

        With LV
            ' BeginUpdate and EndUpdate hold back redrawing until all rows are restyled.
            .BeginUpdate()
            Dim i, j As Integer
            For i = 0 To .Items.Count - 1

                If .Items(i).Selected Then
                    .Items(i).Font = boldFont
                    .Items(i).BackColor = mColor
                    For j = 1 To .Columns.Count - 1
                        .Items(i).SubItems(j).Font = boldFont
                        .Items(i).SubItems(j).BackColor = mColor
                    Next

                    'highlight
                Else
                    .Items(i).Font = regularFont
                    .Items(i).BackColor = oldColor
                    For j = 1 To .Columns.Count - 1
                        .Items(i).SubItems(j).Font = regularFont
                        .Items(i).SubItems(j).BackColor = oldColor
                    Next
                End If
            Next

            .EndUpdate()
        End With

    End Sub


End Class
