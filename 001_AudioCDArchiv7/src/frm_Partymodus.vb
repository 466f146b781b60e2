' Shows a full-screen party display for the jukebox: cover, title, lyrics and spectrum sit over a
' slowly drifting wallpaper, while the playback buttons forward to frm_Jukebox and mirror its
' button states. Load lays out the controls from the primary screen size and redirects the
' player's spectrum output to this form. A timer then starts a background thread that lists
' wallpaper files into Arr_BGPics and sets BilderGelistet, which a second timer polls before
' starting the one-second wallpaper counter. Each change picks a picture, caches a scaled JPEG
' copy in a session temp folder, centres it and picks a contrasting title colour; tmr_MoveBGpic
' then shifts it one pixel per tick while the title and lyrics are counter-shifted to stay put.
' Closing may first show the frm_Pwd dialog, then hands the spectrum back to frm_Jukebox, clears
' the party flag and deletes the temp folder.
Imports DevComponents.DotNetBar

Public Class frm_Partymodus

  ''' <summary>
  ''' True from the end of tmr_Load_Tick until closing starts; LostFocus pulls the form back to the
  ''' front only while it is set.
  ''' </summary>
  Dim LoadComplete As Boolean
  ''' <summary>
  ''' Session temp subfolder holding the scaled wallpaper copies; it is emptied on load and deleted
  ''' on close, so cached files do not outlive one party session.
  ''' </summary>
  Dim PMtemp As String

  ''' <summary>
  ''' With UsePWD set, the close goes on only if the frm_Pwd dialog is not cancelled. A cancel keeps
  ''' the form open and ignores Escape until tmr_EnableESC ticks, so an Escape key-up arriving right
  ''' after the dialog does not start another close at once.
  ''' </summary>
  Private Sub frm_Partymodus_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    If CUsettings.Jukebox.Partymodus.UsePWD Then
      Dim Pfr As New frm_Pwd
      With Pfr
        ' The clones give the dialog its own image copies, separate from the ones this form keeps
        ' showing.
        .BackgroundImage = CType(pic_BG.Image.Clone, Image)
        .PictureBox1.Image = CType(pic_Cover.Image.Clone, Image)
        .LabelX1.Text = CType(Me.lbl_Titel.Tag, String)
      End With
      If Pfr.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
        Try
          Pfr.Dispose()
        Catch ex As Exception
        End Try
        e.Cancel = True
        DisableESC = True
        tmr_EnableESC.Enabled = True
        Exit Sub
      End If
      Try
        Pfr.Dispose()
      Catch ex As Exception

      End Try
    End If

    ' Cleared before anything else so LostFocus no longer drags the form back to the front while
    ' it closes.
    LoadComplete = False
    If EqualizerForm_IsOpen Then
      EqualizerForm_Schliessen = True
    End If
    ' Hands the spectrum drawing back to the jukebox window's own picture box with a band width of
    ' 2, undoing the redirection made in Load.
    With frm_Jukebox
      With .AudioDjStudio1.DisplaySpectrum
        .SetHwnd(0, frm_Jukebox.pic_Spectrum.Handle)
        .BandsWidth(0) = 2
      End With
    End With
    tmr_WatchButtons.Enabled = False
    istPartyModus = False

    ' Removes the cached wallpaper copies; a failure here is ignored.
    Try
      System.IO.Directory.Delete(PMtemp, True)
    Catch ex As Exception
    End Try

    frmMain.BringToFront()
  End Sub

  ''' <summary>
  ''' Set after a cancelled dialog in FormClosing and cleared by the next tmr_EnableESC tick.
  ''' </summary>
  Dim DisableESC As Boolean

  Private Sub tmr_EnableESC_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_EnableESC.Tick
    tmr_EnableESC.Enabled = False
    DisableESC = False
  End Sub

  ''' <summary>
  ''' Escape closes the form, which runs the dialog check in FormClosing; every other key goes to
  ''' frmMain's key handler so main-window shortcuts keep working here.
  ''' </summary>
  Private Sub frm_Partymodus_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    If e.KeyCode = Keys.Escape Then
      If DisableESC Then Exit Sub
      Me.Close()
      Exit Sub
    End If
    frmMain.frmMain_KeyUp(sender, e)
  End Sub

  ''' <summary>
  ''' Load only lays out the form; picture listing and filling from the jukebox start in tmr_Load
  ''' after Load has returned.
  ''' </summary>
  Private Sub frm_Partymodus_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    setLangTexte()
    Me.TopLevel = True
    Me.TopMost = True
    ' Counts how often party mode is opened.
    CUsettings.Nutz.Partymodus = CUsettings.Nutz.Partymodus + 1

    If WinAelterAlsVista Then GBFunc.ScreenFontAendern(Me, False)
    ' Fonts outside a height of 14 to 16 are rescaled by the shared helper.
    If Me.FontHeight < 14 Or Me.FontHeight > 16 Then
      GBFunc.SchriftGroesseAnpassen(Me)
    End If
    ' The form covers the whole primary screen, and all layout below is measured from these
    ' bounds.
    Me.Bounds = Screen.PrimaryScreen.Bounds

    ' A fresh, empty folder each session: cache files are named by list index, so files from an
    ' earlier list could show the wrong picture.
    PMtemp = SessionTemp & "Partymode\"
    Try
      System.IO.Directory.Delete(PMtemp, True)
    Catch ex As Exception
    End Try
    Try
      System.IO.Directory.CreateDirectory(PMtemp)
    Catch ex As Exception
    End Try

    ' First-use defaults: change by time every 30 s, in random order, not on song change.
    If CUsettings.Jukebox.Partymodus.WallPaper_Inited = False Then
      CUsettings.Jukebox.Partymodus.WallPaper_Sekunden = 30
      CUsettings.Jukebox.Partymodus.WallPaper_Songwechsel = False
      CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel = True
      CUsettings.Jukebox.Partymodus.WallPaper_Zufall = True
      CUsettings.Jukebox.Partymodus.WallPaper_Inited = True
    End If
    ' Keeps the change period within 3 to 600 s, counted by tmr_WallpaperWechsel in one-second
    ' ticks.
    If CUsettings.Jukebox.Partymodus.WallPaper_Sekunden < 3 Then CUsettings.Jukebox.Partymodus.WallPaper_Sekunden = 3
    If CUsettings.Jukebox.Partymodus.WallPaper_Sekunden > 600 Then CUsettings.Jukebox.Partymodus.WallPaper_Sekunden = 600

    lbl_Titel.Text = ""


    ' The cover edge is a quarter of the screen width and is used only above 300 px; e.g. 1920
    ' wide gives a 480x480 cover, while 1024 wide (256) keeps the designer size.
    Dim CoverEdge As Integer = Screen.PrimaryScreen.Bounds.Width / 4
    If CoverEdge > 300 Then pic_Cover.Size = New Size(CoverEdge, CoverEdge)
    ' The button panel sits in the bottom-right corner with a 25 px margin.
    Panel1.Location = New Point(Screen.PrimaryScreen.Bounds.Width - Panel1.Width - 25, Screen.PrimaryScreen.Bounds.Height - Panel1.Height - 25)
    ' Play and pause share one spot; tmr_WatchButtons copies the jukebox visibility, so normally
    ' only one of them shows.
    btn_Pause.Location = btn_Play.Location
    tmr_WatchButtons.Enabled = True

    Dim FaktorBreite As Integer = Int(CoverEdge / 64) ' Pro Pixelbreite ein vertikaler Balken
    ' The spectrum width is a whole multiple of 64 with a 3.2:1 ratio; for a 480 cover this gives
    ' 7 px per bar, a 448x140 box and a band width of 6.
    Dim NewPicW As Integer = FaktorBreite * 64
    Dim NewPicH As Integer = NewPicW / 3.2
    ' Placed 60 px from the right screen edge, with its bottom aligned to the cover's bottom.
    pic_Spectrum.Bounds = New Rectangle(Screen.PrimaryScreen.Bounds.Width - 60 - NewPicW, pic_Cover.Bottom - NewPicH, NewPicW, NewPicH)
    ' The pause label takes the spectrum's place while paused (see btn_Pause_CheckedChanged).
    lbl_Paused.Bounds = pic_Spectrum.Bounds
    With frm_Jukebox
      With .AudioDjStudio1.DisplaySpectrum
        ' Redirects the player's spectrum output into this form's picture box until FormClosing
        ' switches it back.
        .SetHwnd(0, pic_Spectrum.Handle)
        .BandsWidth(0) = CShort(FaktorBreite - 1)
      End With
    End With

    ' The title becomes a child of the wallpaper picture, so its bounds are in pic_BG coordinates;
    ' once pic_BG moves they are offset by its position (see WallpaperJetztWechseln and
    ' tmr_MoveBGpic).
    pic_BG.Controls.Add(lbl_Titel)
    lbl_Titel.Bounds = New Rectangle(pic_Cover.Right + 60, pic_Cover.Top + 30, Screen.PrimaryScreen.Bounds.Width - pic_Cover.Right - 60 - 60, 160)

    ' The lyrics width spans from the cover's left edge to the title's right edge.
    Dim Lypic_Width As Integer = lbl_Titel.Right - pic_Cover.Left

    ' The lyrics height is 150, 300 or 450 px, fitted into the space between cover and buttons
    ' minus 120. E.g. a 500 px gap gives 380, zoom 2, height 300 and an 18 pt font, centred so
    ' that its top is 100 px below the cover.
    Dim LyHeight As Integer = Panel1.Top - pic_Cover.Bottom - 120
    PMLyricZoom = Int(LyHeight / 150)
    If PMLyricZoom < 1 Then PMLyricZoom = 1
    If PMLyricZoom > 3 Then PMLyricZoom = 3
    Dim LyHeight1 As Integer = PMLyricZoom * 150
    Dim LyWidth1 As Integer = Lypic_Width
    With Panel_Info1_Lyric
      ' Only a moving wallpaper gets the lyrics panel as a child; LyBL/LyBT keep its start
      ' position so tmr_MoveBGpic can counter-shift it.
      If CUsettings.Jukebox.Partymodus.Wallpaper_NichtBewegen = False Then pic_BG.Controls.Add(Panel_Info1_Lyric)
      .MinimumSize = New Size(80, LyHeight1)
      .MaximumSize = New Size(8000, LyHeight1)
      .Bounds = New Rectangle(pic_Cover.Left, (Panel1.Top - pic_Cover.Bottom - LyHeight1) / 2 + pic_Cover.Bottom, LyWidth1, LyHeight1)
      LyBL = .Bounds.Left
      LyBT = .Bounds.Top
    End With
    With txt_Lyric
      ' The lyrics are display-only; focus is also pushed away in txt_Lyric_GotFocus.
      .ReadOnly = True
      .Border.Class = ""
      .Font = New Font(SysScreenFontName, CSng(9 * PMLyricZoom), FontStyle.Regular)
    End With

    ' The close and equalizer buttons sit at the top right, 36 and 72 px from the screen edge.
    btn_Close.Location = New Point(Screen.PrimaryScreen.Bounds.Width - 36, 4)
    bt_EQ.Location = New Point(Screen.PrimaryScreen.Bounds.Width - 72, 4)

    tmr_Load.Enabled = True
  End Sub

  ''' <summary>
  ''' Filled by the listing thread; the UI thread reads it only after BilderGelistet is True.
  ''' </summary>
  Dim Arr_BGPics As ArrayList

  ''' <summary>
  ''' Runs once after Load. A new empty list and a cleared flag must be in place before the thread
  ''' starts, because the wait timer polls that flag.
  ''' </summary>
  Private Sub tmr_Load_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_Load.Tick
    tmr_Load.Enabled = False
    Arr_BGPics = New ArrayList
    BilderGelistet = False
    tmr_WartenBilderGelistet.Enabled = True


    Dim lThread As New Threading.Thread(AddressOf HintergrundbilderListen)
    With lThread
      ' As a background thread it does not keep the process alive if the application exits during
      ' listing.
      .IsBackground = True
      .Priority = Threading.ThreadPriority.Highest
      .SetApartmentState(Threading.ApartmentState.STA)
      .Start()
    End With
    LoadComplete = True
    istPartyModus = True

    ' Hands the cover, background, title and lyrics controls to the jukebox so that it fills them.
    frm_Jukebox.FillPartymodus(pic_Cover, pic_BG, lbl_Titel, txt_Lyric)

  End Sub

  ''' <summary>
  ''' While party mode is loaded, losing focus reactivates this process and raises the form again,
  ''' after pending messages have been processed.
  ''' </summary>
  Private Sub frm_Partymodus_LostFocus(sender As Object, e As System.EventArgs) Handles Me.LostFocus
    If LoadComplete Then
      Try
        AppActivate(System.Diagnostics.Process.GetCurrentProcess.Id)
      Catch ex As Exception
      End Try
      System.Windows.Forms.Application.DoEvents()
      Me.BringToFront()
    End If
  End Sub

  ''' <summary>
  ''' Set by the listing thread as its last step; it is the only signal that Arr_BGPics is complete.
  ''' </summary>
  Dim BilderGelistet As Boolean

  ''' <summary>
  ''' Collects picture paths, including subfolders, from the program's Partymode folder and the
  ''' Windows wallpaper folder (each unless disabled), then from every user folder; sequential mode
  ''' shows them in this order.
  ''' </summary>
  Private Sub HintergrundbilderListen()

    Dim FilesFound() As String = Nothing
    Dim Endung() As String
    If CUsettings.Jukebox.Partymodus.disableACAWallpaper = False Then
      If System.IO.Directory.Exists(Arbeitspfad & "Partymode\") Then
        FilesFound = Nothing
        Try
          ' Any error during a folder scan leaves FilesFound empty and skips that whole source.
          FilesFound = System.IO.Directory.GetFiles(Arbeitspfad & "Partymode\", "*.*", IO.SearchOption.AllDirectories)
        Catch ex As Exception
        End Try
        If FilesFound IsNot Nothing AndAlso FilesFound.Length > 0 Then
          For i = 0 To UBound(FilesFound)
            ' The extension is the text after the last dot, trimmed and lower-cased, and only jpg,
            ' png and bmp pass; so "a.JPG" is kept, while "a.jpeg" or a name without a dot is
            ' skipped.
            Endung = Split(FilesFound(i), ".")
            Select Case Trim(LCase(Endung(UBound(Endung))))
              Case "jpg", "png", "bmp"
              Case Else
                Continue For
            End Select
            ' Duplicates are dropped by exact path text, so the same file reached through two
            ' sources is listed once.
            If Arr_BGPics.Contains(FilesFound(i)) = False Then Arr_BGPics.Add(FilesFound(i))
          Next
        End If
      End If
    End If

    If CUsettings.Jukebox.Partymodus.disableWindowsWallpaper = False Then
      If System.IO.Directory.Exists(Folders.WindowsFolder & "Web\Wallpaper\") Then
        FilesFound = Nothing
        Try
          FilesFound = System.IO.Directory.GetFiles(Folders.WindowsFolder & "Web\Wallpaper\", "*.*", IO.SearchOption.AllDirectories)
        Catch ex As Exception
        End Try
        If FilesFound IsNot Nothing AndAlso FilesFound.Length > 0 Then
          For i = 0 To UBound(FilesFound)
            Endung = Split(FilesFound(i), ".")
            Select Case Trim(LCase(Endung(UBound(Endung))))
              Case "jpg", "png", "bmp"
              Case Else
                Continue For
            End Select
            If Arr_BGPics.Contains(FilesFound(i)) = False Then Arr_BGPics.Add(FilesFound(i))
          Next
        End If
      End If
    End If

    ' A missing user folder list is created and stored in the settings.
    If CUsettings.Jukebox.Partymodus.UserFolder Is Nothing Then CUsettings.Jukebox.Partymodus.UserFolder = New ArrayList

    For FO As Integer = 0 To CUsettings.Jukebox.Partymodus.UserFolder.Count - 1
      ' Empty entries and folders that no longer exist are skipped.
      If CUsettings.Jukebox.Partymodus.UserFolder(FO) = "" Then Continue For
      If System.IO.Directory.Exists(CUsettings.Jukebox.Partymodus.UserFolder(FO)) = False Then Continue For
      FilesFound = Nothing
      Try
        FilesFound = System.IO.Directory.GetFiles(CUsettings.Jukebox.Partymodus.UserFolder(FO), "*.*", IO.SearchOption.AllDirectories)
      Catch ex As Exception
      End Try
      If FilesFound IsNot Nothing AndAlso FilesFound.Length > 0 Then
        For i = 0 To UBound(FilesFound)
          Endung = Split(FilesFound(i), ".")
          Select Case Trim(LCase(Endung(UBound(Endung))))
            Case "jpg", "png", "bmp"
            Case Else
              Continue For
          End Select
          If Arr_BGPics.Contains(FilesFound(i)) = False Then Arr_BGPics.Add(FilesFound(i))
        Next
      End If
    Next
    BilderGelistet = True
  End Sub


  ''' <summary>
  ''' Polls until the listing thread is done, then stops itself and starts the wallpaper counter.
  ''' </summary>
  Private Sub tmr_WartenBilderGelistet_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_WartenBilderGelistet.Tick
    If BilderGelistet = False Then Exit Sub
    tmr_WartenBilderGelistet.Enabled = False

    GBFunc.SpeicherbedarfMinimieren(False)

    ' The counter starts far above the allowed maximum of 600 seconds, so the first tick (10 ms,
    ' as set in the designer) loads a wallpaper at once instead of waiting a full period. The
    ' index starts before the list, so the first picture in order is the list's first.
    WallPaperSekunden = 9998
    currBildID = -1
    tmr_WallpaperWechsel.Enabled = True
  End Sub

  Dim WallPaperSekunden As Integer
  ''' <summary>
  ''' Disabled during the work and re-enabled at the end, so counting resumes only after a change
  ''' has finished; from here on the interval is 1000 ms.
  ''' </summary>
  Private Sub tmr_WallpaperWechsel_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_WallpaperWechsel.Tick
    tmr_WallpaperWechsel.Enabled = False
    tmr_WallpaperWechsel.Interval = 1000
    ' With time-based change off the counter stays idle, and changes come only from the
    ' PMWallpaperWechseln flag in tmr_WatchButtons.
    If CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel Then
      WallPaperSekunden = WallPaperSekunden + 1
      ' E.g. with a period of 30, the change runs on the 30th tick after the previous one.
      If WallPaperSekunden >= CUsettings.Jukebox.Partymodus.WallPaper_Sekunden Then
        WallPaperSekunden = 0
        WallpaperJetztWechseln()
        ' After each change the form's own background is set to a blank resource.
        Me.BackgroundImage = My.Resources.Blank_16
      End If
    End If

    tmr_WallpaperWechsel.Enabled = True
  End Sub

  ''' <summary>
  ''' Picks the next picture, scales it into the cache if needed and shows it; nothing changes while
  ''' paused or when the list is empty.
  ''' </summary>
  Private Sub WallpaperJetztWechseln()
    If btn_Pause.Checked And btn_Pause.Visible = True Then Exit Sub
    If Arr_BGPics.Count = 0 Then Exit Sub
    Dim ZufallID As Integer = 0
    Dim Fehlversuche As Integer = 0
    ' Random mode draws a new index; sequential mode goes on at Weiter.
    If CUsettings.Jukebox.Partymodus.WallPaper_Zufall = False Then GoTo Weiter
