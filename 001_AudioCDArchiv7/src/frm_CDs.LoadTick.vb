' Completes the deferred start-up of the CDs form inside a one-shot timer tick. It stops the
' timer, merges this form's ribbon bars into the main window and locks the main ribbon panels
' while it works. On the first completed load it rebuilds the shared lookup and image cache lists,
' either left empty with their cache files deleted or reloaded from those files, and wraps each
' list as synchronized. It may also run a one-time pass that rewrites the DSortArtist column in
' the CDS table, then sets up buttons, the notes control, grid styles, categories and the speaker
' layout. Every tick ends by maximizing the form, re-enabling the main ribbon, optionally listing
' CDs or starting an archiving action, and recording the load duration once.
Imports System.ComponentModel
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports AudioDjStudio
Imports C1.Win.C1FlexGrid

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The body runs once per enabling of tmr_Load: the timer is switched off straight away and
    ''' isLoading blocks any tick that arrives while a load is already under way.
    ''' </summary>
    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        ' isLoading is set True further down and cleared only after the first-load work, so a tick
        ' entering during that span returns without touching anything.
        If isLoading = True Then Exit Sub

        ' Nothing in this method turns the timer back on, so a further load needs the timer to be
        ' enabled elsewhere.
        tmr_Load.Enabled = False

        ' The two name lists are replaced with new empty lists on every tick, whether or not the
        ' form has loaded before.
        Arr_RealNames = New ArrayList
        Arr_SortNames = New ArrayList

        frmMain.RibbonControlMain.TitleText = LangTxt(1141)
        frmMain.RibbonControlMain.RecalcLayout()
        isLoading = True
        ' The form stays minimized while it is being built and is maximized again once setup
        ' finishes.
        Me.WindowState = FormWindowState.Minimized

        ' The ribbon bars merge into the main ribbon tab named RibbonTabItem1; the three main
        ' ribbon panels stay disabled until the end of this method, so the user cannot navigate
        ' away mid-load.
        RibbonBarMergeContainer1.MergeIntoRibbonTabItemName = "RibbonTabItem1"
        RibbonBarMergeContainer1.MergeRibbonBars(frmMain.RibbonControlMain)
        frmMain.RibbonPanel1.Enabled = False
        frmMain.RibbonPanel2.Enabled = False
        frmMain.RibbonPanel3.Enabled = False
        frmMain.RibbonControlMain.RecalcLayout()
        frmMain.RibbonBar_Equalizer.BringToFront()

        TileSizeHD = 20
        TileSizeHM = 88
        TileSizeHO = 62

        lbl_BBTT.Text = ""
        lbl_MCTT.Text = ""
        lbl_CVTT.Text = ""

        ' A cache purge requested through settings: every cache list becomes a new empty list,
        ' DB.AnzahlTitelscans_Neu_Setzen is called, all eight cache files are deleted, and the
        ' flag is cleared so the purge happens only once.
        If CUsettings.CDs.CacheListeBereinigen = True Then

            ListInfo = New ArrayList
            ListInfoIDs = New ArrayList
            ListInfoImages = New ArrayList

            CacheImgIDs = New ArrayList
            CacheImg150 = New ArrayList
            CacheImg300 = New ArrayList

            CDData = New ArrayList
            CDDataIDs = New ArrayList

            ' == Threadsicheren ArrayList erstellen (Synchronized) ==
            If ListInfoIDs.IsSynchronized = False Then
                ' ArrayList.Synchronized returns a wrapper whose IsSynchronized is True, so each
                ' check wraps a list only once; the field then points to the wrapper, which locks
                ' each single call but not sequences of calls.
                ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
            End If
            If ListInfo.IsSynchronized = False Then
                ListInfo = ArrayList.Synchronized(ListInfo)
            End If
            If ListInfoImages.IsSynchronized = False Then
                ListInfoImages = ArrayList.Synchronized(ListInfoImages)
            End If

            If CDDataIDs.IsSynchronized = False Then
                CDDataIDs = ArrayList.Synchronized(CDDataIDs)
            End If
            If CDData.IsSynchronized = False Then
                CDData = ArrayList.Synchronized(CDData)
            End If

            If CacheImgIDs.IsSynchronized = False Then
                CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
            End If
            If CacheImg150.IsSynchronized = False Then
                CacheImg150 = ArrayList.Synchronized(CacheImg150)
            End If
            If CacheImg300.IsSynchronized = False Then
                CacheImg300 = ArrayList.Synchronized(CacheImg300)
            End If

            DB.AnzahlTitelscans_Neu_Setzen()

            Try
                ' Each delete has its own Try, so a locked or inaccessible file does not stop the
                ' remaining deletes; File.Delete does not throw when the file is simply absent.
                System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile1 & ".dat")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile2 & ".dat")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile3 & ".dat")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile4 & ".dat")
            Catch ex As Exception

            End Try

            Try
                System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile5 & ".dat")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile6 & ".dat")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile7 & ".dat")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile8 & ".dat")
            Catch ex As Exception

            End Try

            CUsettings.CDs.CacheListeBereinigen = False

            '============================================================================
        End If

        ' This block runs only until the first load completes, because Loaded_CDs is set True near
        ' the end; later ticks go straight to maximizing and re-enabling the UI. The form is shown
        ' minimized so its controls exist before they are filled.
        If Loaded_CDs = False Then
            Me.WindowState = FormWindowState.Minimized
            Me.Show()

            ' The lists are recreated here even after a purge; the branches below either leave
            ' them empty or replace them from the cache files.
            ListInfo = New ArrayList
            ListInfoIDs = New ArrayList
            ListInfoImages = New ArrayList

            CacheImgIDs = New ArrayList
            CacheImg150 = New ArrayList
            CacheImg300 = New ArrayList

            CDData = New ArrayList
            CDDataIDs = New ArrayList

            ' == Threadsicheren ArrayList erstellen (Synchronized) ==
            If ListInfoIDs.IsSynchronized = False Then
                ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
            End If
            If ListInfo.IsSynchronized = False Then
                ListInfo = ArrayList.Synchronized(ListInfo)
            End If
            If ListInfoImages.IsSynchronized = False Then
                ListInfoImages = ArrayList.Synchronized(ListInfoImages)
            End If

            If CDDataIDs.IsSynchronized = False Then
                CDDataIDs = ArrayList.Synchronized(CDDataIDs)
            End If
            If CDData.IsSynchronized = False Then
                CDData = ArrayList.Synchronized(CDData)
            End If

            If CacheImgIDs.IsSynchronized = False Then
                CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
            End If
            If CacheImg150.IsSynchronized = False Then
                CacheImg150 = ArrayList.Synchronized(CacheImg150)
            End If
            If CacheImg300.IsSynchronized = False Then
                CacheImg300 = ArrayList.Synchronized(CacheImg300)
            End If

            ' One-time pass guarded by Started_Build_695: each distinct non-empty DArtist gets an
            ' UPDATE that stores its WP.SortierIndex_fuer_Artist key in DSortArtist. Afterwards
            ' the other two build flags are cleared, which forces the cache-deleting branch below
            ' on this same tick.
            If CUsettings.Started_Build_695 = False Then

                With frmMain
                    ' Each label is refreshed at once because the UI thread stays busy with the
                    ' database work that follows and would not repaint otherwise.
                    .ReflectionImage1.Image = My.Resources.Refresh_Folder_128
                    .ReflectionLabel1.Refresh()
                    .LabelX2.Text = LangTxt(7438)
                    .LabelX2.Refresh()
                    .LabelX1.Text = LangTxt(7439)
                    .LabelX1.Refresh()
                End With

                Dim Conn As New OleDbConnection(oConnConStr)

                Dim Command As New OleDbCommand
                Command.Connection = Conn
                Dim Reader As OleDbDataReader = Nothing
                Try
                Conn.Open()

                Command.CommandText = "SELECT DISTINCT(DArtist) FROM CDS WHERE DArtist<>''"

                ' Updates are gathered first and run only after Reader.Close, because the same
                ' Command object serves both the reader and the updates and cannot be reused while
                ' its reader is open.
                Dim Arr_SQL As ArrayList = New ArrayList

                Dim ArtistSort As String
                Reader = Command.ExecuteReader()
                While Reader.Read()
                    ArtistSort = ""
                    Try
                        ' The raw DArtist is passed through Restore_Sonderzeichen and trimmed; any
                        ' read failure leaves ArtistSort empty, and such a row, like a name that
                        ' trims to nothing, produces no UPDATE.
                        ArtistSort = Trim(Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("DArtist"))))
                    Catch ex As Exception

                    End Try
                    If ArtistSort <> "" Then
                        ' Both the sort key and the WHERE value go through Remove_Sonderzeichen(…,
                        ' True), so the comparison uses the same re-encoded form of the name that
                        ' the new sort value is stored in.
                        Arr_SQL.Add("UPDATE CDS SET DSortArtist='" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(ArtistSort), True) & "' WHERE DArtist='" & Remove_Sonderzeichen(ArtistSort, True) & "'")
                    End If
                End While
                Reader.Close()

                ' Each UPDATE has its own Try, so one failing artist is skipped and the remaining
                ' statements still run.
                If Arr_SQL.Count > 0 Then
                    For i As Integer = 0 To Arr_SQL.Count - 1
                        Command.CommandText = Arr_SQL.Item(i)
                        Try
                            Command.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                    Next
                End If

                Finally
                    ' Runs even when the query or reader throws; the reader is closed here when an
                    ' exception skipped the earlier Close, and closing an already closed reader is
                    ' harmless.
                    If Reader IsNot Nothing Then Reader.Close()
                    Command.Dispose()
                    Conn.Close()
                    Conn.Dispose()
                End Try

                ' Setting this flag True stops the pass from running again; clearing the two
                ' others sends this tick into the cache-delete branch that follows.
                CUsettings.Started_Build_695 = True
                CUsettings.Started_Build_679 = False
                CUsettings.Started_Build_683 = False
            End If

            ' If either build flag is False, the caches are discarded instead of loaded: both
            ' flags become True, DB.AnzahlTitelscans_Neu_Setzen runs and all eight cache files are
            ' deleted, leaving the empty lists created above. Otherwise the Else branch reloads
            ' the lists from disk.
            If CUsettings.Started_Build_679 = False Or CUsettings.Started_Build_683 = False Then

                With frmMain
                    .ReflectionImage1.Image = My.Resources.Refresh_Folder_128
                    .ReflectionLabel1.Refresh()
                    .LabelX2.Text = LangTxt(7438)
                    .LabelX2.Refresh()
                    .LabelX1.Text = LangTxt(7439)
                    .LabelX1.Refresh()
                End With
                CUsettings.Started_Build_679 = True
                CUsettings.Started_Build_683 = True

                ' DoEvents followed by a 300 ms pause lets the updated main-form labels paint
                ' before the blocking file work starts.
                Application.DoEvents()
                Thread.Sleep(300)

                DB.AnzahlTitelscans_Neu_Setzen()

                Try
                    System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile1 & ".dat")
                Catch ex As Exception

                End Try
                Try
                    System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile2 & ".dat")
                Catch ex As Exception

                End Try
                Try
                    System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile3 & ".dat")
                Catch ex As Exception

                End Try
                Try
                    System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile4 & ".dat")
                Catch ex As Exception

                End Try

                Try
                    System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile5 & ".dat")
                Catch ex As Exception

                End Try
                Try
                    System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile6 & ".dat")
                Catch ex As Exception

                End Try
                Try
                    System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile7 & ".dat")
                Catch ex As Exception

                End Try
                Try
                    System.IO.File.Delete(CacheOrdner & "\" & DBSettings.CacheFile8 & ".dat")
                Catch ex As Exception

                End Try

            Else

                ' A list is replaced from its file only when the file exists and GBFF.FileSize
                ' reports more than 10; otherwise the empty list stays. Each file is checked on
                ' its own, so if only CacheFile1 is missing, ListInfoIDs stays empty while the
                ' other seven lists may still load.
                If System.IO.File.Exists(CacheOrdner & "\" & DBSettings.CacheFile1 & ".dat") = True Then
                    If GBFF.FileSize(CacheOrdner & "\" & DBSettings.CacheFile1 & ".dat") > 10 Then
                        ListInfoIDs = GBFF.LoadArrayList(CacheOrdner & "\" & DBSettings.CacheFile1 & ".dat")
                    End If
                End If

                If System.IO.File.Exists(CacheOrdner & "\" & DBSettings.CacheFile2 & ".dat") = True Then
                    If GBFF.FileSize(CacheOrdner & "\" & DBSettings.CacheFile2 & ".dat") > 10 Then
                        ListInfo = GBFF.LoadArrayList(CacheOrdner & "\" & DBSettings.CacheFile2 & ".dat")
                    End If
                End If

                If System.IO.File.Exists(CacheOrdner & "\" & DBSettings.CacheFile3 & ".dat") = True Then
                    If GBFF.FileSize(CacheOrdner & "\" & DBSettings.CacheFile3 & ".dat") > 10 Then
                        ListInfoImages = GBFF.LoadArrayList(CacheOrdner & "\" & DBSettings.CacheFile3 & ".dat")
                    End If
                End If

                If System.IO.File.Exists(CacheOrdner & "\" & DBSettings.CacheFile4 & ".dat") = True Then
                    If GBFF.FileSize(CacheOrdner & "\" & DBSettings.CacheFile4 & ".dat") > 10 Then
                        CDDataIDs = GBFF.LoadArrayList(CacheOrdner & "\" & DBSettings.CacheFile4 & ".dat")
                    End If
                End If

                If System.IO.File.Exists(CacheOrdner & "\" & DBSettings.CacheFile5 & ".dat") = True Then
                    If GBFF.FileSize(CacheOrdner & "\" & DBSettings.CacheFile5 & ".dat") > 10 Then
                        CDData = GBFF.LoadArrayList(CacheOrdner & "\" & DBSettings.CacheFile5 & ".dat")
                    End If
                End If

                If System.IO.File.Exists(CacheOrdner & "\" & DBSettings.CacheFile6 & ".dat") = True Then
                    If GBFF.FileSize(CacheOrdner & "\" & DBSettings.CacheFile6 & ".dat") > 10 Then
                        CacheImgIDs = GBFF.LoadArrayList(CacheOrdner & "\" & DBSettings.CacheFile6 & ".dat")
                    End If
                End If

                If System.IO.File.Exists(CacheOrdner & "\" & DBSettings.CacheFile7 & ".dat") = True Then
                    If GBFF.FileSize(CacheOrdner & "\" & DBSettings.CacheFile7 & ".dat") > 10 Then
                        CacheImg150 = GBFF.LoadArrayList(CacheOrdner & "\" & DBSettings.CacheFile7 & ".dat")
                    End If
                End If

                If System.IO.File.Exists(CacheOrdner & "\" & DBSettings.CacheFile8 & ".dat") = True Then
                    If GBFF.FileSize(CacheOrdner & "\" & DBSettings.CacheFile8 & ".dat") > 10 Then
                        CacheImg300 = GBFF.LoadArrayList(CacheOrdner & "\" & DBSettings.CacheFile8 & ".dat")
                    End If
                End If

            End If

            ' == Threadsicheren ArrayList erstellen (Synchronized) ==
            If ListInfoIDs.IsSynchronized = False Then
                ' Lists returned by GBFF.LoadArrayList replace the wrappers made earlier, so they
                ' are wrapped again here; lists that were not reloaded are already wrapped and
                ' pass through unchanged.
                ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
            End If
            If ListInfo.IsSynchronized = False Then
                ListInfo = ArrayList.Synchronized(ListInfo)
            End If
            If ListInfoImages.IsSynchronized = False Then
                ListInfoImages = ArrayList.Synchronized(ListInfoImages)
            End If

            If CDDataIDs.IsSynchronized = False Then
                CDDataIDs = ArrayList.Synchronized(CDDataIDs)
            End If
            If CDData.IsSynchronized = False Then
                CDData = ArrayList.Synchronized(CDData)
            End If

            If CacheImgIDs.IsSynchronized = False Then
                CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
            End If
            If CacheImg150.IsSynchronized = False Then
                CacheImg150 = ArrayList.Synchronized(CacheImg150)
            End If
            If CacheImg300.IsSynchronized = False Then
                CacheImg300 = ArrayList.Synchronized(CacheImg300)
            End If

            Dim sp_Height As Integer = 32

            ' The manual number field can be edited only when automatic numbering is switched off
            ' in the archiving settings.
            num_Info1_Nummer2.Enabled = Not CUsettings.Archivieren.Automatisch_Nummerieren
            ' These delete, copy, cover and jukebox buttons start out disabled; nothing later in
            ' this method enables them.
            btn_Loeschen_Musikdateien.Enabled = False
            btn_CDvollstLoeschen.Enabled = False
            btn_CDLoeschen_OhneMusik.Enabled = False

            btn_PlayInJukebox.Enabled = False

            btn_Kopieren_CD.Enabled = False
            btn_Kopieren_Export.Enabled = False
            btn_Kopieren_Geraet.Enabled = False
            btn_Kopieren_iTunes.Enabled = False
            btn_Kopieren_WMP.Enabled = False

            ' iTunes and WMP entries are shown only when the player is available and not
            ' deactivated in settings; the same expression is repeated for each button and menu
            ' item.
            btn_Kopieren_iTunes.Visible = (avail_iTunes = True) And CUsettings.deaktivieren_iTunes = False
            mnu_Kopie_iTunes.Visible = (avail_iTunes = True) And CUsettings.deaktivieren_iTunes = False

            btn_2CDs_iTunes.Visible = (avail_iTunes = True) And CUsettings.deaktivieren_iTunes = False
            btn_Allg_iTunes.Visible = (avail_iTunes = True) And CUsettings.deaktivieren_iTunes = False

            btn_Kopieren_WMP.Visible = (avail_WMP = True) And CUsettings.deaktivieren_WMP = False
            mnu_Kopie_WMP.Visible = (avail_WMP = True) And CUsettings.deaktivieren_WMP = False

            btn_2CDs_WMP.Visible = (avail_WMP = True) And CUsettings.deaktivieren_WMP = False
            btn_Allg_WMP.Visible = (avail_WMP = True) And CUsettings.deaktivieren_WMP = False

            btn_Coverbild_AusDatei.Enabled = False
            btn_Coverbild_Drucken.Enabled = False
            btn_Coverbild_InetSuche.Enabled = False
            btn_Coverbild_Loeschen.Enabled = False
            btn_Coverbild_Scannen.Enabled = False
            btn_Coverbild_Speichern.Enabled = False

            btn_CoverEdit.Enabled = False

            ' The default lists and the CD settings are loaded before AllowClientLoad is set True.
            VorgabeListen_Erstellen()

            EinstellungenCDs_Laden()

            AllowClientLoad = True
            '=== Notizen-Usercontrol erstellen ==========================================
            If NoteUC Is Nothing Then
                Try
                    NoteUC = New ucNotizEdit
                Catch ex As Exception
                End Try
            End If
            If NoteUC.IsDisposed Then
                Try
                    NoteUC = New ucNotizEdit
                Catch ex As Exception
                End Try
            End If
            Try
                With NoteUC
                    .Bounds = New Rectangle(0, 0, Panel_CDNotiz.Width, Panel_CDNotiz.Height)
                End With
            Catch ex As Exception
            End Try

            If NoteUC IsNot Nothing Then
                Try
                    ' Added to Panel_CDNotiz and sized to fill it from its top-left corner;
                    ' Panel_CDNotiz_SizeChanged is also called once at the end of the first load.
                    Panel_CDNotiz.Controls.Add(NoteUC)
                    With NoteUC
                        .Bounds = New Rectangle(0, 0, Panel_CDNotiz.Width, Panel_CDNotiz.Height)
                        .Visible = True
                    End With
                Catch ex As Exception
                End Try
            End If

            ' Four 18×18 solid-colour bitmaps become cell backgrounds for the grid styles below;
            ' filling 20×20 from -1,-1 covers every edge pixel. Only the Graphics objects are
            ' disposed, since the styles keep using the bitmaps.
            Dim b16_1 As New Bitmap(18, 18, Imaging.PixelFormat.Format32bppArgb)
            Dim gx16_1 As Graphics = Graphics.FromImage(b16_1)
            gx16_1.FillRectangle(Brushes.LemonChiffon, -1, -1, 20, 20)
            gx16_1.Dispose()

            Dim b16_2 As New Bitmap(18, 18, Imaging.PixelFormat.Format32bppArgb)
            Dim gx16_2 As Graphics = Graphics.FromImage(b16_2)
            gx16_2.FillRectangle(Brushes.Ivory, -1, -1, 20, 20)
            gx16_2.Dispose()
            '=============
            Dim b16_3 As New Bitmap(18, 18, Imaging.PixelFormat.Format32bppArgb)
            Dim gx16_3 As Graphics = Graphics.FromImage(b16_3)
            gx16_3.FillRectangle(Brushes.LightCyan, -1, -1, 20, 20)
            gx16_3.Dispose()

            Dim b16_4 As New Bitmap(18, 18, Imaging.PixelFormat.Format32bppArgb)
            Dim gx16_4 As Graphics = Graphics.FromImage(b16_4)
            gx16_4.FillRectangle(Brushes.Azure, -1, -1, 20, 20)
            gx16_4.Dispose()

            With Grid_FullTitleList
                ' Note1/Note2 and Lyric1/Lyric2 each pair two similar background colours;
                ' ComboList "..." gives their cells an ellipsis button instead of a text editor.
                CSNote1 = .Styles.Add("Note1")
                With CSNote1
                    .BackgroundImage = b16_1
                    .ComboList = "..."
                End With
                CSNote2 = .Styles.Add("Note2")
                With CSNote2
                    .BackgroundImage = b16_2
                    .ComboList = "..."
                End With
                CSLyric1 = .Styles.Add("Lyric1")
                With CSLyric1
                    .BackgroundImage = b16_3
                    .ComboList = "..."
                End With
                CSLyric2 = .Styles.Add("Lyric2")
                With CSLyric2
                    .BackgroundImage = b16_4
                    .ComboList = "..."
                End With
                ' Cells using the Dauer style are edited through MaskedTextBox1.
                CSDauer = .Styles.Add("Dauer")
                With CSDauer
                    .Editor = MaskedTextBox1
                End With
            End With

            ' Fills Tree_Kategorien, which must happen before the start node is looked up near the
            ' end of the first load.
            Kategorien_Laden()

            ' Math.Abs turns a negative return from GetOutputSpeakersCount into its magnitude;
            ' both players 0 and 1 are routed to output device 0.
            nSpeakers = Math.Abs(AudioDjStudio1.GetOutputSpeakersCount(0))
            AudioDjStudio1.SetPlayerOutputDevice(0, 0)
            AudioDjStudio1.SetPlayerOutputDevice(1, 0)

            ' An unset second speaker falls back to SPKR_RY before it is used for player 1.
            If CUsettings.Speaker_2nd = enumSpeakers.SPKR_NON Then
                CUsettings.Speaker_2nd = enumSpeakers.SPKR_RY
            End If

            ' With rear speakers allowed, the count picks the layout: 8 or more gives SC_7_1, 6–7
            ' SC_5_1, 4–5 SC_4_0 on both players, with player 0 on SPKR_LA and player 1 on
            ' Speaker_2nd. Below 4 only player 0 is set, to STEREO_2_0 on SPKR_LA. Example:
            ' nSpeakers = 6 selects SC_5_1. When DisableREARspeaker is True nothing is configured
            ' here.
            If CUsettings.DisableREARspeaker = False Then

                If nSpeakers >= 8 Then

                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SC_7_1)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SC_7_1)
                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.SPKR_LA)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                ElseIf nSpeakers >= 6 Then

                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SC_5_1)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SC_5_1)
                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.SPKR_LA)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                ElseIf nSpeakers >= 4 Then

                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SC_4_0)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SC_4_0)
                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.SPKR_LA)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                Else

                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.STEREO_2_0)
                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.SPKR_LA)

                End If
            End If

            ' WP.Reset_ADJ_Engines is called between the two speaker set-ups.
            WP.Reset_ADJ_Engines(True, FirstInitForm.CDs)

            '===========================================================================
            If nSpeakers < 4 Then

                nSpeakers = Math.Abs(AudioDjStudio1.GetOutputSpeakersCount(0))
                AudioDjStudio1.SetPlayerOutputDevice(0, 0)
                AudioDjStudio1.SetPlayerOutputDevice(1, 0)

                If CUsettings.Speaker_2nd = enumSpeakers.SPKR_NON Then
                    CUsettings.Speaker_2nd = enumSpeakers.SPKR_RY
                End If

                If CUsettings.DisableREARspeaker = False Then

                    If nSpeakers >= 8 Then

                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SC_7_1)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SC_7_1)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.SPKR_LA)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    ElseIf nSpeakers >= 6 Then

                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SC_5_1)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SC_5_1)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.SPKR_LA)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    ElseIf nSpeakers >= 4 Then

                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.SC_4_0)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.SC_4_0)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.SPKR_LA)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    Else

                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.STEREO_2_0)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.SPKR_LA)

                    End If
                End If

            End If
            '===============================================================================

        End If


        ' From here on the code runs on every tick, not only the first load.
        Me.WindowState = FormWindowState.Maximized
        Me.BringToFront()
        frmMain.Panel_LoadIndikator.Visible = False
        frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_CDs)

        ' Starts tmr_WatchCDs and sets Jetzt_CDs_Zaehlen so that a CD count is requested.
        tmr_WatchCDs.Enabled = True
        Jetzt_CDs_Zaehlen = True

        ' Position slider type 1 and full volume (100) are set on every tick.
        Slider_Pos.SliderTyp = 1
        Slider_Volume.Value = 100
        '================================================================================

        ButtonStyle_ArchivButton()

        ' The archive button pulses only while the archiving counter is 3 or less; any error from
        ' Pulse is ignored.
        If CUsettings.Archivieren.Counter <= 3 Then
            Try
                btn_CDarchivieren.Pulse(5)
            Catch ex As Exception

            End Try

        End If

        frmMain.Panel_LoadIndikator.Visible = False

        ' The device popup is always rebuilt; the WMP popup only when WMP is available and
        ' enabled, otherwise its copy button is disabled.
        BuildGeraetePopup()
        If avail_WMP = True And CUsettings.deaktivieren_WMP = False Then
            BuildWMPpopup()
        Else
            btn_Kopieren_WMP.Enabled = False
        End If

        set_CD_VisualStyle()

        ' First load only: the start category node is selected by StartSelKateNodeName, and the
        ' first CD is selected if the list is not empty. LoadComplete is set before the size
        ' handlers are called by hand with Nothing arguments, so they lay out for the current
        ' sizes and must accept a Nothing sender.
        If Loaded_CDs = False Then
            Try
                Tree_Kategorien.SelectedNode = Tree_Kategorien.FindNodeByName(StartSelKateNodeName)
            Catch ex As Exception

            End Try
            With Lvw_CDs
                If .Items.Count > 0 Then
                    .Items(0).Selected = True
                End If
            End With

            LoadComplete = True

            Lvw_CDs_SizeChanged(Nothing, Nothing)
            Tree_Kategorien_SizeChanged(Nothing, Nothing)
            Panel_Schnellzugriff_SizeChanged(Nothing, Nothing)
            Panel_CDNotiz_SizeChanged(Nothing, Nothing)
            '=================
        End If


        ' From now on isLoading no longer blocks ticks, and Loaded_CDs makes later ticks skip the
        ' first-load block.
        isLoading = False
        Loaded_CDs = True

        ' CDs are listed here only while ErstesAuflistenDurch is False; this method never sets
        ' that flag.
        If ErstesAuflistenDurch = False Then
            CDS_Auflisten()
        End If

        checkRibbonsWidth()

        ' Scrolling up three times and then calling EnsureVisible brings the CDs gallery button
        ' into view; each call is guarded so a failing scroll does not stop the load.
        For i As Integer = 0 To 2
            Try
                frmMain.GalleryContainer2.ScrollUp()
            Catch ex As Exception

            End Try
        Next
        Try
            frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_CDs)
        Catch ex As Exception

        End Try

        ' Re-enables the navigation controls and the three ribbon panels disabled at the start of
        ' the method.
        frmMain.RibbonBar_Navigation.Enabled = True
        frmMain.BubbleBar1.Enabled = True
        frmMain.GalleryButton_CDs.Checked = True

        frmMain.RibbonPanel1.Enabled = True
        frmMain.RibbonPanel2.Enabled = True
        frmMain.RibbonPanel3.Enabled = True
        frmMain.RibbonControlMain.RecalcLayout()

        ' At most one start-up action runs, with CD archiving taking precedence; each flag is
        ' cleared before the handler is called, so later ticks do not repeat the action.
        If StartUp_CDarchivieren = True Then
            StartUp_CDarchivieren = False
            btn_CDarchivieren_Click(Nothing, Nothing)
        ElseIf StartUp_MP3CDarchivieren = True Then
            StartUp_MP3CDarchivieren = False
            btn_MP3CDarchivieren_Click(Nothing, Nothing)
        End If

        lbl_CDListInfo.Refresh()
        Bar_CDs.RecalcLayout()

        ' === Performance Index =======================================================
        If Ladezeitgemessen = False Then
            Ladezeitgemessen = True
            If CUsettings.PerformanceIndex.DisablePerformanceCounter = False Then
                CUsettings.PerformanceIndex.StartCDsDuration = WP.TimeDouble() - CUsettings.PerformanceIndex.Begin_CDsShow
                If CUsettings.PerformanceIndex.StartCDsDuration > 0 Then
                    CUsettings.PerformanceIndex.StartCDsDurData.Add(Format(CUsettings.PerformanceIndex.StartCDsDuration, "#################0"))
                End If
            End If
        End If
        ' === Performance Index =======================================================
    End Sub

End Class
