' Collects helper routines used across the program. One captures the whole desktop to a JPEG, one
' rescales control fonts recursively by the factor FntFakt, two trim process working sets, and one
' fills a colour picker with named swatches. Others restart the program elevated, test for a
' virtual machine, close processes by name and acquire a scanned image through WIA. The routines
' are independent of each other. Font scaling recurses through RecursiveControlFontSizes, the
' colour picker draws from getFixedColorList, and the memory trimmer shares the isFreeingUp and
' LastFreeUp fields so that trims do not overlap or repeat too quickly.
Imports DevComponents
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports COM.Tools.VMDetect
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO

Partial Public Class GB_Functions

#Region "Screenshot"
    ''' <summary>
    ''' Captures every attached screen into one bitmap and saves it under a fresh GUID file name in
    ''' InOrdner. It returns the full path. Qualitaet is passed as the encoder quality value, which
    ''' JPEG encoding reads on a 0 to 100 scale. If capture or saving throws, the exception leaves
    ''' the method after cleanup and no path is returned.
    ''' </summary>
    Public Function Screenshot(ByVal InOrdner As String, Optional ByVal Qualitaet As Integer = 92) As String
        Dim _Bm As Bitmap
        Dim _Dateiname As String
        Dim _Ordner As String
        Dim _G As Graphics
        Dim configBreite As Integer
        Dim configHoehe As Integer
        Dim configPosX As Integer
        Dim configPosY As Integer

        Dim screenshotPfadUndName As String = ""
        _Ordner = InOrdner
        ' File names are appended directly to the folder, so a trailing backslash is added when it
        ' is missing. For example, "C:\Temp" becomes "C:\Temp\".
        If Right(_Ordner, 1) <> "\" Then _Ordner = _Ordner & "\"

        _Dateiname = System.Guid.NewGuid.ToString & ".jpg"
        ' A new GUID is drawn until no file of that name exists. In practice the loop body almost
        ' never runs.
        Do Until IO.File.Exists(_Ordner & _Dateiname) = False
            _Dateiname = System.Guid.NewGuid.ToString & ".jpg"
        Loop
        screenshotPfadUndName = _Ordner & _Dateiname

        configBreite = 0
        configHoehe = 0
        configPosX = 0
        configPosY = 0

        ' The capture box is the rectangle enclosing all screens, so it fits screens placed side by
        ' side or stacked. The origin is the smallest X and Y. A 1920x1080 screen
        ' at X=-1920 beside one at X=0 gives a 3840x1080 bitmap read from (-1920,0).
        Dim gesamtBereich As Rectangle = Screen.AllScreens(0).Bounds
        For i As Integer = 0 To Screen.AllScreens.Length - 1
            gesamtBereich = Rectangle.Union(gesamtBereich, Screen.AllScreens(i).Bounds)
        Next
        configBreite = gesamtBereich.Width
        configHoehe = gesamtBereich.Height
        configPosX = gesamtBereich.X
        configPosY = gesamtBereich.Y


        ' The bitmap has exactly the size of the union rectangle. Its top-left pixel therefore
        ' corresponds to screen point (configPosX, configPosY), which can be negative.
        _Bm = New Bitmap(configBreite, configHoehe)
        _G = Nothing
        Try
        _G = Graphics.FromImage(_Bm)
        ' Copies from the union origin on the virtual desktop to (0,0) in the bitmap, so screens
        ' to the left of or above the primary screen still land inside the image.
        _G.CopyFromScreen(New Point(configPosX, configPosY), New Point(0, 0), New Size(configBreite, configHoehe), CopyPixelOperation.SourceCopy)

        Try
            IO.File.Delete(screenshotPfadUndName)
        Catch ex As Exception
        End Try

        ' The encoder taken is whatever sits at index 1 of the installed encoder list. A single
        ' quality parameter is attached to it.
        Dim jegalCaps = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
        Dim jegalParams As New System.Drawing.Imaging.EncoderParameters(1)
        Dim jegalParam As New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, Qualitaet)
        jegalParams.Param(0) = jegalParam
        _Bm.Save(screenshotPfadUndName, jegalCaps(1), jegalParams)

        Finally
            ' The graphics object may still be Nothing if Graphics.FromImage failed, hence the
            ' check. The bitmap is always disposed.
            If _G IsNot Nothing Then _G.Dispose()
            _Bm.Dispose()
        End Try
        Return screenshotPfadUndName
    End Function

#End Region

