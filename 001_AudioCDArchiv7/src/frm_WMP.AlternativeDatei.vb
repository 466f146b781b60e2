' Looks up a substitute file on disk for a Windows Media Player media item by matching its artist
' and title against the Musik_Dateien table over OleDb. An exact comparison is used by default;
' with the fuzzy option, bracketed parts and some punctuation are stripped and the remaining
' characters become a LIKE pattern. Both queries sort by BitRate descending and take the first
' returned Source that exists as a file, so the highest-bitrate existing copy wins. An empty
' string means no usable match was found.
Imports System.Windows.Forms

Imports System.Text
Imports System.Data
Imports System.IO
Imports System.Drawing
Imports System.Math
Imports WMPLib


Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Funktionen"
    ''' <summary>
    ''' Returns a full path or an empty string; LikesAlsListe = True switches from the exact lookup
    ''' to the fuzzy LIKE search.
    ''' </summary>
    Private Function get_WPM_AlternativeDatei(ByVal Song As IWMPMedia, Optional ByVal LikesAlsListe As Boolean = False) As String

        Dim AlternativeDatei As String = ""

        ' The connection is only opened inside the chosen branch and is closed and disposed at the
        ' end, or in the fuzzy branch's Catch before rethrowing.
        Dim OleOVerb As OleDb.OleDbConnection = New OleDb.OleDbConnection(WP_Module1.oConnConStr)
        Dim OleDB_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
        OleDB_Command.Connection = OleOVerb
        Dim OleReader As OleDb.OleDbDataReader = Nothing

        Dim Artist As String = ""
        Dim Title As String = ""


        ' Each getItemInfo read is wrapped separately, so a failing attribute just leaves that
        ' value empty instead of aborting the lookup.
        Try
            Artist = Trim(Song.getItemInfo("DisplayArtist").ToString)
        Catch ex As Exception

        End Try

        ' Author is only consulted when DisplayArtist gave nothing.
        If Artist = "" Then
            Try
                Artist = Trim(Song.getItemInfo("Author").ToString)
            Catch ex As Exception

            End Try
        End If

        Try
            Title = Trim(Song.getItemInfo("Title").ToString)
        Catch ex As Exception

        End Try

        ' With no artist and a title equal to the bare file name of the source, there is no real
        ' tag data to match, so no query is run.
        If Artist = "" AndAlso Title = GB_Helper.GBFF.FilenameOnly(Song.sourceURL, True) Then
            Return ""
        End If


        If LikesAlsListe = False Then
            Try
                ' Exact match on both columns; sorting by BitRate DESC lets the loop below stop at
                ' the best-quality existing file.
                OleDB_Command.CommandText = "SELECT Source FROM Musik_Dateien WHERE (Artist=? AND Title=?) ORDER BY BitRate DESC"
                ' Both parameters go through Remove_Sonderzeichen before comparison, while Source
                ' values read back go through Restore_Sonderzeichen.
                OleDB_Command.Parameters.AddWithValue("@Artist", Remove_Sonderzeichen(Artist, True, 0, False))
                OleDB_Command.Parameters.AddWithValue("@Title", Remove_Sonderzeichen(Title, True, 0, False))
                OleOVerb.Open()
                OleReader = OleDB_Command.ExecuteReader()
                ' Rows whose path is empty, unreadable or missing on disk are skipped; the first
                ' existing file ends the loop.
                While OleReader.Read()
                    Try
                        AlternativeDatei = Restore_Sonderzeichen(OleReader.GetString(0))
                    Catch ex As Exception

                    End Try
                    If AlternativeDatei <> "" Then
                        If System.IO.File.Exists(AlternativeDatei) = True Then
                            Exit While
                        End If
                    End If
                    ' Reached only when the current row was not usable, so a path that does not
                    ' exist is never returned.
                    AlternativeDatei = ""
                End While
                ' Any failure in this branch is swallowed and the result stays empty.
                OleReader.Close()
            Catch ex As Exception

            End Try
        Else
            'UNSCHARFE SUCHE

            Dim NewArtist As String = Trim(Replace(Artist, "'", ""))
            ' Apostrophes, acute accents and backticks are removed; hyphens become spaces, which
            ' the pattern step later collapses away.
            Dim NewTitle As String = Trim(Replace(Title, "'", ""))
            NewArtist = Replace(NewArtist, "´", "")
            NewTitle = Replace(NewTitle, "´", "")
            NewArtist = Replace(NewArtist, "`", "")
            NewTitle = Replace(NewTitle, "`", "")
            NewArtist = Replace(NewArtist, "-", " ")
            NewTitle = Replace(NewTitle, "-", " ")

            Dim tmpPosition As Integer = 0
            Dim tmpPosition2 As Integer = 0
            Dim tmpZsfg As String = ""

            ' Each pass removes a bracketed segment per bracket kind, e.g. "Song (Live) [Remix]"
            ' becomes "Song [Remix]" and then "Song"; an opener without a closer after it cuts the
            ' text there, so "Song (Live" becomes "Song".
            Do
                tmpPosition = 0
                tmpPosition = InStr(NewArtist, "(")
                If tmpPosition > 0 Then
                    tmpPosition2 = InStr(tmpPosition, NewArtist, ")")
                    If tmpPosition2 = 0 Then
                        NewArtist = Trim(Strings.Left(NewArtist, tmpPosition - 1))
                    Else
                        ' Mid takes from the opening bracket up to just before the closer, and the
                        ' closer is appended, so Replace removes the whole segment, including any
                        ' identical repeats.
                        tmpZsfg = Mid(NewArtist, tmpPosition, tmpPosition2 - tmpPosition) & ")"
                        NewArtist = Trim(Replace(NewArtist, tmpZsfg, ""))
                    End If
                End If

                tmpPosition = 0
                tmpPosition = InStr(NewArtist, "[")
                If tmpPosition > 0 Then
                    tmpPosition2 = InStr(tmpPosition, NewArtist, "]")
                    If tmpPosition2 = 0 Then
                        NewArtist = Trim(Strings.Left(NewArtist, tmpPosition - 1))
                    Else
                        tmpZsfg = Mid(NewArtist, tmpPosition, tmpPosition2 - tmpPosition) & "]"
                        NewArtist = Trim(Replace(NewArtist, tmpZsfg, ""))
                    End If
                End If

                tmpPosition = 0
                tmpPosition = InStr(NewArtist, "{")
                If tmpPosition > 0 Then
                    tmpPosition2 = InStr(tmpPosition, NewArtist, "}")
                    If tmpPosition2 = 0 Then
                        NewArtist = Trim(Strings.Left(NewArtist, tmpPosition - 1))
                    Else
                        tmpZsfg = Mid(NewArtist, tmpPosition, tmpPosition2 - tmpPosition) & "}"
                        NewArtist = Trim(Replace(NewArtist, tmpZsfg, ""))
                    End If
                End If

                tmpPosition = 0
                ' The sum of the three InStr results is non-zero exactly when any opening bracket
                ' remains, which keeps the loop running.
                tmpPosition = InStr(NewArtist, "(") + InStr(NewArtist, "[") + InStr(NewArtist, "{")
            Loop While tmpPosition > 0

            ' Same bracket stripping as for the artist, applied to the title.
            Do
                tmpPosition = 0
                tmpPosition = InStr(NewTitle, "(")
                If tmpPosition > 0 Then
                    tmpPosition2 = InStr(tmpPosition, NewTitle, ")")
                    If tmpPosition2 = 0 Then
                        NewTitle = Trim(Strings.Left(NewTitle, tmpPosition - 1))
                    Else
                        tmpZsfg = Mid(NewTitle, tmpPosition, tmpPosition2 - tmpPosition) & ")"
                        NewTitle = Trim(Replace(NewTitle, tmpZsfg, ""))
                    End If
                End If

                tmpPosition = 0
                tmpPosition = InStr(NewTitle, "[")
                If tmpPosition > 0 Then
                    tmpPosition2 = InStr(tmpPosition, NewTitle, "]")
                    If tmpPosition2 = 0 Then
                        NewTitle = Trim(Strings.Left(NewTitle, tmpPosition - 1))
                    Else
                        tmpZsfg = Mid(NewTitle, tmpPosition, tmpPosition2 - tmpPosition) & "]"
                        NewTitle = Trim(Replace(NewTitle, tmpZsfg, ""))
                    End If
                End If

                tmpPosition = 0
                tmpPosition = InStr(NewTitle, "{")
                If tmpPosition > 0 Then
                    tmpPosition2 = InStr(tmpPosition, NewTitle, "}")
                    If tmpPosition2 = 0 Then
                        NewTitle = Trim(Strings.Left(NewTitle, tmpPosition - 1))
                    Else
                        tmpZsfg = Mid(NewTitle, tmpPosition, tmpPosition2 - tmpPosition) & "}"
                        NewTitle = Trim(Replace(NewTitle, tmpZsfg, ""))
                    End If
                End If

                tmpPosition = 0
                tmpPosition = InStr(NewTitle, "(") + InStr(NewTitle, "[") + InStr(NewTitle, "{")
            Loop While tmpPosition > 0

            NewArtist = Remove_Sonderzeichen(NewArtist, True, 0, False)
            NewTitle = Remove_Sonderzeichen(NewTitle, True, 0, False)

            ' Builds a pattern with % between all characters; "AB C" gives "%A%B% %C", then "%A%B%
            ' %C%", and the "% %" replacement yields "%A%B%C%", matching any text that contains A,
            ' B, C in that order.
            Dim tmpArtist As String = "%" & Strings.Left(NewArtist, 1)
            For i As Integer = 2 To Len(NewArtist)
                tmpArtist &= "%" & Mid(NewArtist, i, 1)
            Next
            tmpArtist = Replace(tmpArtist, "%%", "%")
            Dim tmpTitle As String = "%" & Strings.Left(NewTitle, 1)
            For i As Integer = 2 To Len(NewTitle)
                tmpTitle &= "%" & Mid(NewTitle, i, 1)
            Next

            tmpArtist &= "%"
            tmpTitle &= "%"

            ' The cleanup drops spaces and doubled wildcards; an empty title ends up as "%", which
            ' matches any title.
            tmpTitle = Replace(tmpTitle, "% %", "%")
            tmpTitle = Replace(tmpTitle, "%%", "%")
            tmpArtist = Replace(tmpArtist, "% %", "%")
            tmpArtist = Replace(tmpArtist, "%%", "%")

            ' The fuzzy query also limits results to mp3, aac, mp4 and m4a rows, again highest
            ' bitrate first.
            OleDB_Command.CommandText = "SELECT Source FROM Musik_Dateien WHERE (Artist LIKE ? AND Title LIKE ?) AND (FileType='mp3' OR FileType='aac' OR FileType='mp4' OR FileType='m4a') ORDER BY BitRate DESC"
            OleDB_Command.Parameters.AddWithValue("@Artist", tmpArtist)
            OleDB_Command.Parameters.AddWithValue("@Title", tmpTitle)
            Try
                OleOVerb.Open()
                OleReader = OleDB_Command.ExecuteReader()

                ' A per-row candidate variable is used, so AlternativeDatei is only set once an
                ' existing file is found.
                While OleReader.Read()
                    Dim AlternativeDateiLikes As String = ""
                    Try
                        AlternativeDateiLikes = Restore_Sonderzeichen(OleReader.GetString(0))
                    Catch ex As Exception

                    End Try
                    If AlternativeDateiLikes <> "" Then
                        If System.IO.File.Exists(AlternativeDateiLikes) = True Then
                            AlternativeDatei = AlternativeDateiLikes
                            Exit While
                        End If
                    End If
                End While

                OleReader.Close()
            Catch
                ' Unlike the exact branch, errors here release the reader and connection and are
                ' rethrown to the caller.
                If OleReader IsNot Nothing Then OleReader.Close()
                OleOVerb.Close()
                OleOVerb.Dispose()
                Throw
            End Try
        End If

        ' Reached on both normal paths and after a swallowed exact-lookup error.
        OleOVerb.Close()
        OleOVerb.Dispose()

        Return AlternativeDatei

    End Function
#End Region
End Class
