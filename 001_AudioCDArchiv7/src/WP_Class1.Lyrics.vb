' Fetches song lyrics for an artist and title, either from a per-song text file in the cache
' folder or by downloading a wiki page and cutting the lyric box out of its HTML. The text is then
' cleaned and written back to the cache. A lookup that yields nothing is repeated once with a
' leading "The " added to or removed from the artist. The class also fills a rating combo box with
' twelve image items, and it unpacks three encoder executables from a password-protected zip
' archive into an Encoder subfolder. Apart from the paths CacheOrdner and Arbeitspfad, these
' routines share no state.
Imports System.IO
Imports System.Data.OleDb
Imports AudioCDArchiv7.WP_Module1
Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Drawing
Imports System.Timers
Imports System.Text
Imports System.Windows.Forms
Imports System.Windows
Imports System.Collections.Generic
Imports AudioCDArchiv7.GB_Helper
Imports AudioCDArchiv7.WP_Module1.GBPC

Partial Public Class WP_Class1

#Region "Funktionen"

    ''' <summary>
    ''' Returns cleaned lyrics as plain text with CRLF line breaks, or an empty string. If the
    ''' artist or title is blank, it returns empty without touching the cache or the network. Failed
    ''' downloads and pages judged empty are not cached, so a later call downloads again. A cache
    ''' file that holds an empty text is read back as empty and is not downloaded again.
    ''' </summary>
    Function getLyrics(ByVal Artist As String, ByVal Title As String) As String
        ' Licensing notice that is cut off the end of the text after the retry loop.
        Const myFal = "Unfortunately, we are not licensed to display the full lyrics for this song at the moment"
        Dim Versuch As Integer = 0
        Dim downString As String

        ' Usage counter, raised once per call and not once per attempt.
        CUsettings.Nutz.Lyrics_Gesucht += 1
        ' Runs at most twice: the second pass happens only when the first one produced an empty
        ' string.
        Do
            Versuch += 1
            downString = ""

            ' Trimming and building the cache path inside the loop means the artist changed for
            ' the second attempt gets its own trimmed name and its own cache file.
            Artist = Microsoft.VisualBasic.Trim(Artist) : Title = Microsoft.VisualBasic.Trim(Title)
            ' File name is both parts passed through ErstellDateiname with 61, joined by "-", in
            ' the Lyrics subfolder of the cache.
            Dim CachePfad As String = CacheOrdner & "Lyrics\" & GB_Helper.GBFF.ErstellDateiname(Artist, 61, False) & "-" & GB_Helper.GBFF.ErstellDateiname(Title, 61, False) & ".txt"

            If Not Microsoft.VisualBasic.Trim(Artist) = "" And Not Microsoft.VisualBasic.Trim(Title) = "" Then

                'War eine Lyric bereits im Cache, dann diese laden:
                If File.Exists(CachePfad) Then


                    Try
                        ' Reads as Unicode to match the write below; a read error leaves
                        ' downString empty, which triggers the "The " retry.
                        downString = File.ReadAllText(CachePfad, Encoding.Unicode)
                    Catch ex As Exception

                    End Try

                Else
                    Try
                        ' URL is the service base plus Artist:Title with spaces turned into
                        ' underscores, e.g. "Some Band" and "My Song" give base &
                        ' "Some_Band:My_Song". An "ERR" reply leaves the Try at once, so nothing
                        ' is cached.
                        Dim restring As String = GB_Helper.GBInet.HttpDownloadString(GB_Helper.GBInet.Dienstadresse("LyricsUrl", "http://lyrics.wikia.com/") & Replace(Artist, " ", "_") & ":" & Replace(Title, " ", "_"), "", "", False, 30000)
                        If restring = "ERR" Then Exit Try

                        ' Two spellings of the opening tag are tried, with and without a space
                        ' before ">".
                        Dim pos As Integer = InStr(restring, "<div class='lyricbox' >")
                        If pos = 0 Then pos = InStr(restring, "<div class='lyricbox'>")

                        If pos > 0 Then
                            ' Drops the first pos characters, which ends the text just after the
                            ' "<" of the marker, so the next ">" found is the end of that opening
                            ' tag.
                            restring = Microsoft.VisualBasic.Right(restring, Microsoft.VisualBasic.Len(restring) - pos)
                            pos = InStr(restring, ">")

                            If pos > 0 Then
                                restring = Microsoft.VisualBasic.Right(restring, Microsoft.VisualBasic.Len(restring) - pos)
                                ' Lyric content ends at the first HTML comment; without one,
                                ' downString stays empty.
                                pos = InStr(restring, "<!--")
                                If pos > 0 Then
                                    restring = Microsoft.VisualBasic.Left(restring, pos - 1)
                                    ' Source line breaks are removed first so that only the br
                                    ' tags decide where lines end; each listed case variant of the
                                    ' tag is replaced separately.
                                    restring = Replace(restring, vbCrLf, "")
                                    restring = Replace(restring, vbCr, "")
                                    restring = Replace(restring, vbLf, "")
                                    restring = Replace(restring, "<br />", vbCrLf)
                                    restring = Replace(restring, "<br/>", vbCrLf)
                                    restring = Replace(restring, "<BR />", vbCrLf)
                                    restring = Replace(restring, "<BR/>", vbCrLf)
                                    restring = Replace(restring, "<Br />", vbCrLf)
                                    restring = Replace(restring, "<Br/>", vbCrLf)
                                    restring = Replace(restring, "<bR />", vbCrLf)
                                    restring = Replace(restring, "<bR/>", vbCrLf)
                                    restring = Replace(restring, "<b>", "")
                                    restring = Replace(restring, "</b>", "")
                                    restring = Replace(restring, "<i>", "")
                                    restring = Replace(restring, "</i>", "")
                                    restring = Replace(restring, "<u>", "")
                                    restring = Replace(restring, "</u>", "")
                                    ' When other tags remain, line breaks are swapped for a marker
                                    ' while HTML2Text runs, so the conversion cannot drop them,
                                    ' and are restored afterwards.
                                    If InStr(restring, "<") > 0 Then
                                        restring = Replace(restring, vbCrLf, "*breack*")
                                        restring = GB_Helper.GBFF.HTML2Text(restring, "", False, False)
                                        restring = Replace(restring, "*breack*", vbCrLf)
                                    End If
                                    downString = restring & vbCrLf

                                End If
                            End If
                        End If

                        ' A page matching either text, in any case, counts as having no lyrics;
                        ' leaving the Try skips the cache write so the song is looked up again
                        ' next time.
                        If InStr(LCase(downString), LCase("Not found")) > 0 Or InStr(LCase(downString), LCase("{{ArtistHeader")) > 0 Then
                            downString = ""
                            Exit Try
                        End If


                        ' Replaces a fixed list of two-character sequences with single characters.
                        ' The entry mapping to "a~" is only turned into its final character
                        ' further down, after the removal loop has run.
                        downString = Replace(downString, "Ã¤", "ä")
                        downString = Replace(downString, "Ã¶", "ö")
                        downString = Replace(downString, "Ã¼", "ü")
                        downString = Replace(downString, "Ã" & ChrW(132), "Ä")
                        downString = Replace(downString, "Ã" & ChrW(150), "Ö")
                        downString = Replace(downString, "Ã" & ChrW(156), "Ü")
                        downString = Replace(downString, "Ã" & ChrW(159), "ß")
                        downString = Replace(downString, "Ã¡", "á")
                        downString = Replace(downString, "Ã©", "é")
                        downString = Replace(downString, "Ã±", "ñ")
                        downString = Replace(downString, "Ã" & ChrW(173), "í")
                        downString = Replace(downString, "Ã¥", "å")
                        downString = Replace(downString, "Ã³", "ó")
                        downString = Replace(downString, "Ã£", "a~")
                        downString = Replace(downString, "Ã»", "û")
                        downString = Replace(downString, "Ãº", "ú")
                        downString = Replace(downString, "Ã" & ChrW(160), "à")
                        downString = Replace(downString, "Ã¨", "è")
                        downString = Replace(downString, "Ã" & ChrW(137), "É")
                        downString = Replace(downString, "Ã¸", "ø")
                        downString = Replace(downString, "Ãª", "ê")
                        downString = Replace(downString, "Ã«", "ë")
                        downString = Replace(downString, "Ã®", "î")
                        downString = Replace(downString, "Ã´", "ô")
                        downString = Replace(downString, "Ã" & ChrW(128), "À")
                        downString = Replace(downString, "Ã¹", "ù")
                        downString = Replace(downString, "Ã§", "ç")
                        downString = Replace(downString, "Ã¢", "â")
                        downString = Replace(downString, "Ã" & ChrW(135), "Ç")
                        downString = Replace(downString, "Ã" & ChrW(142), "Î")
                        downString = Replace(downString, "Â´", "'")
                        downString = Replace(downString, "Ã¯", "ï")
                        downString = Replace(downString, "Ã" & ChrW(130), "Â")
                        downString = Replace(downString, "Ã²", "ò")
                        downString = Replace(downString, "â" & ChrW(128), "-")
                        downString = Replace(downString, "Ã" & ChrW(152), "Ø")


                        downString = Replace(downString, "<i>", "")
                        downString = Replace(downString, "</i>", "")
                        downString = Replace(downString, "<b>", "")
                        downString = Replace(downString, "</b>", "")
                        downString = Replace(downString, "<u>", "")
                        downString = Replace(downString, "</u>", "")
                        ' These specific three-character sequences are replaced or removed before
                        ' the general loop below strips every other sequence that starts with the
                        ' same two characters.
                        downString = Replace(downString, "â€™", "'")
                        downString = Replace(downString, "â€¦", "")
                        downString = Replace(downString, "â€" & ChrW(157), "")
                        downString = Replace(downString, "â€œ", "")

                        ' Each occurrence is removed together with the character after it: for
                        ' "ab" + the two-character marker + "Xcd" (length 7, Pos2 = 3), Left keeps
                        ' "ab" and Right keeps 7 - 2 - 3 = 2 characters, "cd".
                        Dim Pos2 As Integer = InStr(downString, "â€")
                        While Pos2 > 0
                            Pos2 = InStr(downString, "â€")
                            If Pos2 = 0 Then Exit While
                            Dim cLeft As String = Microsoft.VisualBasic.Left(downString, Pos2 - 1)
                            Dim cRight As String = Microsoft.VisualBasic.Right(downString, Microsoft.VisualBasic.Len(downString) - 2 - Pos2)
                            downString = cLeft & cRight
                        End While

                        ' A leftover unmapped sequence is only written to the console; the text is
                        ' kept as it is.
                        If downString.Contains("Ã") Then
                            Console.WriteLine(downString)
                        End If

                        downString = Replace(downString, "a~", "ã")

                        ' Numeric entities are handled only when "&#" occurs: CR and LF codes
                        ' become breaks, 32 to 126 become their ASCII characters (e.g. "&#65;"
                        ' becomes "A"), and 0–31 and 127–255 are deleted. The "##0" format has no
                        ' leading zeros, so a padded form such as "&#065;" stays.
                        If InStr(downString, "&#") > 0 Then
                            downString = Replace(downString, "&#13;", Chr(13))
                            downString = Replace(downString, "&#10;", Chr(10))

                            For cz As Integer = 0 To 31
                                downString = Replace(downString, "&#" & Format(cz, "##0") & ";", "")
                            Next
                            For cz As Integer = 32 To 126
                                downString = Replace(downString, "&#" & Format(cz, "##0") & ";", Chr(cz))
                            Next
                            For cz As Integer = 127 To 255
                                downString = Replace(downString, "&#" & Format(cz, "##0") & ";", "")
                            Next

                        End If

                        ' Strips bracketed link markup from "['http" to the next "]". Positions
                        ' come from the lowercased copy, which has the same length, and Replace
                        ' removes every copy of that exact substring. The loop stops when no
                        ' closing bracket follows, which would otherwise repeat forever.
                        Do
                            pos = InStr(LCase(downString), "['http")
                            If pos > 0 Then
                                Dim Pos3 As Integer = InStr(pos + 1, downString, "]")
                                If Pos3 > pos Then
                                    Dim SubStr As String = Microsoft.VisualBasic.Mid(downString, pos, Pos3 - pos + 1)
                                    downString = Replace(downString, SubStr, "")
                                Else
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Loop

                        ' Lines containing "ringtone" in any case are dropped; the rest are
                        ' trimmed and each one gets a CRLF.
                        Dim liedarr() As String = Split(downString, vbCrLf)
                        downString = ""
                        For n As Integer = 0 To UBound(liedarr)
                            If InStr(LCase(liedarr(n)), "ringtone") = 0 Then downString = downString & Microsoft.VisualBasic.Trim(liedarr(n)) & vbCrLf
                        Next
                        ' Removes leading empty lines, which Trim alone would not remove because
                        ' it only strips spaces.
                        Do
                            If Microsoft.VisualBasic.Left(downString, 2) <> vbCrLf Then Exit Do
                            downString = Microsoft.VisualBasic.Right(downString, Microsoft.VisualBasic.Len(downString) - 2)
                        Loop
                        downString = Microsoft.VisualBasic.Trim(downString)

                        ' Deletes the old file and then writes the new one; errors from either
                        ' step are ignored, so a caching failure never changes the returned text.
                        Try
                            File.Delete(CachePfad)
                        Catch ex As Exception

                        End Try

                        Try
                            File.WriteAllText(CachePfad, downString, Encoding.Unicode)
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception
                        ' Any other failure leaves downString as far as it had been processed,
                        ' which may be empty.
                        Console.WriteLine("Lyrics-Fehler: " & ex.Message)
                    End Try
                End If
            End If

            ' After an empty first attempt, "The Band" becomes "Band" and "Band" becomes "The
            ' Band". A non-empty result or a second attempt ends the loop.
            If downString = "" And Versuch = 1 Then
                If LCase(Strings.Left(Artist, 4)) = "the " Then
                    Artist = Trim(Right(Artist, Len(Artist) - 4))
                Else
                    Artist = "The " & Artist
                End If
            Else
                Exit Do
            End If
        Loop

        ' From here on, the cleanup applies to cached and downloaded text alike.
        downString = Microsoft.VisualBasic.Trim(downString)

        'Ersetzen:
        If LCase(Strings.Left(downString, Len("Unfortunately, we are not licensed to display the full lyrics for this song at the moment"))) = LCase("Unfortunately, we are not licensed to display the full lyrics for this song at the moment") Then
            downString = ""
        End If

        ' When the notice appears later in the text, everything from it onward is removed.
        ' Position 1 was already handled above, hence the "> 1" test.
        Dim pos4 As Integer = InStr(LCase(downString), LCase(myFal))
        If pos4 > 1 Then
            Try
                downString = Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Left(downString, pos4 - 1))
            Catch ex As Exception

            End Try
            downString = Trim(downString)
        End If

        ' Removes trailing CRLF pairs, trimming spaces after each pair so that breaks hidden
        ' behind spaces are reached as well.
        Do Until Not Microsoft.VisualBasic.Right(downString, 2) = vbCrLf
            Try
                downString = Microsoft.VisualBasic.Left(downString, Microsoft.VisualBasic.Len(downString) - 2)
            Catch ex As Exception

            End Try
            downString = Trim(downString)
        Loop

        ' Does the same for leading CRLF pairs, so the result has no blank lines at either end.
        Do Until Not Microsoft.VisualBasic.Left(downString, 2) = vbCrLf
            Try
                downString = Microsoft.VisualBasic.Right(downString, Microsoft.VisualBasic.Len(downString) - 2)
            Catch ex As Exception

            End Try
            downString = Trim(downString)
        Loop

        downString = Trim(downString)

        Return downString

    End Function

    ''' <summary>
    ''' Fills the combo box with twelve rating items whose order fixes the index: 0 is WertungKeine,
    ''' 1 is Wertung00, and so on up to 11 for Wertung50. Existing items are cleared first, so
    ''' repeated calls do not duplicate entries. Texts LangTxt(733) to LangTxt(744) are added only
    ''' when mitText is set.
    ''' </summary>
    Sub Build_WertungsCombo(CmboBox As DevComponents.DotNetBar.Controls.ComboBoxEx, Optional ByVal mitText As Boolean = False)
        Dim Item As DevComponents.Editors.ComboItem

        With CmboBox
            ' BeginUpdate and EndUpdate wrap all the additions, so the control is redrawn once.
            .BeginUpdate()
            ' Fixed row height applied before any items are added.
            .ItemHeight = 16
            With .Items
                .Clear()

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.WertungKeine
                If mitText Then Item.Text = LangTxt(733)
                .Add(Item)


                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung00
                If mitText Then Item.Text = LangTxt(734)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung05
                If mitText Then Item.Text = LangTxt(735)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung10
                If mitText Then Item.Text = LangTxt(736)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung15
                If mitText Then Item.Text = LangTxt(737)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung20
                If mitText Then Item.Text = LangTxt(738)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung25
                If mitText Then Item.Text = LangTxt(739)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung30
                If mitText Then Item.Text = LangTxt(740)
                .Add(Item)


                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung35
                If mitText Then Item.Text = LangTxt(741)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung40
                If mitText Then Item.Text = LangTxt(742)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung45
                If mitText Then Item.Text = LangTxt(743)
                .Add(Item)

                Item = New DevComponents.Editors.ComboItem()
                Item.Image = My.Resources.Wertung50
                If mitText Then Item.Text = LangTxt(744)
                .Add(Item)

            End With
            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Entpackt die benötigten Encoder
    ''' </summary>
    Sub EntpackeEncoder()
        ' CreateDirectory does not fail on an existing folder; any other error is ignored here and
        ' shows up only as failed extractions below.
        Try
            Directory.CreateDirectory(Arbeitspfad & "Encoder\")
        Catch ex As Exception

        End Try

        ' If the archive file is missing, nothing is extracted and the method returns silently.
        If File.Exists(Arbeitspfad & "Toolsaca2.cto") Then
            ' The licence key is set before the archive object is created.
            Xceed.Zip.Licenser.LicenseKey = "<XCEED_ZIP_LICENSE_KEY>"

            Dim Archive As Xceed.Zip.ZipArchive = New Xceed.Zip.ZipArchive( _
                New Xceed.FileSystem.DiskFile(Arbeitspfad & "Toolsaca2.cto"))

            ' The default decryption password applies to every protected entry read through this
            ' archive object.
            With Archive
                ' Define the password necessary to decrypt all protected entries.
                .DefaultDecryptionPassword = "<ARCHIVE_PASSWORD>"

                ' Each executable is extracted only when it is absent, and each has its own Try so
                ' that one missing entry does not stop the others; True allows overwriting in the
                ' target folder.
                If Not File.Exists(Arbeitspfad & "Encoder\Faac.exe") Then
                    Try
                        .GetFile("Faac.exe").CopyTo(New Xceed.FileSystem.DiskFolder(Arbeitspfad & "Encoder\"), True)
                    Catch ex As Exception

                    End Try
                End If

                If Not File.Exists(Arbeitspfad & "Encoder\Lame.exe") Then
                    Try
                        .GetFile("Lame.exe").CopyTo(New Xceed.FileSystem.DiskFolder(Arbeitspfad & "Encoder\"), True)
                    Catch ex As Exception

                    End Try
                End If

                If Not File.Exists(Arbeitspfad & "Encoder\OggEnc.exe") Then
                    Try
                        .GetFile("OggEnc.exe").CopyTo(New Xceed.FileSystem.DiskFolder(Arbeitspfad & "Encoder\"), True)
                    Catch ex As Exception

                    End Try
                End If
            End With
        End If

    End Sub

#End Region

End Class
