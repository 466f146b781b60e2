' Runs the jukebox form's playback controls (next title, volume, seek slider), positions overlay
' panels on maximise and applies the configured visual styles to the grids and the style manager.
' It also holds string helpers that turn special characters into "<#n>" codes and back, a
' byte-size formatter and a column lookup by name, plus Grid1's event handlers. The Next button
' works from btn_Next.Tag: it first re-syncs Grid2's selection with the file loaded in player 0,
' then selects the target row and re-arms tmr_PlayStart, which starts the title. Shared state
' includes UserHasSeeked, ignoreGridSelChange and the CUsettings values that the sort, volume and
' style code read and write.
#Region "Imports"
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports System.IO
Imports System.Runtime.InteropServices
Imports WMPLib
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.Runtime.CompilerServices
Imports DevComponents.AdvTree

#End Region

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"


#Region "Control -Deklaration"

#End Region

    'MousedownStart erzeugen bei gedrückter Maustaste (für den Probeanteil -Anfang)

#End Region

    ''' <summary>
    ''' While UserHasSeeked is True, the click does nothing except reset that flag at the end, so
    ''' one click after a seek is swallowed. An empty Tag also makes it do nothing.
    ''' </summary>
    Public Sub btn_Next_Click(sender As Object, e As System.EventArgs) Handles btn_Next.Click
        If UserHasSeeked = False Then
            If btn_Next.Tag <> "" Then
                ' Next-Titel im Grid2 ermitteln
                If AudioDjStudio1.GetPlayerStatus(0) = 1 Then
                    ' Only when player 0 reports status 1 are Grid2's rows re-selected, so that
                    ' just the row whose WIF user data names the loaded file stays selected.
                    ' BeginUpdate/EndUpdate hold back repaints while every row is visited, and row
                    ' stays 1 if nothing matches.
                    With Grid2
                        .BeginUpdate()
                        Dim Colno As Integer = getColNoFromName("WIF", True)
                        Dim row As Integer = 1
                        Dim Datei As String

                        For lv As Integer = 1 To .Rows.Count - 1
                            Datei = AudioDjStudio1.GetLoadedSoundFile(0)
                            ' Originaldatei bei Loudness-Normalized-files finden
                            If Datei.Contains("~") Then
                                Dim Dateiname As String = GB_Helper.GBFF.FilenameOnly(Datei, False)
                                ' A loaded file whose path contains "~" and whose name from
                                ' GBFF.FilenameOnly is exactly 12 characters long is run through
                                ' FileInfo.FullName and lowercased. If that throws, Datei keeps
                                ' the raw path.
                                If Len(Dateiname) = 12 Then
                                    Dim f As New FileInfo(Datei)
                                    Try
                                        Datei = LCase(f.FullName)
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If

                            ' Both sides are lowercased, so the match ignores case. When several
                            ' rows match, all stay selected and row ends as the last one.
                            If LCase(.GetUserData(lv, Colno)) = LCase(Datei) Then
                                .Rows(lv).Selected = True
                                row = lv
                            Else
                                .Rows(lv).Selected = False
                            End If
                        Next
                        .EndUpdate()
                        checkPrevNextEnablen(row)
                    End With
                End If  ' playerstatus=1 (=playing)

                ' The Tag is expected as "x|row". For example, "3|7" gives s(1) = "7", and Val
                ' turns that into row 7. A Tag without "|" makes s(1) throw inside the Try below,
                ' so no row is selected and the timer stays off.
                Dim s() As String = Split(CStr(btn_Next.Tag), "|")
                ' The timer is switched off first and only switched back on after the selection
                ' succeeds. A failed Select therefore leaves no pending play start.
                tmr_PlayStart.Enabled = False ' timer, der die durchsuchung und start eines titels auslöst

                With Grid2
                    Try
                        Grid2.Focus()
                    Catch ex As Exception
                    End Try
                    isGrid2selected = True
                    Try ' falls die Selection noch im Bereich der Liste liegt, z.B. beim letzten titel nicht
                        ' Selects the whole target row, from the last column back to column 0, and
                        ' the True argument brings it into view. Setting .Row then moves the
                        ' cursor there before the timer fires.
                        .Select(Val(s(1)), .Cols.Count - 1, Val(s(1)), 0, True)
                        .Row = Val(s(1))
                        tmr_PlayStart.Enabled = True ' timer, der die durchsuchung und start eines titels auslöst
                    Catch ex As Exception

                    End Try
                End With
            End If  ' button-next.tag<> ""
        End If
        ' Reset on every path, so UserHasSeeked suppresses at most one Next click.
        UserHasSeeked = False
    End Sub

    ''' <summary>
    ''' Player 0 always follows the slider. Player 1 only follows it with more than three speakers
    ''' and the rear speaker not disabled. The raw NewValue is stored so the volume can be restored
    ''' later.
    ''' </summary>
    Private Sub Slider_Volume_ValueChanged(NewValue As Single, MouseButton As System.Windows.Forms.MouseEventArgs) Handles Slider_Volume.ValueChanged
        AudioDjStudio1.SetPlayerVolume(0, CInt(Slider_Volume.Value))
        If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
            AudioDjStudio1.SetPlayerVolume(1, CInt(Slider_Volume.Value))
        End If
        CUsettings.Jukebox.PlayerVolume = NewValue

    End Sub

    ''' <summary>
    ''' NewValue is a percentage of the track. For example, 25 with a duration of 200000 seeks to
    ''' 50000, in whatever units GetSoundDuration returns. Player 1 is seeked to the position
    ''' computed from player 0's duration, keeping both players aligned. PreventUpdatePlaycount is
    ''' set before the seek.
    ''' </summary>
    Private Sub Slider_Pos_ValueAfterMouseUp(NewValue As Single) Handles Slider_Pos.ValueAfterMouseUp
        'Applies only if MouseTracking property is set to true.
        'Fires when the Slider Pointer's position has been changed only by the user (using the mouse).

        PreventUpdatePlaycount = True ' bei künstlich geänderten positions (schiebereglern) nicht für jeden tab den counter hochzählen
        AudioDjStudio1.SeekSound(0, CUInt(NewValue / 100 * AudioDjStudio1.GetSoundDuration(0)))
        If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then AudioDjStudio1.SeekSound(1, CUInt(NewValue / 100 * AudioDjStudio1.GetSoundDuration(0)))

    End Sub

    ''' <summary>
    ''' Only the maximised state repositions anything. The three overlay panels go to one sixth of
    ''' the form size, e.g. 1920x1080 gives (320,180); CInt rounds halves to even. Ribbon widths and
    ''' cell images are then rechecked.
    ''' </summary>
    Private Sub frm_Jukebox_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        If Me.WindowState = FormWindowState.Maximized Then

            Me.Panel_LangeListeLaden.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
            Me.Panel_VieleLoeschen.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
            Me.Panel_AenderungenUebernehmen.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))

            checkRibbonsWidth()
            checkCellImages(True, True)

        End If
    End Sub

