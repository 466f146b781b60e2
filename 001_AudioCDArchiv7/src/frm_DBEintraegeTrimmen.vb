' Removes leading and trailing spaces from text columns in the CDS, Tracks and Musik_Dateien
' tables, and moves a trailing The, Der, Die or Das after the "<#44>" marker in Musik_Dateien
' artists to the front. Loading the form only starts Timer1, whose single tick does the work on
' one OleDb connection. Four SELECT passes read the affected rows and queue one UPDATE string per
' row, and the optional iTunes song list is trimmed in memory. Only after all four readers are
' closed do the queued UPDATEs run in order. Then flagged iTunes data is saved, RestartNormal is
' set and the form closes itself.
Imports System.Data.OleDb

Public Class frm_DBEintraegeTrimmen
    ''' <summary>
    ''' Load only sets texts, font and position and then enables Timer1, so the form can appear
    ''' before the database passes start in the tick.
    ''' </summary>
    Private Sub frm_DBEintraegeTrimmen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call setLangTexte()
        If WinAelterAlsVista Then Call GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        ' Only heights outside 14 to 16 trigger the resize: a FontHeight of 13 or 17 is adjusted,
        ' while 15 is left alone.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then Call GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)
        Me.CenterToParent()

        ' In restartNormal steht, ob von Form ...aus neu gestartet werden soll, statt normal zu schließen

        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Does the whole cleanup once. The order of the steps is reading every pass, trimming iTunes,
    ''' running the queued UPDATEs, closing the connection, saving iTunes and closing the form.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer is switched off first so the long-running work below is not started a second
        ' time by a later tick.
        Timer1.Enabled = False

        ' Each of the first three queries matches a row when any listed column begins (' %') or
        ' ends ('% ') with a space. For example, ' Abba' matches ' %', and rows without such
        ' spaces get no UPDATE.
        Const sql1 As String = "SELECT ID, DArtist, DAlbum, DGenre FROM CDS WHERE (DArtist LIKE ' %' OR DArtist LIKE '% ') OR (DAlbum LIKE ' %' OR DAlbum LIKE '% ') OR (DGenre LIKE ' %' OR DGenre LIKE '% ')"
        Const sql2 As String = "SELECT ID, TArtist, TTitle, Komponist, Dirigent, Orchester FROM Tracks WHERE (TArtist LIKE ' %' OR TArtist LIKE '% ') OR (TTitle LIKE ' %' OR TTitle LIKE '% ') OR (Komponist LIKE ' %' OR Komponist LIKE '% ') OR (Dirigent LIKE ' %' OR Dirigent LIKE '% ') OR (Orchester LIKE ' %' OR Orchester LIKE '% ')"
        Const sql3 As String = "SELECT ID, Album, Artist, Title, Genre, Komponist, Dirigent, Orchester FROM Musik_Dateien WHERE (Album LIKE ' %' OR Album LIKE '% ') OR (Artist LIKE ' %' OR Artist LIKE '% ') OR (Title LIKE ' %' OR Title LIKE '% ') OR (Genre LIKE ' %' OR Genre LIKE '% ') OR (Komponist LIKE ' %' OR Komponist LIKE '% ') OR (Dirigent LIKE ' %' OR Dirigent LIKE '% ') OR (Orchester LIKE ' %' OR Orchester LIKE '% ')"
        ' Matches Artist values that end in the "<#44>" marker followed by The, Der, Die or Das,
        ' with or without one space between them.
        Const sql4 As String = "SELECT ID, Artist FROM Musik_Dateien WHERE (Artist LIKE '%<#44>The' OR Artist LIKE '%<#44> The') OR (Artist LIKE '%<#44>Der' OR Artist LIKE '%<#44> Der') OR (Artist LIKE '%<#44>Die' OR Artist LIKE '%<#44> Die') OR (Artist LIKE '%<#44>Das' OR Artist LIKE '%<#44> Das')"
        ' Holds the UPDATE strings of all passes. They run only after every reader is closed, so
        ' no command is sent on the connection while a reader is still open on it.
        Dim sortSQL As New ArrayList

        Dim sql_connection = New OleDbConnection(oConnConStr)
        Dim sql_command = New OleDbCommand
        sql_command.Connection = sql_connection
        Dim Data_Reader As OleDbDataReader = Nothing
        Dim i As Integer
        Dim p As String

        Try
        sql_connection.Open()

        ' 1 Durchlauf: CDS-Tabelle
        sql_command.CommandText = sql1
        Data_Reader = sql_command.ExecuteReader
        While Data_Reader.Read
            ' DArtist and DSortArtist are both built from this restored text, while DAlbum and
            ' DGenre are only trimmed.
            Dim txt As String = GB_Helper.GBDB.Restore_Sonderzeichen(Data_Reader.GetString(Data_Reader.GetOrdinal("DArtist")))
            ' sortArtist neu setzen, bevor Text bereinigt wird
            sortSQL.Add( _
                "UPDATE CDS SET DArtist='" & _
                SqlText(Trim(GB_Helper.GBDB.Remove_Sonderzeichen(txt, True, 0, False))) & _
                "', DSortArtist='" & _
                SqlText(GB_Helper.GBDB.Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(txt), True, 0, False)) & _
                "', DAlbum='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("DAlbum")))) & _
                "', DGenre='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("DGenre")))) & _
                "' WHERE ID=" & _
                Format(Data_Reader.GetValue(Data_Reader.GetOrdinal("ID")), "#################0"))
        End While
        Data_Reader.Close()

        ' 2. Durchlauf: TRACKS-Tabelle
        sql_command.CommandText = sql2
        Data_Reader = sql_command.ExecuteReader
        While Data_Reader.Read
            sortSQL.Add( _
                "UPDATE Tracks SET TArtist='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("TArtist")))) & _
                "', TTitle='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("TTitle")))) & _
                "', Komponist='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Komponist")))) & _
                "', Dirigent='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Dirigent")))) & _
                "', Orchester='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Orchester")))) & _
                "' WHERE ID=" & _
                Format(Data_Reader.GetValue(Data_Reader.GetOrdinal("ID")), "#################0"))
        End While
        Data_Reader.Close()

        ' 3. DUrchlauf: Musik-Dateien-Tabelle
        sql_command.CommandText = sql3
        Data_Reader = sql_command.ExecuteReader
        While Data_Reader.Read
            ' Artist and SortArtist are derived from the raw Artist value here; the other columns
            ' are only trimmed.
            Dim txt As String = Data_Reader.GetString(Data_Reader.GetOrdinal("Artist"))
            sortSQL.Add( _
                "UPDATE Musik_Dateien SET Album='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Album")))) & _
                "', Artist='" & _
                SqlText(Trim(GB_Helper.GBDB.Remove_Sonderzeichen(txt, True, 255, False))) & _
                "', SortArtist='" & _
                SqlText(Trim(GB_Helper.GBDB.Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(txt), True, 255, False))) & _
                "', Title='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Title")))) & _
                "', Genre='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Genre")))) & _
                "', Komponist='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Komponist")))) & _
                "', Dirigent='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Dirigent")))) & _
                "', Orchester='" & _
                SqlText(Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Orchester")))) & _
                "' WHERE ID=" & _
                Format(Data_Reader.GetValue(Data_Reader.GetOrdinal("ID")), "#################0"))
        End While
        Data_Reader.Close()


        ' 4. Durchlauf: Aritikel mit The, Der, Das, Die
        sql_command.CommandText = sql4
        Data_Reader = sql_command.ExecuteReader
        While Data_Reader.Read
            ' The format gives the ID as plain digits with no grouping and at least one digit, for
            ' example 1234 becomes "1234" and 0 becomes "0", so it can be appended unquoted after
            ' WHERE ID=.
            p = Format(Data_Reader.GetValue(Data_Reader.GetOrdinal("ID")), "#################0")
            ' Trimming first makes sure the suffix checks below see the real end of the value.
            Dim txt As String = Trim(Data_Reader.GetString(Data_Reader.GetOrdinal("Artist")))
            ' Example: "Beatles<#44> The" ends in the 9-character "<#44> the". The nine characters
            ' are cut off and the rest is trimmed, giving "The Beatles". The lowercase compare
            ' also catches "THE" or "the".
            If Strings.Right(LCase(txt), 9) = "<#44> the" Then txt = "The " & Trim(Strings.Left(txt, Len(txt) - 9))
            If Strings.Right(LCase(txt), 9) = "<#44> der" Then txt = "Der " & Trim(Strings.Left(txt, Len(txt) - 9))
            If Strings.Right(LCase(txt), 9) = "<#44> die" Then txt = "Die " & Trim(Strings.Left(txt, Len(txt) - 9))
            If Strings.Right(LCase(txt), 9) = "<#44> das" Then txt = "Das " & Trim(Strings.Left(txt, Len(txt) - 9))

            ' Same move for the form without a space: "Beatles<#44>The" ends in the 8-character
            ' "<#44>the" and becomes "The Beatles".
            If Strings.Right(LCase(txt), 8) = "<#44>the" Then txt = "The " & Trim(Strings.Left(txt, Len(txt) - 8))
            If Strings.Right(LCase(txt), 8) = "<#44>der" Then txt = "Der " & Trim(Strings.Left(txt, Len(txt) - 8))
            If Strings.Right(LCase(txt), 8) = "<#44>die" Then txt = "Die " & Trim(Strings.Left(txt, Len(txt) - 8))
            If Strings.Right(LCase(txt), 8) = "<#44>das" Then txt = "Das " & Trim(Strings.Left(txt, Len(txt) - 8))


            ' A row also matched by sql3 gets two queued UPDATEs. This one runs later, so its
            ' Artist and SortArtist values are the ones left in the table.
            sortSQL.Add( _
                "UPDATE Musik_Dateien SET Artist='" & _
                SqlText(txt) & _
                "', SortArtist='" & _
                SqlText(GB_Helper.GBDB.Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(GB_Helper.GBDB.Restore_Sonderzeichen(txt)), True, 255, False)) & _
                "'  WHERE ID=" & _
                p)
        End While
        Data_Reader.Close()

        ' And ITunes:
        If avail_iTunes And CUsettings.deaktivieren_iTunes = False Then

            ' The library is initialised before iTunesData.Song is read.
            If Not iTunesLib_Inited Then
                Call WP.init_iTunesLib(False)
            End If

            '1. Itunesdaten gegen die Datenbank prüfen
            For i = 0 To UBound(iTunesData.Song)
                With iTunesData.Song(i)
                    If Not (.Album = Trim(.Album)) Then
                        .Album = Trim(.Album)
                        .NeedUpdate = True
                        iTunesData.NeedUpdate = True
                    End If
                    If Not (.Artist = Trim(.Artist)) Then
                        .Artist = Trim(.Artist)
                        .NeedUpdate = True
                        iTunesData.NeedUpdate = True
                    End If
                    If Not (.Genre = Trim(.Genre)) Then
                        .Genre = Trim(.Genre)
                        .NeedUpdate = True
                        iTunesData.NeedUpdate = True
                    End If
                    If Not (.Name = Trim(.Name)) Then
                        .Name = Trim(.Name)
                        .NeedUpdate = True
                        iTunesData.NeedUpdate = True
                    End If
                End With
            Next
        End If

        ' Statements run in queue order. One that throws is skipped, and the remaining ones still
        ' run.
        For i = 0 To sortSQL.Count - 1
            sql_command.CommandText = CStr(sortSQL(i))
            Try
                sql_command.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next
        Finally
            ' Closes a reader left open if a pass was interrupted, then closes and disposes the
            ' connection whether or not an error occurred.
            If Data_Reader IsNot Nothing Then Data_Reader.Close()
            sql_connection.Close()
            sql_connection.Dispose()
        End Try

        ' Saving happens only when the NeedUpdate flag is set, for example after the trimming
        ' above changed a song.
        If iTunesData.NeedUpdate Then Call WP.iTunesDB_aktualisieren_und_speichern()

        RestartNormal = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' literal of the built SQL, for
    ''' example O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub Form_LocationChanged(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles Me.LocationChanged
        ' Runs on every move of the form.
        Call WP.FormEnsureVisible(Me)
    End Sub

    Private Sub setLangTexte()
        ' Caption and label text come from GB_Helper.LangTxt by their numeric ids.
        Me.Text = GB_Helper.LangTxt(2773)
        LabelX1.Text = GB_Helper.LangTxt(2774)
    End Sub
End Class