#Region "Alle Control-Änderungen durchlaufen"
    Public Sub ScreenFontAendern(ByVal Frm As Control, Optional ByVal inklWatermark As Boolean = False)
    End Sub

    Private Sub RecursiveScreenFontAendern(ByVal pCtl As Control, Optional ByVal inklWatermark As Boolean = False)
    End Sub

    ''' <summary>
    ''' Multiplies each direct child's font size by FntFakt, then descends into that child's own
    ''' children. For example, with FntFakt 1.25 a 9 pt label becomes 11.25 pt. Style and family are
    ''' kept and the size is set in points.
    ''' </summary>
    Public Sub SchriftGroesseAnpassen(ByVal Frm As Control)
        ' Diverse Controls steuern
        ' ACHTUNG: Beim entwickeln eines Forms (Font: MS Reference Sans Serif) Schriftgröße deises Fonts beträgt 7,8.
        Dim CtlObj As Control
        Dim CtlFnt As Single
        For Each CtlObj In Frm.Controls
            CtlFnt = 0
            ' Reading Font can throw on some controls. The size then stays 0 and the control is
            ' not rescaled, but its children are still visited.
            Try
                CtlFnt = CtlObj.Font.Size
            Catch : End Try
            If CtlFnt > 0 Then
                Try
                    CtlObj.Font = New Font(CtlObj.Font.Name, CtlFnt * FntFakt, CtlObj.Font.Style, GraphicsUnit.Point, CType(0, Byte))
                Catch : End Try
            End If
            RecursiveControlFontSizes(CtlObj)
        Next
    End Sub

    ''' <summary>
    ''' Nested controls are only rescaled when their size is above 7.8 pt. A child still at the 7.8
    ''' pt design size is left unchanged, unlike a direct child of the form, which is scaled at any
    ''' size above 0.
    ''' </summary>
    Private Sub RecursiveControlFontSizes(ByVal pCtl As Control)
        Dim CtlObj As Control, CtlFnt As Single
        For Each CtlObj In pCtl.Controls
            CtlFnt = 0
            Try
                CtlFnt = CtlObj.Font.Size
            Catch : End Try
            If CtlFnt > 7.8 Then
                Try
                    CtlObj.Font = New Font(CtlObj.Font.Name, CtlFnt * FntFakt, CtlObj.Font.Style, GraphicsUnit.Point, CType(0, Byte))
                Catch : End Try
            End If
            RecursiveControlFontSizes(CtlObj)
        Next
    End Sub
#End Region

#Region "Speicher optimieren"
    ''' <summary>
    ''' Asks Windows to trim the working set of every process it can open, unless the registry value
    ''' PreventSystemRamOptimizer under RegKey in HKLM equals 1.
    ''' </summary>
    Public Sub SystemspeicherOptimierung()
        Dim PreventSystemRamOptimizer As Double = GBReg.ReadDWord(HKey.HKLM, RegKey, "PreventSystemRamOptimizer", 0)
        If PreventSystemRamOptimizer = 1 Then Exit Sub
        Dim iAktProzess As Integer
        Dim oProzessArray() As Process = System.Diagnostics.Process.GetProcesses
        For iAktProzess = LBound(oProzessArray) To UBound(oProzessArray)
            ' A full garbage collection and a wait for finalizers run once per listed process, not
            ' once in total.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Dim oAktProzess As Process = oProzessArray(iAktProzess)
            Try
                ' The Idle process is passed over. A process that has ended since the list was
                ' taken (its name is then read too late under Mono) is skipped like the others.
                If LCase(oAktProzess.ProcessName.ToString) = "idle" Then Continue For
                Dim hp As IntPtr = oAktProzess.Handle
                ' Passing -1 for both the minimum and maximum size tells Windows to remove as many
                ' pages as possible from that working set. Processes that deny access or have
                ' exited throw, and the exception is swallowed.
                SetProcessWorkingSetSize(hp, -1, -1)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Trims this process's own working set when memory looks tight, or unconditionally when
    ''' AuslastungNichtPruefen is True. Nothing happens while tmp_KeinRAMfreeup is set.
    ''' </summary>
    Public Sub SpeicherbedarfMinimieren(Optional ByVal AuslastungNichtPruefen As Boolean = False)
        If tmp_KeinRAMfreeup = True Then Exit Sub

        Dim tueAusführen As Boolean = True
        If AuslastungNichtPruefen = False Then
            tueAusführen = False
            Dim tmpAvailMem As Double = Math.Round(My.Computer.Info.AvailablePhysicalMemory / 1024 / 1024, 0)
            Dim tmpAPPWorkingSet As Double = Math.Round(My.Application.Info.WorkingSet / 1024 / 1024, 0)
            ' Both figures are in MB. For example, 200 MB available and a 300 MB working set
            ' triggers a trim. So does any working set above CUsettings.RAMusage.Threshold,
            ' whatever memory is free.
            If (tmpAvailMem < 256 And tmpAPPWorkingSet > 256) Or tmpAPPWorkingSet > CUsettings.RAMusage.Threshold Then
                tueAusführen = True
            End If
        End If

        ' isFreeingUp blocks re-entry while a trim is running. The trim is also skipped unless
        ' more than 5 units, as counted by TimeToSerialNow, have passed since LastFreeUp.
        If tueAusführen = True AndAlso isFreeingUp = False AndAlso Math.Abs(TimeToSerialNow() - LastFreeUp) > 5 Then
            isFreeingUp = True
            Try
                Dim thisProc As Process = System.Diagnostics.Process.GetCurrentProcess()
                Dim hp As IntPtr = thisProc.Handle

                SetProcessWorkingSetSize(hp, -1, -1)
                System.Console.WriteLine("Speicherbedarf minimiert")
            Catch ex As Exception
            End Try
            ' The timestamp is updated even when the trim threw, so a failing trim is not retried
            ' at once.
            LastFreeUp = TimeToSerialNow()
            isFreeingUp = False
        End If
    End Sub
