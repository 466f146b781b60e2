' Helpers of the partial class WP_Class1 that keep a form on screen, apply one equalizer curve to
' every open player component, and copy files out of password-protected zip archives in
' Arbeitspfad. FormEnsureVisible shrinks and moves a normal-state form into the bounding box of
' all screens' working areas. EQUALIZER_setzen visits up to eight AudioDjStudio instances held by
' other forms, clears both player indices of each, and rebuilds the same 31 fixed-frequency bands
' from a built-in gain table or from a loaded file. The first player it processes can also store
' the curve in the settings, and it becomes currPlayingDJ when none is set. Entpacke_AusTools
' copies one named entry from one of three tool archives, while entpackeBeispielDB copies every
' entry of a fourth archive below the database folder, creating folders as it goes. Most file and
' window steps sit in empty Catch blocks, so a failure shows only as a missing result.
Imports StringFunctions.Commands.Chars
Imports BoxEngine.Chrome
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Xml.Serialization
Imports System.IO
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.DotNetBar.PropertyPanel
Imports Xceed.FileSystem
Imports MusikBrainz
Imports C1.C1Excel
Imports Microsoft.Win32
Imports WikiControl
Imports SharePodLib
Imports System.Web.Services
Imports System.Management
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports Equin.ApplicationFramework.SortableBindingListExtensions
Imports C1.Win.C1FlexGrid
Imports System.ServiceProcess
Imports Microsoft.Web.Services2.Attachments
Imports System.Net.Sockets
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Xceed.Compression
Imports System.Runtime.InteropServices.Marshal

