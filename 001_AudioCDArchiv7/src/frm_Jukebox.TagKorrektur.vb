' Builds the suggestions shown in the tag-correction popup of the jukebox grid. When the popup
' opens, the handler reads album, artist, title and track from the selected rows of whichever of
' Grid1 or Grid2 is active. Each single field gets a cleaned suggestion: a number prefix is
' stripped, the text is proper-cased and underscores become spaces. For a single selected row, the
' four values are also joined into one dash-separated string, normalised and split again. The
' pieces are then offered in several album/artist/title/number assignments. Each button's Tag
' keeps either the cleaned value or a four-field record separated by '¦'.
Option Strict Off
Option Explicit On

Imports AudioCDArchiv7.GB_Helper, AudioCDArchiv7.GB_Audio, AudioCDArchiv7.modCDDB, AudioCDArchiv7.modFreeDB, AudioCDArchiv7.Encoding_Module, AudioCDArchiv7.Functions_Module, AudioCDArchiv7.WP_Module1
Imports System.Management
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports com.drew.metadata
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs each time the popup opens, so every suggestion is rebuilt from the current selection
    ''' rather than kept from an earlier opening.
    ''' </summary>
    Private Sub btn_TagKorrektur_PopupOpen(sender As Object, e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_TagKorrektur.PopupOpen
        Dim strAlbum As Integer = getColNoFromName("ALBUM", Me.isGrid2selected)
        Dim strArtist As Integer = getColNoFromName("INTERPRET", Me.isGrid2selected)
        Dim strTitle As Integer = getColNoFromName("TITEL", Me.isGrid2selected)
        Dim strFileNumber As Integer = getColNoFromName("TRACK", Me.isGrid2selected)
        ' All four columns must exist in the active grid's layout. If any lookup returns a
        ' negative index, the popup is cancelled and stays closed.
        If strAlbum < 0 Or strArtist < 0 Or strTitle < 0 Or strFileNumber < 0 Then
            e.Cancel = True
            Exit Sub
        End If

        Dim tGrid As C1FlexGrid = Me.Grid1
        If Me.isGrid2selected Then tGrid = Me.Grid2

        ' Reset all seven buttons first. Any button whose suggestion cannot be derived below keeps
        ' this disabled state and caption; for example, all Full buttons stay this way when
        ' several rows are selected.
        Me.btn_Korrekt_Album.Enabled = False
        btn_Korrekt_Album.Text = LangTxt(1964) 'Titel ist nicht korrekturfähig
        Me.btn_Korrekt_Artist.Enabled = False
        btn_Korrekt_Artist.Text = LangTxt(1964) 'Titel ist nicht korrekturfähig
        Me.btn_Korrekt_Title.Enabled = False
        btn_Korrekt_Title.Text = LangTxt(1964) 'Titel ist nicht korrekturfähig
        Me.btn_Korrekt_Full1.Enabled = False
        btn_Korrekt_Full1.Text = LangTxt(1964) 'Titel ist nicht korrekturfähig
        Me.btn_Korrekt_Full2.Enabled = False
        btn_Korrekt_Full2.Text = LangTxt(1964) 'Titel ist nicht korrekturfähig
        Me.btn_Korrekt_Full3.Enabled = False
        btn_Korrekt_Full3.Text = LangTxt(1964) 'Titel ist nicht korrekturfähig
        Me.btn_Korrekt_Full4.Enabled = False
        btn_Korrekt_Full4.Text = LangTxt(1964) 'Titel ist nicht korrekturfähig

        Dim strTAlbum As String = ""
        Dim strTArtist As String = ""
        Dim strTTitle As String = ""
        Dim strTnr As String = ""
        ' With no row selected, neither branch runs, the four strings stay empty and every button
        ' remains disabled.
        If tGrid.Rows.Selected.Count = 1 Then
            ' ##### gewählten Titel bearbeiten und bereinigen
            strTAlbum = tGrid.GetData(tGrid.Row, strAlbum)
            ' The artist is read from the cell's user data, not its displayed text, and goes
            ' through Artistname_Durch_ID_Ersetzen before cleaning.
            strTArtist = Artistname_Durch_ID_Ersetzen(tGrid.GetUserData(tGrid.Row, strArtist))
            strTTitle = tGrid.GetData(tGrid.Row, strTitle)
            strTnr = tGrid.GetData(tGrid.Row, strFileNumber)
        ElseIf tGrid.Rows.Selected.Count > 1 Then
            ' ##### mehrere Titel gewählt: nur eindeutige Werte übernehmen
            Dim lstAlbum As New ArrayList
            Dim lstArtist As New ArrayList
            Dim lstTitle As New ArrayList
            Dim q As Integer
            With tGrid
                ' Row 0 is skipped. The scan collects the distinct trimmed, non-empty values of
                ' each column over the selected rows.
                For q = 1 To .Rows.Count - 1
                    If tGrid.Rows(q).Selected Then
                        If Trim(.GetData(q, strAlbum)) <> "" AndAlso Not lstAlbum.Contains(Trim(.GetData(q, strAlbum))) Then
                            lstAlbum.Add(Trim(.GetData(q, strAlbum)))
                        End If
                        ' Emptiness is tested on the displayed artist text, but the distinct value
                        ' stored is the trimmed user data, as in the single-row path.
                        If Trim(.GetData(q, strArtist)) <> "" AndAlso Not lstArtist.Contains(Trim(.GetUserData(q, strArtist))) Then
                            lstArtist.Add(Trim(.GetUserData(q, strArtist)))
                        End If
                        If Trim(.GetData(q, strTitle)) <> "" AndAlso Not lstTitle.Contains(Trim(.GetData(q, strTitle))) Then
                            lstTitle.Add(Trim(.GetData(q, strTitle)))
                        End If
                        ' Once every list holds two or more values, none of them can yield a
                        ' suggestion any more, so the scan stops early.
                        If lstAlbum.Count > 1 And lstArtist.Count > 1 And lstTitle.Count > 1 Then
                            Exit For
                        End If
                    End If
                Next q
            End With
            ' A field is suggested only when all selected rows with a non-empty cell agree on one
            ' value. Rows with an empty cell do not count against it.
            If lstAlbum.Count = 1 Then
                strTAlbum = lstAlbum(0)
            End If
            If lstArtist.Count = 1 Then
                strTArtist = Artistname_Durch_ID_Ersetzen(lstArtist(0))
            End If
            If lstTitle.Count = 1 Then
                strTTitle = lstTitle(0)
            End If
        End If

        Dim strTmp() As String
        Dim strOrg As String
        Dim i As Integer

        ' The prefix is dropped only when the trimmed part before the first dot comes back
        ' unchanged from AllowedChars with the digit set. Example: '03. my song' splits into '03'
        ' and ' my song', giving 'my song'. Later parts are rejoined with '.', each trimmed, so
        ' '1. Mr. X' gives 'Mr.X'.
        If strTAlbum <> "" Then
            strOrg = strTAlbum
            strTmp = Split(strTAlbum, ".")
            If UBound(strTmp) >= 1 Then
                ' ##### erster Teil vor dem Punkt checken, ob es eine Zahl ist
                strTmp(0) = Trim(strTmp(0))
                If strTmp(0) = AllowedChars(strTmp(0), "0123456789") Then
                    'ZahlenFilter hat nichts gefunden
                    strTAlbum = Trim(strTmp(1))
                    For i = 2 To UBound(strTmp)
                        strTAlbum = strTAlbum & "." & Trim(strTmp(i))
                    Next i
                End If
            End If
            ' Proper case is applied before underscores become spaces. The result is both what the
            ' Album button shows and what it keeps in its Tag.
            strTAlbum = StrConv(strTAlbum, vbProperCase)
            strTAlbum = Replace(strTAlbum, "_", " ")

            btn_Korrekt_Album.Enabled = True
            btn_Korrekt_Album.Tag = strTAlbum
            ' Ampersands are doubled only for the caption so they show as literal characters. The
            ' Tag keeps the single '&'.
            btn_Korrekt_Album.Text = LangTxt(1404) & " <b>" & Replace(strTAlbum, "&", "&&") & "</b>" ' Albumtitel = "
        End If
        If strTArtist <> "" Then
            'Bei Artist auf Komma testen 
            strOrg = strTArtist
            strTmp = Split(strTArtist, ".")
            If UBound(strTmp) >= 1 Then
                ' ##### erster Teil vor dem Punkt checken, ob es eine Zahl ist
                strTmp(0) = Trim(strTmp(0))
                If strTmp(0) = AllowedChars(strTmp(0), "0123456789") Then
                    'ZahlenFilter hat nichts gefunden
                    strTArtist = Trim(strTmp(1))
                    For i = 2 To UBound(strTmp)
                        strTArtist = strTArtist & "." & Trim(strTmp(i))
                    Next i
                End If
            End If
            strTArtist = StrConv(strTArtist, vbProperCase)
            ' 'Cash, Johnny' (already proper-cased, no number prefix) equals strOrg and has
            ' exactly one comma, so it becomes 'Johnny Cash'. A name with two or more commas keeps
            ' its order.
            If strTArtist = strOrg AndAlso InStr(strTArtist, ",") > 0 Then
                'wenn es der gleiche ist und ein Komma drin ist...
                strTmp = Split(strTArtist, ",")
                If UBound(strTmp) = 1 Then
                    strTArtist = Trim(strTmp(1)) & " " & Trim(strTmp(0))
                End If
            End If

            strTArtist = StrConv(strTArtist, vbProperCase)
            strTArtist = Replace(strTArtist, "_", " ")

            btn_Korrekt_Artist.Enabled = True
            ' Both the Tag and the caption pass the cleaned name through Artistname_von_ID. The
            ' album and title buttons use their cleaned text directly.
            btn_Korrekt_Artist.Tag = Artistname_von_ID(strTArtist)
            btn_Korrekt_Artist.Text = LangTxt(1403) & " <b>" & Replace(Artistname_von_ID(strTArtist), "&", "&&") & "</b>" ' Interpretname = "
        End If
        If strTTitle <> "" Then
            ' The title gets the same cleaning as the album: number prefix, proper case, then
            ' underscores.
            strOrg = strTTitle
            strTmp = Split(strTTitle, ".")
            If UBound(strTmp) >= 1 Then
                ' ##### erster Teil vor dem Punkt checken, ob es eine Zahl ist
                strTmp(0) = Trim(strTmp(0))
                If strTmp(0) = AllowedChars(strTmp(0), "0123456789") Then
                    'ZahlenFilter hat nichts gefunden
                    strTTitle = Trim(strTmp(1))
                    For i = 2 To UBound(strTmp)
                        strTTitle = strTTitle & "." & Trim(strTmp(i))
                    Next i
                End If
            End If
            strTTitle = StrConv(strTTitle, vbProperCase)
            strTTitle = Replace(strTTitle, "_", " ")

            btn_Korrekt_Title.Enabled = True
            btn_Korrekt_Title.Tag = strTTitle
            btn_Korrekt_Title.Text = LangTxt(1842) & " <b>" & Replace(strTTitle, "&", "&&") & "</b>" ' Titelname="
        End If

        ' The combined suggestions are built only for exactly one selected row, because they need
        ' the track number, which the multi-row path never reads.
        If tGrid.Rows.Selected.Count = 1 Then
            'String zusammenstellen
            Dim AusgabeString As String = Trim(strTnr & " - " & Replace(strTAlbum, "-", "―") & " - " & strTArtist & " - " & strTTitle)
            'führende und endende Minuszeichen raus
            Do While Strings.Left(AusgabeString, 1) = " " Or Strings.Left(AusgabeString, 1) = "-" : AusgabeString = Strings.Right(AusgabeString, Len(AusgabeString) - 1)
            Loop
            ' This loop and the one above remove leading and trailing spaces and dashes one
            ' character at a time, so the example above becomes 'Queen - Song'.
            Do While Strings.Right(AusgabeString, 1) = " " Or Strings.Right(AusgabeString, 1) = "-" : AusgabeString = Strings.Left(AusgabeString, Len(AusgabeString) - 1)
            Loop
            Dim l1 As Integer = AusgabeString.LastIndexOf(".")
            ' A dot at index 1 or later within the last five characters counts as a file extension
            ' and is cut off with everything after it. Example: 'Song.mp3' has length 8 and the
            ' dot at 4, which is at least 3, giving 'Song'. A dot at index 0 is kept.
            If l1 > 0 AndAlso l1 >= Len(AusgabeString) - 5 Then
                AusgabeString = Strings.Left(AusgabeString, l1)
            End If
            AusgabeString = Trim(AusgabeString)

            ' ##### Wort Various- aus dem Verzeichnis löschen
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "Various-", "")
            ' This call and the ones around it drop placeholder words for samplers and unknown
            ' artists together with their dash, both with and without a space before the dash.
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "Various -", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "Sampler-", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "Sampler -", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "unbekannt-", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "unbekannt -", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "unknown-", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "unknown -", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "Va-", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "Va -", "")

            'CD-Disc"n"    entfernen und durch CD n ersetzen
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "- CD1", " CD 1")
            ' Disc markers like '- CD1' or '-disc 2' become ' CD 1' or ' CD 2' so the disc number
            ' stays inside the preceding segment and does not become its own dash-separated part.
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "- CD 1", " CD 1")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "-cd1", " CD 1")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "-cd 1", " CD 1")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "- cd2", " CD 2")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "- cd 2", " CD 2")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "-cd2", " CD 2")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "-cd 2", " CD 2")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "- disc1", " CD 1")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "- disc 1", " CD 1")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "-disc1", " CD 1")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "-disc 1", " CD 1")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "- disc2", " CD 2")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "- disc 2", " CD 2")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "-disc2", " CD 2")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, "-disc 2", " CD 2")
            ' Bare ' -cd ' or ' - cd ' markers without a number are deleted.
            AusgabeString = ReplaceIgnoreCase(AusgabeString, " -cd ", "")
            AusgabeString = ReplaceIgnoreCase(AusgabeString, " - cd ", "")

            ' ### 1.Schritt : alle Doppelspace hin zum eingenzeiligen Space 
            AusgabeString = Replace(AusgabeString, "  -  ", " - ")
            ' Colons, semicolons and slashes become dashes, so they also act as field separators
            ' in the split.
            AusgabeString = Replace(AusgabeString, ":", "-")
            AusgabeString = Replace(AusgabeString, ";", "-")
            AusgabeString = Replace(AusgabeString, "/", "-")
            ' ### Solange alle Minuszeichen zurechtbiegen, bis alles okay ist:
            ' a: Doppelspace
            ' b: Minus ohne Spaces
            ' c: Dreifach-Minus plus adjazenter Space 
            If AusgabeString Is Nothing Then
                AusgabeString = ""
                ' The swap button is enabled whenever the combined string exists.
                btn_SwapArtistTitle.Enabled = False
            Else
                btn_SwapArtistTitle.Enabled = True
            End If
            ' Repeated until no pair is left, since one pass over four spaces still leaves two.
            While AusgabeString.Contains("  ")
                AusgabeString = Replace(AusgabeString, "  ", " ")
            End While
            ' Repeated until no double dash or ' - - ' remains: 'A--B' becomes 'A - B', and 'A - -
            ' B' becomes 'A - B'.
            While AusgabeString.Contains("--") Or AusgabeString.Contains(" - - ")
                AusgabeString = Replace(AusgabeString, "  ", " - ")
                AusgabeString = Replace(AusgabeString, "--", " - ")
                AusgabeString = Replace(AusgabeString, " - - ", " - ")
            End While

            'Nach Trennzeichen "-" zerlegen und nach Artist resorieren
            Dim AusgabeStringA As String() = Split(AusgabeString, "-")
            Dim itemp As Integer
            For itemp = 0 To UBound(AusgabeStringA)
                '"―" wird wieder zu "-"
                AusgabeStringA(itemp) = Artistname_von_ID(Replace(Trim(AusgabeStringA(itemp)), "―", "-"))
                ' Proper-casing above turns a standalone 'cd' word into 'Cd'; this puts it back to
                ' 'CD'.
                AusgabeStringA(itemp) = Replace(AusgabeStringA(itemp), " Cd ", " CD ")
            Next

            ' The candidates depend on the number of parts. Five or more parts match no case, so
            ' all four Full buttons stay disabled. Each Tag is album¦artist¦title¦number, matching
            ' the caption labels 1404, 1403, 1842 and 1843, with '*' in every field the candidate
            ' does not set.
            Select Case UBound(AusgabeStringA)
                ' With one part, it is offered as album, as artist or as title; Full4 stays
                ' disabled.
                Case 0
                    'Case "0"   NUR EIN TEIL GEFUNDEN, kein interpret etc.
                    With btn_Korrekt_Full1
                        .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b>" 'Titelname = "
                        .Tag = AusgabeStringA(0) & "¦*¦*¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = LangTxt(1403) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b>" 'Interpretname = "
                        .Tag = "*¦" & AusgabeStringA(0) & "¦*¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full3
                        .Text = LangTxt(1842) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b>" 'Title="
                        .Tag = "*¦*¦" & AusgabeStringA(0) & "¦*"
                        .Enabled = True
                    End With
                ' With two parts, they are offered as artist and title in both orders; Full3 and
                ' Full4 stay disabled.
                Case 1
                    'Case "1"   ZWEI TEILE GEFUNDEN, vermutlich Interpret - Title
                    With btn_Korrekt_Full1
                        .Text = LangTxt(1403) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b>"
                        .Tag = "*¦" & AusgabeStringA(0) & "¦" & AusgabeStringA(1) & "¦*"
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full2
                        .Text = LangTxt(1403) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" & LangTxt(1842) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b>"
                        .Tag = "*¦" & AusgabeStringA(1) & "¦" & AusgabeStringA(0) & "¦*"
                        .Enabled = True
                    End With
                ' If the first part comes back unchanged from the digit filter, it is taken as the
                ' track number and the other two are offered as artist and title in both orders.
                ' Val plus the format drop leading zeros, so '07' is stored as '7'.
                Case 2
                    'Case "2"   DREI TEILE GEFUNDEN, vermutlich Interpret - Album-Titel ODER: Zahl - A - B
                    'Wenn der erste Block eine Zahl ist und der 2. und 3. Block keine Zahl, dann wären das dann quasi Album-Titel
                    If Trim(AusgabeStringA(0)) = GBFunc.AllowedChars(Trim(AusgabeStringA(0)), "0123456789") Then
                        'erster Eintrag Zahl, der Titelzusatz aber keine Zahl
                        With btn_Korrekt_Full1 ' Artist1 - Title2 - Zahl0
                            .Text = LangTxt(1403) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" &
                                    LangTxt(1842) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" &
                                    LangTxt(1843) & " <b>" & Format(Val(AusgabeStringA(0)), "#####0") & "</b>"  'Num = "
                            .Tag = "*¦" & AusgabeStringA(1) & "¦" & AusgabeStringA(2) & "¦" & Format(Val(AusgabeStringA(0)), "########0")
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full2 ' Artist2 - Title1 - Zahl0
                            .Text = LangTxt(1403) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" &
                                    LangTxt(1842) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" &
                                    LangTxt(1843) & " <b>" & Format(Val(AusgabeStringA(0)), "#####0") & "</b>"  'Num = "
                            .Tag = "*¦" & AusgabeStringA(2) & "¦" & AusgabeStringA(1) & "¦" & Format(Val(AusgabeStringA(0)), "########0")
                            .Enabled = True
                        End With
                    Else
                        'Hier liegt nur an Stelle ganz links wo normalerweise die Tracknummer oder der Artist steht
                        With btn_Korrekt_Full1 ' Album0 - Artist1 - Title2
                            ' Otherwise all four buttons are used for four orders of album, artist
                            ' and title, and the number field stays '*'.
                            .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b><br/>" &
                                    LangTxt(1403) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" &
                                    LangTxt(1842) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b>"
                            .Tag = AusgabeStringA(0) & "¦" & AusgabeStringA(1) & "¦" & AusgabeStringA(2) & "¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full2 ' Album0 - Artist2 - Title1
                            .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b><br/>" &
                                    LangTxt(1403) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" &
                                    LangTxt(1842) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b>"
                            .Tag = AusgabeStringA(0) & "¦" & AusgabeStringA(2) & "¦" & AusgabeStringA(1) & "¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full3 ' Album2 - Artist0 - Title1
                            .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" &
                                    LangTxt(1403) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b><br/>" &
                                    LangTxt(1842) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b>"
                            .Tag = AusgabeStringA(2) & "¦" & AusgabeStringA(0) & "¦" & AusgabeStringA(1) & "¦*"
                            .Enabled = True
                        End With
                        With btn_Korrekt_Full4 ' Album2 - Artist1 - Title0
                            .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" &
                                    LangTxt(1403) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" &
                                    LangTxt(1842) & " <b>" & Replace(AusgabeStringA(0), "&", "&&") & "</b>"
                            .Tag = AusgabeStringA(2) & "¦" & AusgabeStringA(1) & "¦" & AusgabeStringA(0) & "¦*"
                            .Enabled = True
                        End With
                    End If
                ' With four parts, the first is always read as the track number, and Val turns
                ' non-numeric text into 0. The other three parts are offered in four
                ' album/artist/title orders, with Full1 keeping their joined order.
                Case 3
                    'Case "3"   VIER TEILE GEFUNDEN, vermutlich Zahl - Album - Interpret - Titel
                    With btn_Korrekt_Full1
                        .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" _
                                & LangTxt(1403) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" _
                                & LangTxt(1842) & " <b>" & Replace(AusgabeStringA(3), "&", "&&") & "</b><br/>" _
                                & LangTxt(1843) & " <b>" & Format(Val(AusgabeStringA(0)), "########0") & "</b>"                        'Num = "
                        ' Example: track '3', album 'Greatest Hits', artist 'Queen' and title
                        ' 'Song' split into four parts. This Tag then reads 'Greatest
                        ' Hits¦Queen¦Song¦3', provided Artistname_von_ID returns the parts as
                        ' given.
                        .Tag = AusgabeStringA(1) & "¦" & AusgabeStringA(2) & "¦" & AusgabeStringA(3) & "¦" & Format(Val(AusgabeStringA(0)), "########0")
                        .Enabled = True
                    End With

                    With btn_Korrekt_Full2
                        .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" _
                                & LangTxt(1403) & " <b>" & Replace(AusgabeStringA(3), "&", "&&") & "</b><br/>" _
                                & LangTxt(1842) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" _
                                & LangTxt(1843) & " <b>" & Format(Val(AusgabeStringA(0)), "########0") & "</b>"
                        .Tag = AusgabeStringA(1) & "¦" & AusgabeStringA(3) & "¦" & AusgabeStringA(2) & "¦" & Format(Val(AusgabeStringA(0)), "########0")
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full3
                        .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(3), "&", "&&") & "</b><br/>" _
                                & LangTxt(1403) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" _
                                & LangTxt(1842) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" _
                                & LangTxt(1843) & " <b>" & Format(Val(AusgabeStringA(0)), "########0") & "</b>"
                        .Tag = AusgabeStringA(3) & "¦" & AusgabeStringA(1) & "¦" & AusgabeStringA(2) & "¦" & Format(Val(AusgabeStringA(0)), "########0")
                        .Enabled = True
                    End With
                    With btn_Korrekt_Full4
                        .Text = LangTxt(1404) & " <b>" & Replace(AusgabeStringA(3), "&", "&&") & "</b><br/>" _
                                & LangTxt(1403) & " <b>" & Replace(AusgabeStringA(2), "&", "&&") & "</b><br/>" _
                                & LangTxt(1842) & " <b>" & Replace(AusgabeStringA(1), "&", "&&") & "</b><br/>" _
                                & LangTxt(1843) & " <b>" & Format(Val(AusgabeStringA(0)), "########0") & "</b>"
                        .Tag = AusgabeStringA(3) & "¦" & AusgabeStringA(2) & "¦" & AusgabeStringA(1) & "¦" & Format(Val(AusgabeStringA(0)), "########0")
                        .Enabled = True
                    End With
            End Select
        End If
    End Sub




End Class