NeueZufall:
    Do
      Randomize()
      ' Rnd lies in [0,1), so the index falls in 0..Count-1; e.g. 5 pictures and Rnd 0.73 give
      ' index 3.
      ZufallID = Int(Rnd() * Arr_BGPics.Count)
      If Not (ZufallID > -1 And ZufallID < Arr_BGPics.Count) Then Continue Do
      ' With a single picture the same one is shown again.
      If ZufallID = currBildID And Arr_BGPics.Count > 1 Then Continue Do
      currBildID = ZufallID
      Exit Do
    Loop
    GoTo BildLaden
Weiter:
    ' Sequential order with wrap-around: starting from -1 gives 0, and with 5 pictures index 4
    ' wraps to 0.
    currBildID = currBildID + 1
    If currBildID > Arr_BGPics.Count - 1 Then currBildID = 0
BildLaden:

    ' The cache file is named by the list index padded to 12 digits, e.g. index 7 becomes
    ' 000000000007.jpg; an existing file is reused without scaling again.
    Dim DestinationFile As String = PMtemp & System.String.Format("{0:000000000000}", CInt(currBildID)) & ".jpg"
    If System.IO.File.Exists(DestinationFile) = False Then

      If System.IO.File.Exists(CStr(Arr_BGPics(currBildID))) = False Then
