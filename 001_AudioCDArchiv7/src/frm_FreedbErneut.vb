Imports System.Data.OleDb

''' <summary>
''' Looks the selected CD of the archive (MarkierteCD.ACA_CDID) up in freedb again by its stored
''' freedb ID (WP.Freedb_AlleInfosHolen, on a worker thread), shows the entries found and, on OK,
''' writes the chosen one into the archive: artist, album, genre and year of the CD and artist and
''' title of its tracks. The CD area then reloads the CD.
''' </summary>
Public Class frm_FreedbErneut

    ''' <summary>
    ''' Stays empty when no CD is marked, and then the database lookup below is skipped.
    ''' </summary>
    Private CDID As String = ""
    Private CDDBID As String = ""
    ''' <summary>
    ''' Written by the worker thread and polled by tmr_Freedb on the UI thread. That tick is the
    ''' only place where the results reach the controls.
    ''' </summary>
    Private FreedbFertig As Boolean
    Private FreedbThread As Threading.Thread
    Private Eintrag As GB_Helper.FdbQ
    ''' <summary>
    ''' Set only after an entry has been parsed and shown in the grid. btn_OK_Click does nothing
    ''' while it is False, so a failed or empty entry cannot be saved.
    ''' </summary>
    Private EintragGeladen As Boolean

    Private Sub frm_FreedbErneut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        With Grid1
            .Cols.Count = 3
            .Cols.Fixed = 0
            .Rows.Count = 1
            .Rows.Fixed = 1
            .Cols(0).Caption = LangTxt(9050) : .Cols(0).Width = 40
            .Cols(1).Caption = LangTxt(9106) : .Cols(1).Width = 200
            .Cols(2).Caption = LangTxt(9108) : .Cols(2).Width = 250
        End With
        CenterToParent()

        CDID = MarkierteCD.ACA_CDID
        Dim Anzahl As Integer = 0
        If CDID <> "" Then
            Using conn As New OleDbConnection(oConnConStr)
                conn.Open()
                Using cmd As New OleDbCommand("SELECT CDDBID, TrackCount FROM CDS WHERE CDID=?", conn)
                    cmd.Parameters.AddWithValue("?", CDID)
                    Using r As OleDbDataReader = cmd.ExecuteReader()
                        If r.Read() Then
                            Try
                                ' If reading either column throws, the exception is swallowed.
                                ' When the ID read itself fails, CDDBID stays empty and Anzahl
                                ' stays 0, so the length check below stops the search.
                                CDDBID = Trim(LCase(r.GetString(0)))
                                Anzahl = CInt(Val(CStr(r.GetValue(1))))
                            Catch ex As Exception
                            End Try
                        End If
                    End Using
                End Using
            End Using
        End If
        ' Only an 8-character ID starts the search. Otherwise neither the thread nor the timer
        ' starts, and the hit list stays empty.
        If Len(CDDBID) <> 8 Then
            lbl_Status.Text = LangTxt(9201) ' Die CD hat keine freedb-ID.
            Exit Sub
        End If

        ' Only entries with the CD's number of tracks count.
        CurrentCDTracks = Anzahl
        lbl_Status.Text = LangTxt(9043) ' Die CD wird im Internet gesucht ...
        FreedbFertig = False
        ' Copies the ID into a local variable for the lambda, so the worker only reads this value
        ' and not the field.
        Dim ID As String = CDDBID
        FreedbThread = New Threading.Thread(Sub()
                                                Try
                                                    WP.Freedb_AlleInfosHolen(ID)
                                                Catch ex As Exception
                                                End Try
                                                ' Set after success and after a swallowed failure
                                                ' alike, so the timer always stops once the worker
                                                ' ends.
                                                FreedbFertig = True
                                            End Sub)
        ' As a background thread, it does not keep the process alive if the form or the
        ' application closes first.
        FreedbThread.IsBackground = True
        FreedbThread.Start()
        tmr_Freedb.Enabled = True
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9200) ' CD erneut bei freedb suchen
        lbl_Treffer.Text = LangTxt(9044) ' Gefundene Einträge:
        btn_OK.Text = LangTxt(9202) ' Übernehmen
        btn_Abbrechen.Text = LangTxt(9001) ' Abbrechen
    End Sub

    Private Sub tmr_Freedb_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Freedb.Tick
        If Not FreedbFertig Then Exit Sub
        tmr_Freedb.Enabled = False
        cbo_Treffer.Items.Clear()
        ' Each entry is split at its first "|". For example, "abc|def" gives p = 4, so the item is
        ' built from "def" and "abc". Entries without "|", or that start with it, are skipped.
        For Each a As String In AlternateCDs
            Dim p As Integer = InStr(a, "|")
            If p > 1 Then cbo_Treffer.Items.Add(New ValuePair(Mid(a, p + 1), Strings.Left(a, p - 1)))
        Next
        If cbo_Treffer.Items.Count > 0 Then
            lbl_Status.Text = Format(cbo_Treffer.Items.Count, "0") & " " & LangTxt(9048) ' Einträge gefunden
            ' Setting the index raises SelectedIndexChanged, which loads and shows the first
            ' entry.
            cbo_Treffer.SelectedIndex = 0
        Else
            lbl_Status.Text = LangTxt(9056) ' Keine Einträge gefunden.
        End If
    End Sub

    Private Sub cbo_Treffer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Treffer.SelectedIndexChanged
        ' Resets first, so any early exit below leaves OK disabled and the grid empty.
        EintragGeladen = False
        btn_OK.Enabled = False
        Grid1.Rows.Count = 1
        If cbo_Treffer.SelectedItem Is Nothing Then Exit Sub
        Try
            ' The parsed result is read back right away from the shared GB_Helper.FreedbInfo, so
            ' the copy in Eintrag belongs to the entry selected now.
            WP.Freedb_LoadXML_InFreedbInfoStruct(CStr(CType(cbo_Treffer.SelectedItem, ValuePair).Value))
            Eintrag = GB_Helper.FreedbInfo
        Catch ex As Exception
            Exit Sub
        End Try
        If Eintrag.TTitle Is Nothing Then Exit Sub
        ' Row 0 is the header, and track i goes to row i + 1. For example, 12 titles give 13 rows.
        Grid1.Rows.Count = Eintrag.TTitle.Length + 1
        For i As Integer = 0 To Eintrag.TTitle.Length - 1
            Grid1.SetData(i + 1, 0, i + 1)
            ' TArtist is read with the same index as TTitle.
            Grid1.SetData(i + 1, 1, Eintrag.TArtist(i))
            Grid1.SetData(i + 1, 2, Eintrag.TTitle(i))
        Next
        EintragGeladen = True
        btn_OK.Enabled = True
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If Not EintragGeladen Or CDID = "" Then Exit Sub
        EintragSpeichern(CDID, Eintrag)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>Writes a freedb entry over the data of an archived CD and its tracks.</summary>
    Friend Shared Sub EintragSpeichern(ByVal CDID As String, ByVal q As GB_Helper.FdbQ)
        Using conn As New OleDbConnection(oConnConStr)
            conn.Open()
            ' OleDb parameters are positional, so the order of the AddWithValue calls must match
            ' the order of the "?" marks.
            Using cmd As New OleDbCommand("UPDATE CDS SET DArtist=?, DSortArtist=?, DAlbum=?, DGenre=?, Jahr=? WHERE CDID=?", conn)
                cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(q.DArtist, True, 250, False))
                ' The sort artist is recomputed from the new artist, so sorting follows the freedb
                ' entry.
                cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(q.DArtist), True, 255, False))
                cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(q.DAlbum, True, 250, False))
                cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(q.DGenre, True, 250, False))
                cmd.Parameters.AddWithValue("?", CInt(q.DYear))
                cmd.Parameters.AddWithValue("?", CDID)
                cmd.ExecuteNonQuery()
            End Using
            If q.TTitle IsNot Nothing Then
                For i As Integer = 0 To q.TTitle.Length - 1
                    ' Entry track i is written to TrackNo i + 1. Rows that do not exist in Tracks
                    ' are not created, and the UPDATE simply changes nothing.
                    Using cmd As New OleDbCommand("UPDATE Tracks SET TArtist=?, TTitle=? WHERE CDID=? AND TrackNo=?", conn)
                        ' A missing artist or title is written as an empty string.
                        cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(If(q.TArtist(i), ""), True, 255, False))
                        cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(If(q.TTitle(i), ""), True, 255, False))
                        cmd.Parameters.AddWithValue("?", CDID)
                        cmd.Parameters.AddWithValue("?", i + 1)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End If
        End Using
        ' Raised only after both the CD row and the track rows have been written.
        Jetzt_CDs_Zaehlen = True
    End Sub

    Private Sub frm_FreedbErneut_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Only the timer is stopped. A running worker thread still finishes and sets FreedbFertig,
        ' but no tick handles it any more.
        tmr_Freedb.Enabled = False
    End Sub

End Class