#End Region

#Region "Farbauswahl"
    ''' <summary>
    ''' Clears CBO and refills it with one owner-drawn item per name from getFixedColorList. Each
    ''' item carries a 30x16 swatch image and the colour name as text. The style is DropDownList, so
    ''' only listed names can be chosen.
    ''' </summary>
    Public Sub BuildColorDropdown(ByVal CBO As ComboBoxEx, Optional ByVal NurHelleHintergrundfarben As Boolean = False)
        With CBO
            .BeginUpdate()

            .Items.Clear()
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ItemHeight = 18
            .DrawMode = DrawMode.OwnerDrawFixed
            .DropDownHeight = 500
            .FocusCuesEnabled = False
            Dim farbListe As ArrayList
            Dim im As Bitmap
            Dim br As SolidBrush
            Dim gr As Graphics
            farbListe = getFixedColorList()

            For i As Integer = 0 To farbListe.Count - 1
                im = New Bitmap(30, 16, Imaging.PixelFormat.Format32bppArgb)
                gr = Graphics.FromImage(im)
                ' Color.FromName resolves the known .NET colour names. The swatch fills the
                ' rectangle from (4,2) with size 22x12.
                br = New SolidBrush(Color.FromName(farbListe(i)))
                gr.FillRectangle(br, 4, 2, 22, 12)
                br.Dispose()
                Dim SchriftFarbeOK As Boolean = True
                If NurHelleHintergrundfarben = True Then
                    ' Samples pixel (6,6), which lies inside the filled rectangle, and keeps only
                    ' colours whose R+G+B lies from 510 to 702. For example, White (765) and Gold
                    ' (470) are dropped, while LightGreen (144+238+144=526) is kept.
                    SchriftFarbeOK = (((Val(im.GetPixel(6, 6).R.ToString) + Val(im.GetPixel(6, 6).G.ToString) + Val(im.GetPixel(6, 6).B.ToString)) > 509) _
                        And ((Val(im.GetPixel(6, 6).R.ToString) + Val(im.GetPixel(6, 6).G.ToString) + Val(im.GetPixel(6, 6).B.ToString)) < 703))
                End If

                If SchriftFarbeOK = True Then
                    ' The black frame is drawn only for kept items, after the brightness test has
                    ' read the pixel.
                    gr.DrawRectangle(Pens.Black, 4, 2, 22, 12)
                    Dim itm As New ComboItem
                    With itm
                        ' A clone is stored because im is disposed at the end of each pass.
                        .Image = CType(im.Clone, Bitmap)
                        .Text = farbListe(i)
                        .TextAlignment = StringAlignment.Near
                        .TextLineAlignment = StringAlignment.Center
                    End With
                    CBO.Items.Add(itm)
                End If
                im.Dispose()
                gr.Dispose()
                im = Nothing
                gr = Nothing
            Next i

            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Returns the colour names in a fixed order, grouped roughly by hue. Aqua and Cyan, and
    ''' Fuchsia and Magenta, are separate names for the same RGB values, so each pair shows two
    ''' identical swatches.
    ''' </summary>
    Private Function getFixedColorList() As ArrayList
        Dim ar As New ArrayList
        ar.Add("Black")
        ar.Add("White")
        ar.Add("DimGray")
        ar.Add("Gray")
        ar.Add("DarkGray")
        ar.Add("Silver")
        ar.Add("LightGray")
        ar.Add("Gainsboro")
        ar.Add("WhiteSmoke")
        ar.Add("Maroon")
        ar.Add("DarkRed")
        ar.Add("Red")
        ar.Add("Brown")
        ar.Add("Firebrick")
        ar.Add("IndianRed")
        ar.Add("Snow")
        ar.Add("LightCoral")
        ar.Add("RosyBrown")
        ar.Add("MistyRose")
        ar.Add("Salmon")
        ar.Add("Tomato")
        ar.Add("DarkSalmon")
        ar.Add("Coral")
        ar.Add("OrangeRed")
        ar.Add("LightSalmon")
        ar.Add("Sienna")
        ar.Add("SeaShell")
        ar.Add("Chocolate")
        ar.Add("SaddleBrown")
        ar.Add("SandyBrown")
        ar.Add("PeachPuff")
        ar.Add("Peru")
        ar.Add("Linen")
        ar.Add("Bisque")
        ar.Add("DarkOrange")
        ar.Add("BurlyWood")
        ar.Add("Tan")
        ar.Add("AntiqueWhite")
        ar.Add("NavajoWhite")
        ar.Add("BlanchedAlmond")
        ar.Add("PapayaWhip")
        ar.Add("Moccasin")
        ar.Add("Orange")
        ar.Add("Wheat")
        ar.Add("OldLace")
        ar.Add("FloralWhite")
        ar.Add("DarkGoldenrod")
        ar.Add("Goldenrod")
        ar.Add("Cornsilk")
        ar.Add("Gold")
        ar.Add("Khaki")
        ar.Add("LemonChiffon")
        ar.Add("PaleGoldenrod")
        ar.Add("DarkKhaki")
        ar.Add("Beige")
        ar.Add("LightGoldenrodYellow")
        ar.Add("Olive")
        ar.Add("Yellow")
        ar.Add("LightYellow")
        ar.Add("Ivory")
        ar.Add("OliveDrab")
        ar.Add("YellowGreen")
        ar.Add("DarkOliveGreen")
        ar.Add("GreenYellow")
        ar.Add("Chartreuse")
        ar.Add("LawnGreen")
        ar.Add("DarkSeaGreen")
        ar.Add("LightGreen")
        ar.Add("ForestGreen")
        ar.Add("LimeGreen")
        ar.Add("PaleGreen")
        ar.Add("DarkGreen")
        ar.Add("Green")
        ar.Add("Lime")
        ar.Add("Honeydew")
        ar.Add("SeaGreen")
        ar.Add("MediumSeaGreen")
        ar.Add("SpringGreen")
        ar.Add("MintCream")
        ar.Add("MediumSpringGreen")
        ar.Add("MediumAquamarine")
        ar.Add("Aquamarine")
        ar.Add("Turquoise")
        ar.Add("LightSeaGreen")
        ar.Add("MediumTurquoise")
        ar.Add("DarkSlateGray")
        ar.Add("PaleTurquoise")
        ar.Add("Teal")
        ar.Add("DarkCyan")
        ar.Add("Cyan")
        ar.Add("Aqua")
        ar.Add("LightCyan")
        ar.Add("Azure")
        ar.Add("DarkTurquoise")
        ar.Add("CadetBlue")
        ar.Add("PowderBlue")
        ar.Add("LightBlue")
        ar.Add("DeepSkyBlue")
        ar.Add("SkyBlue")
        ar.Add("LightSkyBlue")
        ar.Add("SteelBlue")
        ar.Add("AliceBlue")
        ar.Add("DodgerBlue")
        ar.Add("SlateGray")
        ar.Add("LightSlateGray")
        ar.Add("LightSteelBlue")
        ar.Add("CornflowerBlue")
        ar.Add("RoyalBlue")
        ar.Add("MidnightBlue")
        ar.Add("Lavender")
        ar.Add("Navy")
        ar.Add("DarkBlue")
        ar.Add("MediumBlue")
        ar.Add("Blue")
        ar.Add("GhostWhite")
        ar.Add("SlateBlue")
        ar.Add("DarkSlateBlue")
        ar.Add("MediumSlateBlue")
        ar.Add("MediumPurple")
        ar.Add("BlueViolet")
        ar.Add("Indigo")
        ar.Add("DarkOrchid")
        ar.Add("DarkViolet")
        ar.Add("MediumOrchid")
        ar.Add("Thistle")
        ar.Add("Plum")
        ar.Add("Violet")
        ar.Add("Purple")
        ar.Add("DarkMagenta")
        ar.Add("Fuchsia")
        ar.Add("Magenta")
        ar.Add("Orchid")
        ar.Add("MediumVioletRed")
        ar.Add("DeepPink")
        ar.Add("HotPink")
        ar.Add("LavenderBlush")
        ar.Add("PaleVioletRed")
        ar.Add("Crimson")
        ar.Add("Pink")
        ar.Add("LightPink")

        Return ar
    End Function