BildFehlt:
        ' After as many failed pictures as the list holds this change is given up, and the next
        ' change tries again.
        Fehlversuche = Fehlversuche + 1
        If Fehlversuche >= Arr_BGPics.Count Then Exit Sub
        If CUsettings.Jukebox.Partymodus.WallPaper_Zufall Then
          GoTo NeueZufall
        Else
          GoTo Weiter
        End If
      End If

      Dim lPicBox As New PictureBox
      Try
        ' Reading through a memory stream leaves the source file unlocked.
        lPicBox.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(CStr(Arr_BGPics(currBildID)))))
      Catch ex As Exception
        ' A file that cannot be read as a picture is skipped like a missing one.
        GoTo BildFehlt
      End Try
      ' For a moving wallpaper the factor rises in 0.1 steps until both sides reach 120% of the
      ' screen, with 1.2 as the minimum. E.g. 1600x1000 on 1920x1080 stops at 1.5, for a 2400x1500
      ' target. Larger pictures get factor 1.2, so they are enlarged too.
      Dim ResizeFaktor As Single = 1
      If CUsettings.Jukebox.Partymodus.Wallpaper_NichtBewegen = False Then
        Do While lPicBox.Image.Width * ResizeFaktor < (Screen.PrimaryScreen.Bounds.Width * 1.2) Or lPicBox.Image.Height * ResizeFaktor < (Screen.PrimaryScreen.Bounds.Height * 1.2)
          ResizeFaktor = ResizeFaktor + 0.1
        Loop
        Console.WriteLine(ResizeFaktor)
        If ResizeFaktor < 1.2 Then
          ResizeFaktor = 1.2
        End If
        GoTo Weitermachen
      End If

      ' A fixed wallpaper only needs to cover 101% of the screen; a picture already that large
      ' keeps factor 1.
      While lPicBox.Image.Width * ResizeFaktor < (Screen.PrimaryScreen.Bounds.Width * 1.01) Or lPicBox.Image.Height * ResizeFaktor < (Screen.PrimaryScreen.Bounds.Height * 1.01)
        ResizeFaktor = ResizeFaktor + 0.1
      End While
      Console.WriteLine(ResizeFaktor)

