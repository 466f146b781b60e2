Imports System.Data.OleDb

''' <summary>
''' Changes the name an artist is sorted under ("Beatles, The" for "The Beatles"). The caller sets
''' ChangeSortIndexRealName (the artist as written) before ShowDialog and reloads its list on OK.
''' The pair goes into SrtIdx, and the sort columns of the library (Musik_Dateien, tmp_WMP) and of
''' the archive (CDS.DSortArtist) are set for that artist. An empty entry sorts the artist under
''' its own name.
''' </summary>
Public Class frm_SortIndexAendern

    Private Sub frm_SortIndexAendern_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        lbl_RealName.Text = ChangeSortIndexRealName
        txt_SortName.Text = WP.SortierIndex_fuer_Artist(ChangeSortIndexRealName)
        CenterToParent()
        txt_SortName.SelectAll()
        txt_SortName.Select()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9090) ' Sortierindex ändern
        lbl_Name.Text = LangTxt(9091) ' Name:
        lbl_SortName.Text = LangTxt(9092) ' Einsortieren unter:
        btn_OK.Text = LangTxt(9000) ' OK
        btn_Abbrechen.Text = LangTxt(9001) ' Abbrechen
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If Trim(ChangeSortIndexRealName) = "" Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
            Exit Sub
        End If
        SortIndexSpeichern(ChangeSortIndexRealName, txt_SortName.Text)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Stores SortName as the sort index of RealName and sets the sort columns of every title and
    ''' CD of that artist. The cached name lists are emptied so the next lookup reads SrtIdx again.
    ''' </summary>
    Friend Shared Sub SortIndexSpeichern(ByVal RealName As String, ByVal SortName As String)
        SortName = Trim(SortName)
        If SortName = "" Then SortName = RealName
        Dim RealDB As String = Remove_Sonderzeichen(RealName, True, 255, False)
        Dim SortDB As String = Remove_Sonderzeichen(SortName, True, 255, False)

        ' Sort names the program has derived but not yet stored are written first, so they cannot
        ' add a second entry for this artist afterwards.
        WP.Exec_Pending_Tag_Operations()

        Using conn As New OleDbConnection(oConnConStr)
            conn.Open()
            Dim Befehle() As String = {"DELETE FROM SrtIdx WHERE RealN=?",
                                       "INSERT INTO SrtIdx (RealN, SrtN) VALUES (?, ?)",
                                       "UPDATE Musik_Dateien SET SortArtist=? WHERE Artist=?",
                                       "UPDATE tmp_WMP SET SortArtist=? WHERE Artist=?",
                                       "UPDATE CDS SET DSortArtist=? WHERE DArtist=?"}
            For i As Integer = 0 To Befehle.Length - 1
                Using cmd As New OleDbCommand(Befehle(i), conn)
                    Select Case i
                        Case 0
                            cmd.Parameters.AddWithValue("?", RealDB)
                        Case 1
                            cmd.Parameters.AddWithValue("?", RealDB)
                            cmd.Parameters.AddWithValue("?", SortDB)
                        Case Else
                            cmd.Parameters.AddWithValue("?", SortDB)
                            cmd.Parameters.AddWithValue("?", RealDB)
                    End Select
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                End Using
            Next
        End Using

        Arr_RealNames = New ArrayList
        Arr_SortNames = New ArrayList
    End Sub

End Class