#End Region

#Region "Als Admin starten"
    ''' <summary>
    ''' Starts a second instance of this program's own executable, with StartArguments, through the
    ''' "runas" verb. That makes Windows ask for elevation. The current instance keeps running.
    ''' </summary>
    Public Sub RestartApp_AsAdmin(Optional ByVal StartArguments As String = "")
        Dim tmpPath As String = My.Application.Info.DirectoryPath
        If Right(tmpPath, 1) <> "\" Then tmpPath = tmpPath & "\"
        tmpPath = tmpPath & My.Application.Info.AssemblyName & ".exe"
        ' If the executable is not found beside the assembly directory, the method returns without
        ' notice.
        If IO.File.Exists(tmpPath) = False Then Exit Sub

        Dim securePW = New System.Security.SecureString
        Dim RunProcAdmin As System.Diagnostics.ProcessStartInfo
        Try
            RunProcAdmin = New System.Diagnostics.ProcessStartInfo(tmpPath, StartArguments)

            ' The following properties run the new process as administrator
            If Environment.OSVersion.Version.Major >= 5 Then
                ' The runas verb needs shell execution. The elevated start is only attempted when
                ' the OS major version is 5 or higher.
                RunProcAdmin.Verb = "runas"
                System.Diagnostics.Process.Start(RunProcAdmin)
            End If
        Catch ex As Exception
            ' Any start failure is shown to the user. This includes declining the elevation
            ' prompt, which raises a Win32Exception.
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

    Public Function isOnVirtualMachine() As Boolean
        'True when it's running inside a VMware machine (without VMware Tools)
        'True when it's running inside a Virtual PC (without Virtual PC Guest Additions)
        Dim tmpResp As Boolean = False
        Try
            ' Or, not OrElse, is used, so both checks always run. Any exception from the detection
            ' code yields False.
            tmpResp = VMDetect.IsInsideVMWare Or VMDetect.IsInsideVPC
        Catch ex As Exception
        End Try
        Return tmpResp
    End Function

    ''' <summary>
    ''' Closes every running process whose name matches EXE_Name, ignoring case. A trailing ".exe"
    ''' is stripped first because ProcessName carries no extension.
    ''' </summary>
    Public Sub Programm_Schliessen(ByVal EXE_Name As String)
        Dim fehlerCount As Integer = 0

        If LCase(Right(EXE_Name, 4)) = ".exe" Then EXE_Name = Left(EXE_Name, Len(EXE_Name) - 4)

        Dim tmpName As String
        Dim tmpClose As Boolean = True

        ' Each pass rescans the process list. The loop ends only after a pass finds no match, or
        ' after the escalation below gives up.
        While tmpClose = True
            tmpClose = False
            For Each tmpProcess As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                Try
                    tmpName = tmpProcess.ProcessName
                    If LCase(tmpName) = LCase(EXE_Name) Then
                        tmpClose = True
                        fehlerCount += 1
                        ' fehlerCount counts matches over all passes and processes together.
                        ' Matches 1 to 9 get a polite close request, a 300 ms pause and message
                        ' pumping, and then the scan restarts. So a stubborn window is asked nine
                        ' times, about 2.7 s in all.
                        If fehlerCount < 10 Then
                            tmpProcess.CloseMainWindow()
                            Threading.Thread.Sleep(300)
                            My.Application.DoEvents()
                            Exit For
                        ElseIf fehlerCount >= 10 And fehlerCount < 30 Then
                            ' Matches 10 to 29 are killed outright, and the same pass goes on to
                            ' further matches.
                            tmpProcess.Kill()
                        Else
                            ' From the 30th match on, the loop is told to stop. Matching processes
                            ' may then still be running.
                            tmpClose = False
                        End If

                    End If
                Catch ex As Exception
                End Try
            Next
            Console.WriteLine(fehlerCount)
        End While
    End Sub

