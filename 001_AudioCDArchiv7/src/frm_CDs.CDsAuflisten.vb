' Fills the CD list view from the database and paints each CD tile by hand. CDS_Auflisten builds a
' WHERE-based query from the selected category node, or a track-joined search query in
' quick-search mode. It first counts the matches and then adds one item per new CDID, grouping
' titles that end in a CD-number suffix. It also enables the quick-access letter buttons.
' DrawListviewCDItem later renders each item from the cached ListInfo, ListInfoIDs and
' ListInfoImages lists, which share one index. The istCDsAuflisten flag keeps drawing off while
' the list is being rebuilt.
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports DevComponents.AdvTree
Imports SQLDMO 'Ref: Microsoft SQLDMO Object Library
Imports System.Threading

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the list, or with nurHinzugekommenene only appends CDs whose IDs are not yet shown;
    ''' in that mode existing items, groups and tile sizes are kept.
    ''' </summary>
    Public Sub CDS_Auflisten(Optional ByVal nurHinzugekommenene As Boolean = False)

        Jetzt_PreLoadCDS_Abbrechen = True
        ' NodeTag is a ready-made SQL condition taken from the node's TagString. It falls back to
        ' the last non-empty tag, so a deselected tree still lists something; when both are empty
        ' nothing is queried, but the cleanup from the cursor reset onward still runs.
        Dim NodeTag As String = ""
        Dim tNode As DevComponents.AdvTree.Node = Nothing
        Try
            tNode = Tree_Kategorien.SelectedNode
        Catch ex As Exception

        End Try
        If tNode IsNot Nothing Then
            If tNode.TagString <> "" Then
                CDLLastTagString = tNode.TagString
                NodeTag = tNode.TagString
            Else
                NodeTag = CDLLastTagString
            End If
        Else
            NodeTag = CDLLastTagString
        End If

        If NodeTag <> "" Then

            Dim SZ_Zeichen As New ArrayList

            EnableSchnellzugriff = False 'Daa Refresh von CDs_Auflisten (frm_CDs) kann sehr lange dauern
            Panel_Schnellzugriff.Enabled = False

            ' While this is True, DrawListviewCDItem returns at once, so no tile is painted from
            ' half-built data; it is cleared after listing or in the Catch block.
            istCDsAuflisten = True

            Dim qry As String
            Dim qryC As String

            If Not nurHinzugekommenene Then
                ' Tile heights are recomputed from their base values on each full refresh, so the
                ' additions below never accumulate. Example: CoverSize 2 gives 88+30=118 with a
                ' rating image and 62+30=92 without.
                TileSizeHD = 20
                TileSizeHM = 88
                TileSizeHO = 62
                If CUsettings.CDs.Ansicht.Classical Then
                    Lvw_CDs.View = View.Tile
                    ' In classical view the tile is one text row of TileSizeHD (20) pixels, 2 px
                    ' narrower than the first column.
                    Lvw_CDs.TileSize = New Size(Lvw_CDs.Columns.Item(0).Width - 2, TileSizeHD)
                Else
                    Lvw_CDs.View = View.Tile
                    Select Case CUsettings.CDs.Ansicht.CoverSize
                        Case 1
                            TileSizeHM += 15
                            TileSizeHO += 15
                        Case 2
                            TileSizeHM += 30
                            TileSizeHO += 30
                        Case 3
                            TileSizeHM += 45
                            TileSizeHO += 45
                        Case 4
                            TileSizeHM += 60
                            TileSizeHO += 60
                    End Select
                    If Not CUsettings.CDs.Ansicht.KeineWertung Then
                        Lvw_CDs.TileSize = New Size(Lvw_CDs.Columns.Item(0).Width - 2, TileSizeHM)
                    Else
                        Lvw_CDs.TileSize = New Size(Lvw_CDs.Columns.Item(0).Width - 2, TileSizeHO)
                    End If
                End If
            End If
            ' qryC counts the CDs that qry lists. That count only decides whether the progress bar
            ' is shown and what it displays.
            qry = "SELECT CDID, DLabel FROM CDS WHERE " & NodeTag & " " & get_SortOrder()
            qryC = "SELECT COUNT(CDID) FROM CDS WHERE " & NodeTag

            If Not CUsettings.CDs.Ansicht.NichtGruppieren Then
                qry = "SELECT CDID, DLabel FROM CDS WHERE " & NodeTag & " " & get_SortOrder()
            End If
            Dim ersteRow As Boolean = True

            If ist_Schnellsuche Then
                ' A text wrapped in double quotes is matched as one LIKE pattern over all
                ' concatenated CD and track fields; otherwise each space-separated word must match
                ' on its own (AND).
                If Strings.Left(txt_Schnellsuche.Text, 1) = """" And Strings.Right(txt_Schnellsuche.Text, 1) = """" Then
                    qry = "SELECT CDS.CDID, DLabel FROM Tracks, CDS WHERE CDS.CDID=Tracks.CDID AND " & _
                          "(((' ' & DLabel & ' ' & DArtist & ' ' & DAlbum & ' ' & Studio & ' ' & Publisher & ' ' & Choere & ' ' & " & _
                           "Solisten & ' ' & TArtist & ' ' & TTitle & ' ' & Lyric & ' ' & Tracks.Komponist & ' ' & Tracks.Dirigent & ' ' & " & _
                           "Tracks.Orchester & ' ' & DNo1 & ' ' & CSTR(DNo2) & ' ') LIKE '%" & Remove_Sonderzeichen(txt_Schnellsuche.Text, True, 0, False) & "%'))"
                Else
                    Dim Sp() As String = Split(Trim(txt_Schnellsuche.Text), " ")
                    qry = "SELECT CDS.CDID, DLabel FROM CDS, Tracks WHERE CDS.CDID=Tracks.CDID"
                    For i = 0 To UBound(Sp)
                        ' Each word opens three parentheses but closes only two here; the branch
                        ' below closes the last one, with or without the DNo2 alternative.
                        qry = qry & " AND (((' ' & DLabel & ' ' & DArtist & ' ' & DAlbum & ' ' & DNo1 & ' ' & Studio & ' ' & Publisher & ' ' & Choere & ' ' & Solisten & ' ' & TArtist & ' ' & TTitle & ' ' & Tracks.Komponist & ' ' & Tracks.Dirigent & ' ' & Tracks.Orchester & ' ') LIKE '%" & Remove_Sonderzeichen(Sp(i), True, 0, False) & "%')"
                        ' When a word contains digits worth more than zero, those digits may
                        ' instead equal DNo2 exactly. Example: "Mozart 40" lets the second word
                        ' match either the text or DNo2=40.
                        If Val(GB_Helper.GBFunc.AllowedChars(Sp(i), "0123456789")) > 0 Then
                            qry = qry & " OR DNo2=" & GB_Helper.GBFunc.AllowedChars(Sp(i), "0123456789") & ")"
                        Else
                            qry = qry & ")"
                        End If
                    Next
                End If
                ' Reuses qry from " FROM " onward inside a DISTINCT count, because the join with
                ' Tracks gives one row per matching track, while the count must be per CD.
                qryC = "SELECT COUNT(*) FROM (SELECT DISTINCT CDS.CDID" & Mid(qry, InStr(qry, " FROM ")) & ") AS Q"
                Me.Cursor = Cursors.WaitCursor
            End If

            With Lvw_CDs
                ' Paired with EndUpdate both after loading and in the Catch block, so the view is
                ' never left frozen.
                .BeginUpdate() 'ListView wird nicht dargestellt und Speicher wird gespart

                ZuletztTopItemTreffer = -1
                If Not nurHinzugekommenene Then
                    ' On a full refresh, a group named "CDS" with an empty header is created;
                    ' items without a CD-number suffix fall into it.
                    .Items.Clear()
                    .Groups.Clear()
                    Dim lvg3 As New ListViewGroup
                    With lvg3
                        .Header = ""
                        .Name = "CDS"
                    End With
                    If Not CUsettings.CDs.Ansicht.NichtGruppieren Then
                        .Groups.Add(lvg3)
                        .ShowGroups = True
                    Else
                        .ShowGroups = False
                    End If
                End If

                Dim Conn As OleDbConnection = New OleDbConnection(oConnConStr)
                Dim Cmd As OleDbCommand = New OleDbCommand
                Cmd.Connection = Conn
                Dim cdr As OleDbDataReader = Nothing
                Dim AnzCDs As Double

                ' Any failure closes the reader, disposes the connection, ends the update, clears
                ' istCDsAuflisten and rethrows to the caller.
                Try
                'erst zählen...
                Conn.Open()
                AnzCDs = 0

                Cmd.CommandText = qryC
                ' The count reader must be closed before the second ExecuteReader runs on the same
                ' connection.
                cdr = Cmd.ExecuteReader()
                cdr.Read()
                Try
                    ' If the count cannot be read or converted, AnzCDs stays 0 and no progress is
                    ' shown.
                    AnzCDs = cdr(0)
                Catch ex As Exception

                End Try
                cdr.Close()

                'Laden...
                currCDListQuery = qry
                Cmd.CommandText = qry
                cdr = Cmd.ExecuteReader()

                Dim Anz As Double = 0

                ' The progress bar only appears for more than 50 CDs.
                If AnzCDs > 50 Then
                    With ProgressBar_LoadCDs
                        .Value = 0
                        .Text = GB_Helper.LangTxt(1494)
                        .Visible = True
                    End With
                    Bar_CDs.Refresh()
                End If


                Dim InserCDs_Vorher As New ArrayList
                Dim CDsAuflisteGroups As New ArrayList
                ' In append mode the names of existing items, which are CDIDs, are collected first
                ' so they are skipped below.
                If nurHinzugekommenene Then
                    For Each lvi As ListViewItem In Lvw_CDs.Items
                        InserCDs_Vorher.Add(lvi.Name)
                    Next
                End If
                While cdr.Read

                    Dim CDId As String = cdr.GetString(cdr.GetOrdinal("CDID"))
                    If CDId <> "" Then
                        ' Also skips repeated rows of the same CD from the track join, since each
                        ' listed ID is added to InserCDs_Vorher below.
                        If Not InserCDs_Vorher.Contains(CDId) Then

                            If AnzCDs > 50 Then
                                Anz += 1
                                ' True only when Anz is a multiple of 75, so the bar updates every
                                ' 75 CDs. Example: Anz 150 of 600 gives 2 = 2 and a value of 25.
                                If Anz / 75 = CLng(Anz) \ 75 Then
                                    With ProgressBar_LoadCDs
                                        .Value = Anz / AnzCDs * 100
                                        .Text = GB_Helper.LangTxt(1495) & " " & Format(Anz) & "/" & Format(AnzCDs)
                                    End With
                                End If
                            End If

                            'Neue 
                            Dim Gruppe1 As String = ""
                            Dim Titel As String = Restore_Sonderzeichen(cdr.GetString(cdr.GetOrdinal("DLabel")))
                            ' Upper-cased first characters of the titles are gathered once each
                            ' for the quick-access buttons.
                            Dim erstZeichenTitel As String = UCase(Strings.Left(Trim(Titel), 1))
                            If Not SZ_Zeichen.Contains(erstZeichenTitel) Then
                                SZ_Zeichen.Add(erstZeichenTitel)
                            End If

                            If Not CUsettings.CDs.Ansicht.NichtGruppieren Then
                                'CD nach interpreten in Gruppen auflisten
                                Dim Gruppefound As Integer = InStr(Titel, " - CD")
                                If Gruppefound = 0 Then
                                    Gruppefound = InStr(Titel, " / CD")
                                End If
                                If Gruppefound > 0 Then
                                    ' The marker counts only near the end of the title. Example:
                                    ' "Bach - CD 2" (length 11) has the marker at 5, and 5 >= 3,
                                    ' so the group is "Bach".
                                    If Gruppefound >= Len(Titel) - 8 Then
                                        Gruppe1 = Trim(Strings.Left(Titel, Gruppefound))
                                        ' Each group is added to the view only once per call,
                                        ' tracked by CDsAuflisteGroups.
                                        If Not CDsAuflisteGroups.Contains(Gruppe1) Then
                                            Dim lvg3 As New ListViewGroup
                                            With lvg3
                                                .Header = Gruppe1
                                                .Name = Gruppe1
                                            End With
                                            .Groups.Add(lvg3)
                                            CDsAuflisteGroups.Add(Gruppe1)
                                        End If
                                    End If
                                End If
                            End If

                            Dim lsvItem As New ListViewItem
                            With lsvItem
                                .Name = CDId

                                InserCDs_Vorher.Add(CDId)

                                ' Text stays empty because the tile is painted by
                                ' DrawListviewCDItem; Tag holds the title until drawing replaces
                                ' it.
                                .Text = ""
                                .Tag = Titel

                                .SubItems.Add("")
                                If Not CUsettings.CDs.Ansicht.NichtGruppieren Then
                                    If Gruppe1 = "" Then Gruppe1 = "CDS"
                                    ' Groups are looked up by their Name key, which equals the
                                    ' header for title groups and "CDS" for the default group.
                                    .Group = Lvw_CDs.Groups(Gruppe1)
                                End If
                            End With
                            .Items.Add(lsvItem)

                        End If
                    End If
                End While

                cdr.Close()

                Conn.Close()
                Conn.Dispose()
                Catch
                    If cdr IsNot Nothing AndAlso Not cdr.IsClosed Then cdr.Close()
                    Conn.Dispose()
                    .EndUpdate()
                    istCDsAuflisten = False
                    Throw
                End Try

                ' The first item is selected only once LoadComplete is set.
                If LoadComplete Then
                    If Lvw_CDs.Items.Count > 0 Then
                        Lvw_CDs.Items.Item(0).Selected = True
                    End If
                End If
                .EndUpdate()

            End With

            SZ_Zeichen.Sort()

            ' Every control in the panel must be a ButtonX, or the loop cast fails; all buttons
            ' start disabled.
            For Each c As DevComponents.DotNetBar.ButtonX In Panel_Schnellzugriff.Controls
                c.Enabled = False
            Next
            For i = 0 To SZ_Zeichen.Count - 1
                ' First characters kept by AllowedChars against the 26 letters enable the button
                ' named "SZ_" plus that letter; any other character, such as a digit or umlaut,
                ' enables SZ_0.
                If SZ_Zeichen.Item(i) = GB_Helper.GBFunc.AllowedChars(SZ_Zeichen.Item(i), "QWERTZUIOPASDFGHJKLYXCVBNM") Then
                    Try
                        ' A missing button leaves Nothing, and the exception from setting Enabled
                        ' is swallowed.
                        CType(Panel_Schnellzugriff.Controls.Item("SZ_" + SZ_Zeichen.Item(i)), DevComponents.DotNetBar.ButtonX).Enabled = True
                    Catch ex As Exception

                    End Try
                Else
                    SZ_0.Enabled = True
                End If
            Next

            Panel_Schnellzugriff.Enabled = True
            istCDsAuflisten = False

        End If
        Me.Cursor = Cursors.Default
        Me.ProgressBar_LoadCDs.Visible = False
        Bar_CDs.Refresh()

        ' The flag Jetzt_CDs_Zaehlen is raised only after the first listing.
        If Not ErstesAuflistenDurch Then
            ErstesAuflistenDurch = True
            Jetzt_CDs_Zaehlen = True
        End If

        Jetzt_PreLoadCDS = True
        Me.lbl_CDListInfo.RecalcSize()
        Me.lbl_CDListInfo.Refresh()
        btn_Drucken_AufgelisteteTitel.Enabled = (Lvw_CDs.Items.Count > 0)

        checkRibbonsWidth()

        Me.tmr_CDSelChange.Enabled = True

    End Sub

    ''' <summary>
    ''' Paints one tile from the cached info string of the CD whose ID is the item's Name. Nothing
    ''' is drawn while listing runs or when the CD cannot be loaded into the cache.
    ''' </summary>
    Private Sub DrawListviewCDItem(ByVal Index As Integer, ByVal g As System.Drawing.Graphics, ByVal Rect As System.Drawing.Rectangle)
        If istCDsAuflisten Then
            Exit Sub
        End If

        Dim CDId = Lvw_CDs.Items.Item(Index).Name

        If CDId <> "" Then
            ' w indexes the parallel lists ListInfoIDs, ListInfo and ListInfoImages; on a miss the
            ' CD is loaded into the cache and looked up again.
            Dim w As Integer = ListInfoIDs.IndexOf(CDId)
            If w < 0 Then
                LoadInArrayCache(CDId)
                Try
                    w = ListInfoIDs.IndexOf(CDId)
                Catch ex As Exception
                    w = -1
                End Try
                If w < 0 Then
                    Exit Sub
                End If
            End If

            If w >= 0 Then

                If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then CUsettings.PerformanceIndex.Begin_DrawCDitem = WP.TimeDouble

                Dim ArtistAlbum(), artist, album, Titel As String
                ' The cache entry holds eight "¦"-separated fields: title, artist, album, label,
                ' CD number, rating, the rating-image index, and id.
                ArtistAlbum = Split(ListInfo.Item(w), "¦")
                ' Padding or cutting to eight fields keeps the indexes below valid; padded fields
                ' are Nothing, which Trim turns into "" and Val turns into 0.
                If UBound(ArtistAlbum) <> 7 Then
                    'Sollte eigentlich nie vor kommen
                    ReDim Preserve ArtistAlbum(7)
                End If
                Titel = Trim(ArtistAlbum(0))
                artist = Trim(ArtistAlbum(1))
                album = Trim(ArtistAlbum(2))
                Dim Label As String = Trim(ArtistAlbum(3))
                Dim CDNummer As Double = Val(ArtistAlbum(4))
                Dim Wertung As Double = Val(ArtistAlbum(5))
                Dim aufnahmedatum As Integer = CInt(Val(ArtistAlbum(6)))

                Dim id As String = ArtistAlbum(7)

                Dim mLvwItem = Lvw_CDs.Items.Item(CDId)
                ' Replaces the listing-time Tag with the lower-cased title and rating, for example
                ' "bach | 4".
                mLvwItem.Tag = LCase(Titel) & " | " & Format(Wertung)

                Dim SFCaption As System.Drawing.StringFormat
                ' Clipping to the tile keeps long text from painting over neighbouring tiles.
                g.SetClip(Rect)

                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.CompositingQuality = Drawing2D.CompositingQuality.GammaCorrected

                If Lvw_CDs.Items.Item(CDId).Selected Then
                    Lvw_CDs.Items.Item(CDId).BackColor = Color.FromArgb(&HFFA7CDF0)
                Else
                    ' Even indexes give white and odd ones give WhiteSmoke, so unselected rows
                    ' alternate.
                    If Lvw_CDs.Items.Item(CDId).Index / 2 = Lvw_CDs.Items.Item(CDId).Index \ 2 Then
                        Lvw_CDs.Items.Item(CDId).BackColor = Color.White
                    Else
                        Lvw_CDs.Items.Item(CDId).BackColor = Color.WhiteSmoke
                    End If
                End If

                Dim textFont As Font = Nothing
                If Not CUsettings.CDs.Ansicht.Classical Then
                    textFont = New Font(SysScreenFontName, 10, FontStyle.Bold)
                Else
                    textFont = New Font(SysScreenFontName, 9, FontStyle.Bold)
                End If
                ' Despite its name, this is a horizontal offset: 67 px leaves room for the rating
                ' image in tile view, and 16 px clears the 16-px icon in classical view.
                Dim beginnTextY As Integer = 67
                If CUsettings.CDs.Ansicht.Classical Then
                    beginnTextY = 16
                End If

                If CUsettings.CDs.Ansicht.Classical Then

                    Select Case CUsettings.CDs.Ansicht.CDNummer
                        Case 1 'CD_Nummer 
                            If Label <> "" Then Titel = "[" & Label & "] - " & Titel
                        Case 2 'Discogs_Nummer 
                            ' Val gives 0 for a non-numeric number, so no prefix is added;
                            ' otherwise it is shown as a whole number, for example "[12345] -
                            ' Title".
                            If CDNummer > 0 Then Titel = "[" & Format(CDNummer, "##############0") & "] - " & Titel
                    End Select

                    g.DrawString(Titel, textFont, Brushes.Black, (Rect.Left) + beginnTextY + 4, ((Rect.Top) + 1)) 'mit Abstand vom Coverbild
                    g.DrawImage(My.Resources.MainIcon_16a, (Rect.Left) + 3, (Rect.Top))
                    SFCaption = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.NoWrap)

                    ' The title's width places the rating text 4 px after the end of the bold
                    ' title.
                    Dim TitelMessung As SizeF = g.MeasureString(Titel, textFont, New PointF(Rect.Left + beginnTextY + 4, Rect.Top + 1), SFCaption)

                    textFont.Dispose()
                    textFont = New Font(SysScreenFontName, 9, FontStyle.Regular)
                    g.DrawString(Format(Wertung) & " " & GB_Helper.LangTxt(1496), textFont, Brushes.DimGray, (Rect.Left) + beginnTextY + 4 + TitelMessung.Width + 4, ((Rect.Top) + 1))

                Else
                    ' The text column moves right by 15 px per cover-size step, in line with the
                    ' tile height growth in CDS_Auflisten.
                    Dim beginnTextAlbum As Integer = Spalte_Kate_Anzahl_Breite + CUsettings.CDs.Ansicht.CoverSize * 15

                    Select Case CUsettings.CDs.Ansicht.CDNummer
                        Case 1 'CD_Nummer
                            If Label <> "" Then Titel = "[" & Label & "] - " & Titel
                        Case 2 'Discogs_Nummer 
                            If CDNummer > 0 Then Titel = "[" & Format(CDNummer, "##############0") & "] - " & Titel
                    End Select

                    ' With rating images the title starts at 71 px; without them it is aligned
                    ' with the album text column.
                    If Not CUsettings.CDs.Ansicht.KeineWertung Then
                        g.DrawString(Titel, textFont, Brushes.Maroon, (Rect.Left) + beginnTextY + 4, ((Rect.Top) + 1))
                    Else
                        g.DrawString(Titel, textFont, Brushes.Maroon, (Rect.Left) + beginnTextAlbum + 12, ((Rect.Top) + 1))
                    End If

                    Dim InterpretAlbum As String = artist & ", " & Format(Wertung, "##############0") & " " & GB_Helper.LangTxt(1496) & ", " & album
                    ' Trims a dangling ", " left by an empty artist or album. Example: artist ""
                    ' gives ", 3 …, Album", which becomes "3 …, Album".
                    If Strings.Left(InterpretAlbum, 2) = ", " Then InterpretAlbum = Strings.Right(InterpretAlbum, Len(InterpretAlbum) - 2)
                    If Strings.Right(InterpretAlbum, 2) = ", " Then InterpretAlbum = Strings.Left(InterpretAlbum, Len(InterpretAlbum) - 2)
                    InterpretAlbum = Trim(InterpretAlbum)

                    textFont.Dispose()
                    textFont = New Font(SysScreenFontName, 8, FontStyle.Regular)
                    Dim drawRect As New RectangleF((Rect.Left) + beginnTextAlbum + 12, ((Rect.Top) + 17), Rect.Width - beginnTextAlbum - 12, Rect.Height - 18)
                    Dim sf As New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.NoWrap)
                    g.DrawString(InterpretAlbum, textFont, Brushes.Black, drawRect, sf)

                    ' The id goes on a third line, 14 px lower and indented a further 15 px.
                    drawRect = New RectangleF((Rect.Left) + beginnTextAlbum + 12 + 15, ((Rect.Top) + 17 + 14), Rect.Width - beginnTextAlbum - 12 - 15, Rect.Height - 18)
                    g.DrawString(id, textFont, Brushes.DimGray, drawRect, sf)

                    If Not CUsettings.CDs.Ansicht.KeineWertung Then
                        Dim Wertung_png As Image = Nothing
                        'Wertung
                        Select Case aufnahmedatum
                            Case 0
                                Wertung_png = My.Resources.WertungKeine
                            Case 1
                                Wertung_png = My.Resources.Wertung00
                            Case 2
                                Wertung_png = My.Resources.Wertung05
                            Case 3
                                Wertung_png = My.Resources.Wertung10
                            Case 4
                                Wertung_png = My.Resources.Wertung15
                            Case 5
                                Wertung_png = My.Resources.Wertung20
                            Case 6
                                Wertung_png = My.Resources.Wertung25
                            Case 7
                                Wertung_png = My.Resources.Wertung30
                            Case 8
                                Wertung_png = My.Resources.Wertung35
                            Case 9
                                Wertung_png = My.Resources.Wertung40
                            Case 10
                                Wertung_png = My.Resources.Wertung45
                            Case 11
                                Wertung_png = My.Resources.Wertung50
                            Case Else
                                Wertung_png = My.Resources.WertungKeine
                        End Select
                        g.DrawImage(Wertung_png, (Rect.Left) + 4, (Rect.Top) + 4)
                        Wertung_png.Dispose()
                        Wertung_png = Nothing
                    End If

                    'Zeichnen des Cover

                    Dim CurrCD As Image = Nothing

                    Try
                        ' The decoded cover is cloned so it survives the Using block; any decode
                        ' failure leaves CurrCD Nothing and skips the cover.
                        Using srcImg As Image = ImageFromBase64String(ListInfoImages.Item(w))
                            CurrCD = srcImg.Clone
                        End Using
                    Catch ex As Exception

                    End Try


                    If CurrCD IsNot Nothing Then
                        ' The cover sits below the rating image at Top+23, or at Top+4 when
                        ' ratings are hidden; it is drawn at its physical size.
                        Dim y As Integer = (Rect.Top) + 10 + 13
                        If CUsettings.CDs.Ansicht.KeineWertung Then
                            y = (Rect.Top) + 4
                        End If

                        g.DrawImage(CurrCD, (Rect.Left) + 7, y, CurrCD.PhysicalDimension.Width, CurrCD.PhysicalDimension.Height)

                        CurrCD.Dispose()
                        CurrCD = Nothing

                    End If

                End If


                textFont.Dispose()
                mLvwItem = Nothing

                If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                    ' The duration is the difference of two TimeDouble readings; only positive
                    ' values update the max, min and sample list.
                    CUsettings.PerformanceIndex.DrawCDitemDuration = WP.TimeDouble - CUsettings.PerformanceIndex.Begin_DrawCDitem
                    If CUsettings.PerformanceIndex.DrawCDitemDuration > 0 Then
                        If CUsettings.PerformanceIndex.DrawCDitemDuration > CUsettings.PerformanceIndex.DrawCDitemDuration_Max Then
                            CUsettings.PerformanceIndex.DrawCDitemDuration_Max = CUsettings.PerformanceIndex.DrawCDitemDuration
                        End If
                        If CUsettings.PerformanceIndex.DrawCDitemDuration < CUsettings.PerformanceIndex.DrawCDitemDuration_Min Then
                            CUsettings.PerformanceIndex.DrawCDitemDuration_Min = CUsettings.PerformanceIndex.DrawCDitemDuration
                        End If

                        If CUsettings.PerformanceIndex.DrawCDitemData Is Nothing Then CUsettings.PerformanceIndex.DrawCDitemData = New ArrayList

                        ' The sample list is capped at one million entries by dropping the oldest;
                        ' each sample is stored as a whole-number string.
                        While CUsettings.PerformanceIndex.DrawCDitemData.Count > 999999
                            CUsettings.PerformanceIndex.DrawCDitemData.RemoveAt(0)
                        End While
                        CUsettings.PerformanceIndex.DrawCDitemData.Add(Format(CUsettings.PerformanceIndex.DrawCDitemDuration, "#################0"))

                    End If
                End If

            End If

        End If

    End Sub
End Class
