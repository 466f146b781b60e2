Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Takes CD covers from the pictures stored in the music files: every archived CD without a cover
''' (or every CD, if chosen) gets the first picture found in the files of its tracks, as
''' Cover\Large, Medium and Small (300, 150 and 50 pixels). The dialog returns OK when at least
''' one cover was set; the CD area then rebuilds its cover caches.
''' </summary>
Public Class frm_ExtraktCover

    Private Anzahl As Integer

    Private Sub frm_ExtraktCover_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        CenterToParent()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9210) ' CD-Cover aus Musikdateien übernehmen
        LabelX1.Text = LangTxt(9211)
        chk_Ersetzen.Text = LangTxt(9212) ' Vorhandene Cover ersetzen
        btn_Starten.Text = LangTxt(9213) ' Starten
        btn_Schliessen.Text = LangTxt(9002) ' Schließen
    End Sub

    Private Sub btn_Starten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Starten.Click
        btn_Starten.Enabled = False
        btn_Schliessen.Enabled = False
        Cursor = Cursors.WaitCursor
        Dim Geprueft As Integer = 0
        Anzahl += CoverUebernehmen(chk_Ersetzen.Checked, Geprueft, ProgressBarX1)
        lbl_Ergebnis.Text = LangTxt(9215) & " " & Format(Geprueft, "0") & vbCrLf & LangTxt(9214) & " " & Format(Anzahl, "0")
        Cursor = Cursors.Default
        btn_Schliessen.Enabled = True
    End Sub

    Private Sub btn_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Schliessen.Click
        If Anzahl > 0 Then DialogResult = Windows.Forms.DialogResult.OK Else DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Sets the covers and returns how many CDs got one; Geprueft returns how many CDs were looked at.
    ''' </summary>
    Friend Shared Function CoverUebernehmen(ByVal Ersetzen As Boolean, ByRef Geprueft As Integer, Optional ByVal Fortschritt As ProgressBar = Nothing) As Integer
        Dim Ordner As String = GlobalSettings.Ordner_Datenbank & "Cover\"
        For Each u As String In {"Large", "Medium", "Small"}
            Directory.CreateDirectory(Ordner & u)
        Next

        ' The files of each CD, in track order.
        Dim CDs As New List(Of String)
        Dim DateienJeCD As New Dictionary(Of String, List(Of String))
        Using conn As New OleDbConnection(oConnConStr)
            conn.Open()
            Using cmd As New OleDbCommand("SELECT CDID, TMMFile FROM Tracks WHERE TMMFile<>'' ORDER BY CDID, TrackNo", conn)
                Using r As OleDbDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim CDID As String = "", Datei As String = ""
                        Try
                            CDID = r.GetString(0)
                            Datei = Restore_Sonderzeichen(r.GetString(1))
                        Catch ex As Exception
                        End Try
                        If CDID = "" Or Datei = "" Then Continue While
                        If Not DateienJeCD.ContainsKey(CDID) Then
                            DateienJeCD(CDID) = New List(Of String)
                            CDs.Add(CDID)
                        End If
                        DateienJeCD(CDID).Add(Datei)
                    End While
                End Using
            End Using
        End Using

        Dim Anzahl As Integer = 0
        Geprueft = 0
        If Fortschritt IsNot Nothing Then Fortschritt.Maximum = Math.Max(1, CDs.Count)
        For i As Integer = 0 To CDs.Count - 1
            Dim CDID As String = CDs(i)
            If Fortschritt IsNot Nothing Then
                Fortschritt.Value = i
                My.Application.DoEvents()
            End If
            If Not Ersetzen AndAlso File.Exists(Ordner & "Large\" & CDID & ".jpg") Then Continue For
            Geprueft += 1
            For Each Datei As String In DateienJeCD(CDID)
                Dim Bild As String = BildAusDatei(Datei)
                If Bild = "" Then Continue For
                WP.StandardBildResize_b(Bild, Ordner & "Large\" & CDID & ".jpg", 300, 300, 92)
                WP.StandardBildResize_b(Bild, Ordner & "Medium\" & CDID & ".jpg", 150, 150, 92)
                WP.StandardBildResize_b(Bild, Ordner & "Small\" & CDID & ".jpg", 50, 50, 92)
                Try
                    File.Delete(Bild)
                Catch ex As Exception
                End Try
                If File.Exists(Ordner & "Large\" & CDID & ".jpg") Then
                    GB_Helper.DB.Loeschen_150erCachbilder_von_CDID(CDID)
                    Anzahl += 1
                    Exit For
                End If
            Next
        Next
        If Fortschritt IsNot Nothing Then Fortschritt.Value = Fortschritt.Maximum
        Return Anzahl
    End Function

    ''' <summary>The first picture stored in a music file, saved as a temporary JPEG; "" when there is none.</summary>
    Private Shared Function BildAusDatei(ByVal Datei As String) As String
        If Not File.Exists(Datei) Then Return ""
        Try
            Using t As TagLib.File = TagLib.File.Create(Datei)
                If t.Tag.Pictures Is Nothing OrElse t.Tag.Pictures.Length = 0 Then Return ""
                Using img As Image = WP.mfPictureToImage(t.Tag.Pictures(0))
                    If img Is Nothing Then Return ""
                    Dim Ziel As String = GB_Helper.SessionTemp & Guid.NewGuid.ToString & ".jpg"
                    ' Written through a stream: the picture libraries of some platforms take no "\" paths.
                    Using fs As New FileStream(Ziel, FileMode.Create)
                        img.Save(fs, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                    Return Ziel
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
