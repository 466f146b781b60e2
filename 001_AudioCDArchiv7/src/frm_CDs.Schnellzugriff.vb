' Event handlers for the CD archive window: renumbering all CDs in the database, jumping through
' the CD list by first letter, switching title-related buttons on and off from the grid selection,
' applying the chosen colour scheme, and opening the dialogs for adding CDs, sampling a track,
' editing ringtones and viewing a product page. These handlers share state held outside this code,
' such as the Geoeffnet_* window flags, isCDLaden with TabIsChanging, Hoerprobe_Artist and
' Hoerprobe_Title, and the EditorOpen* fields. Several buttons have a twin ending in "2" that
' copies their Enabled state and forwards its click. Tab switches rely on SelectedTabChanging
' running before SelectedTabChanged, so the saved isCDLaden value can be restored.
Imports System.Data.OleDb
Imports mshtml
Imports AudioCDArchiv7.CD_Functions
Imports AudioCDArchiv7.GB_Functions
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports TagLib
Imports ClikOnce_Debug
Imports WMPservice
Imports GB_Helper
Imports AudioCDArchiv7.WP_Module1
Imports C1.C1Excel

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives every CD a new DNo2 number from 1 upwards, in ascending DLabel order. With three CDs
    ''' whose labels sort as A, B, C, they get DNo2 1, 2 and 3. It then reloads cached data and
    ''' offers to switch on automatic numbering.
    ''' </summary>
    Private Sub btn_CDs_NeuNummern_Click(sender As System.Object, e As System.EventArgs) Handles btn_CDs_NeuNummern.Click

        'Alle Titel des Archives neu nummerieren 
        If GBmsg(LangTxt(1541), LangTxt(1542), MsgboxImage.Information,
                 GBMSGButton.OkCancel, 1, False, False, "", False, "", 0, False) <> MsgBoxResult.Ok Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor show before the database work blocks the UI thread.
        My.Application.DoEvents()

        Dim CDArr As New ArrayList
        Dim cmdSel As OleDbCommand
        Dim DBConn As New OleDbConnection(oConnConStr)
        cmdSel = New OleDbCommand
        cmdSel.Connection = DBConn
        Dim DBReaderSel As OleDbDataReader = Nothing
        ' The sort order of this query decides the new numbers, so the IDs are collected first and
        ' the updates run afterwards.
        cmdSel.CommandText = "SELECT CDID FROM CDS ORDER BY DLabel ASC"
        Try
        DBConn.Open()
        DBReaderSel = cmdSel.ExecuteReader

        While DBReaderSel.Read
            Dim x As String = ""
            ' A row whose CDID can't be read as a string is skipped, so it gets no number and the
            ' numbers after it close the gap.
            Try
                x = DBReaderSel.GetString(0)
            Catch ex As Exception
            End Try
            If x <> "" Then
                CDArr.Add(x)
            End If
        End While

        ' The reader is closed before the UPDATE loop because the same command and connection are
        ' reused for the updates.
        DBReaderSel.Close()

        For i As Integer = 0 To CDArr.Count - 1
            ' The number goes into the SQL text as a plain integer, and the CDID is passed as a
            ' parameter. A failed update is ignored, so that CD keeps its old number and the loop
            ' carries on.
            cmdSel.CommandText = "UPDATE CDS SET DNo2=" & _
                    Format((i + 1), "##############0") & _
                    " WHERE CDID=?"
            cmdSel.Parameters.Clear()
            cmdSel.Parameters.AddWithValue("@CDID", CDArr(i))
            Try
                cmdSel.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next

        Finally
            ' Runs even if opening or reading fails, so the connection is released and the cursor
            ' restored. Any such exception still propagates, and the refresh steps below are then
            ' skipped.
            If DBReaderSel IsNot Nothing Then DBReaderSel.Close()
            DBConn.Close()
            DBConn.Dispose()
            Me.Cursor = Cursors.Default
        End Try


        Me.Cursor = Cursors.Default

        ' Cached CD data and categories are reloaded, and the selection timer is restarted, so the
        ' window shows the new numbers.
        Cache_von_CD_Zuruecksetzen("", False, False, True)
        Kategorien_Laden(False)
        tmr_CDSelChange.Enabled = True

        ' If automatic numbering is already on, the user only gets a notice. Otherwise they are
        ' asked whether to turn it on, and a Yes is saved to the user settings straight away.
        If CUsettings.Archivieren.Automatisch_Nummerieren Then
            GBmsg(LangTxt(1543),
                  LangTxt(1544),
                  MsgboxImage.Information,
                  GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
        Else
            If GBmsg(LangTxt(1545),
                  LangTxt(1544),
                  MsgboxImage.Fragezeichen,
                  GBMSGButton.YesNo, 1, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
                CUsettings.Archivieren.Automatisch_Nummerieren = True
                WP.Save_CU_Settings("", False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the MP3 archiving window only while neither the CD archiving window nor the MP3
    ''' archiving window is open.
    ''' </summary>
    Private Sub btn_MP3CDarchivieren_Click(sender As System.Object, e As System.EventArgs) Handles btn_MP3CDarchivieren.Click
        If Not Geoeffnet_CDArchivieren And Not Geoeffnet_MP3CDArchivieren Then
            frm_MP3CDarchivieren.Show()
        End If
    End Sub

    ''' <summary>
    ''' Resets the audio engines when a CD player reports READY. This happens only after the form
    ''' has finished loading, while this form is the active one and while no CD archiving window is
    ''' open.
    ''' </summary>
    Private Sub AudioDjStudio1_CdPlayerStatusChanged(ByVal sender As Object, ByVal e As AudioDjStudio.CdPlayerStatusChangedEventArgs) Handles AudioDjStudio1.CdPlayerStatusChanged
        If (AudioDjStudio1.GetCdStatus(e.nPlayerIndex) = AudioDjStudio.enumCdStatus.READY) And LoadComplete Then
            If ActiveFormName = Me.Name Then
                If Geoeffnet_CDArchivieren = False Then
                    Console.WriteLine("CDChange-CDS")
                    WP.Reset_ADJ_Engines(False, FirstInitForm.Keine)
                End If
            End If
        End If
    End Sub


    Private Sub btn_LyricEditieren_Click(sender As System.Object, e As System.EventArgs) Handles btn_LyricEditieren.Click
        'Das Feature ist noch zu verbuggt!
    End Sub

    Private Sub btn_Kopieren_WMP_PopupOpen(sender As Object, e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_Kopieren_WMP.PopupOpen
        If avail_WMP And Not CUsettings.deaktivieren_WMP Then
            BuildWMPpopup()
        End If
    End Sub

    ''' <summary>
    ''' Sets the grid style and the window style from CUsettings.VisualStyle. Values 1 to 7 each
    ''' choose a fixed pair, and any other value uses the default pair in Case Else.
    ''' </summary>
    Sub set_CD_VisualStyle()
        'Stellt ein, wann welcher Visual Style für die Objekte aktiv ist

        Select Case CUsettings.VisualStyle
            Case Is = 1 'weiß
                If CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case Is = 2 'grau
                If CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Silver
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case Is = 3 'metallic
                If CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case Is = 4 'blau
                If CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case Is = 5 'grün
                If CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case Is = 6 'rot
                If CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
            Case Is = 7 'blau, system
                If CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue
            Case Else
                If CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
        End Select

        ' With office styles turned off, the grid uses the system style whatever scheme was chosen
        ' above.
        If Not CUsettings.useGridOfficeStyle Then Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.System

        ' Builds a 240×24 image in one solid colour to use as the background of highlighted grid
        ' cells: a fixed light colour with office styles, otherwise the system highlight colour.
        Dim BM As New Bitmap(240, 24, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim BMbrush As Brush
        Dim g As Graphics = Graphics.FromImage(BM)
        If CUsettings.useGridOfficeStyle Then
            BMbrush = New SolidBrush(Color.FromArgb(255, 234, 236, 245))
        Else
            BMbrush = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
        End If
        g.FillRectangle(BMbrush, 0, 0, 240, 24)
        ' A clone is assigned because the bitmap, its Graphics and the brush are all disposed just
        ' below.
        Grid_FullTitleList.Styles.Highlight.BackgroundImage = CType(BM.Clone, Bitmap)
        g.Dispose()
        BMbrush.Dispose()
        BM.Dispose()

    End Sub

    ''' <summary>
    ''' The progress bar and the CD list info label share a spot. The label shows only while the bar
    ''' is hidden, and the bar is then laid out again to fit the label.
    ''' </summary>
    Private Sub ProgressBar_LoadCDs_VisibleChanged(sender As Object, e As System.EventArgs) Handles ProgressBar_LoadCDs.VisibleChanged
        lbl_CDListInfo.Visible = Not ProgressBar_LoadCDs.Visible
        If lbl_CDListInfo.Visible Then
            lbl_CDListInfo.Refresh()
            Bar_CDs.RecalcLayout()
        End If
    End Sub

    Private Sub TabControlPanel3_SizeChanged(sender As Object, e As System.EventArgs) Handles TabControlPanel3.SizeChanged
        ' Keeps Panel1 filling the tab panel, less the label, the bubble bar and fixed offsets. A
        ' small panel can give a negative result here.
        Panel1.Height = TabControlPanel3.Height - lbl_BBTT.Height - BubbleBar1.Height - 200 - 15
    End Sub

    ''' <summary>
    ''' Shows the dialog modally, then disposes it. Forms shown with ShowDialog are not disposed
    ''' when they close, and any error while disposing is ignored.
    ''' </summary>
    Private Sub btn_CDausInet_Click(sender As System.Object, e As System.EventArgs) Handles btn_CDausInet.Click
        Dim tmp_Form As Form = New frm_CDInet
        tmp_Form.ShowDialog(Me)
        Try
            tmp_Form.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_CDvonHand_Click(sender As System.Object, e As System.EventArgs) Handles btn_CDvonHand.Click
        Dim tmp_Form As Form = New frm_CDvonHand
        tmp_Form.ShowDialog(Me)
        Try
            tmp_Form.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works out which title buttons are usable from the current tab and grid selection. The sample
    ''' button needs exactly one selected data row with non-empty TITEL_3 and TITEL_4 cells. The
    ''' ringtone editor needs the TITEL_1 file to exist, and "assign music file" is enabled when
    ''' that file is missing or has no path.
    ''' </summary>
    Private Sub CheckTitelAktionen()
        Dim Hoerprobe As Boolean = False
        Dim CDinGerät As Boolean = False

        ' The sample fields are cleared on every call, so a stale track is never sampled after the
        ' selection changes.
        Hoerprobe_Artist = ""
        Hoerprobe_Title = ""

        btn_KlingeltonEditor.Enabled = False
        If TabControl1.SelectedTab.Name = TabItem_CDInfos.Name Then
            If Grid_FullTitleList.Rows.Selected.Count = 1 Then
                Dim gridrow As Integer = Grid_FullTitleList.Row
                ' A row number of 0 is not treated as a track row.
                If gridrow > 0 Then
                    'nur wenn eine und nur eine Zeile im Grid ausgewählt ist kann ein Titel angehört werden!

                    Dim tmp_Zahl As String = ""
                    Try
                        ' tmp_Zahl holds the TITEL_3 cell text, which becomes Hoerprobe_Artist. An
                        ' unreadable cell just counts as empty.
                        tmp_Zahl = Trim(Grid_FullTitleList.GetData(gridrow, getTitelColNoFromName("TITEL_3")))
                    Catch ex As Exception

                    End Try

                    Dim tmp_Titel As String = ""
                    Try
                        tmp_Titel = Trim(Grid_FullTitleList.GetData(gridrow, getTitelColNoFromName("TITEL_4")))
                    Catch ex As Exception

                    End Try

                    If (tmp_Zahl <> "") And (tmp_Titel <> "") Then
                        Hoerprobe = True
                        Hoerprobe_Artist = tmp_Zahl
                        Hoerprobe_Title = tmp_Titel
                    End If

                    Dim Titelcolumn As String = ""
                    Dim Titelcolumnno As Integer = getTitelColNoFromName("TITEL_1")
                    ' If the TITEL_1 column isn't found, the method returns at once. The
                    ' selection-count switch and the last two button updates are then skipped, so
                    ' those buttons keep their previous state.
                    If Titelcolumnno < 0 Then
                        Exit Sub
                    Else
                        Titelcolumn = Grid_FullTitleList.GetUserData(gridrow, Titelcolumnno)

                    End If

                    Console.WriteLine(Grid_FullTitleList.GetUserData(gridrow, getTitelColNoFromName("TITEL_7")))
                    ' TITEL_1 user data holds a file path. An existing file enables the ringtone
                    ' editor, while a missing file or empty path enables assigning a music file.
                    If Titelcolumn <> "" Then
                        CDinGerät = Not IO.File.Exists(Titelcolumn)
                        btn_KlingeltonEditor.Enabled = Not CDinGerät
                    Else
                        CDinGerät = True
                    End If

                End If

            End If
            ' No selection disables all track buttons. One selected row allows inserting above or
            ' below and removing. Several selected rows allow removing only.
            Select Case Grid_FullTitleList.Rows.Selected.Count
                Case 0
                    btn_TrackAddAbove.Enabled = False
                    btn_TrackAddBelow.Enabled = False
                    btn_TrackRemove.Enabled = False

                Case 1
                    btn_TrackAddAbove.Enabled = True
                    btn_TrackAddBelow.Enabled = True
                    btn_TrackRemove.Enabled = True

                Case Else
                    btn_TrackAddAbove.Enabled = False
                    btn_TrackAddBelow.Enabled = False
                    btn_TrackRemove.Enabled = True
            End Select
        End If

        ' Outside the CD info tab both stay False, so both buttons are disabled.
        btn_Hoerprobe.Enabled = Hoerprobe
        btn_MusikdateiZuordnen.Enabled = CDinGerät
    End Sub

    Private Sub btn_Hoerprobe_Click(sender As System.Object, e As System.EventArgs) Handles btn_Hoerprobe.Click
        Dim tmp_Form As Form = New frm_HoerprobeSuchen
        tmp_Form.ShowDialog(Me)
        Try
            tmp_Form.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the twin button's Enabled state the same as the main sample button.
    ''' </summary>
    Private Sub btn_Hoerprobe_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_Hoerprobe.EnabledChanged
        btn_Hoerprobe2.Enabled = btn_Hoerprobe.Enabled
    End Sub

    Private Sub btn_Hoerprobe2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Hoerprobe2.Click
        ' The click handlers ignore sender and e, so forwarding Nothing is fine.
        btn_Hoerprobe_Click(Nothing, Nothing)
    End Sub

    Private Sub TabControl1_SelectedTabChanged(sender As Object, e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles TabControl1.SelectedTabChanged
        CheckTitelAktionen()

        ' Restores the isCDLaden value saved in SelectedTabChanging. CheckTitelAktionen above
        ' therefore still runs while isCDLaden is True.
        isCDLaden = TabIsChanging
    End Sub

    Private Sub TabControl1_SelectedTabChanging(sender As Object, e As DevComponents.DotNetBar.TabStripTabChangingEventArgs) Handles TabControl1.SelectedTabChanging
        ' Saves the current isCDLaden value and forces it True for the length of the tab switch.
        ' SelectedTabChanged restores it afterwards.
        TabIsChanging = isCDLaden
        isCDLaden = True
    End Sub

    ''' <summary>
    ''' Each letter button passes its letter to Schnellzugriff, and the "0" button stands for
    ''' anything that doesn't start with A to Z.
    ''' </summary>
    Private Sub SZ_0_Click(sender As System.Object, e As System.EventArgs) Handles SZ_0.Click
        Schnellzugriff("0")
    End Sub

    Private Sub SZ_A_Click(sender As System.Object, e As System.EventArgs) Handles SZ_A.Click
        Schnellzugriff("A")
    End Sub

    Private Sub SZ_B_Click(sender As System.Object, e As System.EventArgs) Handles SZ_B.Click
        Schnellzugriff("B")
    End Sub

    Private Sub SZ_C_Click(sender As System.Object, e As System.EventArgs) Handles SZ_C.Click
        Schnellzugriff("C")
    End Sub

    Private Sub SZ_D_Click(sender As System.Object, e As System.EventArgs) Handles SZ_D.Click
        Schnellzugriff("D")
    End Sub

    Private Sub SZ_E_Click(sender As System.Object, e As System.EventArgs) Handles SZ_E.Click
        Schnellzugriff("E")
    End Sub

    Private Sub SZ_F_Click(sender As System.Object, e As System.EventArgs) Handles SZ_F.Click
        Schnellzugriff("F")
    End Sub

    Private Sub SZ_G_Click(sender As System.Object, e As System.EventArgs) Handles SZ_G.Click
        Schnellzugriff("G")
    End Sub

    Private Sub SZ_H_Click(sender As System.Object, e As System.EventArgs) Handles SZ_H.Click
        Schnellzugriff("H")
    End Sub

    Private Sub SZ_I_Click(sender As System.Object, e As System.EventArgs) Handles SZ_I.Click
        Schnellzugriff("I")
    End Sub

    Private Sub SZ_J_Click(sender As System.Object, e As System.EventArgs) Handles SZ_J.Click
        Schnellzugriff("J")
    End Sub

    Private Sub SZ_K_Click(sender As System.Object, e As System.EventArgs) Handles SZ_K.Click
        Schnellzugriff("K")
    End Sub

    Private Sub SZ_L_Click(sender As System.Object, e As System.EventArgs) Handles SZ_L.Click
        Schnellzugriff("L")
    End Sub

    Private Sub SZ_M_Click(sender As System.Object, e As System.EventArgs) Handles SZ_M.Click
        Schnellzugriff("M")
    End Sub

    Private Sub SZ_N_Click(sender As System.Object, e As System.EventArgs) Handles SZ_N.Click
        Schnellzugriff("N")
    End Sub

    Private Sub SZ_O_Click(sender As System.Object, e As System.EventArgs) Handles SZ_O.Click
        Schnellzugriff("O")
    End Sub

    Private Sub SZ_P_Click(sender As System.Object, e As System.EventArgs) Handles SZ_P.Click
        Schnellzugriff("P")
    End Sub

    Private Sub SZ_Q_Click(sender As System.Object, e As System.EventArgs) Handles SZ_Q.Click
        Schnellzugriff("Q")
    End Sub

    Private Sub SZ_R_Click(sender As System.Object, e As System.EventArgs) Handles SZ_R.Click
        Schnellzugriff("R")
    End Sub

    Private Sub SZ_S_Click(sender As System.Object, e As System.EventArgs) Handles SZ_S.Click
        Schnellzugriff("S")
    End Sub

    Private Sub SZ_T_Click(sender As System.Object, e As System.EventArgs) Handles SZ_T.Click
        Schnellzugriff("T")
    End Sub

    Private Sub SZ_U_Click(sender As System.Object, e As System.EventArgs) Handles SZ_U.Click
        Schnellzugriff("U")
    End Sub

    Private Sub SZ_V_Click(sender As System.Object, e As System.EventArgs) Handles SZ_V.Click
        Schnellzugriff("V")
    End Sub

    Private Sub SZ_W_Click(sender As System.Object, e As System.EventArgs) Handles SZ_W.Click
        Schnellzugriff("W")
    End Sub

    Private Sub SZ_X_Click(sender As System.Object, e As System.EventArgs) Handles SZ_X.Click
        Schnellzugriff("X")
    End Sub

    Private Sub SZ_Y_Click(sender As System.Object, e As System.EventArgs) Handles SZ_Y.Click
        Schnellzugriff("Y")
    End Sub

    Private Sub SZ_Z_Click(sender As System.Object, e As System.EventArgs) Handles SZ_Z.Click
        Schnellzugriff("Z")
    End Sub

    ''' <summary>
    ''' Moves the selection to the next CD whose trimmed Tag starts with the given letter, looking
    ''' from the item after the current selection and wrapping to the top. With five items and index
    ''' 1 selected, indexes 2 to 4 are checked, then 0 to 2. With index 4 selected, the start index
    ''' becomes 5 and is reset to 0.
    ''' </summary>
    Private Sub Schnellzugriff(BS As String)
        ' Does nothing when the list is empty or no letter is given.
        If Lvw_CDs.Items.Count > 0 And BS <> "" Then
            'Nur eingreifen, wenn tatsächlich irgendwas geplottet wird

            If BS = "0" Then
                'numerisches Item in der Liste Suchen, ohne Berücksichtigung der Groß/Klein-Schreibung


                'Hier wird geschaut, ab welchem Index gesucht werden muss
                Dim Startindex As Integer = 0
                If Lvw_CDs.SelectedItems.Count > 0 Then Startindex = Lvw_CDs.SelectedItems(0).Index + 1
                If Startindex > Lvw_CDs.Items.Count - 1 Then Startindex = 0

                'Suchen ab dem gefunden, vorhergehender Start-index
                Dim gefunden As Boolean = False
                For x As Integer = Startindex To Lvw_CDs.Items.Count - 1
                    ' For "0", a match is any first character whose upper-case code lies outside
                    ' 65 to 90 ('A' to 'Z'). Digits, punctuation and letters such as umlauts all
                    ' match.
                    If Asc(UCase(VB.Left(Trim(CStr(Lvw_CDs.Items(x).Tag)), 1))) < 65 _
                    Or
                       Asc(UCase(VB.Left(Trim(CStr(Lvw_CDs.Items(x).Tag)), 1))) > 90 Then
                        MarkiereUndHighlighteLVWitem(x)
                        gefunden = True
                        Exit For
                    End If
                Next x

                'Wenn beim ersten Schleifendurchlauf nichts gefunden wurde, von vorne bis startindex suchen
                If gefunden = False Then
                    ' The wrap-around pass stops at Startindex, and includes it, so every item
                    ' gets checked once before the search gives up.
                    For x As Integer = 0 To Startindex
                        If Asc(UCase(VB.Left(Trim(CStr(Lvw_CDs.Items(x).Tag)), 1))) < 65 _
                        Or
                           Asc(UCase(VB.Left(Trim(CStr(Lvw_CDs.Items(x).Tag)), 1))) > 90 Then
                            MarkiereUndHighlighteLVWitem(x)
                            gefunden = True
                            Exit For
                        End If
                    Next x
                End If

            Else
                'Textitem in der Liste suchen, ohne Berücksichtigung der Groß/Klein-Schreibung

                'Hier wird geschaut, ab welchem Index gesucht werden muss
                Dim Startindex As Integer = 0
                If Lvw_CDs.SelectedItems.Count > 0 Then Startindex = Lvw_CDs.SelectedItems(0).Index + 1
                If Startindex > Lvw_CDs.Items.Count - 1 Then Startindex = 0

                'Suchen ab dem gefunden, vorhergehender Start-index
                Dim gefunden As Boolean = False
                For x As Integer = Startindex To Lvw_CDs.Items.Count - 1
                    ' Compares the upper-cased first character of the Tag, so lower-case tags
                    ' match their letter.
                    If UCase(VB.Left(Trim(CStr(Lvw_CDs.Items(x).Tag)), 1)) = BS Then
                        MarkiereUndHighlighteLVWitem(x)
                        gefunden = True
                        Exit For
                    End If
                Next x

                'Wenn beim ersten Schleifendurchlauf nichts gefunden wurde, von vorne bis startindex suchen
                If gefunden = False Then
                    For x As Integer = 0 To Startindex
                        If UCase(VB.Left(Trim(CStr(Lvw_CDs.Items(x).Tag)), 1)) = BS Then
                            MarkiereUndHighlighteLVWitem(x)
                            gefunden = True
                            Exit For
                        End If
                    Next x
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Scrolls item i into view and paints it yellow. It then pauses the UI thread for
    ''' Spalte_Kate_Anzahl_Breite milliseconds before making item i the only selected item.
    ''' </summary>
    Private Sub MarkiereUndHighlighteLVWitem(i As Integer)
        With Lvw_CDs
            .Items(i).EnsureVisible()

            Dim ocol As Color = .Items(i).BackColor

            .Items(i).BackColor = Color.Yellow
            ' Forces the yellow background to paint before Sleep blocks the message loop.
            .Refresh()

            Threading.Thread.Sleep(Spalte_Kate_Anzahl_Breite)

            ' BeginUpdate and EndUpdate group clearing and reselecting into a single redraw.
            .BeginUpdate()

            .SelectedItems.Clear()
            .Items(i).Selected = True

            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Opens the product page of the marked CD as the product search gives it (found by its EAN,
    ''' else by album and artist); without a page there, the link made from its ASIN.
    ''' </summary>
    Private Sub btn_CDKaufen_Click(sender As System.Object, e As System.EventArgs) Handles btn_CDKaufen.Click
        Me.Cursor = Cursors.WaitCursor
        Dim ASIN As String = MarkierteCD.ASIN
        Dim Link As String = ""
        ' Starts as a single empty entry, so the Treffer(0) check below also works when there is
        ' no EAN and no EAN search ran.
        Dim Treffer() As String = {""}
        If MarkierteCD.EAN <> "" Then
            ' "ASIN¦DetailURL"
            Treffer = Split(WP.Amazon_ASINvonEAN(MarkierteCD.EAN), "¦")
            ' An EAN result without a second part leaves Link empty but may still supply an ASIN
            ' in Treffer(0).
            If UBound(Treffer) > 0 Then Link = Treffer(1)
        End If
        ' The album and artist search runs only when the EAN gave no ASIN. Its third part is the
        ' page link.
        If Treffer(0) = "" Then
            ' "ASIN¦EAN¦DetailURL"
            Treffer = Split(WP.Amazon_ASINvonAlbum(txt_Info1_Album.Text, txt_Info1_Artist.Text), "¦")
            If UBound(Treffer) > 1 Then Link = Treffer(2)
        End If
        ' The CD's stored ASIN wins over a found one. A link is built from the ASIN only when
        ' neither search returned a page link.
        If ASIN = "" Then ASIN = Treffer(0)
        If Link = "" And ASIN <> "" Then Link = WP.Amazon_LinkDurchASIN(ASIN)
        Me.Cursor = Cursors.Default
        If Link <> "" Then
            Try
                ' Opens the link with the system's default handler for it. Failures are ignored,
                ' so nothing opens and no message is shown.
                System.Diagnostics.Process.Start(Link)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub btn_CDKaufen_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_CDKaufen.EnabledChanged
        ' Keeps the twin buy button's Enabled state the same as the main one.
        btn_CDKaufen2.Enabled = btn_CDKaufen.Enabled
    End Sub

    Private Sub btn_CDKaufen2_Click(sender As System.Object, e As System.EventArgs) Handles btn_CDKaufen2.Click
        btn_CDKaufen_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the ringtone editor (frm_BenutzerTitelscan in ringtone mode) on the music file of the
    ''' selected track; CheckTitelAktionen enables the button only when that file exists.
    ''' </summary>
    Private Sub btn_KlingeltonEditor_Click(sender As System.Object, e As System.EventArgs) Handles btn_KlingeltonEditor.Click
        Dim gridrow As Integer = Grid_FullTitleList.Row
        ' Does nothing when no track row is current.
        If gridrow < 1 Then Exit Sub
        ' The file path, the "artist - title" caption and the ringtone flag are set before the
        ' editor form is created and shown.
        EditorOpenFile = Grid_FullTitleList.GetUserData(gridrow, getTitelColNoFromName("TITEL_1"))
        EditorOpenTitel = Trim(Grid_FullTitleList.GetData(gridrow, getTitelColNoFromName("TITEL_3"))) & " - " & Trim(Grid_FullTitleList.GetData(gridrow, getTitelColNoFromName("TITEL_4")))
        isRingtoneEditor = True
        Dim tmp_Form As Form = New frm_BenutzerTitelscan
        tmp_Form.ShowDialog(Me)
        Try
            tmp_Form.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_KlingeltonEditor_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_KlingeltonEditor.EnabledChanged
        ' Keeps the twin ringtone button's Enabled state the same as the main one.
        btn_KlingeltonEditor2.Enabled = btn_KlingeltonEditor.Enabled
    End Sub

    Private Sub btn_KlingeltonEditor2_Click(sender As System.Object, e As System.EventArgs) Handles btn_KlingeltonEditor2.Click
        btn_KlingeltonEditor_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Before the archiving menu opens: the archiving entries are off while an archiving window is
    ''' open (their Click handlers refuse then), the online lookup is off without a connection.
    ''' </summary>
    Private Sub btn_CDarchivieren_PopupOpen(sender As Object, e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_CDarchivieren.PopupOpen
        ' Both archiving entries share the same rule: they are off while either archiving window
        ' is open.
        btn_CDarchivieren4.Enabled = Not (Geoeffnet_CDArchivieren Or Geoeffnet_MP3CDArchivieren)
        btn_MP3CDarchivieren.Enabled = Not (Geoeffnet_CDArchivieren Or Geoeffnet_MP3CDArchivieren)
        btn_CDausInet.Enabled = isConnected_To_Internet
    End Sub


End Class 'frm_CDs