#Region "BilderScannen"
    ''' <summary>
    ''' Opens the WIA acquire dialog for a scanner. It saves the acquired image to SessionTemp,
    ''' hands that file to WP.StandardBildResize_b with a new .jpg target and quality 92, and
    ''' deletes the intermediate file. It returns the .jpg path, or "" on cancel, when no scanner is
    ''' found, or on any failure. SessionTemp must end with a path separator because names are
    ''' appended directly.
    ''' </summary>
    Public Function Bild_Scannen() As String
        Dim tmp_Rueckgabe As String = ""
        Dim erflag As Boolean = False
        Try ' Scanner Test or Dialog has been cancelled
            Dim dlg As WIA.CommonDialog = New WIA.CommonDialogClass
            If erflag = False Then
                Dim adasdf As WIA.ImageFile = Nothing
                Try
                    ' Cancelling the dialog or having no scanner surfaces as an exception here.
                    ' erflag records it so the save steps are skipped.
                    adasdf = dlg.ShowAcquireImage(WIA.WiaDeviceType.ScannerDeviceType, WIA.WiaImageIntent.ColorIntent, WIA.WiaImageBias.MaximizeQuality)
                Catch ex As Exception
                    Console.WriteLine("Kein Scanner gefunden oder abgebrochen", EventLogEntryType.Error)
                    erflag = True
                End Try
                If erflag = False AndAlso Not (adasdf Is Nothing) Then
                    Dim a3FileName As String = "scan_" & System.Guid.NewGuid.ToString
                    Try
                        IO.File.Delete(SessionTemp & a3FileName & "." & adasdf.FileExtension)
                    Catch ex As Exception
                    End Try
                    Try
                        ' Save errors are swallowed. The File.Exists check below decides whether
                        ' processing continues.
                        adasdf.SaveFile(SessionTemp & a3FileName & "." & adasdf.FileExtension)
                    Catch ex As Exception
                    End Try

                    If IO.File.Exists(SessionTemp & a3FileName & "." & adasdf.FileExtension) = True Then
                        Dim neueDatei As String = SessionTemp & "scan_" & System.Guid.NewGuid.ToString & ".jpg"
                        WP.StandardBildResize_b(SessionTemp & a3FileName & "." & adasdf.FileExtension, neueDatei, 0, 0, 92)
                        Try
                            IO.File.Delete(SessionTemp & a3FileName & "." & adasdf.FileExtension)
                        Catch ex As Exception
                        End Try
                        If IO.File.Exists(neueDatei) = True Then
                            tmp_Rueckgabe = neueDatei
                        End If
                    End If
                End If
            Else ' Kein Scanner gefunden
            End If
        Catch ex As Exception
            Console.WriteLine("WIA Fehler?", EventLogEntryType.Error)
        End Try
        ' Errors never leave this method. Callers detect failure by an empty string.
        Return tmp_Rueckgabe
    End Function
#End Region

    ''' <summary>
    ''' The numeric values match those of MessageBoxButtons, from OK = 0 to RetryCancel = 5, so a
    ''' value can be cast across directly.
    ''' </summary>
    Public Enum GBMSGButton As Integer
        AbortRetryIgnore = 2
        OkCancel = 1
        OkOnly = 0
        RetryCancel = 5
        YesNo = 4
        YesNoCancel = 3
    End Enum
    ''' <summary>
    ''' The values are explicit and run from 0 to 20 without gaps. Code that stores or maps them
    ''' depends on these numbers, not on declaration order.
    ''' </summary>
    Public Enum MsgboxImage As Integer
        Critical = 0                'Kritischer Fehler
        Datenbank = 1
        Ausrufezeichen = 2          'Warnung
        Information = 3
        Schluessel = 4
        Paket = 5
        Fragezeichen = 6
        Schredder = 7
        Tipp = 8
        Softwarepaket = 9
        Drucker = 10
        Benutzer_2 = 11
        Passwort = 12
        Computer = 13
        Refresh = 14
        Cleanup = 15
        vonCD = 16
        Computereinstellung = 17
        ComputerGeschuetzt = 18
        LeeresFormular = 19
        HTMLDokument = 20
    End Enum
End Class
