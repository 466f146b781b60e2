Imports System.IO
Imports C1.Win.C1FlexGrid
Imports AudioDjStudio
Imports DevComponents.DotNetBar

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ' Members the devices window uses but had no copy of. The other windows of the family keep
    ' their own private copies; these follow them (frm_iTunes.Wiedergabe.vb,
    ' frm_iTunes.GridSelectionChange.vb, frm_WMP.CoverLyricSpalten.vb, frm_CDs.RibbonsWidth.vb,
    ' frm_Geraete.KopierenPopup.vb), adapted to this window's controls.

    Function getColNoFromName(ByVal ColName As String) As Integer

        ' The result is -1 when no column has that name. Otherwise it is the first match.
        getColNoFromName = -1
        For k As Integer = 0 To Grid1.Cols.Count - 1
            If Grid1.Cols(k).Name = ColName Then getColNoFromName = k : Exit For
        Next

    End Function

    ''' <summary>
    ''' Refreshes the player, lyric, cover, tag panel and toolbar only when the selection really
    ''' changed. The selection is reduced to a signature, and the refresh runs only when it differs
    ''' from GridSelectionSignatur. Nothing runs before LoadComplete, during grid filling, while
    ''' closing, or while ignoreGridSelChange is set.
    ''' </summary>
    Private Sub GridSelectionChange()
        Dim sNewSig As String = ""
        Dim row1, col1, col2 As Integer
        row1 = 0 : col1 = 0 : col2 = 0
        Try
            ' Each read has its own Try, so a failing read leaves its part of the signature at 0
            ' instead of aborting.
            row1 = Grid1.Rows.Selected.Count
        Catch ex As Exception

        End Try
        Try
            col1 = Grid1.Selection.r1
        Catch ex As Exception

        End Try
        Try
            col2 = Grid1.Selection.r2
        Catch ex As Exception

        End Try
        ' Each part is padded to 12 digits so the joined string cannot be ambiguous. For example,
        ' 1 selected row with r1 = 5 and r2 = 5 gives "000000000001000000000005000000000005".
        sNewSig = Format(row1, "000000000000")
        sNewSig &= Format(col1, "000000000000")
        sNewSig &= Format(col2, "000000000000")
        If LoadComplete And Not isFillGrid And Not isOnClosing And Not ignoreGridSelChange Then

            If Not sNewSig = GridSelectionSignatur Then
                lbl_Info2.Text = ""
                ' The signature is stored before the refresh, so a repeated event for the same
                ' selection does nothing.
                GridSelectionSignatur = sNewSig
                btn_Kaufen.Enabled = False
                ' isChangingRow brackets the whole refresh and is reset near the end.
                isChangingRow = True

                lbl_OrdnerInfo.Text = ""
                ' AllowLyricChanges stays False while txt_Lyric is refilled. It turns True again
                ' only after a single file row has been fully loaded.
                AllowLyricChanges = False
                Panel_LyricEdit2.Enabled = False

                img_Info1_MedImage.Image = My.Resources.Kein_Cover_110

                ExpandablePanel_ID3Tag.Enabled = ((Grid1.Rows.Selected.Count > 0))
                If ExpandablePanel_ID3Tag.Enabled = False And ExpandablePanel_ID3Tag.Expanded = True Then
                    ExpandablePanel_ID3Tag.Expanded = False
                End If
                If Grid1.Rows.Selected.Count = 1 Then
                    lbl_Info2.Text = ""
                    Dim irow As Integer = Grid1.Row
                    Bib_SelectedRow = irow

                    If Grid1.Rows(irow).IsNode = False Then

                        ' A new single-row selection stops player 0 if it is playing or paused,
                        ' unless DoNothingOnRowColChange is set.
                        If (AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PLAYING Or AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PAUSED) And DoNothingOnRowColChange = False Then
                            btn_Stopp_Click(Nothing, Nothing)
                        End If
                        Dim iColDatei As Integer = getColNoFromName("WIF")
                        If Not Grid1.GetUserData(irow, iColDatei) = "" Then

                            If File.Exists(Grid1.GetUserData(irow, iColDatei)) Then

                                ' Any TYP value not listed, including an empty one, gets the MP3
                                ' icon.
                                Select Case Grid1.GetData(irow, getColNoFromName("TYP"))
                                    Case "wma"
                                        '--- wma
                                        Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.Windows_Media_Player_16)
                                    Case "aac", "mp4", "m4a"
                                        '--- aac, mp4, m4a
                                        Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.iTunes_16)
                                    Case "ogg", "flac"
                                        '--- ogg, flac
                                        Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.Ogg_16)
                                    Case Else
                                        '--- mp3
                                        Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.MP3_Datei_16)
                                End Select


                            Else
                                Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.BrokenLink_16)
                            End If

                            lbl_OrdnerInfo.Text = GB_Helper.GBFF.FolderNameFromFilename(Grid1.GetUserData(irow, iColDatei))

                            Try
                                ' Val turns a non-numeric rating into 0. An index outside imgW
                                ' throws, which is swallowed and leaves the previous image.
                                btn_BewertPopup2.Image = imgW(CInt(Val(Grid1.GetData(irow, getColNoFromName("WERTUNG")))))
                            Catch ex As Exception

                            End Try

                            If File.Exists(Grid1.GetUserData(irow, iColDatei)) Then
                                ' The Tag format is "path|row|duration". The row uses "#" digits
                                ' only, so row 0 would produce an empty segment.
                                btn_Play.Tag = Grid1.GetUserData(irow, iColDatei) + "|" + Format(irow, "############") + "|" + Grid1.GetUserData(irow, getColNoFromName("DAUER"))
                                Tag_PlayBt = btn_Play.Tag
                                btn_Play.Enabled = True
                            Else
                                btn_Play.Tag = ""
                                Tag_PlayBt = btn_Play.Tag
                                btn_Play.Enabled = False
                            End If
                        Else
                            btn_Play.Tag = ""
                            Tag_PlayBt = btn_Play.Tag
                            btn_Play.Enabled = False
                        End If

                        ' Prev and Next are recomputed even when the selected file is missing.
                        checkPrevNextEnablen(irow)

                        ' Row 0 and out-of-range rows get no lyric, title or cover.
                        If irow > 0 And irow < Grid1.Rows.Count Then
                            Dim iColLyric As Integer = getColNoFromName("LYRIC")
                            If iColLyric <> -1 Then
                                Try
                                    Panel_Info1_Lyric.VerticalScroll.Value = 0
                                Catch ex As Exception

                                End Try
                                txt_Lyric.Text = Grid1.GetData(irow, iColLyric)
                                txt_Lyric.Tag = Grid1.GetUserData(irow, iColLyric)
                                Tag_Lyric = txt_Lyric.Tag

                                ' The lyric user data holds "start|scroll". Without a "|", the
                                ' array is grown to two elements so sAr(1) exists. It is then
                                ' Nothing, Val gives 0, and scrolling is unchecked.
                                Dim sAr() As String = Split(txt_Lyric.Tag, "|")
                                If sAr.Length = 1 Then ReDim Preserve sAr(1)

                                LyricStartScroll = Val(sAr(0))
                                If Val(sAr(1)) = 0 Then
                                    chk_ScrollThisLyric.Checked = False
                                Else
                                    chk_ScrollThisLyric.Checked = True
                                End If
                                ' The start is stored in milliseconds but shown in seconds. For
                                ' example, "15000|1" gives LyricStartScroll 15000, a checked box
                                ' and 15 in the field.
                                num_Info1_StartScroll.Value = Val(sAr(0)) / 1000


                                Dim iColInterpret As Integer = getColNoFromName("INTERPRET")
                                Dim iColTitel As Integer = getColNoFromName("TITEL")
                                If iColInterpret > -1 And iColTitel > -1 Then
                                    Dim sxAlbum As String = Grid1.GetData(irow, getColNoFromName("ALBUM"))
                                    ' Artist and album are joined with a broken bar. The button is
                                    ' enabled only when both are present and an internet
                                    ' connection exists.
                                    btn_Kaufen.Tag = Grid1.GetUserData(irow, iColInterpret) + "¦" + sxAlbum
                                    If sxAlbum <> "" And Grid1.GetUserData(irow, iColInterpret) <> "" Then
                                        btn_Kaufen.Enabled = isConnected_To_Internet
                                    End If
                                    lbl_Info1_PlayTitle.Tag = Grid1.GetUserData(irow, iColInterpret) + " - <b>" + Grid1.GetData(irow, iColTitel) + "</b>"
                                    lbl_Info1_PlayTitle.Text = Grid1.GetUserData(irow, iColInterpret) + " - <b>" + Grid1.GetData(irow, iColTitel) + "</b>"
                                End If

                                ' Both variables are reused here for the WIF and WINICON columns,
                                ' not for artist and title.
                                iColInterpret = getColNoFromName("WIF")
                                iColTitel = getColNoFromName("WINICON")

                                LadeCoverPic(Grid1.GetUserData(irow, iColInterpret), Grid1.GetUserData(irow, iColTitel))

                                Panel_LyricEdit2.Enabled = True
                                AllowLyricChanges = True

                            End If
                        End If
                    Else
                        btn_Play.Tag = ""
                        Tag_PlayBt = btn_Play.Tag
                        btn_Play.Enabled = False
                        btn_Next.Enabled = False
                        btn_Prev.Enabled = False
                        txt_Lyric.Text = ""
                    End If
                Else
                    If Grid1.Rows.Selected.Count = 0 Then
                        lbl_Info2.Text = ""
                    Else
                        lbl_Info2.Text = ", " & Format(Grid1.Rows.Selected.Count, "##############0") & " " & LangTxt(1937)
                    End If
                    btn_Play.Tag = ""
                    Tag_PlayBt = btn_Play.Tag
                    btn_Play.Enabled = False
                    btn_Next.Enabled = False
                    btn_Prev.Enabled = False
                    txt_Lyric.Text = ""
                End If
                FillTagPanel()

                Dim bPlaylistRemove As Boolean = False
                ' Removing from a playlist is offered only while one playlist node of a player is
                ' selected. Any exception leaves it off.
                If Tree1.SelectedNodes.Count = 1 Then
                    Try
                        If Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST◊" Then
                            bPlaylistRemove = True
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' The sort-index button is reset on every change. Only the single-row case with a
                ' non-blank artist enables it again.
                btn_SortIndex.Text = LangTxt(1938)
                btn_SortIndex.Enabled = False
                btn_SortIndex.Tag = ""

                ' The ringtone editor is off unless the single-row branch turns it on, so
                ' multi-selection never enables it.
                btn_KlingeltonEditor.Enabled = False

                Select Case Grid1.Rows.Selected.Count
                    Case 0
                        btn_BewertPopup.Enabled = False
                        btn_LyricNeuLaden.Enabled = False
                        btn_MusikdateienLoeschen3.Enabled = False
                        btn_RemoveMusikDateien.Enabled = False
                        btn_TagKorrektur.Enabled = False
                        btn_KonvertDateien.Enabled = False
                        btn_BewertPopup2.Enabled = False
                        btn_RemoveFromPlaylist.Enabled = False
                        btn_Dateisuchen.Enabled = False
                        btn_ResetPlaycount.Enabled = False
                        btn_Kopieren_CD.Enabled = False
                        btn_Kopieren_Export.Enabled = False
                        btn_Kopieren_Geraet.Enabled = False
                        btn_Kopieren_WMP.Enabled = False
                        btn_Kopieren_iTunes.Enabled = False
                    Case 1
                        ' A single selection on row 0 disables everything, like an empty
                        ' selection.
                        If Grid1.Row > 0 Then
                            btn_KlingeltonEditor.Enabled = True
                            btn_BewertPopup.Enabled = True
                            btn_LyricNeuLaden.Enabled = isConnected_To_Internet
                            btn_MusikdateienLoeschen3.Enabled = True
                            btn_RemoveMusikDateien.Enabled = True
                            btn_TagKorrektur.Enabled = True
                            btn_KonvertDateien.Enabled = True
                            btn_BewertPopup2.Enabled = True
                            btn_RemoveFromPlaylist.Enabled = bPlaylistRemove
                            btn_Kopieren_CD.Enabled = True
                            btn_Kopieren_Export.Enabled = True
                            btn_Kopieren_Geraet.Enabled = True
                            btn_Kopieren_WMP.Enabled = avail_WMP And Not CUsettings.deaktivieren_WMP
                            btn_Kopieren_iTunes.Enabled = avail_iTunes And Not CUsettings.deaktivieren_iTunes
                            btn_Kopieren_WMP.Visible = avail_WMP And Not CUsettings.deaktivieren_WMP
                            Dim iColDir As Integer = getColNoFromName("ALBUM")
                            ' Val yields 0 for both a zero and a non-numeric ALBUM user value, and
                            ' either one enables this button.
                            btn_Dateisuchen.Enabled = (Val(Grid1.GetUserData(Grid1.Row, iColDir)) = 0)
                            btn_ResetPlaycount.Enabled = True

                            Dim sArtist As String = Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET"))
                            Dim sTitle As String = Grid1.GetData(Grid1.Row, getColNoFromName("TITEL"))
                            BigTextEditArtistTitle = sArtist & " - " & sTitle
                            If Trim(sArtist) <> "" Then
                                ' "&" is doubled so the artist name shows a literal ampersand
                                ' instead of a mnemonic.
                                btn_SortIndex.Text = LangTxt(1939) & " <b>" & Replace(sArtist, "&", "&&") & "</b> " & LangTxt(1940)
                                btn_SortIndex.Tag = sArtist
                                btn_SortIndex.Enabled = True
                            End If

                            Dim ishowHoerprobe As Boolean = False
                            Hoerprobe_Artist = ""
                            Hoerprobe_Title = ""
                            If Not sArtist = "" And Not sTitle = "" Then
                                ishowHoerprobe = True
                                Hoerprobe_Artist = sArtist
                                Hoerprobe_Title = sTitle
                            End If

                            btn_Hoerprobe.Enabled = ishowHoerprobe
                        Else
                            btn_BewertPopup.Enabled = False
                            btn_LyricNeuLaden.Enabled = False
                            btn_MusikdateienLoeschen3.Enabled = False
                            btn_RemoveMusikDateien.Enabled = False
                            btn_TagKorrektur.Enabled = False
                            btn_KonvertDateien.Enabled = False
                            btn_BewertPopup2.Enabled = False
                            btn_RemoveFromPlaylist.Enabled = False
                            btn_Dateisuchen.Enabled = False
                            btn_ResetPlaycount.Enabled = False
                            btn_Kopieren_CD.Enabled = False
                            btn_Kopieren_Export.Enabled = False
                            btn_Kopieren_Geraet.Enabled = False
                            btn_Kopieren_WMP.Enabled = False
                            btn_Kopieren_iTunes.Enabled = False
                        End If


                    Case Else
                        btn_KonvertDateien.Enabled = True
                        btn_BewertPopup.Enabled = True
                        btn_LyricNeuLaden.Enabled = isConnected_To_Internet
                        btn_MusikdateienLoeschen3.Enabled = True
                        btn_RemoveMusikDateien.Enabled = True
                        btn_TagKorrektur.Enabled = True
                        btn_BewertPopup2.Enabled = True
                        btn_RemoveFromPlaylist.Enabled = bPlaylistRemove
                        ' File search works on one row only.
                        btn_Dateisuchen.Enabled = False
                        btn_Kopieren_CD.Enabled = True
                        btn_Kopieren_Export.Enabled = True
                        btn_Kopieren_Geraet.Enabled = True
                        btn_Kopieren_WMP.Enabled = avail_WMP And Not CUsettings.deaktivieren_WMP
                        btn_Kopieren_iTunes.Enabled = avail_iTunes And Not CUsettings.deaktivieren_iTunes
                        btn_Kopieren_WMP.Visible = avail_WMP And Not CUsettings.deaktivieren_WMP
                        btn_ResetPlaycount.Enabled = True
                        lbl_Info2.Text = ", " & Format(Grid1.Rows.Selected.Count, "##############0") & " " & LangTxt(1937)
                        lbl_Info2.Visible = True

                End Select

                isChangingRow = False
                ' Enabled, visible and text changes above can alter the bar's size, so its layout
                ' is recalculated.
                Bar1.RecalcLayout()

            End If
        End If

    End Sub

    Private Function GetDurchschnittsfarbe(ByVal img As Bitmap, Optional ByVal Quality As Integer = 10, Optional ByVal Abdunkeln As Boolean = True) As Color
        Dim Colors As New ArrayList
        Dim B, G, R As Integer
        Dim durchschn_Color As Color
        ' The grid is sampled in Quality x Quality points. For a 150 px cover with Quality 50,
        ' stepx is 3 and x runs 2, 5, ..., 149, so the last sample stays on the image. If the
        ' image is narrower than Quality, the step is 0, x becomes -1, GetPixel throws, and White
        ' is returned.
        Dim stepx As Integer = Math.Floor(img.Width / Quality)
        Dim stepy As Integer = Math.Floor(img.Height / Quality)

        GetDurchschnittsfarbe = Color.White

        Try
            For i As Integer = 1 To Quality
                For j As Integer = 1 To Quality
                    Dim x As Integer = stepx * i - 1
                    Dim y As Integer = stepy * j - 1
                    Dim curColor As Color = CType(img.GetPixel(x, y), Color)
                    Colors.Add(curColor)
                Next
            Next

            For Each elem As Color In Colors
                ' Sums stay well inside Integer: 50 x 50 samples x 255 is 637,500 per channel.
                R = R + elem.R
                B = B + elem.B
                G = G + elem.G
            Next

            durchschn_Color = Color.FromArgb(CInt(R / Colors.Count), CInt(G / Colors.Count), CInt(B / Colors.Count))

            If Abdunkeln = True Then
                ' Darkening scales each channel to 90 percent, for example 200 becomes 180.
                durchschn_Color = Color.FromArgb(255, durchschn_Color.R * 0.9, durchschn_Color.G * 0.9, durchschn_Color.B * 0.9)
            End If

            GetDurchschnittsfarbe = durchschn_Color

        Catch ex As Exception
            Return GetDurchschnittsfarbe
        End Try

        Return GetDurchschnittsfarbe
    End Function

    Private Function ImageToBase64String(ByVal image As Image, ByVal format As System.Drawing.Imaging.ImageFormat) As String
        Dim m As New MemoryStream()

        image.Save(m, format)
        Dim base64String As String = System.Convert.ToBase64String(m.ToArray())
        m.Close()
        Return base64String
    End Function

    Private Function ImageFromBase64String(ByVal base64 As String) As Image
        Dim m As New MemoryStream(System.Convert.FromBase64String(base64))
        Dim streamImg As Image = Image.FromStream(m)
        Dim img As Image = New Bitmap(streamImg)
        streamImg.Dispose()
        m.Close()
        Return img
    End Function

    ''' <summary>
    ''' Turning the timer off and on again restarts its interval. A burst of size changes therefore
    ''' leads to a single tick after the resizing stops.
    ''' </summary>
    Public Sub checkRibbonsWidth()
        tmr_chkRibinSZ.Enabled = False
        My.Application.DoEvents()
        tmr_chkRibinSZ.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the two "add to playlist" menus (ribbon and title context menu) with the playlists of
    ''' the player whose titles are listed, and ends them with an entry for a new playlist. The
    ''' entries work like the playlist entries of the copy menu (Add_iPod_Playlist_Buttons): the
    ''' Tag holds "PlayerID◌Playlist" and Add_Geraet_Click adds the selected titles.
    ''' </summary>
    Private Sub Playlisten_in_Popups(ByVal PlayerID As String)
        btn_AddToPlaylist.SubItems.Clear()
        btn_AddToPlaylist2.SubItems.Clear()

        Dim oList As New ArrayList
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim comm As New OleDb.OleDbCommand
        comm.Connection = conn
        conn.Open()
        ' Empty playlist names and duplicates are excluded, as in Add_iPod_Playlist_Buttons.
        comm.CommandText = "SELECT DISTINCT PLName FROM iPod_Playlists WHERE PlayerID=? AND PLName<>''"
        comm.Parameters.AddWithValue("@PlayerID", PlayerID)
        Dim reader As OleDb.OleDbDataReader = comm.ExecuteReader()
        Do While reader.Read()
            oList.Add(Restore_Sonderzeichen(reader.GetString(0)))
        Loop
        reader.Close()
        conn.Close()
        conn.Dispose()
        oList.Sort()

        For Each ParentButton As DevComponents.DotNetBar.ButtonItem In New DevComponents.DotNetBar.ButtonItem() {btn_AddToPlaylist, btn_AddToPlaylist2}
            For i As Integer = 0 To oList.Count - 1
                Dim btn_neu As New DevComponents.DotNetBar.ButtonItem
                With btn_neu
                    .ButtonStyle = eButtonStyle.ImageAndText
                    .Image = My.Resources.WMP_Playlist_16
                    ' "&" is doubled for display; the Tag keeps the plain name.
                    .Text = Replace(oList(i), "&", "&&")
                    .Tag = PlayerID & "◌" & oList(i)
                End With
                AddHandler btn_neu.Click, AddressOf Add_Geraet_Click
                ParentButton.SubItems.Add(btn_neu)
            Next

            Dim btn_NeuePlaylist As New DevComponents.DotNetBar.ButtonItem
            With btn_NeuePlaylist
                .BeginGroup = (oList.Count > 0)
                .ButtonStyle = eButtonStyle.ImageAndText
                .Tag = PlayerID & "◌***NEUEPLAYLIST***"
                .Text = LangTxt(1468)
                .Image = My.Resources.WMP_Playlist_Neu_16
            End With
            AddHandler btn_NeuePlaylist.Click, AddressOf Add_Geraet_Click
            ParentButton.SubItems.Add(btn_NeuePlaylist)
        Next

        btn_AddToPlaylist.Enabled = (PlayerID <> "")
        btn_AddToPlaylist2.Visible = (PlayerID <> "")
        RibbonBar_Bearbeiten.RecalcLayout()
    End Sub

    ' The tooltip helper the other windows keep as a private copy (frm_WMP.GeraetUndPlayerEvents.vb).
    Private Sub CreateSuperTooltipp(ByVal c As Object, ByVal Text As String, Optional ByVal Header As String = "", Optional ByVal BodyImg As Image = Nothing)
        Dim a As New SuperTooltipInfo

        With a
            If CUsettings.ToolTipps.KleineTooltipps = True Then
                'Kurze Tooltipps
                Header = ""
                .BodyImage = Nothing
                With Me.SuperTooltip1
                    SetTooltipFont(Me.SuperTooltip1, 8)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 200
                End With
                ' Small tooltips are cut to 75 characters plus " ...", e.g. a 100-character text
                ' ends up 79 long. Header and image are dropped in this mode.
                If Len(Text) > 75 Then Text = Microsoft.VisualBasic.Left(Text, 75) & " ..."
            Else
                With Me.SuperTooltip1
                    SetTooltipFont(Me.SuperTooltip1, 9)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 400
                End With
                If BodyImg Is Nothing Then
                    'bei webbrowser geht default image nicht -> (verteilungslink) geht nicht
                    Try
                        ' c is an Object, so image and AlternateShortCutText are resolved late. A
                        ' control without them throws, and the main icon is used instead.
                        If c.image Is Nothing = False Then
                            ' Images 100 pixels wide or more are replaced by the 32-pixel icon,
                            ' which keeps the tooltip small.
                            If c.image.size.width < 100 Then
                                .BodyImage = c.image
                            Else
                                .BodyImage = My.Resources.MainIcon_32
                            End If
                        Else
                            .BodyImage = My.Resources.MainIcon_32
                        End If
                    Catch ex As Exception
                        .BodyImage = My.Resources.MainIcon_32
                    End Try
                Else
                    Try
                        .BodyImage = BodyImg
                    Catch ex As Exception
                    End Try
                End If
            End If
            .BodyText = Text
            .Color = CUsettings.ToolTipps.Color

            Dim x As String = ""
            ' A shortcut footer is only shown with large tooltips.
            If CUsettings.ToolTipps.KleineTooltipps = False Then
                Try
                    x = c.AlternateShortCutText
                Catch ex As Exception
                End Try
            End If
            If x <> "" Then
                .FooterText = "[" & WP.LocalizeShortcutText(x) & "]"
            Else
                .FooterText = ""
            End If
            If Header = "" Then
                .HeaderText = ""
                .HeaderVisible = False
            Else
                .HeaderText = Header
                .HeaderVisible = True
            End If
        End With
        Me.SuperTooltip1.SetSuperTooltip(c, a)
    End Sub

    ''' <summary>
    ''' One tick after the window or the main ribbon changed size (checkRibbonsWidth): the ribbon
    ''' bars of this window lay out again for the width now available.
    ''' </summary>
    Private Sub tmr_chkRibinSZ_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_chkRibinSZ.Tick
        tmr_chkRibinSZ.Enabled = False
        If Not LoadComplete Or isOnClosing Then Exit Sub
        For Each rb As DevComponents.DotNetBar.RibbonBar In New DevComponents.DotNetBar.RibbonBar() {RibbonBar_Player, RibbonBar_Bearbeiten, RibbonBar_Play, RibbonBar_Equalizer, RibbonBar_Ansicht, RibbonBar_TitelKopieNach, RibbonBar_Extras}
            Try
                rb.RecalcLayout()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Sets the localized captions, tooltips and watermarks of the devices window. It follows
    ''' frm_Bibliothek.setBiblioLangTexte for the controls both windows share, with the same text
    ''' numbers, and leaves out the library's own ones. The delete buttons of the player ribbon
    ''' get their text when a device is chosen (frm_Geraete.PlayerVerwaltung.vb).
    ''' </summary>
    Public Sub setGeraeteLangtexte()
        '' ToolTipps

        '' SuperTooltips
        CreateSuperTooltipp(btn_Farbmarkierung2, GB_Helper.LangTxt(775), GB_Helper.LangTxt(885), My.Resources.FarbMarkierung_Orange_48)
        ' Tooltips in the same group reuse one header number, such as 886 for playback and 873 for
        ' the copy buttons.
        CreateSuperTooltipp(btn_Play_Top, GB_Helper.LangTxt(776), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_Stopp_Top, GB_Helper.LangTxt(777), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_SpaltenPopup, GB_Helper.LangTxt(778), GB_Helper.LangTxt(887))
        CreateSuperTooltipp(btn_SortErweitert, GB_Helper.LangTxt(779), GB_Helper.LangTxt(888))
        CreateSuperTooltipp(btn_BewertPopup2, GB_Helper.LangTxt(782), GB_Helper.LangTxt(889), My.Resources.Wertung25)
        CreateSuperTooltipp(btn_Kopieren_Export, GB_Helper.LangTxt(783), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_iTunes, GB_Helper.LangTxt(784), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_WMP, GB_Helper.LangTxt(785), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_Geraet, GB_Helper.LangTxt(786), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_CD, GB_Helper.LangTxt(787), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_EQ1, GB_Helper.LangTxt(790), GB_Helper.LangTxt(866), My.Resources.Screen_Equalizer_160)
        CreateSuperTooltipp(btn_LyricEditieren, GB_Helper.LangTxt(791), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(btn_Info1_JetztScrollStarten, GB_Helper.LangTxt(792), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(num_Info1_StartScroll, GB_Helper.LangTxt(793), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(btn_Prev, GB_Helper.LangTxt(794), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_Next, GB_Helper.LangTxt(795), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_TitelvorschlagOnline2, GB_Helper.LangTxt(796), GB_Helper.LangTxt(891))
        CreateSuperTooltipp(lbl_OrdnerInfo, GB_Helper.LangTxt(797), GB_Helper.LangTxt(892))
        ' The search box gets a tooltip with an empty header and a fixed image, so only its body
        ' text is localized here.
        CreateSuperTooltipp(txt_BenutzerSuche, GB_Helper.LangTxt(803), "", My.Resources.Lupe_Blau_24)

        '' ttw_ColumnsHeaderPopup
        ' The "a" menu set must carry the same texts as the base set above, item for item.
        ' The "b" menu set repeats the same texts again and must stay in step with the other two
        ' sets.

        '' TITEL
        '' Menu - Titel
        frmMain.RibbonControlMain.TitleText = GB_Helper.LangTxt(1146)

        '' RIBBONBARS
        Me.RibbonBar_Bearbeiten.Text = GB_Helper.LangTxt(1772)
        Me.RibbonBar_Play.Text = GB_Helper.LangTxt(1773)
        Me.RibbonBar_Ansicht.Text = GB_Helper.LangTxt(1774)
        Me.RibbonBar_TitelKopieNach.Text = GB_Helper.LangTxt(1775)
        Me.RibbonBar_Extras.Text = GB_Helper.LangTxt(1776)
        ' The button reuses the ribbon bar's text number 1776, so both always show the same
        ' caption.
        Me.btn_Extras.Text = GB_Helper.LangTxt(1776)
        Me.RibbonBar_Equalizer.Text = GB_Helper.LangTxt(1249)
        Me.btn_EQ1.Text = GB_Helper.LangTxt(1250)
        Me.btn_Playlisten.Text = GB_Helper.LangTxt(1862)
        Me.btn_RefreshTree.Text = GB_Helper.LangTxt(893)
        Me.btn_BewertPopup2.Text = GB_Helper.LangTxt(1783)
        Me.btn_Farbmarkierung.Text = GB_Helper.LangTxt(1784)
        Me.btn_Farbmarkierung2.Text = GB_Helper.LangTxt(1784)
        Me.btn_SpaltenPopup.Text = GB_Helper.LangTxt(1785)
        Me.btn_Spalten_OptBreite.Text = GB_Helper.LangTxt(1786)
        Me.btn_Spalten_WIF.Text = GB_Helper.LangTxt(1787)
        Me.btn_Spalten_WINICON.Text = GB_Helper.LangTxt(1788)
        Me.btn_Spalten_ALBUM.Text = GB_Helper.LangTxt(1418)
        Me.btn_Spalten_INTERPRET.Text = GB_Helper.LangTxt(1417)
        Me.btn_Spalten_TITEL.Text = GB_Helper.LangTxt(1501)
        Me.btn_Spalten_DAUER.Text = GB_Helper.LangTxt(1502)
        Me.btn_Spalten_TRACK.Text = GB_Helper.LangTxt(1789)
        Me.btn_Spalten_GENRE.Text = GB_Helper.LangTxt(1423)
        Me.btn_Spalten_JAHR.Text = GB_Helper.LangTxt(1559)
        Me.btn_Spalten_LYRIC.Text = GB_Helper.LangTxt(1635)
        Me.btn_Spalten_BITRATE.Text = GB_Helper.LangTxt(1790)
        Me.btn_Spalten_BPM.Text = GB_Helper.LangTxt(1791)
        Me.btn_Spalten_TYP.Text = GB_Helper.LangTxt(1792)
        Me.btn_Spalten_GROESSE.Text = GB_Helper.LangTxt(1793)
        Me.btn_Spalten_ANZGEHOERT.Text = GB_Helper.LangTxt(1794)
        Me.btn_Spalten_ZULGEHOERT.Text = GB_Helper.LangTxt(1795)
        Me.btn_Spalten_HINZUAM.Text = GB_Helper.LangTxt(1796)
        Me.btn_Spalten_KOMMENTAR.Text = GB_Helper.LangTxt(1797)
        Me.btn_Spalten_KOMPONIST.Text = GB_Helper.LangTxt(1336)
        Me.btn_Spalten_DIRIGENT.Text = GB_Helper.LangTxt(1335)
        Me.btn_Spalten_ORCHESTER.Text = GB_Helper.LangTxt(1334)
        Me.btn_ResetSpaltenAnsicht.Text = GB_Helper.LangTxt(1798)
        Me.btn_SortErweitert.Text = GB_Helper.LangTxt(1799)
        Me.btn_ListeNeuLaden.Text = GB_Helper.LangTxt(1801)
        Me.btn_BewertPopup.Text = GB_Helper.LangTxt(1825)

        Me.LabelItem7.Text = GB_Helper.LangTxt(1636)
        Me.btn_LyricNeuLaden.Text = GB_Helper.LangTxt(1802)
        Me.btn_SortIndex.Text = GB_Helper.LangTxt(1803)
        Me.btn_TagKorrektur.Text = GB_Helper.LangTxt(1804)
        Me.btn_SwapArtistTitle.Text = GB_Helper.LangTxt(1805)
        Me.btn_TitelvorschlagOnline.Text = GB_Helper.LangTxt(1806)
        Me.btn_KonvertDateien.Text = GB_Helper.LangTxt(1807)
        Me.btn_Dateisuchen.Text = GB_Helper.LangTxt(1808)
        Me.btn_Hoerprobe2.Text = GB_Helper.LangTxt(1809)
        Me.btn_ResetPlaycount.Text = GB_Helper.LangTxt(1810)
        Me.btn_Markierung_0.Text = GB_Helper.LangTxt(1826)
        Me.btn_FarbenUmbenennen2.Text = GB_Helper.LangTxt(1827)
        Me.btn_Markierung_00.Text = GB_Helper.LangTxt(1826)
        Me.btn_FarbenUmbenennen3.Text = GB_Helper.LangTxt(1827)
        Me.btn_Kaufen.Text = GB_Helper.LangTxt(1813)
        Me.LabelItem2.Text = GB_Helper.LangTxt(1814)
        Me.btn_SaveAsExport.Text = GB_Helper.LangTxt(917)
        Me.mnu_Kopien.Text = GB_Helper.LangTxt(1815)
        Me.mnu_Kopie_Geraet.Text = GB_Helper.LangTxt(1816)
        Me.mnu_Kopie_CD.Text = GB_Helper.LangTxt(1817)
        Me.mnu_Kopie_iTunes.Text = GB_Helper.LangTxt(1818)
        Me.mnu_Kopie_WMP.Text = GB_Helper.LangTxt(1819)
        Me.mnu_Kopie_Export.Text = GB_Helper.LangTxt(1820)
        Me.btn_AlleFehlendenLyricsLaden.Text = GB_Helper.LangTxt(1822)
        Me.btn_FehlendeBPM.Text = GB_Helper.LangTxt(1823)
        Me.btn_Sel_All.Text = GB_Helper.LangTxt(1824)
        Me.btn_Lyr_Cut.Text = GB_Helper.LangTxt(1828)
        Me.btn_Lyr_Copy.Text = GB_Helper.LangTxt(1829)
        Me.btn_Lyr_Paste.Text = GB_Helper.LangTxt(1830)
        Me.btn_Lyr_Loeschen.Text = GB_Helper.LangTxt(1831)
        Me.btn_Lyr_Print.Text = GB_Helper.LangTxt(1832)
        Me.btn_Lyr_SelAll.Text = GB_Helper.LangTxt(1833)


        Me.btn_Hoerprobe.Text = GB_Helper.LangTxt(1809)
        'Grids
        Me.LabelX27.Text = GB_Helper.LangTxt(1425)
        Me.btn_Info1_JetztScrollStarten.Text = GB_Helper.LangTxt(1426)
        Me.chk_ScrollThisLyric.Text = GB_Helper.LangTxt(1427)

        '' Suche 
        Me.txt_BenutzerSuche.ButtonCustom.Text = GB_Helper.LangTxt(1679)
        Me.Panel_Sucheinstellung.TitleText = GB_Helper.LangTxt(1835)
        Me.chk_Suche_WholeWord.Text = GB_Helper.LangTxt(1836)
        Me.chk_Suche_AsOneWord.Text = GB_Helper.LangTxt(1837)
        Me.chk_Suche_Album.Text = GB_Helper.LangTxt(1418)
        Me.chk_Suche_Artist.Text = GB_Helper.LangTxt(1417)
        Me.chk_Suche_Title.Text = GB_Helper.LangTxt(1501)
        Me.LabelX22.Text = GB_Helper.LangTxt(1838)

        '' ID3 Tag Bereich
        Me.LabelX13.Text = GB_Helper.LangTxt(1839)
        Me.LabelX1.Text = GB_Helper.LangTxt(1404)
        Me.LabelX2.Text = GB_Helper.LangTxt(1403)
        Me.LabelX3.Text = GB_Helper.LangTxt(1842)
        Me.LabelX4.Text = GB_Helper.LangTxt(1409)
        Me.LabelX5.Text = GB_Helper.LangTxt(1843)
        Me.LabelX6.Text = GB_Helper.LangTxt(1428)
        Me.LabelX7.Text = GB_Helper.LangTxt(1852)
        Me.LabelX9.Text = GB_Helper.LangTxt(1438)
        Me.LabelX10.Text = GB_Helper.LangTxt(1844)
        Me.chk_Tag_Album.Text = GB_Helper.LangTxt(1404)
        Me.chk_Tag_Artist.Text = GB_Helper.LangTxt(1403)
        Me.chk_Tag_Title.Text = GB_Helper.LangTxt(1842)
        Me.chk_Tag_Genre.Text = GB_Helper.LangTxt(1409)
        Me.chk_Tag_Track.Text = GB_Helper.LangTxt(1843)
        Me.chk_Tag_Jahr.Text = GB_Helper.LangTxt(1428)
        Me.chk_Tag_Orchester.Text = GB_Helper.LangTxt(1438)
        Me.chk_Tag_Comment.Text = GB_Helper.LangTxt(1844)

        '' ID3 Tag Bereich - Bearbeiten
        Me.txt_Tag_Album.WatermarkText = GB_Helper.LangTxt(1418)
        Me.txt_Tag_Artist.WatermarkText = GB_Helper.LangTxt(1417)
        Me.txt_Tag_Title.WatermarkText = GB_Helper.LangTxt(1501)
        Me.cbo_Tag_Genre.WatermarkText = GB_Helper.LangTxt(1423)
        Me.num_Tag_Track.WatermarkText = GB_Helper.LangTxt(1575)
        Me.num_Tag_Jahr.WatermarkText = GB_Helper.LangTxt(1559)
        Me.txt_Tag_Komponist.WatermarkText = GB_Helper.LangTxt(1336)
        Me.txt_Tag_Dirigent.WatermarkText = GB_Helper.LangTxt(1335)
        Me.txt_Tag_Orchester.WatermarkText = GB_Helper.LangTxt(1334)
        Me.btn_TitelvorschlagOnline2.Text = GB_Helper.LangTxt(1845)
        Me.btn_Tag_Apply.Text = GB_Helper.LangTxt(1846)
        Me.btn_Tag_Abbrechen.Text = GB_Helper.LangTxt(1622)
        Me.chk_Tag_Komponist.Text = GB_Helper.LangTxt(1852)

        '' Übernahme
        Me.LabelX18.Text = GB_Helper.LangTxt(1847)
        Me.LabelX17.Text = GB_Helper.LangTxt(1848)

        '' liste laden
        Me.LabelX15.Text = GB_Helper.LangTxt(1849)
        Me.btn_ListeLadenAbbrechen.Text = GB_Helper.LangTxt(1851)
        Me.btn_iPodImportAbbrechen.Text = GB_Helper.LangTxt(1622)

        '' Info
        Me.lbl_AlbumFehlt.Text = GB_Helper.LangTxt(2998)
        Me.lbl_ArtistFehlt.Text = GB_Helper.LangTxt(2999)
        Me.lbl_Fehlerdatei.Text = GB_Helper.LangTxt(3000)


        '' Klingeltoneditor
        Me.btn_KlingeltonEditor.Text = GB_Helper.LangTxt(7362)
        Me.btn_KlingeltonEditor2.Text = GB_Helper.LangTxt(7362)
    End Sub

End Class
