Imports System.Data.OleDb

''' <summary>
''' Measures the tempo of every library title without a BPM value (Musik_Dateien.BPM = 0). Each title
''' is played silently on the dialog's own player; the tempo the player reports (BPMAvailable) goes
''' into the database through DB.Update_BPM_inDB, as when a title is played in the library.
''' </summary>
Public Class frm_FehlendeBPM
    Inherits DevComponents.DotNetBar.Office2007Form

    ' Longest wait for one title before it is left without a tempo.
    Private Const MaxWarteMS As Integer = 90000

    Private Titel As New List(Of String)
    Private Index As Integer = -1
    Private WarteMS As Integer
    Private TitelFertig As Boolean
    Private Abbrechen As Boolean
    Private Laeuft As Boolean
    Private PlayerBereit As Boolean
    ''' <summary>Number of titles that got a tempo in the last run.</summary>
    Friend Ermittelt As Integer

    Private Sub frm_FehlendeBPM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9525)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)
        TitelLaden()
        lbl_Info.Text = String.Format(LangTxt(9526), Titel.Count)
        btn_Start.Enabled = Titel.Count > 0
        CenterToParent()
    End Sub

    ''' <summary>The files of all titles without a tempo that exist on disk.</summary>
    Private Sub TitelLaden()
        Titel.Clear()
        Dim conn As New OleDbConnection(oConnConStr)
        Dim cmd As New OleDbCommand("SELECT Source FROM Musik_Dateien WHERE BPM=0 OR BPM IS NULL ORDER BY Artist, Title", conn)
        conn.Open()
        Dim rd As OleDbDataReader = cmd.ExecuteReader()
        While rd.Read()
            Try
                Dim Datei As String = Restore_Sonderzeichen(rd.GetString(0))
                If IO.File.Exists(Datei) Then Titel.Add(Datei)
            Catch ex As Exception
            End Try
        End While
        rd.Close()
        conn.Close()
        conn.Dispose()
    End Sub

    Friend Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        If Not PlayerBereit Then
            AudioDjStudio1.InitSoundSystem(1, 0, 0, 0, 0)
            AudioDjStudio1.SetAutomaticBPM(True)
            PlayerBereit = True
        End If
        btn_Start.Enabled = False
        btn_Schliessen.Text = LangTxt(2)
        Laeuft = True
        Abbrechen = False
        Ermittelt = 0
        Index = -1
        ProgressBarX1.Maximum = Math.Max(1, Titel.Count)
        Cursor = Cursors.AppStarting
        NaechsterTitel()
    End Sub

    Private Sub NaechsterTitel()
        AudioDjStudio1.StopSound(0)
        AudioDjStudio1.CloseSound(0)
        Do
            Index += 1
            If Abbrechen Or Index >= Titel.Count Then
                Ende()
                Exit Sub
            End If
            ProgressBarX1.Value = Index
            lbl_Status.Text = GBFF.TextMaxLaenge(Titel(Index), 70)
            If AudioDjStudio1.LoadSound(0, Titel(Index)) = AudioDjStudio.enumErrorCodes.ERR_NOERROR Then Exit Do
        Loop
        ' The title plays without sound; the tempo is reported while it plays.
        AudioDjStudio1.SetPlayerVolume(0, 0)
        AudioDjStudio1.PlaySound(0)
        TitelFertig = False
        WarteMS = 0
        tmr_Warten.Enabled = True
    End Sub

    Private Sub Ende()
        tmr_Warten.Enabled = False
        Laeuft = False
        Cursor = Cursors.Default
        ProgressBarX1.Value = ProgressBarX1.Maximum
        lbl_Status.Text = String.Format(LangTxt(9527), Ermittelt, Titel.Count)
        btn_Schliessen.Text = LangTxt(9508)
    End Sub

    Private Sub AudioDjStudio1_BPMAvailable(sender As Object, e As AudioDjStudio.BPMAvailableEventArgs) Handles AudioDjStudio1.BPMAvailable
        If Not Laeuft Or TitelFertig Then Exit Sub
        If e.fBPM > 0 Then
            DB.Update_BPM_inDB(Titel(Index), e.fBPM)
            Ermittelt += 1
        End If
        TitelFertig = True
    End Sub

    Private Sub AudioDjStudio1_SoundDone(sender As Object, e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundDone
        TitelFertig = True
    End Sub

    Private Sub tmr_Warten_Tick(sender As Object, e As EventArgs) Handles tmr_Warten.Tick
        WarteMS += tmr_Warten.Interval
        If TitelFertig Or Abbrechen Or WarteMS > MaxWarteMS Then
            tmr_Warten.Enabled = False
            NaechsterTitel()
        End If
    End Sub

    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        If Laeuft Then
            Abbrechen = True
        Else
            Close()
        End If
    End Sub

    Private Sub frm_FehlendeBPM_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Laeuft Then
            Abbrechen = True
            e.Cancel = True
        Else
            AudioDjStudio1.CloseSound(0)
        End If
    End Sub

End Class
