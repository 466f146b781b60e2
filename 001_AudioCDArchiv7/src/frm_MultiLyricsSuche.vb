''' <summary>
''' Fetches the lyrics of the titles the caller listed in Arr_MultiLyricsSuche ("row¦lyric column¦
''' artist¦title" for rows of its title grid). Each lyric found goes into the grid cell, and the
''' caller's Aenderungen_Uebernehmen writes it to the file and the database, as for one title.
''' Callers use the default instance (ShowDialog, then Dispose).
''' </summary>
Public Class frm_MultiLyricsSuche
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Abbrechen As Boolean
    Private Laeuft As Boolean
    ''' <summary>Number of lyrics found in the last run.</summary>
    Friend Gefunden As Integer

    Private Sub frm_MultiLyricsSuche_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9520)
        lbl_Info.Text = String.Format(LangTxt(9521), Arr_MultiLyricsSuche.Count)
        btn_Schliessen.Text = LangTxt(2)
        CenterToParent()
        ' The search starts once the dialog is on screen.
        tmr_Start.Enabled = True
    End Sub

    Private Sub tmr_Start_Tick(sender As Object, e As EventArgs) Handles tmr_Start.Tick
        tmr_Start.Enabled = False
        LyricsSuchen()
    End Sub

    ''' <summary>The title grid of the calling form; in the jukebox the playlist grid when it had the focus.</summary>
    Private Function OwnerGrid() As C1.Win.C1FlexGrid.C1FlexGrid
        If Owner Is Nothing Then Return Nothing
        If TypeOf Owner Is frm_Jukebox Then
            ' The jukebox greys the grid that does not have the focus (Grid1_GotFocus/Grid2_GotFocus).
            Dim jb As frm_Jukebox = CType(Owner, frm_Jukebox)
            If jb.Grid1.ForeColor = Color.DimGray Then Return jb.Grid2
            Return jb.Grid1
        End If
        Dim Treffer() As Control = Owner.Controls.Find("Grid1", True)
        If Treffer.Length = 0 Then Return Nothing
        Return TryCast(Treffer(0), C1.Win.C1FlexGrid.C1FlexGrid)
    End Function

    Friend Sub LyricsSuchen()
        Laeuft = True
        Abbrechen = False
        Gefunden = 0
        Cursor = Cursors.WaitCursor
        Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = OwnerGrid()
        Dim f As Object = Owner
        ProgressBarX1.Maximum = Math.Max(1, Arr_MultiLyricsSuche.Count)
        For i As Integer = 0 To Arr_MultiLyricsSuche.Count - 1
            If Abbrechen Then Exit For
            ProgressBarX1.Value = i
            Dim Teile() As String = Split(CStr(Arr_MultiLyricsSuche(i)), "¦")
            If Teile.Length < 4 Then Continue For
            Dim Zeile As Integer = CInt(Val(Teile(0)))
            Dim Spalte As Integer = CInt(Val(Teile(1)))
            ' A "¦" inside the title split it further; the rest belongs to the title.
            Dim Artist As String = Teile(2)
            Dim Titel As String = String.Join("¦", Teile, 3, Teile.Length - 3)
            lbl_Status.Text = Artist & " - " & Titel
            My.Application.DoEvents()

            Dim Lyric As String = Replace(WP.getLyrics(Artist, Titel), "<br/>", vbCrLf)
            If Trim(Lyric) = "" Then Continue For
            Gefunden += 1
            If Grid IsNot Nothing AndAlso Zeile > 0 AndAlso Zeile < Grid.Rows.Count AndAlso Spalte >= 0 AndAlso Spalte < Grid.Cols.Count Then
                Grid.SetData(Zeile, Spalte, Lyric)
                Try
                    If TypeOf Owner Is frm_Jukebox Then
                        CType(Owner, frm_Jukebox).Aenderungen_Uebernehmen(ZuAendern.Lyric, Grid, Zeile)
                    Else
                        f.Aenderungen_Uebernehmen(ZuAendern.Lyric, Zeile)
                    End If
                Catch ex As Exception
                    ' A caller without Aenderungen_Uebernehmen: the lyric goes into the database row
                    ' of the file in the row's WIF column.
                    LyricInDB(Grid, Zeile, Lyric)
                End Try
            End If
        Next
        ProgressBarX1.Value = ProgressBarX1.Maximum
        Laeuft = False
        Cursor = Cursors.Default
        lbl_Status.Text = String.Format(LangTxt(9522), Gefunden, Arr_MultiLyricsSuche.Count)
        btn_Schliessen.Text = LangTxt(9508)
    End Sub

    Private Sub LyricInDB(ByVal Grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal Zeile As Integer, ByVal Lyric As String)
        For c As Integer = 0 To Grid.Cols.Count - 1
            If Grid.Cols(c).Name = "WIF" Then
                Dim Datei As String = CStr(Grid.GetUserData(Zeile, c))
                If Datei = "" Then Exit Sub
                Dim conn As New OleDb.OleDbConnection(oConnConStr)
                Dim cmd As New OleDb.OleDbCommand("UPDATE Musik_Dateien SET Lyric=?, LyTmr2=1 WHERE FileID=?", conn)
                cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(Lyric, True, 65500, False))
                cmd.Parameters.AddWithValue("?", DB.GetFileIDFromFilename(Datei, False))
                conn.Open()
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                conn.Close()
                conn.Dispose()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        If Laeuft Then
            Abbrechen = True
        Else
            Close()
        End If
    End Sub

    Private Sub frm_MultiLyricsSuche_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Laeuft Then
            Abbrechen = True
            e.Cancel = True
        End If
    End Sub

End Class