#Region "Allgemeine Funktionen und Subs"


    ''' <summary>
    ''' Two separate mappings of CUsettings.VisualStyle are applied. The grid mapping runs only with
    ''' useGridOfficeStyle (1 and 4 give Black, 5 gives Silver, anything else Blue); otherwise both
    ''' grids use the System style. The StyleManager mapping runs always and maps 1 to 7 to their
    ''' own styles, with Black for any other value.
    ''' </summary>
    Public Sub set_Jukebox_VisualStyle()
        If CUsettings.useGridOfficeStyle Then
            Select Case CUsettings.VisualStyle
                Case 1
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                    Grid2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                Case 2
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                    Grid2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                Case 3
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                    Grid2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                Case 4
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                    Grid2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                Case 5
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Silver
                    Grid2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Silver
                Case Else
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                    Grid2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
            End Select
        End If

        If CUsettings.useGridOfficeStyle = False Then
            Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.System
            Grid2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.System
        End If

        Select Case CUsettings.VisualStyle
            Case 1
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
            Case 7
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case Else
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
        End Select
        ' The ID3 tag panel is hidden each time the style is applied.
        ExpandablePanel_ID3Tag.Visible = False
        ' Grid-selection-color
        Dim bm As New System.Drawing.Bitmap(240, 24, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' A 240x24 bitmap filled with one colour becomes the Highlight background of both grids.
        ' That colour is a fixed light tone for the office style or the system Highlight colour
        ' otherwise. Each grid gets its own Clone, so the original bitmap, the Graphics object and
        ' the brush can all be disposed at the end.
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bm)
        Dim Col As SolidBrush
        If CUsettings.useGridOfficeStyle Then
            Col = New SolidBrush(Color.FromArgb(255, 234, 236, 245))
        Else
            Col = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
        End If

        g.FillRectangle(Col, 0, 0, 240, 24)
        Grid1.Styles.Highlight.BackgroundImage = bm.Clone()
        Grid2.Styles.Highlight.BackgroundImage = bm.Clone()

        g.Dispose()
        Col.Dispose()
        bm.Dispose()
    End Sub

    ''' <summary>
    ''' Keeps the characters of Text that occur anywhere in AllowChars, in their original order. For
    ''' example, ("a1b2", "0123456789") gives "12", and an empty Text gives "".
    ''' </summary>
    Private Function AllowedChars(ByVal Text As String, ByVal AllowChars As String) As String
        Dim Tmp As String = Text, X As Int32, Y As String = ""
        For X = 1 To Len(Tmp)
            If InStr(1, AllowChars, Mid(Tmp, X, 1)) > 0 Then Y = Y & Mid(Tmp, X, 1)
        Next
        Return Y
    End Function

    ''' <summary>
    ''' Returns the index of the first column whose Name equals ColName exactly, searching Grid2
    ''' when vonGrid2 is True and Grid1 otherwise. It returns -1 when no column matches, so callers
    ''' get -1 rather than an exception.
    ''' </summary>
    Public Function getColNoFromName(ColName As String, Optional ByVal vonGrid2 As Boolean = False) As Integer
        getColNoFromName = -1
        Dim i As Integer
        If vonGrid2 Then
            For i = 0 To Grid2.Cols.Count - 1
                If Grid2.Cols(i).Name = ColName Then
                    getColNoFromName = i
                    Exit For
                End If
            Next
        Else
            For i = 0 To Grid1.Cols.Count - 1
                If Grid1.Cols(i).Name = ColName Then
                    getColNoFromName = i
                    Exit For
                End If
            Next
        End If
    End Function


    ''' <summary>
    ''' The thresholds are strict, so exactly 1024 bytes still shows as "Bytes". Nachkomma supplies
    ''' the optional decimal places after the point, and the default "#" allows at most one: 1572864
    ''' exceeds 1048576 and becomes 1.5 MByte. Separators follow the current culture.
    ''' </summary>
    Private Function FormatiertGroesse(ByVal AnzahlBytes As Double, Optional ByVal Nachkomma As String = "#") As String
        Dim ps As String = ""
        If AnzahlBytes > 1099511627776 Then '  mehr als 1 TeraByte
            ps = Format(AnzahlBytes / 1024 / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " TByte"
        ElseIf AnzahlBytes > 1073741824 Then '  mehr als 1 GigaByte
            ps = Format(AnzahlBytes / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " GByte"
        ElseIf AnzahlBytes > 1048576 Then '  mehr als 1 MegaByte
            ps = Format(AnzahlBytes / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " MByte"
        ElseIf AnzahlBytes > 1024 Then '  mehr als 1 KiloByte
            ps = Format(AnzahlBytes / 1024, "###,###,###,###,##0." & Nachkomma) & " kByte"
        Else
            ps = Format(AnzahlBytes, "###,###,###,###,##0." & Nachkomma) & " Bytes"
        End If
        Return ps
    End Function

    ''' <summary>
    ''' Walks codes 0 to 255 and replaces each listed character with "&lt;#n&gt;", where n is its
    ''' decimal code; a tab becomes "&lt;#9&gt;" and a comma "&lt;#44&gt;". The inserted codes are
    ''' made only of "&lt;", "#", digits and "&gt;", none of which are on the list, so a later pass
    ''' never re-escapes an earlier code. With NurFehlerAbfangen only the null character and the
    ''' apostrophe are encoded.
    ''' </summary>
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        Dim Ks As Double
        Dim Ps As String = Text
        If NurFehlerAbfangen = False Then
            For Ks = 0 To 255
                Select Case Ks
                    Case 171 ' 171= "«"
                        ' Runs at code 171, after 10 and 13 have been handled, so the inserted
                        ' "<#13><#10>" stays as literal text.
                        If WP41Importer = True Then Ps = Replace(Ps, Chr(171), "<#13><#10>") ' Nur für WP41 eingefügt, um bei WP-Export die Zeilenumbrüche nicht zu verlieren
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39 '29B WP41-Sonderzeichen, 1 ChrW-132 (unicode 132 Anführung obere) wird wegen UTF-8 verschluckt
                        If InStr(Ps, Chr(Ks)) > 0 Then
                            Ps = Replace(Ps, Chr(Ks), "<#" & Format(Ks, "") & ">") ' Neu seit Version 7, um die Sonderzeichen der **.xml-datei wieder "eindeutig" umzuwandeln für den Reader-export
                        End If
                    Case Else
                End Select
            Next
        Else ' nur den Text überprüfen, ob z.B. findmylyrics ein ungültiges Sonderzeichen zurückgegeben hat , nur bei der darstellung checken!!!
            If InStr(Ps, vbNullChar) > 0 Then Ps = Replace(Ps, vbNullChar, "<#0>")
            If InStr(Ps, "'") > 0 Then Ps = Replace(Ps, "'", "<#39>")
        End If

        ' Spaces are encoded after the main pass, whichever branch ran.
        If LeerzeichenErhalten = False Then Ps = Replace(Ps, " ", "<#32>")
        ' After TextMaxLaengeCodes shortens the text, a last "<#" with no ">" after it is cut off
        ' together with everything behind it. For example, "abc<#3" becomes "abc", so no half code
        ' survives.
        If MaxTextLaenge > 0 Then
            Ps = TextMaxLaengeCodes(Ps, MaxTextLaenge)
            Dim lngBereichAnfang As Integer, lngBereichEnde As Integer
            lngBereichAnfang = InStrRev(Ps, "<#")
            If lngBereichAnfang > 0 Then
                ' checken, ob nach Anfang ">" steht, und wenn Nein -> abschneiden 
                lngBereichEnde = InStr(lngBereichAnfang, Ps, ">")
                If lngBereichEnde = 0 Then Ps = Microsoft.VisualBasic.Left(Ps, lngBereichAnfang - 1)
            End If
        End If
        Return Ps
    End Function

    ''' <summary>
    ''' Repeatedly finds the first "&lt;#" and the next "&gt;", takes the text between them, and
    ''' replaces every occurrence of that exact code with Chr(Val(text)). For example,
    ''' "a&lt;#9&gt;b&lt;#9&gt;" becomes a, tab, b, tab in one step. Non-numeric content such as
    ''' "&lt;#x&gt;" gives Val 0, so it still gets replaced and the loop moves on. The loop ends
    ''' when no "&lt;#" is left or the first one has no closing "&gt;".
    ''' </summary>
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim Ks As Integer
        Dim Ps As String
        Dim Ergebnis As String = Text
        Ps = Text
        Dim lngBereichAnfang, lngBereichEnde As Integer
        lngBereichAnfang = InStr(1, Ps, "<#")
        While lngBereichAnfang > 0
            ' The search restarts from position 1 each time, so characters restored in an earlier
            ' step can take part in later matches.
            lngBereichAnfang = InStr(1, Ps, "<#") ' Den Anfang des Sonderzeichenbereich '<#'suchen 
            If lngBereichAnfang > 0 Then
                ' checken, ob nach Anfang ">" steht, und wenn Nein -> abbrechen 
                lngBereichEnde = InStr(lngBereichAnfang + 1, Ps, ">")
                If lngBereichEnde > 0 Then
                    Dim meinString As String = Mid(Ps, lngBereichAnfang, (lngBereichEnde - lngBereichAnfang) + 1) ' Zeichen nach "<#" herausholen
                    meinString = Microsoft.VisualBasic.Left(meinString, Len(meinString) - 1)
                    meinString = Microsoft.VisualBasic.Right(meinString, Len(meinString) - 2)
                    Ks = Val(meinString)
                    Ps = Replace(Ps, "<#" & meinString & ">", Chr(Ks))

                Else
                    Exit While
                End If
            End If
        End While
        Ergebnis = Ps
        Return Ergebnis

    End Function


#End Region

#Region "Ereignisse Grid"

    ''' <summary>
    ''' Dragging and resizing a column both go through SetSpaltenSet, so every column layout change
    ''' takes the same path.
    ''' </summary>
    Private Sub Grid1_AfterDragColumn(sender As Object, e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles Grid1.AfterDragColumn
        SetSpaltenSet()
    End Sub
    Private Sub Grid1_AfterResizeColumn(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterResizeColumn
        SetSpaltenSet()
    End Sub

    ''' <summary>
    ''' Edits are blocked by column name, so these columns stay read-only wherever the user has
    ''' moved them.
    ''' </summary>
    Private Sub Grid1_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.BeforeEdit
        Select Case Grid1.Cols(e.Col).Name
            Case "WIF", "WINICON", "WERTUNG", "DAUER", "BITRATE", "BPM", "TYP", "GROESSE", "ANZGEHOERT", "ZULGEHOERT", "HINZUAM"
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' The grid's own sort is always cancelled; FillGrid rebuilds the rows from
    ''' CUsettings.Jukebox.SortCol and SortDESC. Clicking the current sort column flips its
    ''' direction, while a new column starts ascending. The settings are saved before the refill.
    ''' Under the FILTER_DOPPELTE node the click only beeps and nothing changes.
    ''' </summary>
    Private Sub Grid1_BeforeSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid1.BeforeSort
        e.Cancel = True ' in BeforeSort weil Col_Werte für Sort geändert werden
        If Tree1.SelectedNode.Name = "FILTER_DOPPELTE" Then
            Beep() ' bei der Anforderung "doppelte anzeigen" keine VariationSort der DOPPELTEN benötigt
            Exit Sub ' geht ungezwungen nur, wenn die doppelten nur dupliziert ausgegeben werden , und nicht nach Kategorie sortiert.
        End If
        CUsettings.Jukebox.SortErweitert = "" ' bei normal-sort diese Var. leer
        If Grid1.Cols(e.Col).Name = CUsettings.Jukebox.SortCol Then
            CUsettings.Jukebox.SortDESC = Not CUsettings.Jukebox.SortDESC
        Else
            CUsettings.Jukebox.SortDESC = False
            CUsettings.Jukebox.SortCol = Grid1.Cols(e.Col).Name
        End If
        WP.Save_CU_Settings("", False)
        FillGrid()
    End Sub

    ''' <summary>
    ''' The cell text is passed to frm_BigTextEdit through the shared BigTextEditText field and read
    ''' back from it after OK. On OK the row is selected before Aenderungen_Uebernehmen applies the
    ''' lyric or comment change. Dispose is wrapped in a Try because the dialog may already be
    ''' disposed.
    ''' </summary>
    Private Sub Grid1_CellButtonClick(sender As Object, e As RowColEventArgs) Handles Grid1.CellButtonClick
        Select Case Grid1.Cols(e.Col).Name
            Case "LYRIC"
                BigTextEditText = Grid1.GetData(e.Row, e.Col)
                Dim f As New frm_BigTextEdit
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
                    Grid1.Rows(e.Row).Selected = True ' um die RowColchange zu starten die auch den changetextbox.Rowdispo tut.
                    Aenderungen_Uebernehmen(ZuAendern.Lyric, Grid1, 0)
                End If
                Try
                    f.Dispose()
                Catch ex As Exception 'Object ist bereits disposed
                End Try

            Case "KOMMENTAR"
                BigTextEditText = Grid1.GetData(e.Row, e.Col)
                Dim f As New frm_BigTextEdit
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
                    Grid1.Rows(e.Row).Selected = True ' um die RowColchange zu starten die auch den changetextbox.Rowdispo tut.
                    Aenderungen_Uebernehmen(ZuAendern.Comment, Grid1, 0)
                End If
                Try
                    f.Dispose()
                Catch ex As Exception 'Object ist bereits disposed
                End Try

        End Select
    End Sub

    ''' <summary>
    ''' Clears all mouse-down tracking state. If the preview player 1 is still active while the main
    ''' player 0 has status 0, it is stopped and then closed. Then the popup is chosen: a
    ''' right-click on the header row opens the column menu, a left-click on WERTUNG opens the
    ''' rating menu, and any other right-click opens the title list menu.
    ''' </summary>
    Private Sub Grid1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp
        Gr1MouseIsDownStart = 0
        Gr1MouseIsDown = False
        Gr1MouseIsDownPlaying = False
        Gr1MouseIsDownPlayCursor = False
        If AudioDjStudio1.GetPlayerStatus(1) <> 0 And AudioDjStudio1.GetPlayerStatus(0) = 0 Then ' via Mousedown gestarteter ProbeAnteil-Player gerade am spielen?
            Try
                AudioDjStudio1.StopSound(1)
            Catch ex As Exception
            End Try
            ' Waits FadeOutTimeLength milliseconds between StopSound and CloseSound on the UI
            ' thread, so the form does not respond during that time.
            Thread.Sleep(CUsettings.FadeOutTimeLength)
            Try
                AudioDjStudio1.CloseSound(1)
            Catch ex As Exception
            End Try
        End If

        Grid1.Cursor = Cursors.Default

        Try
            Select Case Grid1.MouseRow
                Case 0
                    If e.Button = MouseButtons.Right Then
                        'Titelliste einbeziehen,sonder-seltener fall
                        MoveColsUserSetting()
                        btn_SpaltenPopup.Popup(MousePosition)
                    End If
                Case Else
                    If Grid1.Cols(Grid1.MouseCol).Name = "WERTUNG" Then
                        If e.Button = MouseButtons.Left Then
                            mnu_TitelWert.Popup(MousePosition)
                        ElseIf e.Button = MouseButtons.Right Then
                            mnu_Titelliste.Popup(MousePosition)
                        End If
                    Else
                        If e.Button = MouseButtons.Right Then
                            'Titelliste einbeziehen,sonder-seltener fall
                            mnu_Titelliste.Popup(MousePosition)
                        End If
                    End If
            End Select
        Catch ex As Exception 'Rightclick auf der zeile 1 der Col-Überschriften
        End Try

    End Sub

    ''' <summary>
    ''' Both selection events funnel into GridSelectionChange unless ignoreGridSelChange is set, so
    ''' code that fills or changes the selection in bulk can mute both at once.
    ''' </summary>
    Private Sub Grid1_SelChange(sender As Object, e As System.EventArgs) Handles Grid1.SelChange
        If ignoreGridSelChange = False Then GridSelectionChange()
    End Sub

    Private Sub Grid1_RowColChange(sender As Object, e As System.EventArgs) Handles Grid1.RowColChange
        If ignoreGridSelChange = False Then GridSelectionChange()
    End Sub
#End Region

End Class
