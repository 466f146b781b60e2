' Sets up the player form when its load timer fires. It merges the form's ribbon bars into the
' main window and labels the six colour-marking button pairs. On the first load only, it builds
' the tree, loads settings, and sets the output device and speaker layout of the two audio-engine
' players. It then maximizes the form, fills the grid and rebuilds the device copy popup from the
' Player table, where iPod and iPhone entries get a submenu of their stored playlists. Every popup
' item carries a Tag of PlayerID plus "◌" plus an optional playlist name or marker, and Loaded_WMP
' separates the first load from later activations.
Imports System.Math
Imports System.Data.OleDb
Imports System.Text
Imports System.Threading
Imports WMPLib
Imports AudioDjStudio
Imports DevComponents.DotNetBar
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports DevComponents.AdvTree
Imports System.Data
Imports C1.Win.C1Report
Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Form"

    ''' <summary>
    ''' The timer switches itself off at once, so this setup runs once each time the timer is
    ''' enabled.
    ''' </summary>
    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        Dim bFirstIniStarted As Boolean
        tmr_Load.Enabled = False
        Arr_RealNames = New ArrayList
        Arr_SortNames = New ArrayList


        frmMain.RibbonControlMain.TitleText = LangTxt(1144)
        frmMain.RibbonControlMain.RecalcLayout()
        Me.WindowState = FormWindowState.Minimized

        ClearGrid(0)
        GridIsEditieren = False
        isFillGrid = True

        RibbonBarMergeContainer1.MergeIntoRibbonTabItemName = "RibbonTabItem1"
        RibbonBarMergeContainer1.MergeRibbonBars(frmMain.RibbonControlMain)

        ' The main window's three ribbon panels stay disabled during setup and are enabled again
        ' at the end of this handler.
        frmMain.RibbonPanel1.Enabled = False
        frmMain.RibbonPanel2.Enabled = False
        frmMain.RibbonPanel3.Enabled = False

        frmMain.RibbonControlMain.RecalcLayout()

        Me.WindowState = FormWindowState.Minimized


        Me.Show()

        Dim ButtonMarkierung As String = ""

        ' Each of the six captions comes from the language text unless the library settings hold a
        ' non-empty custom colour name. Both buttons of a pair, such as btn_Markierung_1 and
        ' btn_Markierung_01, get the same caption.
        ButtonMarkierung = LangTxt(1853)
        If CUsettings.Bibliothek.FarbName1 <> "" Then ButtonMarkierung = CUsettings.Bibliothek.FarbName1
        btn_Markierung_1.Text = ButtonMarkierung
        btn_Markierung_01.Text = ButtonMarkierung

        ButtonMarkierung = LangTxt(1854)
        If CUsettings.Bibliothek.FarbName2 <> "" Then ButtonMarkierung = CUsettings.Bibliothek.FarbName2
        btn_Markierung_2.Text = ButtonMarkierung
        btn_Markierung_02.Text = ButtonMarkierung


        ButtonMarkierung = LangTxt(1855)
        If CUsettings.Bibliothek.FarbName3 <> "" Then ButtonMarkierung = CUsettings.Bibliothek.FarbName3
        btn_Markierung_3.Text = ButtonMarkierung
        btn_Markierung_03.Text = ButtonMarkierung

        ButtonMarkierung = LangTxt(1856)
        If CUsettings.Bibliothek.FarbName4 <> "" Then ButtonMarkierung = CUsettings.Bibliothek.FarbName4
        btn_Markierung_4.Text = ButtonMarkierung
        btn_Markierung_04.Text = ButtonMarkierung


        ButtonMarkierung = LangTxt(1857)
        If CUsettings.Bibliothek.FarbName5 <> "" Then ButtonMarkierung = CUsettings.Bibliothek.FarbName5
        btn_Markierung_5.Text = ButtonMarkierung
        btn_Markierung_05.Text = ButtonMarkierung


        ButtonMarkierung = LangTxt(1858)
        If CUsettings.Bibliothek.FarbName6 <> "" Then ButtonMarkierung = CUsettings.Bibliothek.FarbName6
        btn_Markierung_6.Text = ButtonMarkierung
        btn_Markierung_06.Text = ButtonMarkierung

        bFirstIniStarted = True

        ' The heavy initialization runs only while Loaded_WMP is False. Later activations take the
        ' Else branch, which sets DoNothingOnRowColChange to True, but the flag is reset to False
        ' further below before the grid is filled.
        If Loaded_WMP = False Then
            BuildTree()

            ' The iTunes copy controls appear only when iTunes is available and not disabled in
            ' the settings.
            btn_Kopieren_iTunes.Enabled = avail_iTunes And (Not CUsettings.deaktivieren_iTunes)
            btn_Kopieren_iTunes.Visible = avail_iTunes And (Not CUsettings.deaktivieren_iTunes)

            mnu_Kopie_iTunes.Visible = avail_iTunes And (Not CUsettings.deaktivieren_iTunes)


            bFirstIniStarted = False
            lbl_Info1_PlayTitle.Text = ""
            lbl_Info1_PlayTitle.Tag = ""

            ' The pause button is placed exactly over the play button, so the two share one spot.
            btn_Pause.Location = btn_Play.Location
            Slider_Pos.SliderTyp = 1

            ' These key handlers attach to the inner TextBox of the search field. Because this
            ' block runs only on the first load, they are added only once.
            AddHandler txt_BenutzerSuche.TextBox.KeyPress, AddressOf txt_BenutzerSuche_KeyPress
            AddHandler txt_BenutzerSuche.TextBox.KeyDown, AddressOf txt_BenutzerSuche_KeyDown
            AddHandler txt_BenutzerSuche.TextBox.KeyUp, AddressOf txt_BenutzerSuche_KeyUp


            Einstellungen_WMP_Laden()
            DoNothingOnRowColChange = False

            'Speaker 2nd und Speakerkonfig setzen
            nSpeakers = Abs(CInt(AudioDjStudio1.GetOutputSpeakersCount(0)))
            ' Both players send to output device 0. The speaker count used below is the absolute
            ' value of what the engine reports for device 0.
            AudioDjStudio1.SetPlayerOutputDevice(0, 0)


            'Player 2
            AudioDjStudio1.SetPlayerOutputDevice(1, 0)

            ' Player 0 is always put on Links, so a second-player setting of Links is changed to
            ' Rechts to keep the two players apart.
            If CUsettings.Speaker_2nd = enumSpeakers.Links Then CUsettings.Speaker_2nd = enumSpeakers.Rechts
            ' The speaker mode is chosen by count: 8 or more gives 7.1, 6 or 7 gives 5.1, 4 or 5
            ' gives 3.1, and fewer gives 1.1. For example, nSpeakers = 6 sets 5.1 on both players,
            ' player 0 on Links and player 1 on Speaker_2nd. When DisableREARspeaker is True, none
            ' of this is applied.
            If CUsettings.DisableREARspeaker = False Then

                If nSpeakers >= 8 Then

                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SpeakersMode7Point1)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SpeakersMode7Point1)

                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Links)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                ElseIf nSpeakers >= 6 Then

                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SpeakersMode5Point1)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SpeakersMode5Point1)

                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Links)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                ElseIf nSpeakers >= 4 Then

                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SpeakersMode3Point1)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SpeakersMode3Point1)

                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Links)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                Else


                    ' With fewer than four speakers, only player 0 gets a mode and a speaker.
                    ' Player 1 keeps its defaults.
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SpeakersMode1Point1)

                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Links)

                End If
            End If

            'Player 1 und 2 öffnen

            WP.Reset_ADJ_Engines(True, FirstInitForm.WMP)

            'Problem Bei Soundkarten 2 Kanal
            If nSpeakers < 4 Then

                ' After the engines are reset, a count below four repeats the whole device and
                ' speaker setup on the reset engines. The count is read again, so a different
                ' value can select a different branch.
                nSpeakers = Abs(CInt(AudioDjStudio1.GetOutputSpeakersCount(0)))
                AudioDjStudio1.SetPlayerOutputDevice(0, 0)


                'Player 2
                AudioDjStudio1.SetPlayerOutputDevice(1, 0)

                If CUsettings.Speaker_2nd = enumSpeakers.Links Then CUsettings.Speaker_2nd = enumSpeakers.Rechts
                If CUsettings.DisableREARspeaker = False Then

                    If nSpeakers >= 8 Then

                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SpeakersMode7Point1)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SpeakersMode7Point1)

                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Links)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    ElseIf nSpeakers >= 6 Then

                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SpeakersMode5Point1)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SpeakersMode5Point1)

                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Links)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    ElseIf nSpeakers >= 4 Then

                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SpeakersMode3Point1)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SpeakersMode3Point1)

                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Links)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    Else


                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SpeakersMode1Point1)

                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Links)

                    End If
                End If

            End If
        Else
            ' A repeat activation skips the engine setup entirely and only suppresses row/column
            ' change handling until the flag is cleared below.
            DoNothingOnRowColChange = True
        End If

        lbl_CVTT.Text = ""
        Me.WindowState = FormWindowState.Maximized

        Me.BringToFront()
        ' LoadComplete and Loaded_WMP are set here, so the next tick of tmr_Load takes the Else
        ' branch above.
        LoadComplete = True


        frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_WMP)
        ' The watch timer starts only once the form is loaded and maximized.
        tmr_WatchWMP.Enabled = True
        txt_Lyric.Border.Class = ""
        Loaded_WMP = True
        ActiveFormName = Me.Name
        DoNothingOnRowColChange = False

        ' The selection is reset to row 0 and isFillGrid is cleared before FillGrid runs.
        Bib_SelectedRow = 0
        isFillGrid = False

        frmMain.Panel_LoadIndikator.Visible = False
        FillGrid()
        ' The device popup is rebuilt on every activation, so players added to the Player table
        ' since the last visit appear.
        BuildGeraetePopup()

        checkRibbonsWidth()

        ' Up to ten scroll steps move the gallery to its start, and any exception is ignored.
        ' EnsureVisible then brings the WMP gallery button into view.
        For k As Integer = 0 To 9
            Try
                frmMain.GalleryContainer2.ScrollUp()

            Catch ex As Exception

            End Try
        Next

        Try
            frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_WMP)

        Catch ex As Exception

        End Try
        frmMain.RibbonBar_Navigation.Enabled = True
        frmMain.BubbleBar1.Enabled = True

        frmMain.GalleryButton_WMP.Checked = True

        frmMain.RibbonPanel1.Enabled = True
        frmMain.RibbonPanel2.Enabled = True
        frmMain.RibbonPanel3.Enabled = True

        frmMain.RibbonControlMain.RecalcLayout()

    End Sub

    ''' <summary>
    ''' Clears the copy-to-device submenu and adds one item per row of Player, sorted by name.
    ''' PlayerTyp 2 is shown as iPod, 3 as iPhone, 4 as Windows Mobile, and any other value as MP3
    ''' player.
    ''' </summary>
    Private Sub BuildGeraetePopup()
        btn_Kopieren_Geraet.SubItems.Clear()
        Dim oConnection As New OleDbConnection(oConnConStr)
        Dim oCommand As New OleDbCommand
        oCommand.Connection = oConnection
        Dim drGeraete As OleDbDataReader = Nothing
        oConnection.Open()

        oCommand.CommandText = "SELECT PlayerID, PlayerName, PlayerTyp FROM Player ORDER BY PlayerName ASC"
        drGeraete = oCommand.ExecuteReader
        Dim PlayerTyp As Integer
        Dim ParentButton As DevComponents.DotNetBar.ButtonItem
        Dim PlayerID As String

        Do While drGeraete.Read

            ParentButton = New DevComponents.DotNetBar.ButtonItem
            With ParentButton
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                PlayerID = drGeraete.GetString(drGeraete.GetOrdinal("PlayerID"))
                PlayerTyp = drGeraete.GetValue(drGeraete.GetOrdinal("PlayerTyp"))
                Select Case PlayerTyp
                    Case 2
                        .Image = My.Resources.iPod_32
                        ' The stored name passes through Restore_Sonderzeichen, and its ampersands
                        ' are doubled so they show as text instead of being read as mnemonic
                        ' prefixes.
                        .Text = "<i>iPod</i><br/><b>" & Replace(Restore_Sonderzeichen(drGeraete.GetString(drGeraete.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                        Add_iPod_Playlist_Buttons(PlayerID, ParentButton, PlayerTyp)
                    Case 3
                        .Image = My.Resources.iPhone_als_Icon_32
                        .Text = "<i>iPhone</i><br/><b>" & Replace(Restore_Sonderzeichen(drGeraete.GetString(drGeraete.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                        Add_iPod_Playlist_Buttons(PlayerID, ParentButton, PlayerTyp)
                    Case 4
                        .Image = My.Resources.Windowsfahne_32
                        .Text = "<i>Windows Mobile</i><br/><b>" & Replace(Restore_Sonderzeichen(drGeraete.GetString(drGeraete.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                    Case Else
                        .Image = My.Resources.MP3_Player_32
                        .Text = "<i>MP3-Player</i><br/><b>" & Replace(Restore_Sonderzeichen(drGeraete.GetString(drGeraete.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                End Select

                ' A Tag with nothing after "◌" stands for the device itself. Only non-iPod/iPhone
                ' items get a click handler here, because iPod and iPhone items just open their
                ' playlist submenu.
                .Tag = PlayerID & "◌"
                If PlayerTyp <> 2 And PlayerTyp <> 3 Then AddHandler ParentButton.Click, AddressOf Add_Geraet_Click

            End With

            btn_Kopieren_Geraet.SubItems.Add(ParentButton)
        Loop
        ' The reader and connection are closed here only when the read loop finishes without an
        ' exception.
        drGeraete.Close()
        oConnection.Close()
        oConnection.Dispose()
    End Sub

    Private Sub Add_iPod_Playlist_Buttons(ByVal PlayerID As String, ByVal ParentButton As DevComponents.DotNetBar.ButtonItem, ByVal PlayerTyp As Integer)
        Dim oConnection As New OleDbConnection(oConnConStr)
        Dim oCommand As New OleDbCommand
        oCommand.Connection = oConnection
        Dim drWork As OleDbDataReader = Nothing
        Dim ListPlaylists As ArrayList
        oConnection.Open()
        ListPlaylists = New ArrayList

        oCommand.CommandText = "SELECT DISTINCT PLName FROM iPod_Playlists WHERE PlayerID=? AND PLName<>''"
        oCommand.Parameters.AddWithValue("@PlayerID", PlayerID)
        drWork = oCommand.ExecuteReader
        Do While drWork.Read
            ListPlaylists.Add(Restore_Sonderzeichen(drWork.GetString(0)))
        Loop
        drWork.Close()
        oConnection.Close()
        oConnection.Dispose()
        ' The list is sorted after Restore_Sonderzeichen has been applied, so the menu order
        ' follows the restored names.
        ListPlaylists.Sort()

        ' The first entry takes the same bare Tag that non-iPod devices use on their parent item.
        ' Its icon depends on whether PlayerTyp is 3 (iPhone) or not.
        Dim ButtonNewPL As New DevComponents.DotNetBar.ButtonItem
        With ButtonNewPL
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            .Tag = PlayerID & "◌"
            .Text = LangTxt(1465)
            If PlayerTyp = 3 Then
                .Image = My.Resources.iPhone_als_Icon_16
            Else
                .Image = My.Resources.iPod_16
            End If
        End With
        AddHandler ButtonNewPL.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(ButtonNewPL)

        Dim ButtonPL As DevComponents.DotNetBar.ButtonItem
        For i As Integer = 0 To ListPlaylists.Count - 1
            ButtonPL = New DevComponents.DotNetBar.ButtonItem
            With ButtonPL
                ' Only the first playlist starts a group, so a separator appears only when at
                ' least one playlist exists.
                If i = 0 Then .BeginGroup = True
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                .Image = My.Resources.WMP_Playlist_16
                .Text = Replace(ListPlaylists.Item(i), "&", "&&")
                ' The Tag joins the player ID and the playlist name; for example, PlayerID "7" and
                ' playlist "Rock" give "7◌Rock".
                .Tag = PlayerID + "◌" + ListPlaylists.Item(i)
            End With
            AddHandler ButtonPL.Click, AddressOf Add_Geraet_Click
            ParentButton.SubItems.Add(ButtonPL)
        Next
        'Neue Playlist  mu+¿lauf anbieten
        Dim ButtonNeuePL As DevComponents.DotNetBar.ButtonItem
        ButtonNeuePL = New DevComponents.DotNetBar.ButtonItem
        With ButtonNeuePL
            ' This entry always comes last, after a separator. The marker text after "◌" lets the
            ' click handler tell a new-playlist request apart from an existing playlist name.
            .BeginGroup = True
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            .Tag = PlayerID & "◌***NEUEPLAYLIST***"
            .Text = LangTxt(1468)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler ButtonNeuePL.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(ButtonNeuePL)
    End Sub

#End Region

End Class
