Imports System.Data.OleDb

''' <summary>
''' Checks that every music file of the library still exists (ribbon button "check music").
''' Missing files are listed in ArrFileNotFoundInfo ("path|FileID") and shown by
''' frm_ZeigeNichtgefundene; on Yes their entries leave the library: the Musik_Dateien rows, the
''' links of archive tracks and device lists and playlist entries to them.
''' </summary>
Public Class frm_MusikPruefen

    Private Sub frm_MusikPruefen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        CenterToParent()
        tmr_Start.Enabled = True
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9150) ' Musikdateien prüfen
        LabelX1.Text = LangTxt(9151) ' Die Musikdateien der Bibliothek werden geprüft...
        btn_Schliessen.Text = LangTxt(9002) ' Schließen
    End Sub

    Private Sub tmr_Start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Start.Tick
        tmr_Start.Enabled = False
        Cursor = Cursors.WaitCursor

        Dim Anzahl As Integer = FehlendeSuchen(ProgressBarX1)

        Cursor = Cursors.Default
        If ArrFileNotFoundInfo.Count = 0 Then
            LabelX1.Text = Format(Anzahl, "#########0") & " " & LangTxt(9152) ' Musikdateien geprüft: alle vorhanden.
        Else
            Dim f As New frm_ZeigeNichtgefundene
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
                Dim Entfernt As Integer = EintraegeEntfernen(ArrFileNotFoundInfo)
                LabelX1.Text = Format(Entfernt, "#########0") & " " & LangTxt(9153) ' Einträge aus der Bibliothek entfernt.
            Else
                LabelX1.Text = Format(ArrFileNotFoundInfo.Count, "#########0") & " " & LangTxt(9154) ' Musikdateien nicht gefunden.
            End If
            Try
                f.Dispose()
            Catch ex As Exception
            End Try
        End If
        btn_Schliessen.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills ArrFileNotFoundInfo with "path|FileID" of every library entry whose file is missing
    ''' and returns the number of entries checked.
    ''' </summary>
    Friend Shared Function FehlendeSuchen(Optional ByVal Fortschritt As ProgressBar = Nothing) As Integer
        Dim Pfade As New List(Of String), IDs As New List(Of String)
        Using conn As New OleDbConnection(oConnConStr)
            conn.Open()
            Using cmd As New OleDbCommand("SELECT Source, FileID FROM Musik_Dateien", conn)
                Using r As OleDbDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim Pfad As String = "", ID As String = ""
                        Try
                            Pfad = Restore_Sonderzeichen(r.GetString(0))
                            ID = r.GetString(1)
                        Catch ex As Exception
                        End Try
                        Pfade.Add(Pfad)
                        IDs.Add(ID)
                    End While
                End Using
            End Using
        End Using

        ArrFileNotFoundInfo = New ArrayList
        If Fortschritt IsNot Nothing Then Fortschritt.Maximum = Math.Max(1, Pfade.Count)
        For i As Integer = 0 To Pfade.Count - 1
            If Not IO.File.Exists(Pfade(i)) Then ArrFileNotFoundInfo.Add(Pfade(i) & "|" & IDs(i))
            If Fortschritt IsNot Nothing AndAlso i Mod 50 = 0 Then
                Fortschritt.Value = i
                My.Application.DoEvents()
            End If
        Next
        If Fortschritt IsNot Nothing Then Fortschritt.Value = Fortschritt.Maximum
        Return Pfade.Count
    End Function

    ''' <summary>
    ''' Removes the library entries of the given "path|FileID" list and returns how many there were.
    ''' </summary>
    Friend Shared Function EintraegeEntfernen(ByVal Liste As ArrayList) As Integer
        Dim IDs As New ArrayList
        For Each Eintrag As String In Liste
            Dim t() As String = Split(Eintrag, "|")
            If UBound(t) > 0 AndAlso t(1) <> "" Then IDs.Add(t(1))
        Next
        If IDs.Count = 0 Then Return 0

        Using conn As New OleDbConnection(oConnConStr)
            conn.Open()
            For Each ID As String In IDs
                For Each Befehl As String In {"DELETE FROM Musik_Dateien WHERE FileID=?",
                                              "UPDATE Tracks SET TMMFile='', TMMFileLength=0, FileID='' WHERE FileID=?"}
                    Using cmd As New OleDbCommand(Befehl, conn)
                        cmd.Parameters.AddWithValue("?", ID)
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    End Using
                Next
            Next
        End Using
        ' Device lists and playlists that hold these titles.
        GB_Helper.DB.vonPlaylisten_Entfernen(IDs)
        ' The file-name index and the title-scan counts of the CDs follow the library.
        GB_Helper.DB.GetFileIDFromFilename("", True)
        GB_Helper.DB.AnzahlTitelscans_Neu_Setzen("", False)
        Jetzt_CDs_Zaehlen = True
        Return IDs.Count
    End Function

End Class
