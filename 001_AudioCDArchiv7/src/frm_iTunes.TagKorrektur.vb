Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Event handlers of the iTunes form that its controls had no handler for, while the identically
' named control of a sibling form has a working one. They are written after the library form's
' (frm_Bibliothek.Player.vb, .TreeNodeSelect.vb, .ID3TagEditor.vb, .TagApplyLyrics.vb, .TagKorrektur.vb
' and .GridTagWertung.vb), adapted where this form differs (three correction buttons, titles listed by
' Load_iTunes_Lib, settings in CUsettings.iTunes).
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    Private Sub tmr_NextPlay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_NextPlay.Tick
        ' The timer is switched off before Next runs, so the track advances only once.
        tmr_NextPlay.Enabled = False
        btn_Next_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_TagKorrektur_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_TagKorrektur.PopupOpen

        Dim ColNo_ALBUM As Integer = getColNoFromName("ALBUM")
        Dim ColNo_INTERPRET As Integer = getColNoFromName("INTERPRET")
        Dim ColNo_TITEL As Integer = getColNoFromName("TITEL")
        Dim ColNo_TRACK As Integer = getColNoFromName("TRACK")

        ' The popup is cancelled when any of the four columns is missing, since every suggestion
        ' reads all of them.
        If ColNo_ALBUM < 0 Or ColNo_INTERPRET < 0 Or ColNo_TITEL < 0 Or ColNo_TRACK < 0 Then
            e.Cancel = True
            Exit Sub
        End If

        ' Every open starts with all buttons disabled and showing placeholder text, so suggestions
        ' from an earlier selection never remain.
        btn_Korrekt_Album.Enabled = False : btn_Korrekt_Album.Text = LangTxt(1964)
        btn_Korrekt_Artist.Enabled = False : btn_Korrekt_Artist.Text = LangTxt(1964)
        btn_Korrekt_Title.Enabled = False : btn_Korrekt_Title.Text = LangTxt(1964)
        btn_Korrekt_Full1.Enabled = False : btn_Korrekt_Full1.Text = LangTxt(1964)
        btn_Korrekt_Full2.Enabled = False : btn_Korrekt_Full2.Text = LangTxt(1964)
        btn_Korrekt_Full3.Enabled = False : btn_Korrekt_Full3.Text = LangTxt(1964)

        Dim sAlbum As String = ""
        Dim sArtist As String = ""
        Dim sTitle As String = ""
        Dim iTrack As String = ""

        If Grid1.Rows.Selected.Count = 1 Then
            sAlbum = Grid1.GetData(Grid1.Row, ColNo_ALBUM)
            ' The artist comes from the cell's user data first. The displayed value is used only
            ' when that gives "".
            sArtist = WP.Artistname_Durch_ID_Ersetzen(Grid1.GetUserData(Grid1.Row, ColNo_INTERPRET))
            If sArtist = "" Then sArtist = WP.Artistname_Durch_ID_Ersetzen(Grid1.GetData(Grid1.Row, ColNo_INTERPRET))
            sTitle = Grid1.GetData(Grid1.Row, ColNo_TITEL)
            iTrack = Grid1.GetData(Grid1.Row, ColNo_TRACK)
        ElseIf (Grid1.Rows.Selected.Count > 1) Then
            Dim alAlbum As New ArrayList
            Dim alArtist As New ArrayList
            Dim alTitle As New ArrayList
            With Grid1
                Dim iRowCount As Integer
                ' The loop starts at 1, so row 0 is never read.
                For iRowCount = 1 To Grid1.Rows.Count - 1
                    If Grid1.Rows(iRowCount).Selected = True Then
                        If Trim(Grid1.GetData(iRowCount, ColNo_ALBUM)) <> "" Then
                            If Not alAlbum.Contains(Trim(Grid1.GetData(iRowCount, ColNo_ALBUM))) Then alAlbum.Add(Trim(Grid1.GetData(iRowCount, ColNo_ALBUM)))
                        End If
                        ' Blank is tested on the displayed artist, but the user data is what gets
                        ' collected.
                        If Trim(Grid1.GetData(iRowCount, ColNo_INTERPRET)) <> "" Then
                            If Not alArtist.Contains(Trim(Grid1.GetUserData(iRowCount, ColNo_INTERPRET))) Then alArtist.Add(Trim(Grid1.GetUserData(iRowCount, ColNo_INTERPRET)))
                        End If
                        If Trim(Grid1.GetData(iRowCount, ColNo_TITEL)) <> "" Then
                            If Not alTitle.Contains(Trim(Grid1.GetData(iRowCount, ColNo_TITEL))) Then alTitle.Add(Trim(Grid1.GetData(iRowCount, ColNo_TITEL)))
                        End If
                        ' Scanning stops once the album, artist and title lists each hold two
                        ' distinct values.
                        If alAlbum.Count > 1 And alArtist.Count > 1 And alTitle.Count > 1 Then Exit For
                    End If
                Next iRowCount
            End With
            ' A field is prefilled only when every scanned row shares one non-blank value.
            ' Otherwise it stays "" and its button stays disabled.
            If alAlbum.Count = 1 Then sAlbum = alAlbum(0)
            If alArtist.Count = 1 Then sArtist = WP.Artistname_Durch_ID_Ersetzen(alArtist(0))
            If alTitle.Count = 1 Then sTitle = alTitle(0)
        End If

        If sAlbum <> "" Then
            Dim sTemp1 As String = sAlbum
            ' If the text before the first dot is digits only, that prefix is dropped. The
            ' remaining pieces are trimmed and joined again with dots, so "03. Best of Vol.2"
            ' becomes "Best of Vol.2".
            Dim aSplit() As String = Split(sAlbum, ".")
            If UBound(aSplit) >= 1 Then
                aSplit(0) = Trim(aSplit(0))
                If aSplit(0) = AllowedChars(aSplit(0), "0123456789") Then
                    sAlbum = Trim(aSplit(1))
                    Dim iCount As Integer
                    For iCount = 2 To UBound(aSplit)
                        sAlbum = sAlbum & "." & Trim(aSplit(iCount))
                    Next
                End If
            End If
            sAlbum = StrConv(sAlbum, vbProperCase)
            sAlbum = Replace(sAlbum, "_", " ")

            btn_Korrekt_Album.Enabled = True
            btn_Korrekt_Album.Tag = sAlbum
            ' A single "&" in button text would be taken as a mnemonic prefix, so it is doubled
            ' here. The Tag keeps the value unescaped.
            btn_Korrekt_Album.Text = LangTxt(1404) & " <b>" & Replace(sAlbum, "&", "&&") & "</b>"
        End If

        If sArtist <> "" Then

            Dim sTemp1 As String = sArtist
            Dim aSplit() As String = Split(sArtist, ".")
            If UBound(aSplit) >= 1 Then
                aSplit(0) = Trim(aSplit(0))
                If aSplit(0) = AllowedChars(aSplit(0), "0123456789") Then
                    sArtist = Trim(aSplit(1))
                    Dim iCount As Integer
                    For iCount = 2 To UBound(aSplit)
                        sArtist = sArtist & "." & Trim(aSplit(iCount))
                    Next
                End If
            End If
            sArtist = StrConv(sArtist, vbProperCase)
            ' The comma swap runs only when removing the numbering and proper casing changed
            ' nothing. With exactly one comma, "Cash, Johnny" becomes "Johnny Cash". Text with two
            ' or more commas keeps its order.
            If sArtist = sTemp1 Then
                If InStr(sArtist, ",") > 0 Then
                    Dim sParts() As String = Split(sArtist, ",")
                    If UBound(sParts) = 1 Then
                        sArtist = Trim(sParts(1)) & " " & Trim(sParts(0))
                    End If
                End If
            End If
            sArtist = StrConv(sArtist, vbProperCase)
            sArtist = Replace(sArtist, "_", " ")

            btn_Korrekt_Artist.Enabled = True
            btn_Korrekt_Artist.Tag = WP.Artistname_von_ID(sArtist)
            btn_Korrekt_Artist.Text = LangTxt(1403) & " <b>" & Replace(WP.Artistname_von_ID(sArtist), "&", "&&") & "</b>"
        End If

        If sTitle <> "" Then

            Dim sTemp1 As String = sTitle
            Dim aSplit() As String = Split(sTitle, ".")
            If UBound(aSplit) >= 1 Then
                aSplit(0) = Trim(aSplit(0))
                If aSplit(0) = AllowedChars(aSplit(0), "0123456789") Then
                    sTitle = Trim(aSplit(1))
                    Dim iCount As Integer
                    For iCount = 2 To UBound(aSplit)
                        sTitle = sTitle & "." & Trim(aSplit(iCount))
                    Next
                End If
            End If
            sTitle = StrConv(sTitle, vbProperCase)
            sTitle = Replace(sTitle, "_", " ")

            btn_Korrekt_Title.Enabled = True
            btn_Korrekt_Title.Tag = sTitle
            btn_Korrekt_Title.Text = LangTxt(1842) & " <b>" & Replace(sTitle, "&", "&&") & "</b>"
        End If

        If Grid1.Rows.Selected.Count = 1 Then

            Dim z_gesamt As String = Trim(iTrack & " - " & Replace(sAlbum, "-", "―") & " - " & sArtist & " - " & sTitle)
            While Strings.Left(z_gesamt, 1) = " " Or Strings.Left(z_gesamt, 1) = "-"
                z_gesamt = Strings.Right(z_gesamt, Len(z_gesamt) - 1)
            End While
            While Strings.Right(z_gesamt, 1) = " " Or Strings.Right(z_gesamt, 1) = "-"
                z_gesamt = Strings.Left(z_gesamt, Len(z_gesamt) - 1)
            End While

            Dim iPos As Integer
            iPos = z_gesamt.LastIndexOf(".")

            ' This drops a trailing extension of up to four characters after the last dot, so
            ' "Song.mp3" becomes "Song" and "Song.flac" becomes "Song". Any short dotted ending is
            ' cut the same way, so "Best Vol.2" becomes "Best Vol". A dot at position 0 is
            ' ignored.
            If iPos > 0 AndAlso iPos >= Len(z_gesamt) - 5 Then
                z_gesamt = Strings.Left(z_gesamt, iPos)
            End If
            z_gesamt = Trim(z_gesamt)
            ' Placeholder artist prefixes are removed with and without a space before the dash.
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "Various-", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "Various -", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "Sampler-", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "Sampler -", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "unbekannt-", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "unbekannt -", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "unknown-", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "unknown -", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "Va-", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "Va -", "")

            ' Disc markers become " CD n" so they stay inside the album part instead of starting a
            ' new part at their dash. Any double spaces this leaves are collapsed further down.
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "- CD1", " CD 1")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "- CD 1", " CD 1")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "-cd1", " CD 1")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "-cd 1", " CD 1")

            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "- cd2", " CD 2")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "- cd 2", " CD 2")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "-cd2", " CD 2")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "-cd 2", " CD 2")

            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "- disc1", " CD 1")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "- disc 1", " CD 1")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "-disc1", " CD 1")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "-disc 1", " CD 1")

            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "- disc2", " CD 2")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "- disc 2", " CD 2")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "-disc2", " CD 2")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, "-disc 2", " CD 2")

            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, " -cd ", "")
            z_gesamt = WP.ReplaceIgnoreCase(z_gesamt, " - cd ", "")

            ' Colons, semicolons and slashes become dashes so they act as part separators in the
            ' split below.
            z_gesamt = Replace(z_gesamt, "  -  ", " - ")
            z_gesamt = Replace(z_gesamt, ":", "-")
            z_gesamt = Replace(z_gesamt, ";", "-")
            z_gesamt = Replace(z_gesamt, "/", "-")

            ' Strings.Replace returns Nothing for a zero-length input, so an empty combined text
            ' reaches this point as Nothing rather than "". The swap button is enabled only when
            ' some text is left.
            If z_gesamt Is Nothing Then
                z_gesamt = ""
                btn_SwapArtistTitle.Enabled = False
            Else
                btn_SwapArtistTitle.Enabled = True
            End If

            While z_gesamt.Contains("  ")
                z_gesamt = Replace(z_gesamt, "  ", " ")
            End While
            ' Replacing "--" with " - " can create a new " - - ", so the loop repeats until
            ' neither pattern is left. For example, "A--B" becomes "A - B".
            While z_gesamt.Contains("--") Or z_gesamt.Contains(" - - ")
                z_gesamt = Replace(z_gesamt, "  ", " - ")
                z_gesamt = Replace(z_gesamt, "--", " - ")
                z_gesamt = Replace(z_gesamt, " - - ", " - ")
            End While

            Dim aSplit() As String
            Dim iCount As Integer
            aSplit = Split(z_gesamt, "-")

            For iCount = 0 To UBound(aSplit)
                aSplit(iCount) = WP.Artistname_von_ID(Replace(Trim(aSplit(iCount)), "―", "-"))
                ' Proper casing earlier turns "cd" into "Cd". This restores "CD" only where it
                ' stands between spaces.
                aSplit(iCount) = Replace(aSplit(iCount), " Cd ", " CD ")
            Next iCount

            ' The number of parts decides which suggestions are offered. Each Tag holds
            ' album¦artist¦title¦track in that order, matching the labels, and "*" marks a
            ' position the button offers no value for. With more than four parts, every Full
            ' button stays disabled from the reset above.
            Select Case UBound(aSplit)
                Case 0
                    If aSplit(0) <> "" Then
                        With btn_Korrekt_Full1
                            .Text = LangTxt(1404) & " <b>" & Replace(aSplit(0), "&", "&&") & "</b>"
                            .Tag = aSplit(0) & "¦*¦*¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full2
                            .Text = LangTxt(1403) & " <b>" & Replace(aSplit(0), "&", "&&") & "</b>"
                            .Tag = "*¦" & aSplit(0) & "¦*¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full3
                            .Text = LangTxt(1842) & " <b>" & Replace(aSplit(0), "&", "&&") & "</b>"
                            .Tag = "*¦*¦" & aSplit(0) & "¦*"
                            .Enabled = True
                        End With
                    End If
                Case 1
                    With btn_Korrekt_Full1
                        .Text = LangTxt(1403) & " <b>" & Replace(aSplit(0), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b>"
                        .Tag = "*¦" & aSplit(0) & "¦" & aSplit(1) & "¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = LangTxt(1403) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(0), "&", "&&") & "</b>"
                        .Tag = "*¦" & aSplit(1) & "¦" & aSplit(0) & "¦*"
                        .Enabled = True
                    End With
                Case 2
                    ' A first part made only of digits is read as a track number. Val and Format
                    ' drop leading zeros, so "03 - Artist - Title" gives the Tag
                    ' "*¦Artist¦Title¦3".
                    If Trim(aSplit(0)) = GB_Helper.GBFunc.AllowedChars(Trim(aSplit(0)), "0123456789") Then
                        With btn_Korrekt_Full1
                            .Text = LangTxt(1403) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(aSplit(0)), "#####0") & "</b>"
                            .Tag = "*¦" & aSplit(1) & "¦" & aSplit(2) & "¦" & Format(Val(aSplit(0)), "########0")
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full2
                            .Text = LangTxt(1403) & " <b>" & Replace(aSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(aSplit(0)), "#####0") & "</b>"
                            .Tag = "*¦" & aSplit(2) & "¦" & aSplit(1) & "¦" & Format(Val(aSplit(0)), "########0")
                            .Enabled = True
                        End With
                    Else
                        With btn_Korrekt_Full1 ' Album - Interpret - Titel ==> Songtitel 3
                            .Text = LangTxt(1404) & " <b>" & Replace(aSplit(0), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(2), "&", "&&") & "</b>"
                            .Tag = aSplit(0) & "¦" & aSplit(1) & "¦" & aSplit(2) & "¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full2 ' Album - Interpret - Titel ==> Songtitel 2
                            .Text = LangTxt(1404) & " <b>" & Replace(aSplit(0), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(aSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b>"
                            .Tag = aSplit(0) & "¦" & aSplit(2) & "¦" & aSplit(1) & "¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full3 ' Album - Interpret - Titel ==> Songtitel 1
                            .Text = LangTxt(1404) & " <b>" & Replace(aSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(aSplit(0), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b>"
                            .Tag = aSplit(2) & "¦" & aSplit(0) & "¦" & aSplit(1) & "¦*"
                            .Enabled = True
                        End With
                    End If

                Case 3
                    ' With four parts, the first is always taken as the track. Val returns 0 for
                    ' text that does not start with a number, so the track shows as "0".
                    With btn_Korrekt_Full1 ' TRACK - ALBUM - Interpret - Titel ===> Songtitel 4
                        .Text = LangTxt(1404) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(aSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(3), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(aSplit(0)), "########0") & "</b>"
                        .Tag = aSplit(1) & "¦" & aSplit(2) & "¦" & aSplit(3) & "¦" & Format(Val(aSplit(0)), "########0")
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2 ' TRACK - ALBUM - Interpret - Titel ===> Songtitel 3
                        .Text = LangTxt(1404) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(aSplit(3), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(aSplit(0)), "########0") & "</b>"
                        .Tag = aSplit(1) & "¦" & aSplit(3) & "¦" & aSplit(2) & "¦" & Format(Val(aSplit(0)), "########0")
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full3 ' TRACK - ALBUM - Interpret - Titel ===> Songtitel 2
                        .Text = LangTxt(1404) & " <b>" & Replace(aSplit(3), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(aSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(aSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(aSplit(0)), "########0") & "</b>"
                        .Tag = aSplit(3) & "¦" & aSplit(1) & "¦" & aSplit(2) & "¦" & Format(Val(aSplit(0)), "########0")
                        .Enabled = True
                    End With
            End Select

        End If

    End Sub

    Private Sub KorrektClick(ByVal TheTag As String)
        Dim UserAlbumCol As Integer = getColNoFromName("ALBUM")
        Dim UserArtistCol As Integer = getColNoFromName("INTERPRET")
        Dim UserTitleCol As Integer = getColNoFromName("TITEL")
        Dim UserTrackCol As Integer = getColNoFromName("TRACK")
        ' The tag holds album¦artist¦title¦track, and "*" leaves that field unchanged. A tag with
        ' fewer than four parts raises an index error.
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
                ' The artist goes into both the cell text and its user data, because editing that
                ' column starts from the user data (see Grid1_StartEdit).
                .SetUserData(myrow, UserArtistCol, MyArr(1))
            End If

            If Not MyArr(2) = "*" Then
                .SetData(myrow, UserTitleCol, MyArr(2))
            End If
            If Not MyArr(3) = "*" Then
                ' Val drops leading zeros, so "07" becomes "7".
                .SetData(myrow, UserTrackCol, Format(Val(MyArr(3)), "#########"))
            End If
            Aenderungen_Uebernehmen(ZuAendern.Artist, 0)
            .EndUpdate()
        End With
        FillTagPanel()
        GridSelectionChange()
    End Sub

    Private Sub btn_Korrekt_Full1_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full1.Click
        ' This runs only with exactly one selected row, since KorrektClick writes to the current
        ' row alone.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                ' A sender of another type leaves MyButtonItem as Nothing, and the click does
                ' nothing.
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

    Private Sub ExpandablePanel_ID3Tag_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandablePanel_ID3Tag.VisibleChanged
        ExpandablePanel_ID3Tag.Visible = False
    End Sub

    Private Sub Kontext_Lyric_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles Kontext_Lyric.PopupOpen
        Dim clipText As String
        Dim SelText As Boolean
        clipText = ""
        Try
            ' Clipboard access can throw, for example while another process holds the clipboard.
            ' Any such error is ignored, clipText stays empty and paste is disabled.
            clipText = Windows.Forms.Clipboard.GetData(System.Windows.Forms.DataFormats.Text)
        Catch ex As Exception
        End Try

        btn_Lyr_Paste.Tag = ""
        ' If the clipboard holds no text, GetData returns Nothing. VB compares Nothing equal to
        ' "", so this also disables paste. Paste and print both additionally require
        ' BigTextEditArtistTitle to be non-empty.
        btn_Lyr_Paste.Enabled = (Not clipText = "") And (Not BigTextEditArtistTitle = "")
        ' Cut, copy and delete are only enabled with a selection. Their handlers therefore never
        ' run on an empty selection from this menu.
        SelText = txt_Lyric.SelectionLength > 0
        btn_Lyr_Copy.Enabled = SelText
        btn_Lyr_Cut.Enabled = SelText
        btn_Lyr_Loeschen.Enabled = SelText
        btn_Lyr_Print.Enabled = (Not txt_Lyric.Text = "") And (Not BigTextEditArtistTitle = "")

    End Sub

    Private Sub btn_Lyr_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Cut.Click
        ' The text is copied before the selection is cleared. Reversing the order would put an
        ' empty string on the clipboard.
        Clipboard.SetData(DataFormats.Text, txt_Lyric.SelectedText)
        txt_Lyric.SelectedText = ""
    End Sub

    Private Sub btn_Lyr_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Copy.Click
        Clipboard.SetData(DataFormats.Text, txt_Lyric.SelectedText)
    End Sub

    Private Sub btn_Lyr_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Paste.Click
        txt_Lyric.SelectedText = Clipboard.GetData(DataFormats.Text)
    End Sub

    Private Sub btn_Lyr_Loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Loeschen.Click
        txt_Lyric.SelectedText = ""
    End Sub

    Private Sub btn_Lyr_SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_SelAll.Click
        txt_Lyric.SelectAll()
    End Sub

    Private Sub btn_Lyr_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Print.Click
        ' The text and print type are handed over through shared state. Both must be set before
        ' Druckvorschau is created and shown.
        BigTextEditText = txt_Lyric.Text
        Drucken.DruckTyp = WP_Class1.PrtTpe.BigText
        Dim f As Form
        f = New Druckvorschau
        f.ShowDialog(Me)
        Try
            ' ShowDialog hides a modal form on close instead of disposing it, so it is disposed
            ' here. Any error from Dispose is ignored.
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Kopieren_WMP_PopupOpen(sender As Object, e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_Kopieren_WMP.PopupOpen
        If avail_WMP And Not CUsettings.deaktivieren_WMP Then
            BuildWMPpopup()
        End If
    End Sub

    ''' <summary>
    ''' Closes the mnu_CDs popup before showing the device list at the cursor. This entry does not
    ''' check whether any devices exist.
    ''' </summary>
    Private Sub mnu_Kopie_Geraet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_Geraet.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_Geraet.Popup(Cursor.Position)
    End Sub

    Private Sub mnu_Kopie_CD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_CD.Click
        btn_Kopieren_CD_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_Kopie_WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_WMP.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_WMP.Popup(Cursor.Position)
    End Sub

    Private Sub mnu_Kopie_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_Export.Click
        btn_Kopieren_Export_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_MusikdateienLoeschen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen.EnabledChanged
        ' The second delete entry always follows the enabled state of the first.
        btn_MusikdateienLoeschen2.Enabled = btn_MusikdateienLoeschen.Enabled
    End Sub

    ''' <summary>
    ''' Resets the column layout to the default (twin: frm_Bibliothek.ID3TagEditor); MoveColsUserSetting
    ''' rebuilds it from the empty setting.
    ''' </summary>
    Private Sub btn_ResetSpaltenAnsicht_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ResetSpaltenAnsicht.Click
        CUsettings.iTunes.SpaltenSet = ""
        WP.Save_CU_Settings("", False)
        MoveColsUserSetting()
    End Sub

    ''' <summary>
    ''' When one node stays selected after a deselect, its titles are listed (twin:
    ''' frm_Bibliothek.TreeNodeSelect, here through Load_iTunes_Lib as in Tree1_AfterNodeSelect).
    ''' </summary>
    Private Sub Tree1_AfterNodeDeselect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterNodeDeselect
        If isFillGrid = False Then
            If Tree1.SelectedNodes.Count = 1 Then Load_iTunes_Lib()
        End If
    End Sub


End Class
