' Builds and uses a per-CD cache for the CD list view. LoadInArrayCache reads one CD (and, outside
' the classical view, its first tracks) from the OLE DB database, finds or generates a small cover
' JPEG, and appends the ID, a "¦"-separated info string and a Base64 cover to three parallel
' lists. These lists stay index-aligned: the same index in ListInfoIDs, ListInfo and
' ListInfoImages refers to the same CD. StandardBildResize and GetEncoderInfo produce missing
' small covers. ImageToBase64String and ImageFromBase64String convert covers to and from text. The
' event handlers handle owner drawing, drag start, tile resizing and view switching; view
' switching empties all three lists together and lists the CDs again.
Imports System.IO
Imports System.Data.OleDb
Imports AudioCDArchiv7.My.Resources
Imports System.Text
Imports Microsoft.WindowsAPICodePack


Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing while istCDsAuflisten is set, when DID is empty, or while ignoreLoadArrayCache
    ''' is set. A DID already in ListInfoIDs skips all database and file work and only resets
    ''' isLoadingArrayCache and sets Jetzt_PreLoadCDs.
    ''' </summary>
    Private Sub LoadInArrayCache(ByVal DID As String)

        If istCDsAuflisten Then Exit Sub

        If Not DID = "" And Not ignoreLoadArrayCache Then

            ' Runs the timer's Tick handler right away when Arr_AenderungenToDo has entries,
            ' rather than waiting for the timer, before the database is read below.
            If Arr_AenderungenToDo.Count > 0 Then
                tmr_AenderungenTimeOut_Tick(Nothing, Nothing)
            End If

            isLoadingArrayCache = True

            ' The index found here is valid for all three lists, because they are only ever
            ' appended together at the end of this method.
            Dim idx As Integer = ListInfoIDs.IndexOf(DID)

            If idx < 0 Then
                '''' not chached yet
                If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then CUsettings.PerformanceIndex.Begin_CacheCD = ALRITRA.TimeDouble

                Dim TrackInfoCMD As OleDbCommand
                Dim strAlbName, DArtist, strGenre As String
                Dim strJahr, strCDNr As String
                Dim strTrackCount As String
                Dim strWertung As String
                Dim strTracks As String
                Dim new_coverdata As Image
                Dim Cdtraxs As Integer
                Dim TArtist As String
                Dim pic_ext As System.Drawing.Imaging.ImageFormat
                Dim ohneInterpret As Boolean
                Dim Cover_JPG_Path As String
                Dim CoverSize As Integer

                Dim strSQL_trax As String = ""

                ' The classical view needs only the label and track count. The other view joins
                ' CDS with Tracks, giving one row per track with the disc columns repeated on
                ' every row.
                If CUsettings.CDs.Ansicht.Classical Then

                    strSQL_trax = "SELECT DLabel, TrackCount FROM CDS WHERE CDID=?"

                Else

                    strSQL_trax = "SELECT CDS.CDID, CDS.DLabel, CDS.DArtist, CDS.DGenre, CDS.DNo1, CDS.DNo2, CDS.TrackCount, CDS.Wertung, Tracks.TrackNo, Tracks.TArtist, Tracks.TTitle, Tracks.TLFormated " & _
                                "FROM CDS, Tracks "

                    ' Only tracks numbered below CoverSize + 5 are fetched. For example, CoverSize
                    ' 3 returns TrackNo 1 to 7 in ascending order. The CDID is bound through the ?
                    ' placeholder.
                    strSQL_trax &= "WHERE CDS.CDID=Tracks.CDID AND Tracks.TrackNo<" & Format(CUsettings.CDs.Ansicht.CoverSize + 5, "") & " AND CDS.CDID=? ORDER BY Tracks.TrackNo ASC"

                End If
                strAlbName = ""
                DArtist = ""
                strGenre = ""
                strJahr = ""
                strCDNr = ""
                strTrackCount = ""
                strWertung = ""
                strTracks = ""

                Dim accessConnection As OleDbConnection
                accessConnection = New OleDbConnection(oConnConStr)
                ' Create a new OleDbCommand instance to and assign it the
                ' Connection property.
                TrackInfoCMD = New OleDbCommand
                TrackInfoCMD.Connection = accessConnection


                Dim rd_trackinfo As OleDbDataReader = Nothing
                accessConnection.Open()

                TrackInfoCMD.CommandText = strSQL_trax
                ' OLE DB binds parameters by position, so this single value fills the single ? in
                ' either query; the name "CDID" acts only as a label.
                TrackInfoCMD.Parameters.AddWithValue("CDID", DID)
                rd_trackinfo = TrackInfoCMD.ExecuteReader

                ' The first Read positions the reader on the first row; disc-level fields are
                ' taken from it. If the CD has no row, the Get calls below throw and each Try
                ' leaves its default value.
                rd_trackinfo.Read()

                strAlbName = ""
                ' Each field is read in its own Try, so a DBNull or missing column (GetString
                ' throws on DBNull) blanks only that field and does not abort the cache entry.
                Try
                    strAlbName = Restore_Sonderzeichen(rd_trackinfo.GetString(rd_trackinfo.GetOrdinal("DLabel")))
                Catch ex As Exception

                End Try
                strTrackCount = ""
                Try
                    ' The "###########0" pattern yields a whole-number string; zero becomes "0",
                    ' not an empty string.
                    strTrackCount = Format(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TrackCount")), "###########0")
                Catch ex As Exception

                End Try


                If Not CUsettings.CDs.Ansicht.Classical Then

                    DArtist = ""
                    strGenre = ""
                    strJahr = ""
                    ' Numeric fields default to "0" here, while in the classical view they keep
                    ' the empty strings set above.
                    strCDNr = "0"
                    strWertung = "0"

                    Try
                        DArtist = Restore_Sonderzeichen(rd_trackinfo.GetString(rd_trackinfo.GetOrdinal("DArtist")))
                    Catch ex As Exception

                    End Try


                    Try
                        strGenre = Restore_Sonderzeichen(rd_trackinfo.GetString(rd_trackinfo.GetOrdinal("DGenre")))
                    Catch ex As Exception

                    End Try
                    Try
                        strJahr = Restore_Sonderzeichen(rd_trackinfo.GetString(rd_trackinfo.GetOrdinal("DNo1")))
                    Catch ex As Exception

                    End Try
                    Try
                        strCDNr = Format(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("DNo2")), "###########0")
                    Catch ex As Exception

                    End Try

                    Try
                        strWertung = Format(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("Wertung")), "##0")
                    Catch ex As Exception

                    End Try


                    ' Cdtraxs caps the number of track lines at the same CoverSize + 5 limit,
                    ' lowered to TrackCount. For example, CoverSize 2 gives 7, but TrackCount "4"
                    ' gives 4. An unreadable TrackCount gives Val("") = 0.
                    Cdtraxs = CUsettings.CDs.Ansicht.CoverSize + 5

                    If Cdtraxs > CInt(Val(strTrackCount)) Then

                        Cdtraxs = CInt(Val(strTrackCount))

                    End If

                    ' ref counts the track lines already written. The first row is formatted
                    ' before the loop, so the loop reads at most Cdtraxs - 1 more rows.
                    Dim ref As Integer = 1

                    strTracks = ""

                    Dim tr_no As Integer = 0

                    ' tr_no stays 0 when there is no row or no readable TrackNo, which leaves
                    ' strTracks empty.
                    Try
                        tr_no = CInt(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TrackNo")))
                    Catch ex As Exception

                    End Try

                    If tr_no > 0 Then

                        TArtist = Restore_Sonderzeichen(Convert.ToString(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TArtist"))))
                        ' The track artist is shown only when it differs from the disc artist,
                        ' giving "Artist - Title"; otherwise only the title is shown.
                        If TArtist = DArtist Then
                            TArtist = ""
                        Else
                            TArtist &= " - "
                        End If

                        ' Each line has the form "N. [Artist - ]Title  (TLFormated)", with two
                        ' spaces before the parenthesis; later lines are joined with vbNewLine.
                        strTracks = Format(tr_no, "") & ". " & TArtist & Restore_Sonderzeichen(Convert.ToString(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TTitle")))) & "  (" & Convert.ToString(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TLFormated"))) & ")"

                        Do While ref < Cdtraxs

                            ' Once Read moves past the last row, reading TrackNo throws, and the
                            ' Catch ends the loop. This covers CDs with fewer track rows than
                            ' Cdtraxs.
                            rd_trackinfo.Read()

                            Try
                                tr_no = CInt(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TrackNo")))
                            Catch ex As Exception
                                Exit Do
                            End Try

                            TArtist = Restore_Sonderzeichen(Convert.ToString(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TArtist"))))
                            If TArtist = DArtist Then
                                TArtist = ""
                            Else
                                TArtist &= " - "
                            End If

                            strTracks = strTracks & vbNewLine & Format(tr_no, "") & ". " & TArtist & Restore_Sonderzeichen(Convert.ToString(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TTitle")))) & "  (" & Convert.ToString(rd_trackinfo.GetValue(rd_trackinfo.GetOrdinal("TLFormated"))) & ")"
                            ref += 1

                        Loop

                    End If


                End If

                ' The reader and connection are closed before the slower file work; each call
                ' opens and disposes its own connection.
                rd_trackinfo.Close()
                accessConnection.Close()
                accessConnection.Dispose()

                new_coverdata = Nothing
                Cover_JPG_Path = ""
                CoverSize = 0

                ' CoverSize settings 1 to 4 choose a small file with suffix _1 to _4 and an edge
                ' of 65, 80, 95 or 110 pixels. Any other value uses DID.jpg with
                ' Spalte_Kate_Anzahl_Breite as the edge.
                Select Case CUsettings.CDs.Ansicht.CoverSize
                    Case 1
                        Cover_JPG_Path = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & DID & "_1.jpg"
                        CoverSize = 65

                    Case 2
                        Cover_JPG_Path = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & DID & "_2.jpg"
                        CoverSize = 80

                    Case 3
                        Cover_JPG_Path = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & DID & "_3.jpg"
                        CoverSize = 95

                    Case 4
                        Cover_JPG_Path = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & DID & "_4.jpg"
                        CoverSize = 110

                    Case Else
                        Cover_JPG_Path = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & DID & ".jpg"
                        CoverSize = Spalte_Kate_Anzahl_Breite

                End Select

                ' A missing small cover is generated from the Medium cover, or from the Large one
                ' if there is no Medium. If neither exists, no file is created and a placeholder
                ' is used below.
                If Not File.Exists(Cover_JPG_Path) Then

                    Dim Cover2JPG_Path As String = ""
                    If File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & DID & ".jpg") Then

                        '''' Cover in Small erstellen
                        Cover2JPG_Path = GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & DID & ".jpg"

                    ElseIf File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & DID & ".jpg") Then

                        '''' Cover in Small erstellen : kein kleines Cover kann keine Medium Cover gefunden werden
                        Cover2JPG_Path = GlobalSettings.Ordner_Datenbank & "Cover\Large\" & DID & ".jpg"

                    End If

                    If Not Cover2JPG_Path = "" Then

                        ' The target box is square, CoverSize by CoverSize, so the aspect ratio
                        ' decides which side reaches the limit.
                        StandardBildResize(Cover2JPG_Path, Cover_JPG_Path, CoverSize, CoverSize)

                    End If

                End If

                pic_ext = System.Drawing.Imaging.ImageFormat.Jpeg
                ohneInterpret = False

                If File.Exists(Cover_JPG_Path) Then

                    Dim IstDmaged As Boolean = False

                    Try
                        ' The file is read into a byte array first, so decoding from the
                        ' MemoryStream leaves no lock on the cover file.
                        new_coverdata = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Cover_JPG_Path)))

                        pic_ext = System.Drawing.Imaging.ImageFormat.Jpeg

                    Catch ex As Exception
                        ' An undecodable cover is replaced by the placeholder for the current
                        ' size. The format switches to PNG, which is the format used to encode it
                        ' into the cache.
                        IstDmaged = True

                        pic_ext = System.Drawing.Imaging.ImageFormat.Png

                        Select Case CUsettings.CDs.Ansicht.CoverSize
                            Case 1
                                new_coverdata = Kein_Cover_65

                            Case 2
                                new_coverdata = Kein_Cover_80

                            Case 3
                                new_coverdata = Kein_Cover_95

                            Case 4
                                new_coverdata = Kein_Cover_110

                            Case Else
                                new_coverdata = Kein_Cover_50

                        End Select

                    End Try

                    ' The damaged file is copied to ".damaged" (overwriting any earlier copy), set
                    ' to Normal so a read-only file can be removed, and then deleted. The next
                    ' uncached load can then regenerate it from Medium or Large. Each step has its
                    ' own Try so one failure does not skip the others.
                    If IstDmaged Then

                        Try
                            File.Copy(Cover_JPG_Path, Cover_JPG_Path & ".damaged", True)
                        Catch ex As Exception

                        End Try

                        Try
                            SetAttr(Cover_JPG_Path, FileAttribute.Normal)
                        Catch ex As Exception

                        End Try

                        Try
                            File.Delete(Cover_JPG_Path)
                        Catch ex As Exception

                        End Try

                    End If

                Else

                    ' No cover file exists even after the attempt to generate one, so the
                    ' placeholder for the current size is used, encoded as PNG.
                    pic_ext = System.Drawing.Imaging.ImageFormat.Png

                    Select Case CUsettings.CDs.Ansicht.CoverSize
                        Case 1
                            new_coverdata = Kein_Cover_65

                        Case 2
                            new_coverdata = Kein_Cover_80

                        Case 3
                            new_coverdata = Kein_Cover_95

                        Case 4
                            new_coverdata = Kein_Cover_110

                        Case Else
                            new_coverdata = Kein_Cover_50

                    End Select

                End If

                ' Appending in this order keeps the lists index-aligned. The fields are: album,
                ' disc artist, genre, DNo1, CD number, track count, rating, track lines. The last
                ' field may contain newlines. A classical entry looks like "Album¦¦¦¦¦12¦¦".
                ListInfoIDs.Add(DID)
                ListInfo.Add(strAlbName & "¦" & DArtist & "¦" & strGenre & "¦" & strJahr & "¦" & strCDNr & "¦" & strTrackCount & "¦" & strWertung & "¦" & strTracks)
                Dim coverClone As Image = CType(new_coverdata.Clone, Image)
                ' The cover is stored as Base64 text in pic_ext: JPEG for covers read from file,
                ' PNG for placeholders. ImageFromBase64String turns it back into an Image.
                ListInfoImages.Add(ImageToBase64String(coverClone, pic_ext))
                coverClone.Dispose()
                new_coverdata.Dispose()

                If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then

                    ' Only positive durations are counted. A minimum of 0 is treated as unset. The
                    ' history is trimmed from the front while it holds more than 999999 entries,
                    ' so it holds at most 1,000,000 after the Add.
                    CUsettings.PerformanceIndex.CacheCDDuration = ALRITRA.TimeDouble - CUsettings.PerformanceIndex.Begin_CacheCD

                    If CUsettings.PerformanceIndex.CacheCDDuration > 0 Then

                        If CUsettings.PerformanceIndex.CacheCDDuration > CUsettings.PerformanceIndex.CacheCDDuration_Max Then
                            CUsettings.PerformanceIndex.CacheCDDuration_Max = CUsettings.PerformanceIndex.CacheCDDuration
                        End If

                        If CUsettings.PerformanceIndex.CacheCDDuration_Min = 0 OrElse CUsettings.PerformanceIndex.CacheCDDuration < CUsettings.PerformanceIndex.CacheCDDuration_Min Then
                            CUsettings.PerformanceIndex.CacheCDDuration_Min = CUsettings.PerformanceIndex.CacheCDDuration
                        End If

                        If CUsettings.PerformanceIndex.CacheCDData Is Nothing Then CUsettings.PerformanceIndex.CacheCDData = New ArrayList

                        While CUsettings.PerformanceIndex.CacheCDData.Count > 999999
                            CUsettings.PerformanceIndex.CacheCDData.RemoveAt(0)
                        End While

                        CUsettings.PerformanceIndex.CacheCDData.Add(Format(CUsettings.PerformanceIndex.CacheCDDuration, "#################0"))

                    End If

                End If

            End If

            ' Reached for every non-empty DID, whether cached or newly loaded, so Jetzt_PreLoadCDs
            ' is set in both cases.
            isLoadingArrayCache = False

            Jetzt_PreLoadCDs = True

        End If

    End Sub

    ''' <summary>
    ''' Scales the source down to fit inside PixelX by PixelY without changing its aspect ratio or
    ''' enlarging it, then writes it as a JPEG with quality JPGQualitaet (default 87). Nothing is
    ''' written when the source is missing or cannot be decoded.
    ''' </summary>
    Private Sub StandardBildResize(ByVal Source As String, ByVal Destination As String, ByVal PixelX As Integer, ByVal PixelY As Integer, Optional ByVal JPGQualitaet As Integer = 87)

        If File.Exists(Source) Then

            Dim IstOK As Boolean
            Dim DummyPicture As New PictureBox

            IstOK = False
            Try
                ' The PictureBox only holds the decoded image; reading from bytes leaves the
                ' source file unlocked.
                DummyPicture.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Source)))
                IstOK = True
            Catch ex As Exception

            End Try

            If IstOK Then

                Dim w As Integer
                Dim h As Integer
                Dim qual As Integer
                Dim ratio As Single
                Dim ratioX As Single
                Dim ratioY As Single

                Dim originalWidth As Integer
                Dim originalHeight As Integer

                originalWidth = CInt(DummyPicture.Image.PhysicalDimension.Width)
                originalHeight = CInt(DummyPicture.Image.PhysicalDimension.Height)
                qual = CInt(DummyPicture.Image.HorizontalResolution)

                ratio = 1.0

                ' The larger of the two ratios is used so both sides fit. For example, 500×300
                ' into 95×95 gives ratioX 5.263 and ratioY 3.158, so ratio 5.263 and a result of
                ' 95×57.
                If originalWidth = originalHeight Then

                    ratio = CSng(originalWidth / PixelX)

                Else

                    ratioX = CSng(originalWidth / PixelX)
                    ratioY = CSng(originalHeight / PixelY)

                    If ratioX > ratioY Then

                        ratio = ratioX

                    Else

                        ratio = ratioY

                    End If

                End If

                ' Clamping at 1 keeps small images at their own size. For example, 60×40 into
                ' 95×95 gives ratio 0.63, clamped to 1, so the image stays 60×40.
                If ratio < 1.0 Then

                    ratio = 1.0

                End If

                w = CInt(originalWidth / ratio)
                h = CInt(originalHeight / ratio)

                ' At least one pixel on each side, because a Bitmap cannot be created with a zero
                ' dimension.
                If w < 1 Then
                    w = 1
                End If

                If h < 1 Then
                    h = 1
                End If

                Dim newBitmap As New Bitmap(w, h)
                Dim g As Graphics = Graphics.FromImage(newBitmap)

                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                g.DrawRectangle(Pens.White, -5, -5, newBitmap.Width + 10, newBitmap.Height + 10)

                Try

                    g.DrawImage(DummyPicture.Image, 0, 0, w, h)

                Catch ex As Exception

                End Try

                g.Dispose()

                Dim ImgCodecInfo As System.Drawing.Imaging.ImageCodecInfo = Me.GetEncoderInfo("image/jpeg")
                Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Compression
                Dim myEncoderParameters As System.Drawing.Imaging.EncoderParameters = New System.Drawing.Imaging.EncoderParameters(1)
                ' The Quality parameter carries JPGQualitaet to the JPEG encoder found by
                ' GetEncoderInfo.
                Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CLng(JPGQualitaet))

                myEncoderParameters.Param(0) = myEncoderParameter

                Try
                    ' FileMode.Create overwrites an existing destination. A failed save is
                    ' swallowed, so callers rely on File.Exists afterwards.
                    Using fs As New IO.FileStream(Destination, IO.FileMode.Create)
                        newBitmap.Save(fs, ImgCodecInfo, myEncoderParameters)
                    End Using
                Catch ex As Exception

                End Try


                Try
                    newBitmap.Dispose()
                Catch ex As Exception

                End Try

            End If

            ' Runs whether or not decoding succeeded, releasing the decoded image and the helper
            ' PictureBox.
            Try
                If DummyPicture.Image IsNot Nothing Then DummyPicture.Image.Dispose()
                DummyPicture.Dispose()
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Searches the installed encoders linearly for an exact, case-sensitive MimeType match and
    ''' returns Nothing when there is none.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo
        Dim j As Integer
        Dim encoders As System.Drawing.Imaging.ImageCodecInfo()
        encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j

        Return Nothing
    End Function

    ''' <summary>
    ''' Saves the image in the requested format to memory and returns the bytes as Base64.
    ''' ImageFromBase64String reverses this.
    ''' </summary>
    Private Function ImageToBase64String(ByVal image As Image, ByVal format As System.Drawing.Imaging.ImageFormat) As String
        Dim MemoryStream As New IO.MemoryStream()
        image.Save(MemoryStream, format)
        Dim res As String = Convert.ToBase64String(MemoryStream.ToArray)
        MemoryStream.Close()
        Return res
    End Function

    ''' <summary>
    ''' Copies the decoded image into a new Bitmap so the result no longer depends on the stream,
    ''' which is then closed. Bad Base64 or undecodable data returns Kein_Cover_110.
    ''' </summary>
    Private Function ImageFromBase64String(ByVal base64 As String) As Image
        Try
            Dim MemoryStream As New IO.MemoryStream(Convert.FromBase64String(base64))
            Dim streamImg As Image = Image.FromStream(MemoryStream)
            Dim img As Image = New Bitmap(streamImg)
            streamImg.Dispose()
            MemoryStream.Close()
            Return img
        Catch ex As Exception
            Return Kein_Cover_110
        End Try
    End Function

    ''' <summary>
    ''' Finds the topmost visible item by hit-testing at x = 6, returning its index, or -2 when
    ''' nothing is found. It tries the remembered y ZuletztTopItemTreffer first, then y = 6, then a
    ''' scan. GetItemAt returns Nothing when there is no item there, so reading .Index throws and
    ''' the Catch handles the miss.
    ''' </summary>
    Private Function getLvwCDsTopItem() As Double

        Dim item_idx As Integer = -2

        If Lvw_CDs.Items.Count > 0 Then
            '''' item_idx ->
            '''' -2 = keine passende spalte gefunden
            '''' -1 = spalte gefunden , aber kein Item
            '''' >=0 Item gefunden

            Dim gefunden_top As Boolean = False

            ' A y value that hit before is tried first, since it usually still lands on the top
            ' item.
            If ZuletztTopItemTreffer > 0 Then

                Try
                    item_idx = Lvw_CDs.GetItemAt(6, CInt(ZuletztTopItemTreffer)).Index
                    gefunden_top = True
                Catch ex As Exception
                    item_idx = -2
                End Try

            End If

            If Not gefunden_top Then

                Try
                    item_idx = Lvw_CDs.GetItemAt(6, 6).Index
                    ZuletztTopItemTreffer = 6
                Catch ex As Exception
                    item_idx = -2
                End Try


                If item_idx < 0 Then
                    '''' kein item gefunden >= 0
                    '''' oder keine spalte gefunden -2
                    '''' so probieren
                    Dim count_ljx As Integer

                    ' Scans y = 1, 8, 15 and so on up to Spalte_Kate_Anzahl_Breite, remembering
                    ' the first y that hits an item for later calls.
                    For count_ljx = 1 To Spalte_Kate_Anzahl_Breite Step 7

                        Try
                            item_idx = Lvw_CDs.GetItemAt(6, count_ljx).Index
                            If item_idx >= -1 Then
                                ZuletztTopItemTreffer = count_ljx
                                Exit For
                            End If

                        Catch ex As Exception

                        End Try

                    Next

                End If

            End If

            ' OldTopItemIndex is updated only with an index inside the current item range; the raw
            ' result is returned even when it is not.
            If Not item_idx <= -2 Then

                '''' nur gültige Items
                If item_idx >= 0 And item_idx <= Lvw_CDs.Items.Count - 1 Then
                    If Not item_idx = OldTopItemIndex Then OldTopItemIndex = item_idx
                End If

            End If

        End If

        Return item_idx

    End Function

    ''' <summary>
    ''' Skipped during listing and during either kind of drag. Custom drawing runs only when not
    ''' loading, the load indicator is hidden, the window is maximized and this form is active. Only
    ''' items with empty Text are passed to DrawListviewCDItem.
    ''' </summary>
    Private Sub Lvw_CDs_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles Lvw_CDs.DrawItem

        If istCDsAuflisten Or isDrag_CD Or isDrag_Kate Then Exit Sub

        If Not isLoading And Not frmMain.Panel_LoadIndikator.Visible And Me.WindowState = FormWindowState.Maximized Then

            If e.Item.Text = "" And ActiveFormName = Me.Name Then DrawListviewCDItem(e.Item.Index, e.Graphics, e.Bounds)

        End If


    End Sub

    ''' <summary>
    ''' The effect is matched exactly: Link, Move or Copy alone shows MoveCur. None, or a combined
    ''' value such as Copy Or Move, falls to Else and shows NoDropCur.
    ''' </summary>
    Private Sub Lvw_CDs_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Lvw_CDs.GiveFeedback

        Dim switchvalue As DragDropEffects

        e.UseDefaultCursors = False

        switchvalue = e.Effect
        Select Case switchvalue
            Case DragDropEffects.Link, DragDropEffects.Move, DragDropEffects.Copy

                Cursor.Current = MoveCur
            Case Else

                Cursor.Current = NoDropCur

        End Select

    End Sub

    ''' <summary>
    ''' Ignored until loading is complete and while isKateLaden is set. Dropping is enabled on the
    ''' category tree and disabled on the list itself. The burn trees accept drops only when the
    ''' burn panel is open.
    ''' </summary>
    Private Sub Lvw_CDs_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles Lvw_CDs.ItemDrag


        If Not LoadComplete Or isKateLaden Then Exit Sub


        Tree_Kategorien.AllowDrop = True
        Lvw_CDs.AllowDrop = False

        isDrag_CD = True
        isDrag_Kate = False

        Arr_Alle_Kates = GB_Helper.DB.getAllKateIDs

        If BrennenGeoeffnet AndAlso Tree_CDBrennen_MP3Ordner IsNot Nothing Then
            Tree_CDBrennen_MP3Dateien.AllowDrop = True
            Tree_CDBrennen_MP3Ordner.AllowDrop = True

        End If


        '' DoDragDrop starten 
        Lvw_CDs.DoDragDrop(GB_Helper.DB.KateID_von_CDID(Lvw_CDs.SelectedItems.Item(0).Name, "KATEOHNE"), DragDropEffects.All)

    End Sub

    Private Sub Lvw_CDs_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lvw_CDs.MouseUp

        ' Clears the CD-drag flag set in Lvw_CDs_ItemDrag, so DrawItem resumes drawing.
        isDrag_CD = False

    End Sub


    Private Sub Lvw_CDs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lvw_CDs.SelectedIndexChanged


        ' Only starts tmr_CDSelChange; handling the new selection is left to that timer rather
        ' than done here.
        tmr_CDSelChange.Enabled = True

    End Sub

    Private Sub Lvw_CDs_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lvw_CDs.SizeChanged

        If isOnClosing = True Then Exit Sub
        If LoadComplete = False Then Exit Sub
        If Not ActiveFormName = Me.Name Then Exit Sub

        With Me.Lvw_CDs
            .BeginUpdate()
            ' Column 0 fills the list minus the scrollbar and 4 pixels, and tiles are 2 pixels
            ' narrower. For example, a width of 600 with a 17-pixel scrollbar gives a 579 column
            ' and 577 tiles. Tile height comes from TileSizeHD, TileSizeHM or TileSizeHO depending
            ' on the view.
            .Columns.Item(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4

            If CUsettings.CDs.Ansicht.Classical Then
                Me.Lvw_CDs.View = View.Tile

                Lvw_CDs.TileSize = New Size(Lvw_CDs.Columns.Item(0).Width - 2, TileSizeHD)
            Else
                Me.Lvw_CDs.View = View.Tile

                If Not CUsettings.CDs.Ansicht.KeineWertung Then
                    Lvw_CDs.TileSize = New Size(Lvw_CDs.Columns.Item(0).Width - 2, TileSizeHM)
                Else
                    Lvw_CDs.TileSize = New Size(Lvw_CDs.Columns.Item(0).Width - 2, TileSizeHO)
                End If

            End If
            .EndUpdate()
        End With

    End Sub

    Private Sub btn_View_CovermitWertung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_View_CovermitWertung.Click

        CUsettings.CDs.Ansicht.Classical = False
        CUsettings.CDs.Ansicht.KeineWertung = False

        ' All three cache lists are replaced together, because entries built for one view differ
        ' in content. Replacing them together keeps the indexes aligned. Preloading is then
        ' cancelled and the list is rebuilt with CDS_Auflisten(False).
        ListInfo = New ArrayList
        ListInfoIDs = New ArrayList
        ListInfoImages = New ArrayList

        Jetzt_PreLoadCDS_Abbrechen = True
        CDS_Auflisten(False)


    End Sub

    Private Sub btn_View_CoverohneWertung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_View_CoverohneWertung.Click

        CUsettings.CDs.Ansicht.Classical = False
        CUsettings.CDs.Ansicht.KeineWertung = True

        ListInfo = New ArrayList
        ListInfoIDs = New ArrayList
        ListInfoImages = New ArrayList

        Jetzt_PreLoadCDS_Abbrechen = True
        CDS_Auflisten(False)

    End Sub

    Private Sub btn_View_Klassik_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_View_Klassik.CheckedChanged

        ' Checking the classical view disables the cover-size slider and its related items;
        ' unchecking enables them again.
        ItemContainer1.Enabled = Not btn_View_Klassik.Checked
        Me.LabelItem3.Enabled = Not btn_View_Klassik.Checked
        Me.Slider_Coversize.Enabled = Not btn_View_Klassik.Checked

    End Sub

    Private Sub btn_View_Klassik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_View_Klassik.Click

        CUsettings.CDs.Ansicht.Classical = True
        CUsettings.CDs.Ansicht.KeineWertung = False

        ' Same reset as the other view buttons: a classical entry holds no track lines, so cached
        ' entries from another view cannot be reused.
        ListInfo = New ArrayList
        ListInfoIDs = New ArrayList
        ListInfoImages = New ArrayList

        Jetzt_PreLoadCDS_Abbrechen = True
        CDS_Auflisten(False)

    End Sub

End Class
