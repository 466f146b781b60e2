' Builds the suggestions shown in the tag-correction popup of the device grid: a cleaned album,
' artist and title, plus whole-text splits of those fields. Each suggestion is kept in a button's
' Tag and shown in bold in its Text. The handler first disables and relabels every suggestion
' button. It then reads values from the current grid row when one row is selected, or from the
' selected rows when they all agree on a value. Album, artist and title are each cleaned
' separately. For a single row, the cleaned values are also joined into one hyphen-separated
' string, which is split again and offered in up to four field assignments.
Imports AudioCDArchiv7.GB_Helper
Imports System.ValueType
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Math
Imports AudioCDArchiv7.GB_Text_Helper
Imports C1.Win.C1FlexGrid

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form


    Private Sub btn_TagKorrektur_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_TagKorrektur.PopupOpen
        Dim Album_Txt As String = ""
        Dim Artist_txt As String = ""

        Dim iCol_Album As Integer = getColNoFromName("ALBUM")
        Dim iCol_Artist As Integer = getColNoFromName("INTERPRET")
        Dim iCol_Title As Integer = getColNoFromName("TITEL")
        Dim iCol_Track As Integer = getColNoFromName("TRACK")
        ' All four columns must exist; if any lookup returns a negative index the popup is
        ' cancelled and not opened.
        If iCol_Album < 0 Or iCol_Artist < 0 Or iCol_Title < 0 Or iCol_Track < 0 Then e.Cancel = True : Exit Sub

        ' Every button starts disabled with the same placeholder text, so a suggestion that is not
        ' produced below shows as unavailable rather than keeping its Text from an earlier
        ' opening.
        btn_Korrekt_Album.Enabled = False
        btn_Korrekt_Album.Text = LangTxt(1964)
        btn_Korrekt_Artist.Enabled = False
        btn_Korrekt_Artist.Text = LangTxt(1964)
        btn_Korrekt_Title.Enabled = False
        btn_Korrekt_Title.Text = LangTxt(1964)

        btn_Korrekt_Full1.Enabled = False
        btn_Korrekt_Full1.Text = LangTxt(1964)
        btn_Korrekt_Full2.Enabled = False
        btn_Korrekt_Full2.Text = LangTxt(1964)
        btn_Korrekt_Full3.Enabled = False
        btn_Korrekt_Full3.Text = LangTxt(1964)
        btn_Korrekt_Full4.Enabled = False
        btn_Korrekt_Full4.Text = LangTxt(1964)

        Album_Txt = ""
        Artist_txt = ""
        Dim Title_Txt As String = ""
        Dim Track_txt As String = ""

        ' One selected row: the values come from the cursor row Grid1.Row, and the artist cell is
        ' passed through WP.Artistname_Durch_ID_Ersetzen.
        If Grid1.Rows.Selected.Count = 1 Then
            Album_Txt = Grid1.GetData(Grid1.Row, iCol_Album)
            Artist_txt = WP.Artistname_Durch_ID_Ersetzen(Grid1.GetData(Grid1.Row, iCol_Artist))
            Title_Txt = Grid1.GetData(Grid1.Row, iCol_Title)
            Track_txt = Grid1.GetData(Grid1.Row, iCol_Track)
        ElseIf Grid1.Rows.Selected.Count > 1 Then
            Dim oListAlben As New ArrayList
            Dim oListArtist As New ArrayList
            Dim oListTitle As New ArrayList
            With Grid1
                For l As Integer = 1 To .Rows.Count - 1
                    If .Rows(l).Selected Then
                        If Trim(.GetData(l, iCol_Album)) <> "" Then
                            If Not oListAlben.Contains(Trim(.GetData(l, iCol_Album))) Then oListAlben.Add(Trim(.GetData(l, iCol_Album)))
                        End If
                        ' The artist is read from the cell's user data, not its displayed data as
                        ' with album and title; the single remaining value is converted afterwards
                        ' with Artistname_Durch_ID_Ersetzen.
                        If Trim(.GetUserData(l, iCol_Artist)) <> "" Then
                            If Not oListArtist.Contains(Trim(.GetUserData(l, iCol_Artist))) Then oListArtist.Add(Trim(.GetUserData(l, iCol_Artist)))
                        End If
                        If Trim(.GetData(l, iCol_Title)) <> "" Then
                            If Not oListTitle.Contains(Trim(.GetData(l, iCol_Title))) Then oListTitle.Add(Trim(.GetData(l, iCol_Title)))
                        End If
                        ' Scanning stops once album, artist and title each have two distinct
                        ' values. Later rows are not read.
                        If oListAlben.Count > 1 And oListArtist.Count > 1 And oListTitle.Count > 1 Then Exit For
                    End If
                Next
            End With
            If oListAlben.Count = 1 Then Album_Txt = oListAlben(0)
            If oListArtist.Count = 1 Then Artist_txt = WP.Artistname_Durch_ID_Ersetzen(oListArtist(0))
            If oListTitle.Count = 1 Then Title_Txt = oListTitle(0)
        End If

        ' Album cleanup. '03. best_of.live' splits into '03', ' best_of' and 'live'. The numeric
        ' prefix is dropped and the rest is rejoined with dots, giving 'best_of.live'. Proper
        ' casing gives 'Best_of.live', and replacing underscores gives 'Best of.live'.
        If Album_Txt <> "" Then
            Dim MyTitle As String = Album_Txt
            Dim oSplit() As String = Split(Album_Txt, ".")
            If UBound(oSplit) >= 1 Then
                ' AllowedChars is compared with the trimmed piece itself, so the prefix is removed
                ' only when it is made of digits; 'Vol. 2' is kept because 'Vol' is not numeric.
                oSplit(0) = Trim(oSplit(0)) : If oSplit(0) = AllowedChars(oSplit(0), "0123456789") Then
                    Album_Txt = Trim(oSplit(1))
                    For i As Integer = 2 To UBound(oSplit)
                        Album_Txt &= "." & Trim(oSplit(i))
                    Next
                End If
            End If
            Album_Txt = StrConv(Album_Txt, VbStrConv.ProperCase)
            Album_Txt = Replace(Album_Txt, "_", " ")
            btn_Korrekt_Album.Enabled = True
            btn_Korrekt_Album.Tag = Album_Txt
            ' Ampersands are doubled so the button shows them literally instead of treating them
            ' as a mnemonic marker.
            btn_Korrekt_Album.Text = LangTxt(1404) & " <b>" & Replace(Album_Txt, "&", "&&") & "</b>"
        End If

        ' Artist cleanup uses the same numeric-prefix removal and proper casing as the album.
        If Artist_txt <> "" Then
            Dim MyArtist As String = Artist_txt
            Dim oSplit() As String = Split(Artist_txt, ".")
            If UBound(oSplit) >= 1 Then
                oSplit(0) = Trim(oSplit(0)) : If oSplit(0) = AllowedChars(oSplit(0), "0123456789") Then
                    Artist_txt = Trim(oSplit(1))
                    For i As Integer = 2 To UBound(oSplit)
                        Artist_txt &= "." & Trim(oSplit(i))
                    Next
                End If
            End If
            Artist_txt = StrConv(Artist_txt, VbStrConv.ProperCase)
            ' The name swap runs only when prefix removal and proper casing left the text
            ' unchanged, and only when there is exactly one comma. 'Cash, Johnny' becomes 'Johnny
            ' Cash', while 'Smith, Jones, Brown' stays as it is.
            If Artist_txt = MyArtist Then
                If InStr(Artist_txt, ",") > 0 Then
                    Dim oSplitKomma() As String = Split(Artist_txt, ",")
                    If UBound(oSplitKomma) = 1 Then
                        Artist_txt = Trim(oSplitKomma(1)) & " " & Trim(oSplitKomma(0))
                    End If
                End If
            End If
            Artist_txt = StrConv(Artist_txt, VbStrConv.ProperCase)
            Artist_txt = Replace(Artist_txt, "_", " ")
            btn_Korrekt_Artist.Enabled = True
            ' Both the Tag and the shown name pass through WP.Artistname_von_ID. The full-text
            ' string below uses the cleaned artist text directly and converts each piece later.
            btn_Korrekt_Artist.Tag = WP.Artistname_von_ID(Artist_txt)
            btn_Korrekt_Artist.Text = LangTxt(1403) & " <b>" & Replace(WP.Artistname_von_ID(Artist_txt), "&", "&&") & "</b>"
        End If

        ' Title cleanup follows the same steps as the album: numeric prefix, proper casing,
        ' underscores to spaces.
        If Title_Txt <> "" Then
            Dim MyTitle As String = Title_Txt
            Dim oSplit() As String = Split(Title_Txt, ".")
            If UBound(oSplit) >= 1 Then
                oSplit(0) = Trim(oSplit(0)) : If oSplit(0) = AllowedChars(oSplit(0), "0123456789") Then
                    Title_Txt = Trim(oSplit(1))
                    For i As Integer = 2 To UBound(oSplit)
                        Title_Txt &= "." & Trim(oSplit(i))
                    Next
                End If
            End If
            Title_Txt = StrConv(Title_Txt, VbStrConv.ProperCase)
            Title_Txt = Replace(Title_Txt, "_", " ")
            btn_Korrekt_Title.Enabled = True
            btn_Korrekt_Title.Tag = Title_Txt
            btn_Korrekt_Title.Text = LangTxt(1842) & " <b>" & Replace(Title_Txt, "&", "&&") & "</b>"
        End If


        ' Full-text suggestions are built only for a single selected row; with several rows the
        ' four Full buttons stay disabled.
        If Grid1.Rows.Selected.Count = 1 Then
            ' The cleaned fields are joined as track, album, artist, title. Every hyphen inside
            ' the album becomes a horizontal bar ('―'), because Replace with start position 1
            ' covers the whole string. This keeps an album such as 'Best-Of' from being split
            ' later; its hyphens are restored at the split step.
            Dim sVollText As String = Trim(Track_txt & " - " & Replace(Album_Txt, "-", "―", 1) & " - " & Artist_txt & " - " & Title_Txt)
            ' Empty outer fields leave dangling separators. With no track, for example, the string
            ' starts ' - Album', and trimming plus this loop reduce it to 'Album'.
            While Strings.Left(sVollText, 1) = " " Or Strings.Left(sVollText, 1) = "-" : sVollText = Strings.Right(sVollText, Len(sVollText) - 1) : End While
            While Strings.Right(sVollText, 1) = " " Or Strings.Right(sVollText, 1) = "-" : sVollText = Strings.Left(sVollText, Len(sVollText) - 1) : End While
            ' A dot within the last five characters is treated as a file extension and cut off
            ' together with everything after it, so 'Song.mp3' becomes 'Song'; a dot at the very
            ' start is left alone.
            Dim pos As Integer = sVollText.LastIndexOf(".")
            If pos > 0 AndAlso pos >= Len(sVollText) - 5 Then
                sVollText = Strings.Left(sVollText, pos)
            End If
            sVollText = Trim(sVollText)
            ' Markers for compilations and unknown artists are replaced with an empty string. They
            ' are removed together with their hyphen so they do not become a field of their own.
            sVollText = WP.ReplaceIgnoreCase(sVollText, "Various-", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "Various -", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "Sampler-", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "Sampler -", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "unbekannt-", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "unbekannt -", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "unknown-", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "unknown -", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "Va-", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "Va -", "")
            ' Disc markers are rewritten to ' CD 1' or ' CD 2' without a hyphen, so 'Album - CD1'
            ' stays one piece, 'Album CD 1', instead of becoming two fields.
            sVollText = WP.ReplaceIgnoreCase(sVollText, "- CD1", " CD 1")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "- CD 1", " CD 1")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "-cd1", " CD 1")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "-cd 1", " CD 1")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "- cd2", " CD 2")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "- cd 2", " CD 2")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "-cd2", " CD 2")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "-cd 2", " CD 2")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "- disc1", " CD 1")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "- disc 1", " CD 1")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "-disc1", " CD 1")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "-disc 1", " CD 1")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "- disc2", " CD 2")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "- disc 2", " CD 2")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "-disc2", " CD 2")
            sVollText = WP.ReplaceIgnoreCase(sVollText, "-disc 2", " CD 2")
            ' A bare 'cd' standing between hyphens is dropped.
            sVollText = WP.ReplaceIgnoreCase(sVollText, " -cd ", "")
            sVollText = WP.ReplaceIgnoreCase(sVollText, " - cd ", "")
            ' With start position 1, each Replace changes every occurrence, so colons, semicolons
            ' and slashes also become field separators: 'Artist: Song' turns into 'Artist- Song'
            ' and splits into two pieces.
            sVollText = Replace(sVollText, "  -  ", " - ", 1)
            sVollText = Replace(sVollText, ":", "-", 1)
            sVollText = Replace(sVollText, ";", "-", 1)
            sVollText = Replace(sVollText, "/", "-", 1)
            While sVollText.Contains("  ") : sVollText = Replace(sVollText, "  ", " ", 1) : End While
            ' Repeated hyphens are collapsed until neither '--' nor ' - - ' is left. An empty
            ' album gives '01 -  - Artist'; after the space step and this loop it becomes '01 -
            ' Artist'.
            While sVollText.Contains("--") Or sVollText.Contains(" - - ")
                sVollText = Replace(sVollText, "  ", " - ", 1)
                sVollText = Replace(sVollText, "--", " - ", 1)
                sVollText = Replace(sVollText, " - - ", " - ", 1)
            End While

            ' Each piece is trimmed, its '―' marks turn back into hyphens, it passes through
            ' WP.Artistname_von_ID, and ' Cd ' is written as ' CD '.
            Dim oSplit() As String = Split(sVollText, "-")
            For i As Integer = 0 To UBound(oSplit)
                oSplit(i) = WP.Artistname_von_ID(Replace(Trim(oSplit(i)), "―", "-"))
                oSplit(i) = Replace(oSplit(i), " Cd ", " CD ")
            Next
            ' The number of pieces decides which assignments are offered. Each Tag holds
            ' album¦artist¦title¦track separated by '¦', matching the label order 1404, 1403,
            ' 1842, 1843. A '*' fills each slot that the option leaves without a value.
            Select Case UBound(oSplit)
                ' One piece: it is offered as album, as artist or as title.
                Case 0
                    With btn_Korrekt_Full1
                        .Text = LangTxt(1404) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b>"
                        .Tag = oSplit(0) & "¦*¦*¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = LangTxt(1403) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b>"
                        .Tag = "*¦" & oSplit(0) & "¦*¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full3
                        .Text = LangTxt(1842) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b>"
                        .Tag = "*¦*¦" & oSplit(0) & "¦*"
                        .Enabled = True
                    End With
                    Exit Sub
                ' Two pieces: they are taken as artist and title, in either order.
                Case 1
                    With btn_Korrekt_Full1
                        .Text = LangTxt(1403) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b>"
                        .Tag = "*¦" & oSplit(0) & "¦" & oSplit(1) & "¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = LangTxt(1403) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b>"
                        .Tag = "*¦" & oSplit(1) & "¦" & oSplit(0) & "¦*"
                        .Enabled = True
                    End With
                    Exit Sub
                ' Three pieces with an all-digit first piece: that piece is the track and goes
                ' through Val and Format, so '07' becomes '7'. The other two pieces are artist and
                ' title, in either order.
                Case 2
                    If Trim(oSplit(0)) = GBFunc.AllowedChars(Trim(oSplit(0)), "0123456789") Then
                        With btn_Korrekt_Full1
                            .Text = LangTxt(1403) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(oSplit(0)), "#####0") & "</b>"
                            .Tag = "*¦" & oSplit(1) & "¦" & oSplit(2) & "¦" & Format(Val(oSplit(0)), "########0")
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full2
                            .Text = LangTxt(1403) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(oSplit(0)), "#####0") & "</b>"
                            .Tag = "*¦" & oSplit(2) & "¦" & oSplit(1) & "¦" & Format(Val(oSplit(0)), "########0")
                            .Enabled = True
                        End With
                        Exit Sub
                    End If
                    ' Otherwise the three pieces are album, artist and title in four of the six
                    ' possible orders, with the album taken from the first or the last piece.
                    With btn_Korrekt_Full1
                        .Text = LangTxt(1404) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b>"
                        .Tag = oSplit(0) & "¦" & oSplit(1) & "¦" & oSplit(2) & "¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = LangTxt(1404) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b>"
                        .Tag = oSplit(0) & "¦" & oSplit(2) & "¦" & oSplit(1) & "¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full3
                        .Text = LangTxt(1404) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b>"
                        .Tag = oSplit(2) & "¦" & oSplit(0) & "¦" & oSplit(1) & "¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full4
                        .Text = LangTxt(1404) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(0), "&", "&&") & "</b>"
                        .Tag = oSplit(2) & "¦" & oSplit(1) & "¦" & oSplit(0) & "¦*"
                        .Enabled = True
                    End With
                ' Four pieces: the first is always used as the track, with no digit check, so Val
                ' turns non-numeric text into 0. Three orders are offered and Full4 stays
                ' disabled; five or more pieces enable no full-text button.
                Case 3
                    With btn_Korrekt_Full1
                        .Text = LangTxt(1404) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(3), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(oSplit(0)), "########0") & "</b>"
                        .Tag = oSplit(1) & "¦" & oSplit(2) & "¦" & oSplit(3) & "¦" & Format(Val(oSplit(0)), "########0")
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = LangTxt(1404) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(oSplit(3), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(oSplit(0)), "########0") & "</b>"
                        .Tag = oSplit(1) & "¦" & oSplit(3) & "¦" & oSplit(2) & "¦" & Format(Val(oSplit(0)), "########0")
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full3
                        .Text = LangTxt(1404) & " <b>" & Replace(oSplit(3), "&", "&&") & "</b><br/>" & LangTxt(1403) & " <b>" & Replace(oSplit(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(oSplit(2), "&", "&&") & "</b><br/>" & LangTxt(1843) & " <b>" & Format(Val(oSplit(0)), "########0") & "</b>"
                        .Tag = oSplit(3) & "¦" & oSplit(1) & "¦" & oSplit(2) & "¦" & Format(Val(oSplit(0)), "########0")
                        .Enabled = True
                    End With
            End Select
        End If
    End Sub

End Class
