' Builds correction suggestions for the album, artist, title and track tags of the selected grid
' rows each time the tag-correction popup opens. The handler first disables every suggestion
' button. It then derives cleaned values from the single selected row, or from values shared by
' all selected rows, and enables only the buttons for which a suggestion exists. For a single row
' it also joins track, album, artist and title into one hyphen-separated string, normalizes it and
' offers several assignments of its pieces to the tag fields. Each suggestion is carried in a
' button's Tag, and its Text shows the same values in bold markup.
Imports System.Data.OleDb
Imports JRO
Imports WMPLib
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports WP_Module1

Partial Public Class frm_WMP
    Inherits Form

    ''' <summary>
    ''' Runs on every opening of the popup, so all button states are rebuilt from the current
    ''' selection instead of being kept from an earlier opening.
    ''' </summary>
    Private Sub btn_TagKorrektur_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_TagKorrektur.PopupOpen

        Dim str_Album As String
        Dim str_Artist As String
        Dim str_Title As String
        Dim str_TrackNR As String

        ' A negative column number means the column was not found; all four columns are needed
        ' below.
        Dim int_ALBUM As Integer = getColNoFromName("ALBUM")
        Dim int_INTERPRET As Integer = getColNoFromName("INTERPRET")
        Dim int_TITEL As Integer = getColNoFromName("TITEL")
        Dim int_TRACK As Integer = getColNoFromName("TRACK")

        ' Setting e.Cancel keeps the popup from opening when the grid lacks any of the required
        ' columns.
        If int_ALBUM < 0 Or int_INTERPRET < 0 Or int_TITEL < 0 Or int_TRACK < 0 Then
            e.Cancel = True
            Return
        End If

        ' Every button starts disabled with the LangTxt(1964) text, so a field that yields no
        ' suggestion leaves its button unusable.
        btn_Korrekt_Album.Enabled = False
        btn_Korrekt_Album.Text = GB_Helper.LangTxt(1964)

        btn_Korrekt_Artist.Enabled = False
        btn_Korrekt_Artist.Text = GB_Helper.LangTxt(1964)

        btn_Korrekt_Title.Enabled = False
        btn_Korrekt_Title.Text = GB_Helper.LangTxt(1964)

        btn_Korrekt_Full1.Enabled = False
        btn_Korrekt_Full1.Text = GB_Helper.LangTxt(1964)
        btn_Korrekt_Full2.Enabled = False
        btn_Korrekt_Full2.Text = GB_Helper.LangTxt(1964)
        btn_Korrekt_Full3.Enabled = False
        btn_Korrekt_Full3.Text = GB_Helper.LangTxt(1964)
        btn_Korrekt_Full4.Enabled = False
        btn_Korrekt_Full4.Text = GB_Helper.LangTxt(1964)

        ' An empty string means no suggestion for that field; the blocks below run only for
        ' non-empty values.
        str_Album = ""
        str_Artist = ""
        str_Title = ""
        str_TrackNR = ""

        ' With exactly one selected row the values come from the cursor row Grid1.Row. The artist
        ' is read from the cell's user data and passed through Artistname_Durch_ID_Ersetzen.
        If Grid1.Rows.Selected.Count = 1 Then
            'nur einer ausgewählt
            str_Album = Grid1.GetData(Grid1.Row, int_ALBUM)
            str_Artist = WP.Artistname_Durch_ID_Ersetzen(Grid1.GetUserData(Grid1.Row, int_INTERPRET))
            str_Title = Grid1.GetData(Grid1.Row, int_TITEL)
            str_TrackNR = Grid1.GetData(Grid1.Row, int_TRACK)
        ElseIf Grid1.Rows.Selected.Count > 1 Then
            'mehrere ausgewählt, schauen, ob einheitliche Einträge in ALBUM/INTERPRET/TITEL?
            Dim ar_Album As New ArrayList
            Dim ar_Interpret As New ArrayList
            Dim ar_Titel As New ArrayList
            Dim str As String

            With Grid1
                ' Row 0 is skipped. Each list gathers the distinct trimmed non-blank values of its
                ' column over the selected rows, and a field gets a suggestion only if its list
                ' ends with exactly one entry.
                For i = 1 To .Rows.Count - 1
                    If Grid1.Rows(i).Selected Then
                        str = Trim(.GetData(i, int_ALBUM))
                        If str <> "" Then
                            If Not ar_Album.Contains(Trim(.GetData(i, int_ALBUM))) Then
                                ar_Album.Add(Trim(.GetData(i, int_ALBUM)))
                            End If
                        End If
                        ' For the artist, the blank test uses the shown cell text, while the
                        ' distinct values compared and stored are the cell's user data.
                        str = Trim(.GetData(i, int_INTERPRET))
                        If str <> "" Then
                            If Not ar_Interpret.Contains(Trim(.GetUserData(i, int_INTERPRET))) Then
                                ar_Interpret.Add(Trim(.GetUserData(i, int_INTERPRET)))
                            End If
                        End If
                        str = Trim(.GetData(i, int_TITEL))
                        If str <> "" Then
                            If Not ar_Titel.Contains(Trim(.GetData(i, int_TITEL))) Then
                                ar_Titel.Add(Trim(.GetData(i, int_TITEL)))
                            End If
                        End If
                        ' Once two distinct albums are seen, no album suggestion is possible, so
                        ' the scan stops as soon as artist and title each have two distinct values too.
                        If ar_Album.Count > 1 And ar_Interpret.Count > 1 And ar_Titel.Count > 1 Then
                            'Sofort abbrechen -> 
                            Exit For
                        End If
                    End If
                Next
            End With

            ' Zero entries (all blank) or two or more (conflicting rows) leave the field empty, so
            ' no suggestion is made for it. The track number is never taken from a multi-row
            ' selection.
            If ar_Album.Count = 1 Then
                str_Album = ar_Album.Item(0)
            End If
            If ar_Interpret.Count = 1 Then
                str_Artist = WP.Artistname_Durch_ID_Ersetzen(ar_Interpret.Item(0))
            End If
            If ar_Titel.Count = 1 Then
                str_Title = ar_Titel.Item(0)
            End If
        End If

        ' vorlage keeps the value before cleaning; only the artist block compares against it.
        Dim vorlage As String
        Dim ar() As String
        If str_Album <> "" Then
            vorlage = str_Album
            ar = Split(str_Album, ".")
            ' A leading number prefix is stripped, and the remaining parts are trimmed and
            ' rejoined with dots. Example: "03. the best" splits into "03" and " the best", giving
            ' "the best", and then "The Best" after ProperCase.
            If UBound(ar) >= 1 Then
                'führende Nummer
                ar(0) = Trim(ar(0))
                ' The prefix counts as a number when AllowedChars with the digit set returns it
                ' unchanged.
                If ar(0) = AllowedChars(ar(0), "0123456789") Then
                    str_Album = Trim(ar(1))
                    For x = 2 To UBound(ar)
                        str_Album = str_Album & "." & Trim(ar(x))
                    Next
                End If
            End If
            str_Album = StrConv(str_Album, VbStrConv.ProperCase)
            str_Album = Replace(str_Album, "_", " ")
            btn_Korrekt_Album.Enabled = True
            ' Tag keeps the plain value. The shown Text doubles every & so it displays literally
            ' instead of acting as a mnemonic marker, and wraps the value in <b> markup.
            btn_Korrekt_Album.Tag = str_Album
            btn_Korrekt_Album.Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(str_Album, "&", "&&") & "</b>"
        End If
        If str_Artist <> "" Then
            vorlage = str_Artist
            ar = Split(str_Artist, ".")
            If UBound(ar) >= 1 Then
                'führende Nummer
                ar(0) = Trim(ar(0))
                If ar(0) = AllowedChars(ar(0), "0123456789") Then
                    str_Artist = Trim(ar(1))
                    For x = 2 To UBound(ar)
                        str_Artist = str_Artist & "." & Trim(ar(x))
                    Next
                End If
            End If
            str_Artist = StrConv(str_Artist, VbStrConv.ProperCase)

            ' If number stripping and ProperCase changed nothing, a "Last, First" form with
            ' exactly one comma is swapped. Example: "Doe, John" stays equal, splits into "Doe"
            ' and " John", and becomes "John Doe".
            If str_Artist = vorlage Then
                'Nichts geändert, vielleicht falsche Reihenfolge?
                If InStr(str_Artist, ",") > 0 Then
                    ar = Split(str_Artist, ",")
                    If UBound(ar) = 1 Then
                        str_Artist = Trim(ar(1)) & " " & Trim(ar(0))
                    End If
                End If
            End If
            str_Artist = StrConv(str_Artist, VbStrConv.ProperCase)
            str_Artist = Replace(str_Artist, "_", " ")
            btn_Korrekt_Artist.Enabled = True
            ' Tag and shown name both go through WP.Artistname_von_ID, unlike album and title,
            ' which use the cleaned string directly.
            btn_Korrekt_Artist.Tag = WP.Artistname_von_ID(str_Artist)
            btn_Korrekt_Artist.Text = GB_Helper.LangTxt(1403) & " <b>" & Replace(WP.Artistname_von_ID(str_Artist), "&", "&&") & "</b>"
        End If
        ' The title gets the same number stripping, ProperCase and underscore replacement as the
        ' album.
        If str_Title <> "" Then
            vorlage = str_Title
            ar = Split(str_Title, ".")
            If UBound(ar) >= 1 Then
                'führende Nummer
                ar(0) = Trim(ar(0))
                If ar(0) = AllowedChars(ar(0), "0123456789") Then
                    str_Title = Trim(ar(1))
                    For x = 2 To UBound(ar)
                        str_Title = str_Title & "." & Trim(ar(x))
                    Next
                End If
            End If

            str_Title = StrConv(str_Title, VbStrConv.ProperCase)
            str_Title = Replace(str_Title, "_", " ")
            btn_Korrekt_Title.Enabled = True
            btn_Korrekt_Title.Tag = str_Title
            btn_Korrekt_Title.Text = GB_Helper.LangTxt(1842) & " <b>" & Replace(str_Title, "&", "&&") & "</b>"
        End If

        ' Combined-name suggestions are built only for a single selected row, so with several rows
        ' the four Full buttons stay disabled.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim str As String
            ' Hyphens inside the album are swapped for the "―" bar so they survive the split on
            ' "-" below; they are turned back into hyphens afterwards. Empty parts leave stray
            ' separators: with no track number the string begins "- Album".
            str = Trim(str_TrackNR & " - " & Replace(str_Album, "-", "―") & " - " & str_Artist & " - " & str_Title)
            ' Leading and then trailing spaces and hyphens are removed one character at a time. An
            ' empty string ends both loops because Left and Right then return "".
            Do Until Strings.Left(str, 1) <> " " And Strings.Left(str, 1) <> "-"
                str = Strings.Right(str, Len(str) - 1)
            Loop
            Do Until Strings.Right(str, 1) <> " " And Strings.Right(str, 1) <> "-"
                str = Strings.Left(str, Len(str) - 1)
            Loop
            'wenn zuendete der String bis zu 5 Zeichen ist und davor ein Punkt, dann alles ab dort weg ('123.mp3' zum Beispiel)
            Dim pos_Punkt As Integer = str.LastIndexOf(".")
            If pos_Punkt > 0 Then
                If pos_Punkt >= Len(str) - 5 Then
                    str = Strings.Left(str, pos_Punkt)
                End If
            End If
            str = Trim(str)
            ' Placeholder artist names followed by a hyphen are removed case-insensitively, in
            ' both the "X-" and "X -" spellings, so they do not become a separate piece after the
            ' split.
            str = WP.ReplaceIgnoreCase(str, "Various-", "")
            str = WP.ReplaceIgnoreCase(str, "Various -", "")
            str = WP.ReplaceIgnoreCase(str, "Sampler-", "")
            str = WP.ReplaceIgnoreCase(str, "Sampler -", "")
            str = WP.ReplaceIgnoreCase(str, "unbekannt-", "")
            str = WP.ReplaceIgnoreCase(str, "unbekannt -", "")
            str = WP.ReplaceIgnoreCase(str, "unknown-", "")
            str = WP.ReplaceIgnoreCase(str, "unknown -", "")
            str = WP.ReplaceIgnoreCase(str, "Va-", "")
            str = WP.ReplaceIgnoreCase(str, "Va -", "")


            ' Disc markers attached with a hyphen are rewritten as " CD 1" or " CD 2" without the
            ' hyphen. This keeps the disc number inside the neighbouring piece instead of
            ' splitting it off.
            str = WP.ReplaceIgnoreCase(str, "- CD1", " CD 1")
            str = WP.ReplaceIgnoreCase(str, "- CD 1", " CD 1")
            str = WP.ReplaceIgnoreCase(str, "-cd1", " CD 1")
            str = WP.ReplaceIgnoreCase(str, "-cd 1", " CD 1")

            str = WP.ReplaceIgnoreCase(str, "- cd2", " CD 2")
            str = WP.ReplaceIgnoreCase(str, "- cd 2", " CD 2")
            str = WP.ReplaceIgnoreCase(str, "-cd2", " CD 2")
            str = WP.ReplaceIgnoreCase(str, "-cd 2", " CD 2")

            str = WP.ReplaceIgnoreCase(str, "- disc1", " CD 1")
            str = WP.ReplaceIgnoreCase(str, "- disc 1", " CD 1")
            str = WP.ReplaceIgnoreCase(str, "-disc1", " CD 1")
            str = WP.ReplaceIgnoreCase(str, "-disc 1", " CD 1")

            str = WP.ReplaceIgnoreCase(str, "- disc2", " CD 2")
            str = WP.ReplaceIgnoreCase(str, "- disc 2", " CD 2")
            str = WP.ReplaceIgnoreCase(str, "-disc2", " CD 2")
            str = WP.ReplaceIgnoreCase(str, "-disc 2", " CD 2")


            ' A bare " -cd " or " - cd " marker without a number is dropped entirely.
            str = WP.ReplaceIgnoreCase(str, " -cd ", "")
            str = WP.ReplaceIgnoreCase(str, " - cd ", "")


            str = Replace(str, "  -  ", " - ")
            ' Colons, semicolons and slashes become hyphens and therefore act as separators in the
            ' split below.
            str = Replace(str, ":", "-")
            str = Replace(str, ";", "-")
            str = Replace(str, "/", "-")

            ' The replacement repeats because one pass turns three spaces into two.
            Do Until str.Contains("  ") = False
                str = Replace(str, "  ", " ")
            Loop

            ' Double hyphens and empty " - - " separators are merged into a single " - ". Each
            ' pass can create new double spaces, which the first replacement turns into separators
            ' again, so the loop runs until no such pattern remains.
            Do Until str.Contains("--") = False And str.Contains(" - - ") = False
                str = Replace(str, "  ", " - ")
                str = Replace(str, "--", " - ")
                str = Replace(str, " - - ", " - ")
            Loop

            Dim ar_Fullname() As String
            ' Each hyphen-separated piece becomes one candidate field, and the number of pieces
            ' selects the case below.
            ar_Fullname = Split(str, "-")
            For idx = 0 To UBound(ar_Fullname)
                ' Each piece is trimmed, its album hyphens are restored, and it is passed through
                ' WP.Artistname_von_ID.
                ar_Fullname(idx) = WP.Artistname_von_ID(Replace(Trim(ar_Fullname(idx)), "―", "-"))
                ' A " Cd " word, as ProperCase produces from "cd", is written as " CD ".
                ar_Fullname(idx) = Replace(ar_Fullname(idx), " Cd ", " CD ")
            Next

            ' Tags hold four fields separated by "¦" in the order album, artist, title, track
            ' number, matching the labels LangTxt 1404, 1403, 1842 and 1843 in the texts. A "*"
            ' stands in each field that a suggestion does not fill. With more than four pieces no
            ' case matches, and the Full buttons stay disabled.
            Select Case UBound(ar_Fullname)
                ' A single piece is offered on its own as album, as artist, or as title.
                Case 0
                    With btn_Korrekt_Full1
                        .Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b>"
                        .Tag = ar_Fullname(0) & "¦*¦*¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b>"
                        .Tag = "*¦" & ar_Fullname(0) & "¦*¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full3
                        .Text = GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b>"
                        .Tag = "*¦*¦" & ar_Fullname(0) & "¦*"
                        .Enabled = True
                    End With

                ' Two pieces are taken as artist and title, in both orders.
                Case 1
                    'FullName1 mit Name2

                    With btn_Korrekt_Full1
                        .Text = GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b>"
                        .Tag = "*¦" & ar_Fullname(0) & "¦" & ar_Fullname(1) & "¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b>"
                        .Tag = "*¦" & ar_Fullname(1) & "¦" & ar_Fullname(0) & "¦*"
                        .Enabled = True
                    End With
                Case 2
                    ' When the first of three pieces is numeric, it is read as the track number,
                    ' and the other two are offered as artist and title in both orders.
                    If Trim(ar_Fullname(0)) = GB_Helper.GBFunc.AllowedChars(Trim(ar_Fullname(0)), "0123456789") Then
                        With btn_Korrekt_Full1
                            .Text = GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1843) & " <b>" & Format(Val(ar_Fullname(0)), "#####0") & "</b>"
                            ' Val and the format string turn the piece into a plain integer; for
                            ' example, "07" becomes "7".
                            .Tag = "*¦" & ar_Fullname(1) & "¦" & ar_Fullname(2) & "¦" & Format(Val(ar_Fullname(0)), "########0")
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full2
                            .Text = GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1843) & " <b>" & Format(Val(ar_Fullname(0)), "#####0") & "</b>"
                            .Tag = "*¦" & ar_Fullname(2) & "¦" & ar_Fullname(1) & "¦" & Format(Val(ar_Fullname(0)), "########0")
                            .Enabled = True
                        End With
                    Else
                        ' Otherwise the three pieces are offered as album, artist and title in
                        ' four of the six possible orders.
                        With btn_Korrekt_Full1
                            .Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b>"
                            .Tag = ar_Fullname(0) & "¦" & ar_Fullname(1) & "¦" & ar_Fullname(2) & "¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full2
                            .Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b>"
                            .Tag = ar_Fullname(0) & "¦" & ar_Fullname(2) & "¦" & ar_Fullname(1) & "¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full3
                            .Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b>"
                            .Tag = ar_Fullname(2) & "¦" & ar_Fullname(0) & "¦" & ar_Fullname(1) & "¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full4
                            .Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b><br/>" & GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(0), "&", "&&") & "</b>"
                            .Tag = ar_Fullname(2) & "¦" & ar_Fullname(1) & "¦" & ar_Fullname(0) & "¦*"
                            .Enabled = True
                        End With
                    End If
                ' Four pieces are read as a track number first, followed by album, artist and
                ' title in three arrangements. Example: track "7", album "Best-Of", artist "John
                ' Doe" and title "Song" give "7 - Best―Of - John Doe - Song". If Artistname_von_ID
                ' leaves the pieces unchanged, Full1 gets the Tag "Best-Of¦John Doe¦Song¦7".
                Case 3
                    With btn_Korrekt_Full1
                        'UBound = Titelnummer oder CD Nummer auf Pos 1
                        .Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(3), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1843) & " <b>" & Format(Val(ar_Fullname(0)), "########0") & "</b>"
                        ' Val of a non-numeric first piece yields 0, so the track field then reads
                        ' "0".
                        .Tag = ar_Fullname(1) & "¦" & ar_Fullname(2) & "¦" & ar_Fullname(3) & "¦" & Format(Val(ar_Fullname(0)), "########0")
                        .Enabled = True
                    End With

                    With btn_Korrekt_Full2
                        'UBound = Titelnummer oder CD Nummer auf Pos 1

                        .Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(3), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1843) & " <b>" & Format(Val(ar_Fullname(0)), "########0") & "</b>"
                        .Tag = ar_Fullname(1) & "¦" & ar_Fullname(3) & "¦" & ar_Fullname(2) & "¦" & Format(Val(ar_Fullname(0)), "########0")
                        .Enabled = True
                    End With

                    With btn_Korrekt_Full3
                        'UBound = Titelnummer oder CD Nummer auf Pos 1

                        .Text = GB_Helper.LangTxt(1404) & " <b>" & Replace(ar_Fullname(3), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1403) & " <b>" & Replace(ar_Fullname(1), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1842) & " <b>" & Replace(ar_Fullname(2), "&", "&&") & "</b><br/>" & _
                                GB_Helper.LangTxt(1843) & " <b>" & Format(Val(ar_Fullname(0)), "########0") & "</b>"
                        .Tag = ar_Fullname(3) & "¦" & ar_Fullname(1) & "¦" & ar_Fullname(2) & "¦" & Format(Val(ar_Fullname(0)), "########0")
                        .Enabled = True
                    End With

            End Select

        End If

    End Sub

End Class