Weitermachen:
      ' StandardBildResize swallows its errors, so success is judged only by the cache file
      ' existing afterwards.
      StandardBildResize(CStr(Arr_BGPics(currBildID)), DestinationFile, CInt(lPicBox.Image.Width * ResizeFaktor), CInt(lPicBox.Image.Height * ResizeFaktor))
      If System.IO.File.Exists(DestinationFile) = False Then
        Fehlversuche = Fehlversuche + 1
        If Fehlversuche >= Arr_BGPics.Count Then Exit Sub
        If CUsettings.Jukebox.Partymodus.WallPaper_Zufall Then
          GoTo NeueZufall
        Else
          GoTo Weiter
        End If
      End If
    End If
    ' The picture is centred, so a larger one overhangs every edge; e.g. 2400x1500 on 1920x1080 is
    ' placed at (-240, -210).
    pic_BG.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(DestinationFile)))
    pic_BG.Bounds = New Rectangle((Screen.PrimaryScreen.Bounds.Width - pic_BG.Image.Width) / 2, (Screen.PrimaryScreen.Bounds.Height - pic_BG.Image.Height) / 2, pic_BG.Image.PhysicalDimension.Width, pic_BG.Image.PhysicalDimension.Height)

    ' Random named colours are tried until WP.FarbDifferenzOK accepts one against the picture's
    ' average colour. Black is used after 20 tries, after more than 1 unit of TimeToSerialNow, or
    ' if the clock goes back. If the first check already passes, the title keeps its previous
    ' colour.
    Dim DerSchnitt As Color = frm_Jukebox.GetDurchschnittsfarbe(pic_BG.Image, 20, False)
    Dim currentcolor As Color = DerSchnitt

    Dim randomnumber As Integer
    Dim IsTime As Double = GBFunc.TimeToSerialNow()
    Dim ZählerBeiZufall As Integer = 0
    While WP.FarbDifferenzOK(DerSchnitt, currentcolor) = False
      Randomize()
      randomnumber = Int(Rnd() * UBound(alleBenanntenFarben))
      currentcolor = alleBenanntenFarben(randomnumber)
      lbl_Titel.ForeColor = currentcolor
      ZählerBeiZufall = ZählerBeiZufall + 1
      If GBFunc.TimeToSerialNow() < IsTime Or GBFunc.TimeToSerialNow() - IsTime > 1 Or ZählerBeiZufall > 20 Then
        lbl_Titel.ForeColor = Color.Black
        GoTo Weiterhin
      End If
    End While
