' Partial form code that ties the track grid to the cover display, the search options, tag
' corrections, the online title suggestion dialog and BPM results from the audio player. Cover
' images are cached in three parallel lists (Bib_CoverIDs, Bib_CoverImg, Bib_CoverBG) that always
' grow together, so one index addresses all three. Several buttons carry their input in Tag
' strings, split on "|" or "¦", that must be filled before they are clicked. The suggestion dialog
' and this form exchange input and results through the shared Vorschlagsuche object, which is
' filled before ShowDialog and read after it returns. BPM values reach the grid or shared fields
' through the BPMAvailable event, keyed by player index.
Imports System.Text
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Ports
Imports System.Management

Imports DevComponents.DotNetBar.Controls

Imports AudioDjStudio
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Report
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.WindowsAPICodePack.Taskbar

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the nearest rows above and below currRow whose WIF user data names a file that exists
    ''' on disk, and stores each as "path|row" in the Prev/Next button Tags. Row 0 is never scanned.
    ''' An empty Tag means no such row was found in that direction, even though both buttons are
    ''' enabled anyway.
    ''' </summary>
    Private Sub checkPrevNextEnablen(ByVal currRow As Integer)

        Dim FileNameID As String
        Dim FileNameID2 As String
        FileNameID = ""
        FileNameID2 = ""
        Dim UserWIFCol As Integer = getColNoFromName("WIF")

        For a = currRow - 1 To 1 Step -1
            If Not Grid1.GetUserData(a, UserWIFCol) = "" Then
                If File.Exists(Grid1.GetUserData(a, UserWIFCol)) Then
                    ' Format with "#" digits gives the row number without padding, e.g. a file
                    ' C:\a.mp3 at row 12 becomes "C:\a.mp3|12".
                    FileNameID = Grid1.GetUserData(a, UserWIFCol) & "|" & Format(a, "############")
                    Exit For
                End If
            End If
        Next


        For b = currRow + 1 To Grid1.Rows.Count - 1
            If Not Grid1.GetUserData(b, UserWIFCol) = "" Then
                If File.Exists(Grid1.GetUserData(b, UserWIFCol)) Then
                    FileNameID2 = Grid1.GetUserData(b, UserWIFCol) & "|" & Format(b, "############")
                    Exit For
                End If
            End If
        Next

        btn_Prev.Tag = FileNameID
        btn_Prev.Enabled = True
        btn_Next.Tag = FileNameID2
        btn_Next.Enabled = True
    End Sub


    ''' <summary>
    ''' Shows the cover for FileID, filling the parallel cache lists on a miss. On a miss it builds
    ''' or reuses a jpg in the Coverfiles cache folder, stores it as Base64 with its average colour
    ''' as HTML text, then preloads every other cover on the same CD. If nothing can be loaded, a
    ''' placeholder entry is cached so the next call for this ID takes the no-picture path at once.
    ''' </summary>
    Private Sub LadeCoverPic(ByVal Filename As String, ByVal FileID As String)
        Dim FoundIDsIndex As Integer = Bib_CoverIDs.IndexOf(FileID)
        If FoundIDsIndex <= -1 Then
            ' Cache file name is the FileID plus ".jpg", e.g. ID 4711 maps to CacheOrdner &
            ' "Coverfiles\4711.jpg".
            Dim cover_filename As String = CacheOrdner & "Coverfiles\" & FileID & ".jpg"

            If Not File.Exists(cover_filename) Then
                WP.Erstell_150erCoverCacheBild(Filename, cover_filename, False, False)
            End If

            If File.Exists(cover_filename) Then
                ' Reading the bytes into a MemoryStream keeps the image independent of the file,
                ' so the cache file is not held open by the Image.
                Dim MyCover As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(cover_filename))).Clone
                Dim TopColor As Drawing.Color = GetDurchschnittsfarbe(MyCover, 50, False)
                Bib_CoverIDs.Add(FileID)
                Bib_CoverImg.Add(ImageToBase64String(MyCover.Clone, Imaging.ImageFormat.Jpeg))
                Bib_CoverBG.Add(ColorTranslator.ToHtml(TopColor).ToString)
                MyCover.Dispose()

                Dim DBConn_Cover As New OleDbConnection(oConnConStr)
                Dim DBcmd_Track As New OleDbCommand
                DBcmd_Track.Connection = DBConn_Cover
                Dim readerSong As OleDbDataReader = Nothing
                DBConn_Cover.Open() '13.06.2014
                ' Only the first matching CD is used, and only CDs with istMP3Disk=0 qualify. If
                ' no row exists, GetString throws, the error is swallowed and SongCDID stays
                ' empty.
                DBcmd_Track.CommandText = "SELECT Tracks.CDID FROM Tracks, CDS WHERE Tracks.FileID=? AND Tracks.CDID=CDS.CDID AND CDS.istMP3Disk=0"
                DBcmd_Track.Parameters.AddWithValue("?", FileID)
                readerSong = DBcmd_Track.ExecuteReader()
                Dim SongCDID As String = ""
                readerSong.Read()
                Try
                    SongCDID = readerSong.GetString(0)
                Catch ex As Exception

                End Try
                readerSong.Close()

                If Not SongCDID = "" Then

                    ' Each entry is "TMMFile|FileID"; after the split, index 0 is the source file
                    ' and index 1 the ID.
                    Dim AllCoverList As New ArrayList 'meint Name und FileID
                    DBcmd_Track.Parameters.Clear()
                    DBcmd_Track.CommandText = "SELECT TMMFile, FileID FROM Tracks WHERE CDID=? AND FileID<>'' AND TMMFile<>''"
                    DBcmd_Track.Parameters.AddWithValue("?", SongCDID)
                    readerSong = DBcmd_Track.ExecuteReader()
                    Do While readerSong.Read()
                        AllCoverList.Add(readerSong.GetString(readerSong.GetOrdinal("TMMFile")) & "|" & readerSong.GetString(readerSong.GetOrdinal("FileID")))
                    Loop
                    readerSong.Close()
                    ' The connection is closed in both branches, here after the second reader and
                    ' in the Else below.
                    DBConn_Cover.Close()
                    DBConn_Cover.Dispose()

                    For i As Integer = 0 To AllCoverList.Count - 1
                        Dim MyIDArr() As String = Split(AllCoverList(i), "|")
                        Dim FindIndex As Integer = Bib_CoverIDs.IndexOf(MyIDArr(1))
                        ' IDs already in the cache are skipped, so preloading never adds a
                        ' duplicate entry.
                        If FindIndex < 0 Then
                            Dim cover_filename1 As String = CacheOrdner & "Coverfiles\" & MyIDArr(1) & ".jpg"
                            If Not File.Exists(cover_filename1) Then
                                ' The stored TMMFile is passed through Restore_Sonderzeichen
                                ' before it is used as a file path.
                                WP.Erstell_150erCoverCacheBild(Restore_Sonderzeichen(MyIDArr(0)), cover_filename1, False, False)
                            End If
                            If File.Exists(cover_filename1) Then
                                Dim MyCover1 As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(cover_filename1.Clone)))
                                Dim TopColor1 As Drawing.Color = GetDurchschnittsfarbe(MyCover1, 50, False)
                                Bib_CoverIDs.Add(MyIDArr(1))
                                Bib_CoverImg.Add(ImageToBase64String(MyCover1.Clone, Imaging.ImageFormat.Jpeg))
                                Bib_CoverBG.Add(ColorTranslator.ToHtml(TopColor1).ToString)
                                MyCover1.Dispose()
                            End If

                        End If

                    Next
                Else
                    DBConn_Cover.Close()
                    DBConn_Cover.Dispose()
                End If

            End If
        End If

        ' Looks the ID up again after the load attempt. It can still be -1 when no cover file
        ' could be produced, which leads to the placeholder branch below.
        If FoundIDsIndex = -1 Then
            FoundIDsIndex = Bib_CoverIDs.IndexOf(FileID)
        End If

        Dim KeinBild As Boolean = False

        If Not FoundIDsIndex <= -1 Then

            img_Info1_MedImage.Image = ImageFromBase64String(Bib_CoverImg(FoundIDsIndex)).Clone
            Dim DurchschnittsFarbe As Drawing.Color = ColorTranslator.FromHtml(Bib_CoverBG(FoundIDsIndex))
            Panel_Player.BackColor = DurchschnittsFarbe
            Try
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = DurchschnittsFarbe
            Catch ex As Exception

            End Try
            pic_Spectrum.BackColor = DurchschnittsFarbe
            Dim TestOB_Cover_Kein_Bild As Boolean = False
            ' A placeholder entry is recognised only when both the AliceBlue colour and the
            ' imgKeinCoverString image match. It is then handled exactly like a missing cover.
            If Bib_CoverBG(FoundIDsIndex) = ColorTranslator.ToHtml(Color.AliceBlue) AndAlso Bib_CoverImg(FoundIDsIndex) = imgKeinCoverString Then
                TestOB_Cover_Kein_Bild = True
            End If
            If Not TestOB_Cover_Kein_Bild Then
                btn_Cover_Drucken.Enabled = True
                btn_Cover_Speichern.Enabled = True
                btn_Cover_Loeschen.Enabled = True
                btn_Cover_InetSuche.Enabled = False
                btn_Cover_AusDatei.Enabled = False
                btn_Cover_Scannen.Enabled = False
            Else
                KeinBild = True
            End If

        Else
            ' No cover at all: neutral background, plus a placeholder cache entry so later calls
            ' find this ID at once.
            Panel_Player.BackColor = Color.AliceBlue
            Try
                AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = Color.AliceBlue
            Catch ex As Exception

            End Try
            pic_Spectrum.BackColor = Color.AliceBlue
            Bib_CoverIDs.Add(FileID)
            Bib_CoverBG.Add(ColorTranslator.ToHtml(Color.AliceBlue).ToString)
            Bib_CoverImg.Add(imgKeinCoverString)
            KeinBild = True
        End If
        If KeinBild Then
            btn_Cover_Drucken.Enabled = False
            btn_Cover_Speichern.Enabled = False
            btn_Cover_Loeschen.Enabled = False
            Dim istGoodTosearchCover As Boolean = False
            Dim myArr() As String
            Dim istMediaFile As String
            ' Extension is whatever follows the last dot, e.g. "Live.Set.MP3" gives "mp3". A name
            ' without a dot yields the whole name, which matches no case.
            myArr = Split(Filename, ".")
            istMediaFile = LCase(Trim(myArr(UBound(myArr))))
            Select Case istMediaFile
                Case "mp3"
                    istGoodTosearchCover = True
                Case "wma"
                    istGoodTosearchCover = True
                Case "mp4"
                    istGoodTosearchCover = True
                Case "m4a"
                    istGoodTosearchCover = True
            End Select
            btn_Cover_InetSuche.Enabled = istGoodTosearchCover
            btn_Cover_AusDatei.Enabled = istGoodTosearchCover
            btn_Cover_Scannen.Enabled = istGoodTosearchCover
            BubbleBar3.Enabled = istGoodTosearchCover

            If ExpandablePanel_ID3Tag.Expanded Then
                ' The tag panel cover is shown only when the panel is at least 575 pixels high.
                img_Tag_Cover.Visible = (istGoodTosearchCover And ExpandablePanel_ID3Tag.Height >= 575)
                lbl_Info_KeinBildMoeglich.Visible = Not istGoodTosearchCover
                lbl_CVTT.Visible = istGoodTosearchCover
            End If

        Else
            BubbleBar3.Enabled = True
            If ExpandablePanel_ID3Tag.Expanded Then
                img_Tag_Cover.Visible = ((True And (ExpandablePanel_ID3Tag.Height >= 575)))
                lbl_Info_KeinBildMoeglich.Visible = False
                lbl_CVTT.Visible = True
            End If

        End If
        ' Copies the currently displayed image into the tag panel whenever that panel is open.
        If ExpandablePanel_ID3Tag.Expanded Then
            img_Tag_Cover.Image = img_Info1_MedImage.Image.Clone
        End If
    End Sub

    ''' <summary>
    ''' Saves the search checkboxes into CUsettings in inverted form (each Nicht flag is True when
    ''' its box is unchecked). If all three field boxes are off, all are switched back on, so a
    ''' search always has at least one field. Changing Checked raises the CheckedChanged handlers,
    ''' which call this method again before the outer call finishes.
    ''' </summary>
    Private Sub setSuchEinstellung()
        If chk_Suche_Album.Checked = False And chk_Suche_Artist.Checked = False And chk_Suche_Title.Checked = False Then
            chk_Suche_Album.Checked = True
            chk_Suche_Artist.Checked = True
            chk_Suche_Title.Checked = True
        End If
        CUsettings.Geraete.Suche.NichtGanzensWort = Not chk_Suche_WholeWord.Checked
        CUsettings.Geraete.Suche.NichtZusammen = Not chk_Suche_AsOneWord.Checked
        CUsettings.Geraete.Suche.NichtAlbum = Not chk_Suche_Album.Checked
        CUsettings.Geraete.Suche.NichtArtist = Not chk_Suche_Artist.Checked
        CUsettings.Geraete.Suche.NichtTitle = Not chk_Suche_Title.Checked
        WP.Save_CU_Settings("", False)
    End Sub

    Private Sub chk_Suche_WholeWord_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_WholeWord.CheckedChanged
        ' Changes are ignored until LoadComplete is set; after that, each checkbox change closes
        ' the search dropdown and persists all settings.
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_AsOneWord_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_AsOneWord.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Album_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Album.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Artist_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Artist.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Title_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Title.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub


    Private Sub btn_TagKorrektur_Click(sender As System.Object, e As System.EventArgs) Handles btn_TagKorrektur.Click
    End Sub

    ''' <summary>
    ''' Applies a correction Tag of the form "album¦artist¦title¦track" to the current grid row. A
    ''' field of "*" leaves that column unchanged. The Tag must contain at least four fields. The
    ''' artist is written to both the cell and its user data, which Grid1_StartEdit later restores
    ''' into the cell.
    ''' </summary>
    Private Sub KorrektClick(ByVal TheTag As String)
        Dim UserAlbumCol As Integer = getColNoFromName("ALBUM")
        Dim UserArtistCol As Integer = getColNoFromName("INTERPRET")
        Dim UserTitleCol As Integer = getColNoFromName("TITEL")
        Dim UserTrackCol As Integer = getColNoFromName("TRACK")
        Dim MyArr() As String = Split(TheTag, "¦")
        Dim myrow As Integer = Grid1.Row
        With Grid1
            .BeginUpdate()
            If Not MyArr(0) = "*" Then
                .SetData(myrow, UserAlbumCol, MyArr(0))
            End If
            If Not MyArr(1) = "*" Then
                .SetData(myrow, UserArtistCol, MyArr(1))
            End If
            If Not MyArr(1) = "*" Then
                .SetUserData(myrow, UserArtistCol, MyArr(1))
            End If

            If Not MyArr(2) = "*" Then
                .SetData(myrow, UserTitleCol, MyArr(2))
            End If
            If Not MyArr(3) = "*" Then
                ' Val followed by Format drops leading zeros, e.g. "05" becomes "5". Text that is
                ' not a number gives 0, which this pattern formats as an empty string.
                .SetData(myrow, UserTrackCol, Format(Val(MyArr(3)), "#########"))
            End If
            Aenderungen_Uebernehmen(ZuAendern.Artist, 0)
            .EndUpdate()
        End With
        ' The tag panel and selection are refreshed only after EndUpdate, so they read the
        ' finished row.
        FillTagPanel()
        GridSelectionChange()
    End Sub

    ''' <summary>
    ''' The four correction buttons share this logic: they act only with exactly one selected row. A
    ''' sender that is not a ButtonItem fails the cast silently and nothing happens.
    ''' </summary>
    Private Sub btn_Korrekt_Full1_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full1.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                MyButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
            Catch ex As Exception
            End Try
            If Not MyButtonItem Is Nothing Then
                KorrektClick(MyButtonItem.Tag)
            End If
        End If
    End Sub

    Private Sub btn_Korrekt_Full2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full2.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                MyButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
            Catch ex As Exception
            End Try
            If Not MyButtonItem Is Nothing Then
                KorrektClick(MyButtonItem.Tag)
            End If
        End If
    End Sub

    Private Sub btn_Korrekt_Full3_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full3.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                MyButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
            Catch ex As Exception
            End Try
            If Not MyButtonItem Is Nothing Then
                KorrektClick(MyButtonItem.Tag)
            End If
        End If
    End Sub

    Private Sub btn_Korrekt_Full4_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full4.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                MyButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
            Catch ex As Exception
            End Try
            If Not MyButtonItem Is Nothing Then
                KorrektClick(MyButtonItem.Tag)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The top play bar buttons forward to the main handlers, so both run the same code.
    ''' </summary>
    Private Sub btn_Stopp_Top_Click(sender As System.Object, e As System.EventArgs) Handles btn_Stopp_Top.Click
        btn_Stopp_Click(sender, e)
    End Sub

    Private Sub btn_Play_Top_Click(sender As System.Object, e As System.EventArgs) Handles btn_Play_Top.Click
        btn_Play_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Keeps the top play button's visibility in step with the main one. RecalcLayout makes the
    ''' ribbon bar rearrange its items.
    ''' </summary>
    Private Sub btn_Play_VisibleChanged(sender As Object, e As System.EventArgs) Handles btn_Play.VisibleChanged
        btn_Play_Top.Visible = btn_Play.Visible
        RibbonBar_Play.RecalcLayout()
    End Sub

    ''' <summary>
    ''' The top stop button's visibility follows the main button's Enabled state, not its Visible
    ''' state.
    ''' </summary>
    Private Sub btn_Stopp_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_Stopp.EnabledChanged
        btn_Stopp_Top.Visible = btn_Stopp.Enabled
        RibbonBar_Play.RecalcLayout()
    End Sub

    ''' <summary>
    ''' Opens the same search dialog as below without preparing Vorschlagsuche first.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim MyDetailform As Form = New frm_Amazon_MP3_Suche()
        MyDetailform.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Button Tag layout, split on "¦": field 0 is the file name, 1 the FileID and 3 the duration
    ''' in seconds; field 2 is not read here. Artist and title come from Musik_Dateien and go into
    ''' Vorschlagsuche. The result is applied only if ErgebnisUebernehmen is True once the modal
    ''' dialog has closed.
    ''' </summary>
    Private Sub btn_TitelvorschlagOnline_Click(sender As System.Object, e As System.EventArgs) Handles btn_TitelvorschlagOnline.Click
        If Grid1.Rows.Selected.Count = 1 Then
            If Grid1.Row > 0 Then
                Dim myBtnTagData As String() = Split(btn_TitelvorschlagOnline.Tag, "¦")
                Vorschlagsuche.Filename = myBtnTagData(0)
                Dim Track_Artist As String = ""
                Dim Track_Title As String = ""

                Dim DBConn_Info As New OleDbConnection(oConnConStr)
                Dim DBcmd_Track As New OleDbCommand
                DBcmd_Track.Connection = DBConn_Info
                Dim readerTrack As OleDbDataReader = Nothing
                DBcmd_Track.CommandText = "SELECT Artist, Title FROM Musik_Dateien WHERE FileID=?"
                DBcmd_Track.Parameters.AddWithValue("?", myBtnTagData(1))
                DBConn_Info.Open() '13.06.2014
                readerTrack = DBcmd_Track.ExecuteReader()
                ' The Read result is not checked. With no matching row, both GetString calls throw
                ' and are swallowed, so artist and title stay empty.
                readerTrack.Read()
                Try
                    Track_Artist = Trim(Restore_Sonderzeichen(readerTrack.GetString(0)))
                Catch ex As Exception

                End Try
                Try
                    Track_Title = Trim(Restore_Sonderzeichen(readerTrack.GetString(1)))
                Catch ex As Exception

                End Try
                readerTrack.Close()
                DBConn_Info.Close() '13.06.2014
                DBConn_Info.Dispose() '13.06.2014

                Vorschlagsuche.Artist = Track_Artist
                Vorschlagsuche.Title = Track_Title
                ' CDbl uses the current culture, so field 3 must be numeric in that culture or
                ' this line throws.
                Vorschlagsuche.DauerSekunden = CDbl(myBtnTagData(3))
                ' Result fields are reset before the dialog opens, so results from an earlier use
                ' cannot be applied by mistake.
                Vorschlagsuche.ErgebnisUebernehmen = False
                Vorschlagsuche.Result_Artist = ""
                Vorschlagsuche.Result_Title = ""
                ' Trim removes the joining space when one part is empty, e.g. artist "" and title
                ' "Intro" give "Intro".
                Vorschlagsuche.Volltext = Trim(Track_Artist & " " & Track_Title)
                Vorschlagsuche.istVorschlagsuche = True
                Vorschlagsuche.SucheVolltext = False
                Dim MyDetailform As Form = New frm_Amazon_MP3_Suche()
                MyDetailform.ShowDialog(Me)
                Try
                    MyDetailform.Dispose()
                Catch ex As Exception
                End Try
                If Vorschlagsuche.ErgebnisUebernehmen Then
                    Dim UserArtistCol As Integer = getColNoFromName("INTERPRET")
                    Dim UserTitleCol As Integer = getColNoFromName("TITEL")

                    ' The artist goes into both the cell and its user data, matching what
                    ' KorrektClick does.
                    Grid1.SetData(Grid1.Row, UserArtistCol, Vorschlagsuche.Result_Artist)
                    Grid1.SetUserData(Grid1.Row, UserArtistCol, Vorschlagsuche.Result_Artist)
                    Grid1.SetData(Grid1.Row, UserTitleCol, Vorschlagsuche.Result_Title)
                    Vorschlagsuche.ErgebnisUebernehmen = False
                    Vorschlagsuche.istVorschlagsuche = False

                    Aenderungen_Uebernehmen(ZuAendern.Artist, Grid1.Row)
                    FillTagPanel()
                End If
            End If
        End If
    End Sub

    Private Sub btn_TitelvorschlagOnline2_Click(sender As System.Object, e As System.EventArgs) Handles btn_TitelvorschlagOnline2.Click
        btn_TitelvorschlagOnline_Click(sender, e)
    End Sub

    Private Sub btn_TitelvorschlagOnline_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_TitelvorschlagOnline.EnabledChanged
        btn_TitelvorschlagOnline2.Enabled = btn_TitelvorschlagOnline.Enabled
    End Sub



    ''' <summary>
    ''' Gives the grid focus on hover, unless it is already focused, a grid cell or tree cell is
    ''' being edited, or the form count test fails.
    ''' </summary>
    Private Sub Grid1_MouseEnter(sender As Object, e As System.EventArgs) Handles Grid1.MouseEnter
        If Grid1.Focused = False And GridIsEditieren = False Then
            ' If the Loaded flags are Boolean, each True adds -1, so the test holds when the open
            ' form count minus the set flags is 1. For example, 3 open forms with two flags set
            ' gives 3-2=1.
            If My.Application.OpenForms.Count + CInt(Loaded_Bibliothek) + CInt(Loaded_CDs) + CInt(Loaded_Geraete) + CInt(Loaded_iTunes) + CInt(Loaded_Jukebox) + CInt(Loaded_WMP) = 1 Then
                If Tree1.IsCellEditing = False Then
                    Try
                        Grid1.Focus()
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same focus-on-hover rule for the tree, without the grid editing check.
    ''' </summary>
    Private Sub Tree1_MouseEnter(sender As Object, e As System.EventArgs) Handles Tree1.MouseEnter
        If Tree1.Focused = False Then
            If My.Application.OpenForms.Count + CInt(Loaded_Bibliothek) + CInt(Loaded_CDs) + CInt(Loaded_Geraete) + CInt(Loaded_iTunes) + CInt(Loaded_Jukebox) + CInt(Loaded_WMP) = 1 Then
                If Tree1.IsCellEditing = False Then
                    Try
                        Tree1.Focus()
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sets GridIsEditieren, which Grid1_MouseEnter checks. For INTERPRET with one selected row,
    ''' the editor starts from the value kept in user data rather than the displayed text.
    ''' </summary>
    Private Sub Grid1_StartEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.StartEdit
        GridIsEditieren = True
        Dim BearbeitungsSplate As String
        Dim edcol As Integer = e.Col
        BearbeitungsSplate = Grid1.Cols(edcol).Name

        Select Case BearbeitungsSplate
            Case "INTERPRET"
                If Grid1.Rows.Selected.Count = 1 Then
                    Grid1.SetData(e.Row, e.Col, Grid1.GetUserData(e.Row, e.Col))
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Player 0 feeds the grid row named in Tag_PlayBt ("x|row"). Player 1 feeds the shared
    ''' Bib_Ermittelte_BPM fields. In both cases a result of 0 is stored in the database as -1.
    ''' </summary>
    Private Sub AudioDjStudio1_BPMAvailable(ByVal sender As Object, ByVal e As BPMAvailableEventArgs) Handles AudioDjStudio1.BPMAvailable
        If LoadComplete Then
            If e.nPlayerIndex = 0 Then
                Dim BPM_Split() As String = Split(Tag_PlayBt, "|")
                If BPM_Split.Length >= 2 Then
                    ' Val tolerates a non-numeric part and returns 0, which fails the bounds
                    ' check, as does row 0.
                    Dim Myrow As Integer = CInt(Val(BPM_Split(1)))
                    If Myrow > 0 And Myrow < Grid1.Rows.Count Then
                        Dim BPMCol As Integer = getColNoFromName("BPM")
                        If BPMCol > -1 Then
                            ' Only an empty or zero BPM cell is filled. Format writes the
                            ' culture's decimal separator, so a comma is turned back into a point
                            ' before Val. "-" also reads as 0, so a later non-zero result replaces
                            ' it.
                            If Val(Replace(Grid1.GetData(Myrow, BPMCol), ",", ".")) = 0 Then
                                If e.fBPM = 0 Then
                                    Grid1.SetData(Myrow, BPMCol, "-")
                                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), -1)
                                Else
                                    ' Up to two decimals and no trailing separator, e.g. 128.456
                                    ' shows as "128.46" and 128 as "128".
                                    Grid1.SetData(Myrow, BPMCol, Format(e.fBPM, "############.##"), True)
                                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)
                                End If

                            End If
                        End If
                    End If
                End If
            ElseIf e.nPlayerIndex = 1 Then
                'BPM für zu brennende Musikdatei
                If e.fBPM > 0 Then
                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)
                    Bib_Ermittelte_BPM = e.fBPM
                Else
                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), -1)
                    Bib_Ermittelte_BPM = -1
                End If

                ' The flag is set only after Bib_Ermittelte_BPM holds its value (-1 when no BPM
                ' was found).
                Bib_BMP_Ermittelt = True
            End If
        End If
    End Sub

End Class