Partial Public Class WP_Class1

    ''' <summary>
    ''' Each size or position change sits in its own Try, so one rejected assignment does not stop
    ''' the others from running.
    ''' </summary>
    Public Sub FormEnsureVisible(Form As Form)

        ' Only a Normal window is adjusted; for Maximized or Minimized the method returns at once
        ' and leaves the bounds alone.
        If Not Form.WindowState = FormWindowState.Normal Then Exit Sub
        'https://www.codeproject.com/Tips/694569/Ensure-a-Winforms-Form%C2%A0is-Visible-On-A-Scree
        'Make sure the form lies inside the combined working area of all screens
        Dim area As Rectangle
        ' Despite their names, right and bottom collect the smallest Left and Top of all working
        ' areas, while left and top collect the largest Right and Bottom; the start values 999999
        ' and -1 are replaced by the first screen in any ordinary layout.
        Dim right As Integer = 999999
        Dim bottom As Integer = 999999
        Dim left As Integer = -1
        Dim top As Integer = -1

        Dim screenIndex As Integer
        Dim working_area As Rectangle
        ' Example: a 1920x1040 working area at (0,0) and another at (1920,0) leave right = 0,
        ' bottom = 0, left = 3840 and top = 1040 after the loop.
        For screenIndex = 0 To UBound(Screen.AllScreens)
            working_area = Screen.AllScreens(screenIndex).WorkingArea
            If working_area.Left < right Then right = working_area.Left
            If working_area.Top < bottom Then bottom = working_area.Top
            If working_area.Right > left Then left = working_area.Right
            If working_area.Bottom > top Then top = working_area.Bottom
        Next screenIndex
        ' Width and height are maximum minus minimum, so the example gives (0,0,3840,1040); with
        ' screens of unequal height the box also takes in the corner beside the shorter screen,
        ' which no single working area covers.
        area = New Rectangle(right, bottom, left - right, top - bottom)

        Try
            ' Shrinking comes before moving, which keeps area.Right - Form.Width at or above
            ' area.Left, so the later right and bottom corrections cannot push the form past the
            ' left or top edge.
            If Form.Width > area.Width Then Form.Width = area.Width
        Catch ex As Exception

        End Try
        Try
            ' Height is limited separately from width, so a form that is only too tall keeps its
            ' width.
            If Form.Height > area.Height Then Form.Height = area.Height
        Catch ex As Exception

        End Try


        ' Contains is true only when all four edges lie inside, so a fully visible form keeps its
        ' position untouched.
        If area.Contains(Form.Bounds) = False Then
            Try
                ' With the example area, a form at Left -50 moves to 0, and a form 800 wide at
                ' Left 3500 has Right 4300 and is moved to 3840 - 800 = 3040 below.
                If Form.Left < area.Left Then Form.Left = area.Left
            Catch ex As Exception

            End Try
            Try
                If Form.Top < area.Top Then Form.Top = area.Top
            Catch ex As Exception

            End Try

            Try
                ' Right and Bottom are read again after the Left and Top corrections, so each axis
                ' ends inside the area whenever the form now fits.
                If Form.Right > area.Right Then Form.Left = area.Right - Form.Width
            Catch ex As Exception

            End Try
            Try
                If Form.Bottom > area.Bottom Then Form.Top = area.Bottom - Form.Height
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' Prs selects the gain table; ZuladendeDatei is read only for Equalizer_Presets.Datei_Laden,
    ''' and SaveAsCurrent decides whether the resulting curve is stored as the current setting.
    ''' </summary>
    Public Sub EQUALIZER_setzen(Prs As Equalizer_Presets, Optional ZuladendeDatei As String = "", Optional SaveAsCurrent As Boolean = True)
        ' Stoped lets only the first player processed save the curve, once per call, since every
        ' player gets the same 31 values.
        Dim Stoped As Boolean = False
        Dim CurAudioDjStudio As AudioDjStudio.AudioDjStudio
        ' The eight slots map to fixed form fields, and a slot is skipped while its flag says the
        ' owning form is not open, so with no form loaded the call changes nothing.
        For dji = 0 To 7
            CurAudioDjStudio = Nothing
            Select Case dji
                Case 0 : If Geoeffnet_CDArchivieren Then CurAudioDjStudio = frm_CDarchivieren.AudioDjStudio1
                Case 1 : If Geoeffnet_CDArchivieren Then CurAudioDjStudio = frm_CDarchivieren.AudioDjStudio2
                Case 2 : If Loaded_Bibliothek Then CurAudioDjStudio = frm_Bibliothek.AudioDjStudio1
                Case 3 : If Loaded_CDs Then CurAudioDjStudio = frm_CDs.AudioDjStudio1
                Case 4 : If Loaded_Geraete Then CurAudioDjStudio = frm_Geraete.AudioDjStudio1
                Case 5 : If Loaded_iTunes Then CurAudioDjStudio = frm_iTunes.AudioDjStudio1
                Case 6 : If Loaded_Jukebox Then CurAudioDjStudio = frm_Jukebox.AudioDjStudio1
                Case 7 : If Loaded_WMP Then CurAudioDjStudio = frm_WMP.AudioDjStudio1

            End Select

            If Not CurAudioDjStudio Is Nothing Then
                Dim i As Integer
                ' Both player indices, 0 and 1, of each component receive the same treatment.
                For i = 0 To 1
                    With CurAudioDjStudio
                        .EqualizerReset(i)
                        ' The count is read once and the band at position 0 is removed on every
                        ' pass; its frequency changes as the list shrinks, so after count passes
                        ' the player has no bands left.
                        For m = 0 To .EqualizerBandGetCount(i) - 1
                            .EqualizerBandRemove(i, .EqualizerBandGetFrequency(i, 0))
                        Next
                        .EqualizerReset(i)
                        ' New Single(30) creates 31 elements, indices 0 to 30, one for each band
                        ' added below, where index n feeds the n-th frequency starting at 20 Hz.
                        Dim test1 As Single() = New Single(30) {}
                        ' Every gain starts at 0, so each preset sets only the bands it changes
                        ' and the rest stay flat.
                        For ip = 0 To 30
                            test1(ip) = 0
                        Next

                        ' Gains are stored by band position; for example test1(22) in Classical
                        ' ends up on the 3150 Hz band added below.
                        Select Case Prs
                            Case Equalizer_Presets.Classical
                                ' Classical cuts only the top nine bands, 3150 Hz to 20 kHz,
                                ' falling from -0.88 to -6.65; everything below 3150 Hz stays at
                                ' 0.
                                test1(22) = -0.880435
                                test1(23) = -1.9
                                test1(24) = -2.934782
                                test1(25) = -3.815218
                                test1(26) = -4.402174
                                test1(27) = -5.086957
                                test1(28) = -6.0
                                test1(29) = -6.163043
                                test1(30) = -6.652174
                            Case Equalizer_Presets.Club
                                ' Club lifts only indices 8 to 24, 125 Hz to 5 kHz, peaking at
                                ' 4.30 on index 16 (800 Hz); bass and the highest bands stay at 0.
                                test1(8) = 0.391304
                                test1(9) = 0.684783
                                test1(10) = 1.467391
                                test1(11) = 2.445652
                                test1(12) = 3.0
                                test1(13) = 3.521739
                                test1(14) = 3.913043
                                test1(15) = 4.108696
                                test1(16) = 4.304347
                                test1(17) = 4.11087
                                test1(18) = 4.0
                                test1(19) = 3.326086
                                test1(20) = 3.0
                                test1(21) = 2.641304
                                test1(22) = 2.152174
                                test1(23) = 1.369565
                                test1(24) = 0.586956
                            Case Equalizer_Presets.Dance
                                ' Dance boosts the six lowest bands by 6 and slopes down to -4.30
                                ' at index 25 (6300 Hz); indices 13 to 15 and 30 are never set and
                                ' stay at 0.
                                test1(0) = 6.0
                                test1(1) = 6.0
                                test1(2) = 6.0
                                test1(3) = 6.0
                                test1(4) = 6.0
                                test1(5) = 6.0
                                test1(6) = 5.282609
                                test1(7) = 4.695653
                                test1(8) = 4.0
                                test1(9) = 3.130435
                                test1(10) = 1.956522
                                test1(11) = 1.0
                                test1(12) = 0.391304
                                test1(16) = (-0.195652)
                                test1(17) = (-0.880435)
                                test1(18) = (-1.858696)
                                test1(19) = (-2.0)
                                test1(20) = (-3.0)
                                test1(21) = (-3.0)
                                test1(22) = (-3.326087)
                                test1(23) = (-3.913043)
                                test1(24) = (-4.0)
                                test1(25) = (-4.304347)
                                test1(26) = (-4.206522)
                                test1(27) = (-4.0)
                                test1(28) = (-3.228261)
                                test1(29) = (-1.369565)
                            Case Equalizer_Presets.Full_Bass
                                ' Full_Bass holds +6 from 20 Hz to 250 Hz, crosses zero just above
                                ' 1 kHz (index 17 is 0.098, index 18 is -0.78) and holds -6 from
                                ' 6300 Hz upward.
                                test1(0) = 6.0
                                test1(1) = 6.0
                                test1(2) = 6.0
                                test1(3) = 6.0
                                test1(4) = 6.0
                                test1(5) = 6.0
                                test1(6) = 6.0
                                test1(7) = 6.0
                                test1(8) = 6.0
                                test1(9) = 6.0
                                test1(10) = 6.0
                                test1(11) = 6.0
                                test1(12) = 4.98913
                                test1(13) = 4.01087
                                test1(14) = 3.0
                                test1(15) = 2.054348
                                test1(16) = 1.0
                                test1(17) = 0.097826
                                test1(18) = (-0.782609)
                                test1(19) = (-2.0)
                                test1(20) = (-2.641304)
                                test1(21) = (-3.521739)
                                test1(22) = (-4.5)
                                test1(23) = (-5.282609)
                                test1(24) = (-5.771739)
                                test1(25) = (-6.0)
                                test1(26) = (-6.0)
                                test1(27) = (-6.0)
                                test1(28) = (-6.0)
                                test1(29) = (-6.0)
                                test1(30) = (-6.0)
                            Case Equalizer_Presets.Full_Bass_Treble
                                ' Full_Bass_Treble raises both ends, +4 at the bottom and +7 at
                                ' the top three bands, with its lowest point of -4 at index 13
                                ' (400 Hz).
                                test1(0) = 4.0
                                test1(1) = 4.0
                                test1(2) = 4.0
                                test1(3) = 4.0
                                test1(4) = 4.0
                                test1(5) = 4.0
                                test1(6) = 4.0
                                test1(7) = 3.423914
                                test1(8) = 3.0
                                test1(9) = 1.663044
                                test1(10) = 0.0
                                test1(11) = (-2.054348)
                                test1(12) = (-3.619565)
                                test1(13) = (-4.0)
                                test1(14) = (-3.619565)
                                test1(15) = (-3.0)
                                test1(16) = (-1.858696)
                                test1(17) = (-0.684783)
                                test1(18) = 0.195652
                                test1(19) = 1.0
                                test1(20) = 1.76087
                                test1(21) = 2.836956
                                test1(22) = 4.01087
                                test1(23) = 5.0
                                test1(24) = 5.576086
                                test1(25) = 6.0
                                test1(26) = 6.163043
                                test1(27) = 6.554347
                                test1(28) = 7.0
                                test1(29) = 7.0
                                test1(30) = 7.0

                            Case Equalizer_Presets.Full_Treble
                                ' Full_Treble runs opposite to Full_Bass: -6 for indices 0 to 9,
                                ' exactly 0 at index 15 (630 Hz) and +9 on the top three bands.
                                test1(0) = (-6.0)
                                test1(1) = (-6.0)
                                test1(2) = (-6.0)
                                test1(3) = (-6.0)
                                test1(4) = (-6.0)
                                test1(5) = (-6.0)
                                test1(6) = (-6.0)
                                test1(7) = (-6.0)
                                test1(8) = (-6.0)
                                test1(9) = (-6.0)
                                test1(10) = (-5.282609)
                                test1(11) = (-4.793478)
                                test1(12) = (-3.619565)
                                test1(13) = (-2.543478)
                                test1(14) = (-1.076087)
                                test1(15) = 0.0
                                test1(16) = 1.369565
                                test1(17) = 2.445652
                                test1(18) = 4.01087
                                test1(19) = 5.184783
                                test1(20) = 6.0
                                test1(21) = 6.456522
                                test1(22) = 6.945653
                                test1(23) = 7.532609
                                test1(24) = 7.826087
                                test1(25) = 8.119565
                                test1(26) = 8.119565
                                test1(27) = 8.510869
                                test1(28) = 9.0
                                test1(29) = 9.0
                                test1(30) = 9.0
                            Case Equalizer_Presets.Laptopspeakers
                                ' Laptopspeakers cuts the 20 Hz band slightly, peaks at 6 on 125
                                ' Hz (index 8), dips to -2 at 400 Hz and then climbs steadily to 9
                                ' at 20 kHz.
                                test1(0) = (-0.684783)
                                test1(1) = 0.293478
                                test1(2) = 1.173913
                                test1(3) = 1.858696
                                test1(4) = 2.347826
                                test1(5) = 3.228261
                                test1(6) = 4.402174
                                test1(7) = 5.184783
                                test1(8) = 6.0
                                test1(9) = 5.282609
                                test1(10) = 4.206522
                                test1(11) = 1.663044
                                test1(12) = (-0.391304)
                                test1(13) = (-2.0)
                                test1(14) = (-1.858696)
                                test1(15) = (-1.565217)
                                test1(16) = (-1.0)
                                test1(17) = (-0.391304)
                                test1(18) = 0.097826
                                test1(19) = 1.0
                                test1(20) = 1.369565
                                test1(21) = 1.76087
                                test1(22) = 2.445652
                                test1(23) = 3.0
                                test1(24) = 4.108696
                                test1(25) = 5.086957
                                test1(26) = 5.673914
                                test1(27) = 6.26087
                                test1(28) = 7.141304
                                test1(29) = 8.021739
                                test1(30) = 9.0
                            Case Equalizer_Presets.Large_Hall
                                ' Large_Hall keeps +6 on the first eight bands, holds -3 from 2500
                                ' Hz to 6300 Hz (indices 21 to 25) and returns to +1.08 at 20 kHz.
                                test1(0) = 6.0
                                test1(1) = 6.0
                                test1(2) = 6.0
                                test1(3) = 6.0
                                test1(4) = 6.0
                                test1(5) = 6.0
                                test1(6) = 6.0
                                test1(7) = 6.0
                                test1(8) = 5.478261
                                test1(9) = 4.695653
                                test1(10) = 3.619565
                                test1(11) = 3.0
                                test1(12) = 2.445652
                                test1(13) = 2.054348
                                test1(14) = 1.565217
                                test1(15) = 0.782609
                                test1(16) = 0.0
                                test1(17) = (-0.880435)
                                test1(18) = (-1.663044)
                                test1(19) = (-2.152174)
                                test1(20) = (-2.836957)
                                test1(21) = (-3.0)
                                test1(22) = (-3.0)
                                test1(23) = (-3.0)
                                test1(24) = (-3.0)
                                test1(25) = (-3.0)
                                test1(26) = (-2.25)
                                test1(27) = (-1.663044)
                                test1(28) = (-0.684783)
                                test1(29) = 0.293478
                                test1(30) = 1.076087
                            Case Equalizer_Presets.Live
                                ' Live cuts the five lowest bands by 3 and keeps a plateau of
                                ' about +3 from 315 Hz to 2500 Hz (indices 12 to 21).
                                test1(0) = (-3.0)
                                test1(1) = (-3.0)
                                test1(2) = (-3.0)
                                test1(3) = (-3.0)
                                test1(4) = (-3.0)
                                test1(5) = (-2.934782)
                                test1(6) = (-2.152174)
                                test1(7) = (-0.978261)
                                test1(8) = 0.0
                                test1(9) = 0.586956
                                test1(10) = 1.467391
                                test1(11) = 2.445652
                                test1(12) = 3.0
                                test1(13) = 3.0
                                test1(14) = 3.032608
                                test1(15) = 3.228261
                                test1(16) = 3.130435
                                test1(17) = 3.228261
                                test1(18) = 3.228261
                                test1(19) = 3.130435
                                test1(20) = 3.0
                                test1(21) = 3.0
                                test1(22) = 2.445652
                                test1(23) = 2.0
                                test1(24) = 1.565217
                                test1(25) = 1.0
                                test1(26) = 0.489131
                                test1(27) = 0.293478
                                test1(28) = 0.586956
                                test1(29) = 1.076087
                                test1(30) = 1.663044
                            Case Equalizer_Presets.Party
                                ' Party gives +4 to the bass, a mild cut of at most -0.98 in the
                                ' midrange (indices 15 and 16) and +4.5 at 20 kHz.
                                test1(0) = 4.0
                                test1(1) = 4.0
                                test1(2) = 4.0
                                test1(3) = 4.0
                                test1(4) = 4.0
                                test1(5) = 4.0
                                test1(6) = 4.0
                                test1(7) = 3.423914
                                test1(8) = 2.347826
                                test1(9) = 1.271739
                                test1(10) = 0.0
                                test1(11) = (-0.391304)
                                test1(12) = (-0.586956)
                                test1(13) = (-0.586956)
                                test1(14) = (-0.880435)
                                test1(15) = (-0.978261)
                                test1(16) = (-0.978261)
                                test1(17) = (-0.782609)
                                test1(18) = (-0.684783)
                                test1(19) = (-0.684783)
                                test1(20) = (-0.684783)
                                test1(21) = (-0.684783)
                                test1(22) = (-0.684783)
                                test1(23) = (-0.586956)
                                test1(24) = (-0.391304)
                                test1(25) = 0.0
                                test1(26) = 0.782609
                                test1(27) = 1.76087
                                test1(28) = 3.130435
                                test1(29) = 4.0
                                test1(30) = 4.5
                            Case Equalizer_Presets.Pop
                                ' Pop sets -1 at both ends and peaks at +4 on indices 10 to 12
                                ' (200 Hz to 315 Hz).
                                test1(0) = (-1.0)
                                test1(1) = (-1.0)
                                test1(2) = (-1.0)
                                test1(3) = (-1.0)
                                test1(4) = (-1.0)
                                test1(5) = (-0.782609)
                                test1(6) = 0.0
                                test1(7) = 1.271739
                                test1(8) = 2.836956
                                test1(9) = 3.423914
                                test1(10) = 4.0
                                test1(11) = 4.0
                                test1(12) = 4.0
                                test1(13) = 3.423914
                                test1(14) = 2.73913
                                test1(15) = 2.543478
                                test1(16) = 2.152174
                                test1(17) = 1.271739
                                test1(18) = 0.489131
                                test1(19) = 0.0
                                test1(20) = (-0.195652)
                                test1(21) = (-0.586956)
                                test1(22) = (-1.0)
                                test1(23) = (-1.0)
                                test1(24) = (-1.0)
                                test1(25) = (-1.0)
                                test1(26) = (-1.0)
                                test1(27) = (-1.0)
                                test1(28) = (-1.0)
                                test1(29) = (-1.0)
                                test1(30) = (-1.0)
                            Case Equalizer_Presets.Reggae
                                ' Reggae sets only indices 10 to 25: a dip to -3.52 at 400 Hz,
                                ' then +4 from 1600 Hz to 3150 Hz; all other bands stay at 0.
                                test1(10) = (-0.586956)
                                test1(11) = (-1.663044)
                                test1(12) = (-3.0)
                                test1(13) = (-3.521739)
                                test1(14) = (-3.0)
                                test1(15) = (-1.467391)
                                test1(16) = 0.0
                                test1(17) = 1.271739
                                test1(18) = 2.836956
                                test1(19) = 4.0
                                test1(20) = 4.0
                                test1(21) = 4.0
                                test1(22) = 4.0
                                test1(23) = 3.130435
                                test1(24) = 2.25
                                test1(25) = 0.782609
                            Case Equalizer_Presets.Rock
                                ' Rock lifts the seven lowest bands by 4, dips to -4 at 315 Hz and
                                ' 400 Hz, and holds +6 from 6300 Hz upward.
                                test1(0) = 4.0
                                test1(1) = 4.0
                                test1(2) = 4.0
                                test1(3) = 4.0
                                test1(4) = 4.0
                                test1(5) = 4.0
                                test1(6) = 4.0
                                test1(7) = 3.0
                                test1(8) = 2.347826
                                test1(9) = 1.369565
                                test1(10) = (-0.586956)
                                test1(11) = (-3.0)
                                test1(12) = (-4.0)
                                test1(13) = (-4.0)
                                test1(14) = (-3.717392)
                                test1(15) = (-2.347826)
                                test1(16) = (-2.0)
                                test1(17) = (-0.880435)
                                test1(18) = 0.489131
                                test1(19) = 2.0
                                test1(20) = 2.445652
                                test1(21) = 3.423914
                                test1(22) = 4.304347
                                test1(23) = 5.0
                                test1(24) = 5.576086
                                test1(25) = 6.0
                                test1(26) = 6.0
                                test1(27) = 6.0
                                test1(28) = 6.0
                                test1(29) = 6.0
                                test1(30) = 6.0
                            Case Equalizer_Presets.Ska
                                ' Ska starts at -1, reaches its lowest point of -3 at 125 Hz and
                                ' 160 Hz, and rises without a break to 6.95 at 20 kHz.
                                test1(0) = (-1.0)
                                test1(1) = (-1.0)
                                test1(2) = (-1.0)
                                test1(3) = (-1.0)
                                test1(4) = (-1.0)
                                test1(5) = (-1.0)
                                test1(6) = (-1.565217)
                                test1(7) = (-2.543478)
                                test1(8) = (-3.0)
                                test1(9) = (-3.0)
                                test1(10) = (-2.445652)
                                test1(11) = (-1.467391)
                                test1(12) = (-0.586956)
                                test1(13) = 0.0
                                test1(14) = 0.586956
                                test1(15) = 1.271739
                                test1(16) = 2.0
                                test1(17) = 2.445652
                                test1(18) = 2.836956
                                test1(19) = 3.0
                                test1(20) = 3.423914
                                test1(21) = 3.815217
                                test1(22) = 4.304347
                                test1(23) = 4.695653
                                test1(24) = 5.380435
                                test1(25) = 5.673914
                                test1(26) = 6.0
                                test1(27) = 6.163043
                                test1(28) = 6.358696
                                test1(29) = 6.75
                                test1(30) = 6.945653
                            Case Equalizer_Presets.Soft
                                ' Soft gives +3 to the six lowest bands, a flat -1 from 315 Hz to
                                ' 500 Hz, and +7 on the two highest bands.
                                test1(0) = 3.0
                                test1(1) = 3.0
                                test1(2) = 3.0
                                test1(3) = 3.0
                                test1(4) = 3.0
                                test1(5) = 3.0
                                test1(6) = 2.445652
                                test1(7) = 1.76087
                                test1(8) = 1.0
                                test1(9) = 0.684783
                                test1(10) = 0.0
                                test1(11) = (-0.586956)
                                test1(12) = (-1.0)
                                test1(13) = (-1.0)
                                test1(14) = (-1.0)
                                test1(15) = (-0.489131)
                                test1(16) = 0.0
                                test1(17) = 0.391304
                                test1(18) = 1.173913
                                test1(19) = 2.0
                                test1(20) = 2.445652
                                test1(21) = 3.228261
                                test1(22) = 4.206522
                                test1(23) = 4.597826
                                test1(24) = 5.0
                                test1(25) = 5.673914
                                test1(26) = 6.0
                                test1(27) = 6.163043
                                test1(28) = 6.456522
                                test1(29) = 7.0
                                test1(30) = 7.0
                            Case Equalizer_Presets.Soft_Rock
                                ' Soft_Rock holds +2 on the ten lowest bands, -3 from 1250 Hz to
                                ' 2500 Hz, and rises to 5.18 at 20 kHz.
                                test1(0) = 2.0
                                test1(1) = 2.0
                                test1(2) = 2.0
                                test1(3) = 2.0
                                test1(4) = 2.0
                                test1(5) = 2.0
                                test1(6) = 2.0
                                test1(7) = 2.0
                                test1(8) = 2.0
                                test1(9) = 2.0
                                test1(10) = 1.467391
                                test1(11) = 0.880435
                                test1(12) = 0.489131
                                test1(13) = 0.0
                                test1(14) = (-0.978261)
                                test1(15) = (-1.467391)
                                test1(16) = (-2.0)
                                test1(17) = (-2.543478)
                                test1(18) = (-3.0)
                                test1(19) = (-3.0)
                                test1(20) = (-3.0)
                                test1(21) = (-3.0)
                                test1(22) = (-2.543478)
                                test1(23) = (-2.0)
                                test1(24) = (-1.271739)
                                test1(25) = (-0.489131)
                                test1(26) = 0.0
                                test1(27) = 0.782609
                                test1(28) = 2.347826
                                test1(29) = 3.815217
                                test1(30) = 5.184783
                            Case Equalizer_Presets.Techno
                                ' Techno raises the bass by 4, dips to -3.62 at 630 Hz (index 15),
                                ' peaks at 6 on 10 kHz and 12.5 kHz and eases back to 4.70 at 20
                                ' kHz.
                                test1(0) = 4.0
                                test1(1) = 4.0
                                test1(2) = 4.0
                                test1(3) = 4.0
                                test1(4) = 4.0
                                test1(5) = 4.0
                                test1(6) = 4.0
                                test1(7) = 3.423914
                                test1(8) = 3.0
                                test1(9) = 1.858696
                                test1(10) = 0.0
                                test1(11) = (-1.173913)
                                test1(12) = (-2.347826)
                                test1(13) = (-3.0)
                                test1(14) = (-3.423913)
                                test1(15) = (-3.619565)
                                test1(16) = (-3.326087)
                                test1(17) = (-3.0)
                                test1(18) = (-1.663044)
                                test1(19) = (-0.782609)
                                test1(20) = 0.0
                                test1(21) = 1.076087
                                test1(22) = 2.543478
                                test1(23) = 3.717392
                                test1(24) = 4.5
                                test1(25) = 5.184783
                                test1(26) = 5.673914
                                test1(27) = 6.0
                                test1(28) = 6.0
                                test1(29) = 5.478261
                                test1(30) = 4.695653
                            ' Equalizer_Presets.AUS sets no value, so the adds below build 31
                            ' bands that all have gain 0.
                            Case Equalizer_Presets.AUS
                            ' The file is loaded into player i only so its band values can be
                            ' read; the bands it creates are removed again afterward, so the same
                            ' fixed 31-band layout as for the built-in presets is added below.
                            Case Equalizer_Presets.Datei_Laden
                                Dim fq As Single = 0
                                Dim g As Single = 0
                                Dim margin As Single = 0
                                ' If any call in the Try throws, the values already copied are
                                ' kept and the remaining entries of test1 stay at 0.
                                Try
                                    .EqualizerLoadFromFile(i, ZuladendeDatei)
                                    ' Band z of the file fills test1(z) by position, not by
                                    ' frequency, so the file's third band ends up on the 31 Hz
                                    ' band whatever its own frequency was.
                                    For z = 0 To .EqualizerBandGetCount(i)
                                        fq = .EqualizerBandGetFrequency(i, z)
                                        .EqualizerBandGetParams(i, fq, g, margin)
                                        ' The value is stored as read, so a value of -3.8 from
                                        ' the file stays -3.8.
                                        ' Loaded curves therefore keep fractions, just as the
                                        ' built-in presets keep fractions such as -0.880435.
                                        ' The third value returned by EqualizerBandGetParams is
                                        ' the one stored.
                                        test1(z) = margin

                                    Next


                                Catch ex As Exception

                                End Try

                                ' Clearing again removes the bands the file created, so the adds
                                ' below do not stack on top of them.
                                .EqualizerReset(i)
                                For ipu = 0 To .EqualizerBandGetCount(i) - 1
                                    .EqualizerBandRemove(i, .EqualizerBandGetFrequency(i, 0))

                                Next

                                .EqualizerReset(i)


                        End Select


                        'How to use the AudioDJ Player SDK Component
                        'The AudioDJ SDK offline equalizer/regulator presets are:
                        '+ 20 Hz
                        '+ 25 Hz
                        '+ 31 Hz
                        '+ 40 Hz
                        '+ 50 Hz
                        '+ 63 Hz
                        '+ 80 Hz
                        '+ 100 Hz
                        '+ 125 Hz
                        '+ 160 Hz
                        '+ 200 Hz
                        '+ 250 Hz
                        '+ 315 Hz
                        '+ 400 Hz
                        '+ 500 Hz
                        '+ 630 Hz
                        '+ 800 Hz
                        '+ 1 kHz
                        '+ 1.25 kHz
                        '+ 1.6 kHz
                        '+ 2 kHz
                        '+ 2.5 kHz
                        '+ 3.15 kHz
                        '+ 4 kHz
                        '+ 5 kHz
                        '+ 6.3 kHz
                        '+ 8 kHz
                        '+ 10 kHz
                        '+ 12.5 kHz
                        '+ 14.7 kHz
                        '+ 20 kHz

                        .EqualizerBandAdd(i, 20, 2, test1(0))
                        ' As with the 20 Hz band above, every band passes the same second argument
                        ' 2 and the gain from test1 at the matching index, so indices 0 to 30 map
                        ' in ascending order onto 20 Hz up to 20 kHz.
                        .EqualizerBandAdd(i, 25, 2, test1(1))
                        .EqualizerBandAdd(i, 31, 2, test1(2))
                        .EqualizerBandAdd(i, 40, 2, test1(3))
                        .EqualizerBandAdd(i, 50, 2, test1(4))
                        .EqualizerBandAdd(i, 63, 2, test1(5))
                        .EqualizerBandAdd(i, 80, 2, test1(6))
                        .EqualizerBandAdd(i, 100, 2, test1(7))
                        .EqualizerBandAdd(i, 125, 2, test1(8))
                        .EqualizerBandAdd(i, 160, 2, test1(9))
                        .EqualizerBandAdd(i, 200, 2, test1(10))
                        .EqualizerBandAdd(i, 250, 2, test1(11))
                        .EqualizerBandAdd(i, 315, 2, test1(12))
                        .EqualizerBandAdd(i, 400, 2, test1(13))
                        .EqualizerBandAdd(i, 500, 2, test1(14))
                        .EqualizerBandAdd(i, 630, 2, test1(15))
                        .EqualizerBandAdd(i, 800, 2, test1(16))
                        .EqualizerBandAdd(i, 1000, 2, test1(17))
                        .EqualizerBandAdd(i, 1250, 2, test1(18))
                        .EqualizerBandAdd(i, 1600, 2, test1(19))
                        .EqualizerBandAdd(i, 2000, 2, test1(20))
                        .EqualizerBandAdd(i, 2500, 2, test1(21))
                        .EqualizerBandAdd(i, 3150, 2, test1(22))
                        .EqualizerBandAdd(i, 4000, 2, test1(23))
                        .EqualizerBandAdd(i, 5000, 2, test1(24))
                        .EqualizerBandAdd(i, 6300, 2, test1(25))
                        .EqualizerBandAdd(i, 8000, 2, test1(26))
                        .EqualizerBandAdd(i, 10000, 2, test1(27))
                        .EqualizerBandAdd(i, 12500, 2, test1(28))
                        .EqualizerBandAdd(i, 14700, 2, test1(29))
                        .EqualizerBandAdd(i, 20000, 2, test1(30))

                        ' Nothing is saved when SaveAsCurrent is False; otherwise only the first
                        ' player of the first loaded component saves, because Stoped is set before
                        ' the save.
                        If SaveAsCurrent And Stoped = False Then
                            Stoped = True
                            ' The component writes the curve to a file in SessionTemp, which is
                            ' read back as ASCII text into CUsettings.Equalizer.CurrentEQcontent
                            ' and then persisted by Save_CU_Settings; these calls sit outside any
                            ' Try, so an error here ends the whole method.
                            .EqualizerSaveToFile(i, SessionTemp & "EQCurrent.edj")
                            CUsettings.Equalizer.CurrentEQcontent = System.IO.File.ReadAllText(SessionTemp & "EQCurrent.edj", System.Text.Encoding.ASCII)
                            Save_CU_Settings("", False)
                        End If

                        ' The first component processed becomes the current player with index 0
                        ' only when none is set yet; an existing selection is never replaced here.
                        If currPlayingDJ Is Nothing Then
                            currPlayingDJ = CurAudioDjStudio
                            currPlayingDJPlayerIndex = 0
                        End If

                    End With


                Next

            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the single entry Dateiname from one of three tool archives in Arbeitspfad into
    ''' Zielordner, overwriting a file of the same name.
    ''' </summary>
    Public Sub Entpacke_AusTools(Dateiname As String, Zielordner As String, Optional AusTools2 As Boolean = False, Optional AusTools3 As Boolean = False)
        Dim strptd As String = ""
        ' AusTools3 is checked first, so it wins when both flags are True; with neither flag set,
        ' Toolsaca1.cto is used.
        If AusTools3 Then
            strptd = Arbeitspfad & "Toolsaca3.cto"
        ElseIf AusTools2 Then
            strptd = Arbeitspfad & "Toolsaca2.cto"
        Else
            strptd = Arbeitspfad & "Toolsaca1.cto"
        End If

        ' When the chosen archive does not exist, the call does nothing and raises no error.
        If System.IO.File.Exists(strptd) Then
            ' The license key is assigned before any Xceed object is created in this method.
            Xceed.Zip.Licenser.LicenseKey = "XCEED-LICENSE-KEY"

            'Create an AbstractFile that points to the archive to open.
            Dim Archiv As Xceed.Zip.ZipArchive = New Xceed.Zip.ZipArchive(New Xceed.FileSystem.DiskFile(strptd))
            With Archiv
                'The DefaultDecryptionPassword is used for any encrypted
                'files that do not specify a password (the password is given
                'when you set the AbstractFolder's DefaultDecryptionPassword 
                'property or when you call a method that requires the 
                'password to be supplied.
                .DefaultDecryptionPassword = "ARCHIVE-PASSWORD"

                Try
                    ' Any exception from the lookup of Dateiname or from the copy ends in the
                    ' empty Catch, so the caller can detect failure only by the missing file in
                    ' Zielordner.
                    .GetFile(Dateiname).CopyTo(New Xceed.FileSystem.DiskFolder(Zielordner), True)

                Catch ex As Exception


                End Try

            End With
            Archiv = Nothing


        End If
    End Sub
    ''' <summary>
    ''' Unpacks every entry of Toolsaca6.cto into GlobalSettings.Ordner_Datenbank, keeping the
    ''' archive's folder structure and overwriting existing files.
    ''' </summary>
    Public Sub entpackeBeispielDB()
        Xceed.Zip.Licenser.LicenseKey = "XCEED-LICENSE-KEY"

        'Create an AbstractFile that points to the archive to open.
        Dim Archiv As Xceed.Zip.ZipArchive = New Xceed.Zip.ZipArchive(New Xceed.FileSystem.DiskFile(Arbeitspfad & "Toolsaca6.cto"))

        With Archiv
            ' BeginUpdate is paired with the EndUpdate after the loop, so all copies run inside
            ' one update session of the archive.
            .BeginUpdate()

            'The DefaultDecryptionPassword is used for any encrypted
            'files that do not specify a password (the password is given
            'when you set the AbstractFolder's DefaultDecryptionPassword 
            'property or when you call a method that requires the 
            'password to be supplied.
            .DefaultDecryptionPassword = "ARCHIVE-PASSWORD"

            Dim Zielpfad As New Xceed.FileSystem.DiskFolder(GlobalSettings.Ordner_Datenbank)

            ' GetFiles with True recurses into subfolders, so files at any depth are visited, and
            ' the pattern *.* matches every name.
            For Each Modumm As Xceed.FileSystem.AbstractFile In .GetFiles(True, "*.*")
                ' The last character of Ordner_Datenbank is dropped before the entry's FullName is
                ' appended, for example C:\Daten\ becomes C:\Daten; the folder part of that joined
                ' path is the copy target.
                Dim fordnera As String = GBFF.FolderNameFromFilename(Left(GlobalSettings.Ordner_Datenbank, Len(GlobalSettings.Ordner_Datenbank) - 1) & Modumm.FullName)
                ' The target folder is created first because the copy goes into a DiskFolder at
                ' that path; a failed creation is ignored and left to the copy below.
                If System.IO.Directory.Exists(fordnera) = False Then
                    Try
                        System.IO.Directory.CreateDirectory(fordnera)
                    Catch ex As Exception

                    End Try

                End If
                Try
                    ' True overwrites existing files, so a sample database already present is
                    ' replaced; an entry that fails is skipped and the loop goes on with the next
                    ' one.
                    Modumm.CopyTo(New Xceed.FileSystem.DiskFolder(fordnera), True)
                Catch ex As Exception

                End Try


            Next


            ' Closes the update session opened by BeginUpdate, after every entry has been handled.
            .EndUpdate()
        End With

    End Sub

End Class