Weiterhin:

    ' The lyrics box takes the average colour as its background and the title colour as its text
    ' colour.
    txt_Lyric.BackColor = DerSchnitt
    txt_Lyric.ForeColor = lbl_Titel.ForeColor

    ' The title bounds are in pic_BG coordinates, so the new picture's offset is subtracted to
    ' keep the title at its screen spot.
    lbl_Titel.Bounds = New Rectangle(pic_Cover.Right + 60 - pic_BG.Bounds.X, pic_Cover.Top + 30 - pic_BG.Bounds.Y, Screen.PrimaryScreen.Bounds.Width - pic_Cover.Right - 120, 160)
    If CUsettings.Jukebox.Partymodus.Wallpaper_NichtBewegen = False Then setzeMoveDirection()
    ' The first picture shown makes pic_BG visible and, for a moving wallpaper, starts
    ' tmr_MoveBGpic.
    If pic_BG.Visible = False Then
      pic_BG.Visible = True
      If CUsettings.Jukebox.Partymodus.Wallpaper_NichtBewegen = False Then tmr_MoveBGpic.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' Writes Source, scaled to fit within PixelX x PixelY with its aspect kept, as a JPEG of the
  ''' given quality. Every failure is swallowed and leaves Destination absent or unchanged.
  ''' </summary>
  Private Sub StandardBildResize(Source As String, Destination As String, PixelX As Integer, PixelY As Integer, Optional JPGQualitaet As Integer = 87)
    If System.IO.File.Exists(Source) = False Then Exit Sub

    Dim lPicBox As New PictureBox
    Dim lLoadOK As Boolean = False
    Try
      lPicBox.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Source)))
      lLoadOK = True
    Catch ex As Exception
    End Try

    If lLoadOK Then

      Dim PicW As Integer = CInt(lPicBox.Image.PhysicalDimension.Width)
      Dim PicH As Integer = CInt(lPicBox.Image.PhysicalDimension.Height)
      Dim HorizontalResolution As Integer = CInt(lPicBox.Image.HorizontalResolution)

      Dim NewPicW As Integer
      Dim NewPicH As Integer


      ' The larger ratio decides, so both sides fit: 4000x2000 into 1920x1080 gives ratios 2.08
      ' and 1.85, so 2.08 is used and the result is 1920x960. A square picture uses the width
      ' ratio only.
      Dim Verhältniss As Single = 1
      If PicW = PicH Then
        Verhältniss = PicW / PixelX
      Else
        Dim Verhältniss1 As Single = PicW / PixelX
        Dim Verhältniss2 As Single = PicH / PixelY
        If Verhältniss1 > Verhältniss2 Then
          Verhältniss = Verhältniss1
        Else
          Verhältniss = Verhältniss2
        End If
      End If
      NewPicW = CInt(PicW / Verhältniss)
      NewPicH = CInt(PicH / Verhältniss)

      ' Keeps the bitmap at least 1x1 for tiny targets.
      If NewPicW < 1 Then NewPicW = 1
      If NewPicH < 1 Then NewPicH = 1

      Dim myBitmap As New Bitmap(NewPicW, NewPicH)
      Dim g = Graphics.FromImage(myBitmap)
      g.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
      g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

      g.DrawRectangle(Pens.White, -5, -5, myBitmap.Width + 10, myBitmap.Height + 10)

      Try
        g.DrawImage(lPicBox.Image, 0, 0, NewPicW, NewPicH)
      Catch ex As Exception
      End Try
      g.Dispose()

      Dim imageCodecInfo As Imaging.ImageCodecInfo
      Dim encoder As System.Drawing.Imaging.Encoder
      Dim encoderParameters As Imaging.EncoderParameters
      Dim encoderParameter As Imaging.EncoderParameter

      ' JPG als Standarduntermenge
      imageCodecInfo = GetEncoderInfo("image/jpeg")
      encoder = System.Drawing.Imaging.Encoder.Compression
      ' Only the quality parameter is passed to the JPEG encoder.
      encoderParameters = New Imaging.EncoderParameters(1)
      encoderParameter = New Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, JPGQualitaet)
      encoderParameters.Param(0) = encoderParameter

      Try
        ' FileMode.Create overwrites an existing file of the same name.
        Using fs As New IO.FileStream(Destination, IO.FileMode.Create)
          myBitmap.Save(fs, imageCodecInfo, encoderParameters)
        End Using
      Catch ex As Exception
      End Try
      Try
        myBitmap.Dispose()
      Catch ex As Exception
      End Try
    End If

    Try
      lPicBox.Dispose()
    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Searches the installed GDI+ encoders linearly by MIME type and returns Nothing when none
  ''' matches.
  ''' </summary>
  Private Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo
    Dim j As Integer
    Dim encoders() As Imaging.ImageCodecInfo
    encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
    For j = 0 To encoders.Length - 1
      If encoders(j).MimeType = mimeType Then
        Return encoders(j)
      End If
    Next j
    Return Nothing
  End Function

  ''' <summary>
  ''' Index of the shown picture in Arr_BGPics; it is -1 before the first change.
  ''' </summary>
  Dim currBildID As Integer
  ''' <summary>
  ''' 0 left, 1 up-left, 2 up, 3 up-right, 4 right, 5 down-left, 6 down, 7 down-right, as applied in
  ''' tmr_MoveBGpic.
  ''' </summary>
  Dim currMoveDirection As Integer

  ''' <summary>
  ''' Draws a new drift direction, rejecting the current one and any that moves away from an edge
  ''' already at the screen border; e.g. with the left edge at 0 or more, moving right (3, 4, 7) is
  ''' refused. After 20 draws or the time limit, the last drawn value is taken even if it was
  ''' rejected.
  ''' </summary>
  Private Sub setzeMoveDirection()
    Dim IsTime As Double = GBFunc.TimeToSerialNow()
    Dim ColNr As Integer = 0
    Dim ZählerBeiZufall As Integer = 0
    Do
      ZählerBeiZufall = ZählerBeiZufall + 1
      If GBFunc.TimeToSerialNow() < IsTime Or GBFunc.TimeToSerialNow() - IsTime > 1 Or ZählerBeiZufall > 20 Then
        currMoveDirection = ColNr
        Exit Sub
      End If
      Randomize()
      ColNr = Int(Rnd() * 7)
      If ColNr = currMoveDirection Then Continue Do
      If ColNr < 0 Or ColNr > 7 Then Continue Do
      If pic_BG.Left >= 0 Then
        Select Case ColNr
          Case 3, 4, 7
            Continue Do
        End Select
      End If
      If pic_BG.Top >= 0 Then
        Select Case ColNr
          Case 5, 6, 7
            Continue Do
        End Select
      End If
      If pic_BG.Right <= Screen.PrimaryScreen.Bounds.Width Then
        Select Case ColNr
          Case 0, 1, 5
            Continue Do
        End Select
      End If
      If pic_BG.Bottom <= Screen.PrimaryScreen.Bounds.Height Then
        Select Case ColNr
          Case 1, 2, 3
            Continue Do
        End Select
      End If
      Exit Do
    Loop
    currMoveDirection = ColNr
  End Sub

  ''' <summary>
  ''' The picture moves one pixel per 200 ms tick, 5 px per second. When an edge the current
  ''' direction moves away from (two for a diagonal) reaches the screen, a new direction is drawn
  ''' instead of moving.
  ''' </summary>
  Private Sub tmr_MoveBGpic_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_MoveBGpic.Tick
    ' The drift stops while paused.
    If btn_Pause.Checked And btn_Pause.Visible = True Then Exit Sub
    Select Case currMoveDirection
      Case 0, 1, 5
        If pic_BG.Right <= Screen.PrimaryScreen.Bounds.Width Or (currMoveDirection = 1 And pic_BG.Bottom <= Screen.PrimaryScreen.Bounds.Height) Or (currMoveDirection = 5 And pic_BG.Top >= 0) Then
          setzeMoveDirection()
          Exit Sub
        End If
      Case 2, 3
        If pic_BG.Bottom <= Screen.PrimaryScreen.Bounds.Height Or (currMoveDirection = 3 And pic_BG.Left >= 0) Then
          setzeMoveDirection()
          Exit Sub
        End If
      Case 4, 7
        If pic_BG.Left >= 0 Or (currMoveDirection = 7 And pic_BG.Top >= 0) Then
          setzeMoveDirection()
          Exit Sub
        End If
      Case 6
        If pic_BG.Top >= 0 Then
          setzeMoveDirection()
          Exit Sub
        End If
    End Select

    ' Each tick shifts the picture by one pixel on one or both axes, according to the direction
    ' table above.
    Dim NewLeft As Integer = pic_BG.Left
    Dim NewTop As Integer = pic_BG.Top
    Select Case currMoveDirection
      Case 0
        NewLeft = NewLeft - 1
      Case 1
        NewLeft = NewLeft - 1
        NewTop = NewTop - 1
      Case 2
        NewTop = NewTop - 1
      Case 3
        NewLeft = NewLeft + 1
        NewTop = NewTop - 1
      Case 4
        NewLeft = NewLeft + 1
      Case 5
        NewLeft = NewLeft - 1
        NewTop = NewTop + 1
      Case 6
        NewTop = NewTop + 1
      Case 7
        NewLeft = NewLeft + 1
        NewTop = NewTop + 1
    End Select
    ' The lyrics panel and the title are children of pic_BG, so they are shifted by the opposite
    ' amount; e.g. with pic_BG at (-240, -210) the panel goes to (LyBL+240, LyBT+210) inside it,
    ' which is LyBL, LyBT on screen.
    pic_BG.Location = New Point(NewLeft, NewTop)
    If CUsettings.Jukebox.Partymodus.Wallpaper_NichtBewegen = False Then
      Panel_Info1_Lyric.Location = New Point(LyBL - NewLeft, LyBT - NewTop)
    End If
    lbl_Titel.Bounds = New Rectangle(pic_Cover.Right + 60 - NewLeft, pic_Cover.Top + 30 - NewTop, Screen.PrimaryScreen.Bounds.Width - pic_Cover.Right - 120, 160)
  End Sub

  ''' <summary>
  ''' Mirrors the enabled, checked and visible states of the jukebox buttons; comparing first skips
  ''' unchanged values, so CheckedChanged fires only on a real change.
  ''' </summary>
  Private Sub tmr_WatchButtons_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_WatchButtons.Tick
    With frm_Jukebox
      If btn_Prev.Enabled <> .btn_Prev.Enabled Then btn_Prev.Enabled = .btn_Prev.Enabled
      If btn_Next.Enabled <> .btn_Next.Enabled Then btn_Next.Enabled = .btn_Next.Enabled
      If btn_Pause.Enabled <> .btn_Pause.Enabled Then btn_Pause.Enabled = .btn_Pause.Enabled
      If btn_Pause.Checked <> .btn_Pause.Checked Then btn_Pause.Checked = .btn_Pause.Checked
      If btn_Pause.Visible <> .btn_Pause.Visible Then btn_Pause.Visible = .btn_Pause.Visible
      If btn_Play.Enabled <> .btn_Play.Enabled Then btn_Play.Enabled = .btn_Play.Enabled
      If btn_Play.Visible <> .btn_Play.Visible Then btn_Play.Visible = .btn_Play.Visible
    End With
    ' A set PMWallpaperWechseln flag triggers one change here and is then cleared.
    If PMWallpaperWechseln Then
      PMWallpaperWechseln = False
      WallpaperJetztWechseln()
    End If
  End Sub

  ''' <summary>
  ''' Playback buttons only forward to the jukebox; their states come back through tmr_WatchButtons.
  ''' </summary>
  Private Sub btn_Prev_Click(sender As System.Object, e As System.EventArgs) Handles btn_Prev.Click
    frm_Jukebox.btn_Prev_Click(sender, e)
  End Sub

  Private Sub btn_Next_Click(sender As System.Object, e As System.EventArgs) Handles btn_Next.Click
    frm_Jukebox.btn_Next_Click(sender, e)
  End Sub

  ''' <summary>
  ''' Play starts through the jukebox's tmr_PlayStart.
  ''' </summary>
  Private Sub btn_Play_Click(sender As System.Object, e As System.EventArgs) Handles btn_Play.Click
    frm_Jukebox.tmr_PlayStart.Enabled = True
  End Sub

  ''' <summary>
  ''' Pausing hides the spectrum and blinks the pause label in its place via tmr_Paused.
  ''' </summary>
  Private Sub btn_Pause_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn_Pause.CheckedChanged
    If btn_Pause.Checked Then
      lbl_Paused.Text = "- Paused -"
      tmr_Paused.Enabled = True
      pic_Spectrum.Visible = False
      lbl_Paused.Visible = True
    Else
      tmr_Paused.Enabled = False
      lbl_Paused.Visible = False
      pic_Spectrum.Visible = True
    End If
  End Sub

  Private Sub btn_Pause_Click(sender As System.Object, e As System.EventArgs) Handles btn_Pause.Click
    frm_Jukebox.btn_Pause_Click(sender, e)
  End Sub

  ''' <summary>
  ''' Alternates the text and blank on each tick to make it blink.
  ''' </summary>
  Private Sub tmr_Paused_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_Paused.Tick
    If lbl_Paused.Text = "- Paused -" Then
      lbl_Paused.Text = ""
    Else
      lbl_Paused.Text = "- Paused -"
    End If
  End Sub

  ''' <summary>
  ''' Focus is moved to the cover so that the read-only lyrics box does not keep it.
  ''' </summary>
  Private Sub txt_Lyric_GotFocus(sender As System.Object, e As System.EventArgs) Handles txt_Lyric.GotFocus
    Try
      pic_Cover.Focus()
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Lyrics panel position set in Load, used as the base for counter-shifting in tmr_MoveBGpic.
  ''' </summary>
  Dim LyBL As Integer
  Dim LyBT As Integer

  Private Sub btn_Close_Click(sender As System.Object, e As System.EventArgs) Handles btn_Close.Click
    Me.Close()
  End Sub

  Private Sub bt_EQ_Click(sender As System.Object, e As System.EventArgs) Handles bt_EQ.Click
    frmMain.Equalizer_Button_Click(sender, e)
  End Sub

  ''' <summary>
  ''' Small style: no header or image, 8 pt, 200 px wide, text cut to 75 characters plus " ...".
  ''' Otherwise 9 pt and 400 px, with BodyImg, or c's own image if narrower than 100 px, or else the
  ''' main icon.
  ''' </summary>
  Private Sub CreateSuperTooltipp(c As Object, Text As String, Optional Header As String = "", Optional BodyImg As Image = Nothing)
    Dim stt As New SuperTooltipInfo()
    With stt
      If CUsettings.ToolTipps.KleineTooltipps Then
        Header = ""
        .BodyImage = Nothing

        With SuperTooltip1
          SetTooltipFont(SuperTooltip1, 8)
          .MinimumTooltipSize = New Size(50, 12)
          .MaximumWidth = 200
        End With

        If Len(Text) > 75 Then Text = Strings.Left(Text, 75) & " ..."
      Else
        With SuperTooltip1
          SetTooltipFont(SuperTooltip1, 9)
          .MinimumTooltipSize = New Size(50, 12)
          .MaximumWidth = 400
        End With
        If BodyImg Is Nothing Then
          Try
            ' c is late-bound; a control without an image property falls back to the main icon.
            If c.image Is Nothing Then
              .BodyImage = My.Resources.MainIcon_32
            Else
              If c.image.size.width < 100 Then
                .BodyImage = c.image
              Else
                .BodyImage = My.Resources.MainIcon_32
              End If
            End If
          Catch ex As Exception
            .BodyImage = My.Resources.MainIcon_32
          End Try
        Else
          Try
            .BodyImage = BodyImg
          Catch ex As Exception
          End Try
        End If
      End If


      .BodyText = Text
      .Color = CUsettings.ToolTipps.Color
      ' The footer shows the control's alternate shortcut, localised and in brackets, only in the
      ' large style.
      Dim AsTxt As String = ""
      If CUsettings.ToolTipps.KleineTooltipps = False Then
        Try
          AsTxt = c.AlternateShortCutText
        Catch ex As Exception
        End Try
      End If
      If AsTxt <> "" Then
        .FooterText = "[" & WP.LocalizeShortcutText(AsTxt) & "]"
      Else
        .FooterText = ""
      End If
      If Header = "" Then
        .HeaderText = ""
        .HeaderVisible = False
      Else
        .HeaderText = Header
        .HeaderVisible = True
      End If
    End With
    SuperTooltip1.SetSuperTooltip(c, stt)
  End Sub

  ''' <summary>
  ''' Sets localised tooltips for the equalizer and close buttons.
  ''' </summary>
  Private Sub setLangTexte()
    CreateSuperTooltipp(bt_EQ, LangTxt(790), LangTxt(866), My.Resources.Screen_Equalizer_160)
    CreateSuperTooltipp(btn_Close, LangTxt(1107))
  End Sub


End Class
