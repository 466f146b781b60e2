' Collects desktop helper routines in one class: forced restart, logoff and power-off through the
' shutdown command, CPU load sampling, time and date serial conversions, form handling, a
' configurable message box, and WMI readers that fill shared arrays such as BiosInfo or CPUinfo.
' Each WMI reader resets index 0 of its array as a success flag and appends one record per
' instance from index 1 on. The licence part keeps one encrypted 14-line record in a file and
' three registry values. ChkSWFull merges these copies, validates the chosen code through
' LizCodeGueltig (which consults CodSperre) and writes the merged record back to all places.
' DelLizCode clears the code and re-runs ChkSWFull, and most licence methods read and write shared
' state such as ProductSetting and Product.
Option Explicit On
Imports Microsoft.VisualBasic.CompilerServices
Imports System.IO
Imports WbemScripting

''' <summary>
''' Instances hold only the CPU counter and its last sample; every other member reads or writes
''' shared state, so results stored by one instance are visible to callers using another.
''' </summary>
Public Class GB_Functions
    ''' <summary>
    ''' Set up in the constructor for processor time across all processors. A rate counter needs two
    ''' samples, so the first NextValue after construction returns 0, and later calls report the
    ''' load since the previous call; keeping it as a field is what makes repeated CPUusage calls
    ''' meaningful.
    ''' </summary>
    Private CPU As New System.Diagnostics.PerformanceCounter
    ''' <summary>
    ''' Last sample written by CPUusage; a Byte covers the 0 to 100 range of a percentage.
    ''' </summary>
    Private Value As Byte

    ''' <summary>
    ''' Only names the counter's category, counter and instance; no sampling happens here.
    ''' </summary>
    Public Sub New()
        CPU.CategoryName = "Processor"
        CPU.CounterName = "% Processor Time"
        CPU.InstanceName = "_Total"
    End Sub

    ''' <summary>
    ''' Überprüft, ob der aktuell angemeldete Benutzer Administratorrechte besitzt
    ''' </summary>
    ''' <returns>True, wenn der User Administratorrechte besitzt</returns>
    ''' <remarks></remarks>
    Public Function WindowsAdministratorRights() As Boolean
        ' Asks the Windows principal behind My.User whether it belongs to the built-in
        ' Administrators role.
        Return My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator)
    End Function

    ''' <summary>
    ''' Ermittelt die aktuelle Prozessorauslastung in Prozent
    ''' </summary>
    ''' <returns>Aktuelle Prozessorauslastung in Prozent</returns>
    ''' <remarks></remarks>
    Public Function CPUusage() As Integer
        ' Res stays 0 when sampling fails, so a caller cannot tell a failure from an idle
        ' processor.
        Dim Res As Integer = 0
        Try
            ' NextValue returns a Single; CType to Byte rounds to the nearest whole number, so
            ' 37.6 becomes 38. Any exception, including an overflow from an out-of-range value,
            ' ends in the empty Catch and the method returns 0.
            Value = CType(CPU.NextValue, Byte)
            Res = Value
        Catch ex As Exception

        End Try
        Return Res
    End Function
    ''' <summary>
    ''' Startet den laufenden Rechner sofort neu, ohne weitere Rückfrage
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub System_Neustart()
        ' Starts the Windows shutdown command: -r restarts, -t 00 sets a zero-second delay, -f
        ' closes running applications without letting them prompt. Process.Start returns at once
        ' and the restart then ends this program as well.
        Process.Start("Shutdown", "-r -t 00 -f")
    End Sub

    ''' <summary>
    ''' Loggt den aktuell angemeldeten Benutzer aus, ohne weitere Rückfrage
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub System_Logoff()
        ' -l logs off the current session; with the same zero delay and forced close, unsaved work
        ' in other applications is discarded.
        Process.Start("Shutdown", "-l -t 00 -f")
    End Sub

    ''' <summary>
    ''' Schaltet den laufenden Rechner aus, ohne weitere Nachfrage
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub System_Ausschalten()
        ' -s powers the machine down, with the same zero delay and forced close as the two calls
        ' above.
        Process.Start("Shutdown", "-s -t 00 -f")
    End Sub


    ''' <summary>
    ''' Hohlt sich nur den Pfad des übergebenen Dateinamens.
    ''' </summary>
    ''' <param name="Filename">Der komplette Dateiname inclusive Pfad</param>
    ''' <returns>Nur der Pfad</returns>
    ''' <remarks></remarks>
    Public Function PathFromFilename(ByVal Filename As String) As String
        Dim P As Integer
        ' InStrRev gives the 1-based position of the last backslash, or 0 if there is none. Left
        ' keeps everything up to and including it: "C:\Data\file.txt" gives P = 8 and "C:\Data\",
        ' while a bare "file.txt" gives P = 0 and an empty string. Forward slashes are not treated
        ' as separators.
        P = InStrRev(Filename, "\")
        Return Microsoft.VisualBasic.Left(Filename, P)
    End Function

    ''' <summary>
    ''' Wandelt die übergene Zeit in die Gesamtanzahl der Sekunden und umgekehrt.
    ''' </summary>
    ''' <param name="Zeit">Format 00:00:00</param>
    ''' <returns>Double</returns>
    ''' <remarks></remarks>
    Public Function TimeToSerial(Optional ByVal Zeit As String = "00:00:00") As Double
        Dim T() As String
        ' Expects hours:minutes:seconds. With fewer than three parts, T(2) raises
        ' IndexOutOfRangeException, and parts after the third are ignored. Val reads the leading
        ' number of each part and gives 0 for non-numeric text.
        T = Microsoft.VisualBasic.Split(Zeit, ":")
        ' Seconds plus minutes times 60 plus hours times 3600: "01:02:03" gives 3 + 120 + 3600 =
        ' 3723. Fractions survive, so "00:00:01.5" yields 1.5.
        Return CDbl(Microsoft.VisualBasic.Val(T(2)) + (Microsoft.VisualBasic.Val(T(1)) * 60) + (Microsoft.VisualBasic.Val(T(0)) * 60 * 60))
    End Function

    ''' <summary>
    ''' Inverse of TimeToSerial: turns a number of seconds back into hh:mm:ss.
    ''' </summary>
    Public Function SerialToTime(Optional ByVal SerialTime As Double = 0) As String
        Dim H As Double
        Dim M As Double
        Dim S As Double

        ' CLng rounds to whole seconds before the integer divisions. The hours are then subtracted
        ' from SerialTime so the minute step only sees the remainder: for 3723, 3723 \ 60 \ 60 = 1
        ' hour, leaving 123.
        H = CLng(SerialTime) \ 60 \ 60 : SerialTime -= H * 60 * 60
        ' 123 \ 60 = 2 minutes.
        M = CLng(SerialTime) \ 60
        ' S = 123 - 120 = 3. SerialTime itself was never rounded, so a fractional input keeps its
        ' fraction here and Format rounds it for display.
        S = SerialTime - (M * 60)
        ' Gives "01:02:03" for 3723. "00" is only a minimum width, so 100 hours prints as
        ' "100:..."; a negative input produces fields such as "-05".
        Return Format(H, "00") + ":" + Format(M, "00") + ":" + Format(S, "00")
    End Function

    ''' <summary>
    ''' Nimmt eine 25stellige Seriennummer entgegen und macht dieses zu einer ausdruckbaren, formatierten
    ''' Seriennummer. Dabei werden alle Sonderzeichen, Teststellen gefiltert
    ''' </summary>
    ''' <param name="Serial"></param>
    ''' <returns>25 Stellige Seriennummer ohne sonsonstige Zuätze</returns>
    ''' <remarks></remarks>
    Public Function ShowFormatedSerial(ByVal Serial As String) As String
        Dim S As String

        ' AllowedChars drops every character that is not in WC(5), so dashes, spaces and anything
        ' else outside that set vanish before the length test.
        S = AllowedChars(Serial, WC(5))
        ' Only an exact 25-character result is formatted; anything shorter or longer, including
        ' empty input, yields an empty string.
        If Len(S) <> 25 Then
            Return ""
        Else
            ' Cuts the 25 characters into five groups of five joined by dashes, 29 characters in
            ' all, such as ABCDE-FGHIJ-KLMNO-PQRST-UVWXY.
            Return CStr(Mid(S, 1, 5)) + "-" + CStr(Mid(S, 6, 5)) + "-" + CStr(Mid(S, 11, 5)) + "-" + CStr(Mid(S, 16, 5)) + "-" + CStr(Mid(S, 21, 5))
        End If
    End Function

    ''' <summary>
    ''' Schließt alle offenen Fenster des Programmes, außer dem angegebenen Fenster
    ''' </summary>
    ''' <param name="BisAufDiese">Das Formular, welches nicht geschlossen werden soll.</param>
    ''' <returns>TRUE, wenn das Formular eindeutig wäre</returns>
    ''' <remarks></remarks>
    Public Function CloseAllForms(ByVal BisAufDiese As System.Windows.Forms.Form) As Boolean
        ' Collects the forms first and closes them afterwards. Closing a form removes it from
        ' My.Application.OpenForms, and changing that collection while For Each walks it would
        ' throw.
        Dim F As New System.Windows.Forms.Form
        Dim ZähleForms As Integer
        Dim Forms() As System.Windows.Forms.Form = {}
        Dim i As Integer

        ZähleForms = 0
        For Each F In My.Application.OpenForms
            ' Forms are matched by window handle rather than by reference; reading Handle creates
            ' the handle of a form that has none yet.
            If F.Handle <> BisAufDiese.Handle Then
                ' ReDim Preserve grows the array by one slot per match and keeps earlier entries;
                ' ZähleForms is both the count and the next free index.
                ReDim Preserve Forms(ZähleForms)
                Forms(ZähleForms) = F
                ZähleForms += 1
            End If
        Next
        If ZähleForms > 0 Then
            For i = 0 To ZähleForms - 1
                ' Close raises FormClosing, so a form whose handler cancels stays open and is
                ' counted by the check below.
                Forms(i).Close()
            Next i
        End If
        ' True when at most one form remains open, normally the one passed in. Any form that
        ' refused to close pushes the count to 2 or more and gives False.
        Return My.Application.OpenForms.Count < 2
    End Function

    Public Function GetCursorPos() As System.Drawing.Point
        ' Cursor.Position is in screen coordinates, not relative to any form.
        Return Windows.Forms.Cursor.Position
    End Function

    ''' <summary>
    ''' Liefert eine gültige GUID
    ''' </summary>
    ''' <returns>Neue GUID</returns>
    ''' <remarks></remarks>
    Public Function CreateNewGUID() As String
        ' Guid.ToString uses the 8-4-4-4-12 hex layout. The result is uppercased and wrapped in
        ' braces, 38 characters in all, which is the shape the licence methods expect when they
        ' strip braces from Product.GUID and split it on dashes.
        Return "{" + UCase(System.Guid.NewGuid.ToString) + "}"
    End Function

    ''' <summary>
    ''' Ersatz für die normale Messagebox
    ''' </summary>
    ''' <param name="Prompt">Text</param>
    ''' <param name="Titel">Tetleist</param>
    ''' <param name="Icon">Bild/Icon</param>
    ''' <param name="Buttons">Anzeige der Buttons</param>
    ''' <param name="DefaultButton">Welcher Button hat den Focus?</param>
    ''' <param name="ShowTextbox">Wird eine Textbox angezeigt?</param>
    ''' <param name="UseTexboxPasswordChars">Handelt es sich um eine Passwortbox?</param>
    ''' <param name="TextVorgabe">Eine Vorgabe im Textfeld</param>
    ''' <returns>Buttonergebnis</returns>
    ''' <remarks></remarks>
    Public Function GBmsg(ByVal Prompt As String, _
                          ByVal Titel As String, _
                          ByVal Icon As MsgboxImage, _
                          ByVal Buttons As GBMSGButton, _
                          Optional ByVal DefaultButton As Integer = 1, _
                          Optional ByVal ShowTextbox As Boolean = False, _
                          Optional ByVal UseTexboxPasswordChars As Boolean = False, _
                          Optional ByVal TextVorgabe As String = "", _
                          Optional ByVal AllowRememberAnswer As Boolean = False, _
                          Optional ByVal RememberHandleString As String = "", _
                          Optional ByVal AutoAcceptSeconds As Integer = 0, _
                          Optional ByVal LinksAufloesen As Boolean = False) As MsgBoxResult

        ' Builds a CustomMessagebox, lays out its label, icon, optional text box and buttons from
        ' the arguments, and shows it modally. A remembered answer in the registry short-circuits
        ' the whole dialog. The answer returned is read from the shared GBMsgResult after
        ' ShowDialog, not from the form's DialogResult.
        Dim F As CustomMessagebox
        ' Three button slots by position: Cmd0 is the left slot, Cmd2 the next one, and CMD1 the
        ' rightmost of a three-button row. DefaultButton values 1, 2 and 3 refer to Cmd0, Cmd2 and
        ' CMD1 in that order.
        Dim Cmd0, CMD1, Cmd2 As Button
        Dim DeltaHöhe As Integer
        Dim Size As Size
        Dim b As Integer

        ' The remember feature needs both conditions: the flag, and a non-empty handle string that
        ' names the registry value.
        If AllowRememberAnswer And (RememberHandleString <> "") Then
            ' Wenn der Hinweis bereits unterdrückt ist
            b = CInt(GBReg.ReadDWord(HKey.HKCU, RegCu + "\Messageboxen", RememberHandleString, 0))
            ' 0 means no stored answer. Any other number is cast straight to MsgBoxResult and
            ' returned without showing a window, so a stored 6 returns MsgBoxResult.Yes.
            If b <> 0 Then
                Return CType(b, MsgBoxResult)
            End If
        End If


        F = New CustomMessagebox
        F.Text = Titel
        ' Half the width and 40 percent of the height of the primary screen's working area. On a
        ' 1920 x 1040 area the label may grow to at most 960 x 416 pixels, so long prompts wrap
        ' instead of widening the window.
        Size = New Size(CInt(Screen.PrimaryScreen.WorkingArea.Width * 0.5), CInt(Screen.PrimaryScreen.WorkingArea.Height * 0.4))
        F.Label1.MaximumSize = Size
        F.Label1.Text = Prompt
        ' The window is sized from the label after its text is set, so the label must already have
        ' grown with the text. The 24 pixels are right margin; the 140 pixels leave room for title
        ' bar, buttons and padding.
        F.Width = F.Label1.Left + F.Label1.Width + 24
        F.Height = F.Label1.Height + 140
        ' The icon value is used directly as an index into the form's ImageList, so the order of
        ' MsgboxImage must match the order of the images.
        F.PictureBox1.Image = CType(F.ImageList1.Images.Item(CInt(Icon)).Clone, Image)
        F.Text1.Visible = ShowTextbox
        If UseTexboxPasswordChars Then
            F.Text1.UseSystemPasswordChar = True
        Else
            F.Text1.UseSystemPasswordChar = False
        End If
        ' The text box gets the label's left edge and width and sits 8 pixels below it. It is
        ' positioned even when it stays hidden, and the buttons are placed below it in either
        ' case.
        F.Text1.Left = F.Label1.Left
        F.Text1.Top = F.Label1.Bottom + 8
        F.Text1.Width = F.Label1.Width
        F.Text1.Text = TextVorgabe
        Cmd0 = F.cmd_Cancel     'Button 1 = cancel, falls kein anderes Ergebnis für die Reihenfolge
        Cmd2 = F.cmd_Cancel     'Button 2 = cancel, falls kein anderes Ergebnis für die Reihenfolge
        CMD1 = F.cmd_Cancel     'Button 3 = cancel, falls kein anderes Ergebnis für die Reihenfolge
        ' Buttons sit 16 pixels below the bottom of the text box. The text box is always
        ' positioned, so its space stays in the layout even when ShowTextbox is False.
        DeltaHöhe = F.Text1.Bottom + 16
        ' Each case fills the slots, lines the buttons up right to left from the label's right
        ' edge with 8-pixel gaps, makes them visible and chooses the button that Escape triggers.
        Select Case Buttons
            Case GBMSGButton.AbortRetryIgnore
                Cmd0 = F.cmd_Cancel : Cmd2 = F.cmd_Retry : CMD1 = F.cmd_Ignore
                ' Example: with the label's right edge at 400 and buttons 75 wide, CMD1.Left =
                ' 317, Cmd2.Left = 234 and Cmd0.Left = 151.
                CMD1.Left = F.Label1.Right - CMD1.Width - 8
                Cmd2.Left = CMD1.Left - Cmd2.Width - 8
                Cmd0.Left = Cmd2.Left - Cmd0.Width - 8
                Cmd0.Top = DeltaHöhe : Cmd2.Top = DeltaHöhe : CMD1.Top = DeltaHöhe
                Cmd0.Visible = True : Cmd2.Visible = True : CMD1.Visible = True
                F.CancelButton = F.cmd_Cancel
            Case GBMSGButton.OkCancel
                Cmd0 = F.cmd_OK : Cmd2 = F.cmd_Cancel
                Cmd2.Left = F.Label1.Right - Cmd2.Width - 8
                Cmd0.Left = Cmd2.Left - Cmd0.Width - 8
                Cmd0.Top = DeltaHöhe : Cmd2.Top = DeltaHöhe
                Cmd0.Visible = True : Cmd2.Visible = True
                F.CancelButton = F.cmd_Cancel
            Case GBMSGButton.OkOnly
                Cmd0 = F.cmd_OK
                Cmd0.Left = F.Label1.Right - Cmd0.Width - 8
                Cmd0.Top = DeltaHöhe
                Cmd0.Visible = True
                ' With a single button, Escape triggers OK as well.
                F.CancelButton = F.cmd_OK
            Case GBMSGButton.RetryCancel
                Cmd0 = F.cmd_Retry : Cmd2 = F.cmd_Cancel
                Cmd2.Left = F.Label1.Right - Cmd2.Width - 8
                Cmd0.Left = Cmd2.Left - Cmd0.Width - 8
                Cmd0.Top = DeltaHöhe : Cmd2.Top = DeltaHöhe
                Cmd0.Visible = True : Cmd2.Visible = True
                F.CancelButton = F.cmd_Cancel
            Case GBMSGButton.YesNo
                Cmd0 = F.cmd_Yes : Cmd2 = F.cmd_No
                Cmd2.Left = F.Label1.Right - Cmd2.Width - 8
                Cmd0.Left = Cmd2.Left - Cmd0.Width - 8
                Cmd0.Top = DeltaHöhe : Cmd2.Top = DeltaHöhe
                Cmd0.Visible = True : Cmd2.Visible = True
                ' Escape answers No because this layout has no Cancel button.
                F.CancelButton = F.cmd_No
            Case GBMSGButton.YesNoCancel
                Cmd0 = F.cmd_Yes : Cmd2 = F.cmd_No : CMD1 = F.cmd_Cancel
                CMD1.Left = F.Label1.Right - CMD1.Width - 8
                Cmd2.Left = CMD1.Left - Cmd2.Width - 8
                Cmd0.Left = Cmd2.Left - Cmd0.Width - 8
                Cmd0.Top = DeltaHöhe : Cmd2.Top = DeltaHöhe : CMD1.Top = DeltaHöhe
                Cmd0.Visible = True : Cmd2.Visible = True : CMD1.Visible = True
                F.CancelButton = F.cmd_Cancel
            ' For other values the slots are filled, but no button is positioned or made visible
            ' here, so the designer layout and visibility apply.
            Case Else
                Cmd0 = F.cmd_OK : Cmd2 = F.cmd_Cancel : CMD1 = F.cmd_Cancel
        End Select
        ' Marks the default button: it becomes AcceptButton for Enter, gets a bold copy of the
        ' form font, the first tab position and the Tag "1". Values other than 2 and 3 fall back
        ' to the first slot. In a two-button layout, 3 selects CMD1, which still holds cmd_Cancel
        ' from the initialisation above.
        Select Case DefaultButton
            Case 2
                F.AcceptButton = Cmd2
                Cmd2.Font = New Drawing.Font(F.Font, Drawing.FontStyle.Bold)
                Cmd2.TabIndex = 0
                Cmd2.Tag = "1"
            Case 3
                F.AcceptButton = CMD1
                CMD1.Font = New Drawing.Font(F.Font, Drawing.FontStyle.Bold)
                CMD1.TabIndex = 0
                CMD1.Tag = "1"
            Case Else
                F.AcceptButton = Cmd0
                Cmd0.Font = New Drawing.Font(F.Font, Drawing.FontStyle.Bold)
                Cmd0.TabIndex = 0
                Cmd0.Tag = "1"
        End Select
        ' A visible text box also takes tab index 0 and receives focus, so typing goes into the
        ' box instead of to the default button.
        If ShowTextbox Then
            F.Text1.TabIndex = 0
            F.Text1.Focus()
        End If
        ' Shown only under the same two conditions as the registry lookup at the start.
        F.CheckBox1.Visible = AllowRememberAnswer And (RememberHandleString <> "")
        If AllowRememberAnswer And RememberHandleString <> "" Then
            ' Adds 20 pixels and puts the checkbox 8 pixels under the first slot, which shares its
            ' Top with the other visible buttons.
            F.Height += 20
            F.CheckBox1.Top = Cmd0.Bottom + 8
        End If
        ' AutoAcceptSeconds of 0 or less hides the countdown label and leaves the timer off.
        F.Label2.Visible = AutoAcceptSeconds > 0
        If AutoAcceptSeconds > 0 Then
            F.Height += 15
            ' The label's placement depends on AllowRememberAnswer alone, not on the handle
            ' string.
            If AllowRememberAnswer Then
                F.Label2.Top = F.CheckBox1.Bottom + 8
            Else
                F.Label2.Top = Cmd0.Bottom + 8
            End If
            F.Label2.Text = ""
            ' Stores one more than the requested seconds as text in the label's Tag, so 10 becomes
            ' "11", then enables tmr_AutoAccept; the label text starts empty.
            F.Label2.Tag = Format(AutoAcceptSeconds + 1)
            F.tmr_AutoAccept.Enabled = True
            F.Label2.Visible = True
        End If
        ' Passes the handle string to the dialog through Label3, whatever AllowRememberAnswer is.
        F.Label3.Text = RememberHandleString
        ' Plays a system sound for four of the icons: Critical plays Hand, Ausrufezeichen plays
        ' Asterisk, Fragezeichen plays Question and Information plays Exclamation. All other icons
        ' are silent.
        Select Case Icon
            Case MsgboxImage.Critical
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
            Case MsgboxImage.Ausrufezeichen
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
            Case MsgboxImage.Fragezeichen
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Question)
            Case MsgboxImage.Information
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        End Select
        Try
            ' The timer is switched on before ShowDialog, so it can run while the modal loop is
            ' active.
            F.tmr_Linksaufloesen.Enabled = LinksAufloesen
            ' ShowDialog blocks until the dialog closes. Exceptions from showing it are swallowed
            ' and the method still returns.
            F.ShowDialog()
        Catch ex As Exception

        End Try
        ' GBMsgResult is shared and not assigned in this method, so the answer returned depends on
        ' the dialog having stored it before closing.
        Return GBMsgResult

    End Function

    ''' <summary>
    ''' Das aktuelle Datum in einen Long (Seriennummer) konvertieren
    ''' </summary>
    ''' <returns>Ab 0 Uhr den aktuellen Tag in Sekunden</returns>
    ''' <remarks></remarks>
    Public Function DateToSerial(Optional ByVal Datum As System.DateTime = #12/31/1950#) As Double
        ' The default 31 Dec 1950 serves as a marker for "now", because an optional Date parameter
        ' needs a constant. Passing that exact date on purpose also yields today.
        If Datum = #12/31/1950# Then
            Datum = Now()
        End If
        ' ToOADate counts days since 30 Dec 1899 and keeps the time as a fraction; CInt rounds to
        ' the nearest whole number. So 1 Jan 2000 at 00:00 gives 36526, and the same day after
        ' 12:00 gives 36527. The licence methods store this number in hex as their day marker.
        Return CInt(Datum.ToOADate)
    End Function

    ''' <summary>
    ''' Seriennummer in ein Datumsformat konvertieren
    ''' </summary>
    ''' <param name="Serial">Eine Serial</param>
    ''' <returns>Datum</returns>
    ''' <remarks></remarks>
    Public Function SerialToDate(ByVal Serial As Double) As Date
        ' FromOADate turns a day count back into a date. A whole number from DateToSerial gives
        ' midnight of that day, so 36526 is 1 Jan 2000; values outside the OLE date range throw
        ' ArgumentException.
        Return DateTime.FromOADate(Serial)
    End Function

    ''' <summary>
    ''' Ermittelt anhand eines Datums die aktuelle Kalenderwoche.
    ''' Die KW beginnt immer mit der 1 (sie kann also niemals 0 werden).
    ''' Bsp.: 27.03.09 = 13. Kalenderwoche
    ''' (Als Basis dient immer KW 1 / 1. Januar).
    ''' </summary>
    ''' <param name="inDate">Datum, für das die KW ermittelt werden soll.</param>
    ''' <returns>Die aktuelle Kalenderwoche.</returns>
    ''' <remarks></remarks>
    Public Function GetWeekNumber(ByVal inDate As Date) As Integer
        ' Counts weeks running Sunday to Saturday; the days before the year's first Sunday are
        ' folded into week 1.
        Dim lngWeekNumber As Integer = 0
        Dim lngLastdayOfYear As Integer = inDate.DayOfYear
        Dim datStartdate As Date
        Dim datStartdateString As String
        ' Builds 1 January of the input's year. Day and month are both 1, so their order in the
        ' current culture does not matter.
        datStartdateString = "1/1/" & inDate.Year.ToString()
        datStartdate = DateValue(datStartdateString)
        ' lngWeekNumber becomes the number of days before the first Sunday of the year: 0 if 1
        ' January is a Sunday, 6 if it is a Monday, down to 1 for a Saturday.
        Select Case datStartdate.DayOfWeek
            Case DayOfWeek.Sunday
                lngWeekNumber = 0
            Case DayOfWeek.Monday
                lngWeekNumber = 6
            Case DayOfWeek.Tuesday
                lngWeekNumber = 5
            Case DayOfWeek.Wednesday
                lngWeekNumber = 4
            Case DayOfWeek.Thursday
                lngWeekNumber = 3
            Case DayOfWeek.Friday
                lngWeekNumber = 2
            Case DayOfWeek.Saturday
                lngWeekNumber = 1
        End Select
        ' Shifts the day of the year so that the first Sunday becomes day 1; the days before it
        ' become 0 or negative.
        lngLastdayOfYear = lngLastdayOfYear - lngWeekNumber
        ' A positive multiple of 7 is a Saturday, the last day of a week, and divides exactly;
        ' otherwise the result is integer division plus one. Example: 2009 starts on a Thursday,
        ' offset 3. Then 4 Jan becomes 1, week 1; 10 Jan becomes 7, week 1; 11 Jan becomes 8, week
        ' 2; 1 Jan becomes -2, and -2 \ 7 is 0, so week 1.
        If lngLastdayOfYear Mod 7 = 0 And lngLastdayOfYear > 0 Then
            Return CInt(lngLastdayOfYear / 7)
        Else
            Return CInt(lngLastdayOfYear \ 7 + 1)
        End If
    End Function

    ''' <summary>
    ''' Überprüft, ob die angegebene Kreditkartennummer korrekt ist. Die Kreditkartennummer darf weder 
    ''' leerzeichen, noch sonstige Sonderzeichen besitzen.
    ''' </summary>
    ''' <param name="sCardNo">Die 14-16 stellige Kreditkartennummer ohne Leerzeichen</param>
    ''' <returns>Returnt True, wenn es eine korrekte Kreditkartennummer ist, sonst false</returns>
    ''' <remarks></remarks>
    Public Function IsValidCreditCardNumber(ByVal sCardNo As String) As Boolean
        ' Luhn check: digits are read from right to left, every second digit from the right is
        ' doubled, doubled values above 9 lose 9, and the number is valid when the total is
        ' divisible by 10.
        Dim Total As Long, nBy2 As Long, nDigit As Long, nDigits As Long, nCol As Long, nSum As Long
        Dim sCardDigit, sAllowedDigits As String
        Dim Digits(20) As Byte

        ' Non-digits are removed before the length test, so "4111 1111 1111 1111" is accepted;
        ' only 14 to 16 remaining digits pass.
        sCardNo = AllowedChars(sCardNo, "0123456789")
        If Len(sCardNo) < 14 Or Len(sCardNo) > 16 Then
            Return False
        End If

        'Berechnung der Prüfziffer
        If IsNumeric(sCardNo) = False Then
            Return False
        End If
        If Len(Trim$(sCardNo)) < 1 Then
            Return False
        End If
        sAllowedDigits = "0123456789"
        ' Copies the digits into Digits starting at index 1; index 0 is never used.
        For nDigit = 1 To Len(sCardNo)
            sCardDigit = Mid$(sCardNo, CInt(nDigit), 1)
            If Not InStr(1, sAllowedDigits, sCardDigit) = 0 Then
                nDigits = nDigits + 1
                If nDigits > 20 Then
                    ' card too long
                    Return False
                End If
                Digits(CInt(nDigits)) = CByte(Val(sCardDigit))
            End If
        Next nDigit
        ' The rightmost digit is the check digit and enters the total unweighted.
        Total = Digits(CInt(nDigits))
        ' nBy2 starts at 0, so the first digit left of the check digit gets weight 2, the next
        ' weight 1, and so on alternately.
        For nCol = nDigits - 1 To 1 Step -1
            ' Alternate col Digits weighted by 1 or 2
            If nBy2 = 2 Then
                nBy2 = 1
            Else
                nBy2 = 2
            End If
            nSum = Digits(CInt(nCol)) * nBy2
            Total = Total + nSum
            ' If weighted col contains more than 1 digit then add together
            ' e.g. 15:  1+5 = 6, or using arithmetic:  Subtract 9
            If nSum > 9 Then
                ' Subtracting 9 equals adding the two digits of a doubled value: 8 x 2 = 16, and
                ' 16 - 9 = 7 = 1 + 6.
                Total = Total - 9
            End If
        Next nCol
        ' Example 4111111111111111: check digit 1, seven doubled 1s give 14, the doubled leading 4
        ' gives 8, and seven single 1s give 7. The total is 30, divisible by 10, so the result is
        ' True. Otherwise the function ends without Return and yields the Boolean default False.
        If (Total Mod 10) = 0 Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Liest verschiedenste Informationen über das aktuell installierte BIOS aus und speichert dieses in die globale Variable BiosInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetBiosInfo()
        ' As in every WMI reader below, element 0 of the target array is a status slot: it is
        ' reset to QuerySuccess = False, and each Win32_BIOS instance is appended from index 1 on.
        ' ReDim Preserve to index 0 keeps only that slot, so records from an earlier call are
        ' dropped.
        Dim objItems As SWbemObjectSet
        Dim objItem As SWbemObject
        Dim s As String
        Dim B As Integer
        Dim i As Integer

        s = ""
        B = 0

        ReDim Preserve BiosInfo(B)
        BiosInfo(B).QuerySuccess = False

        ' On Error Resume Next covers the whole query: any statement that raises an error is
        ' skipped, and the field it was assigning keeps its previous or default value.
        On Error Resume Next

        ' Connects to the local WMI service through the winmgmts moniker with impersonation and
        ' enumerates every instance of the class; properties of the late-bound SWbemObject are
        ' read by name.
        objItems = CType(GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_BIOS"), WbemScripting.SWbemObjectSet)

        For Each objItem In objItems
            B += 1
            ReDim Preserve BiosInfo(B)
            With BiosInfo(B)
                ' Sizes the text array to the same bounds as the numeric BiosCharacteristics
                ' array, so both match element for element.
                ReDim Preserve .BiosCharacteristics(UBound(objItem.BiosCharacteristics))
                For i = LBound(objItem.BiosCharacteristics) To UBound(objItem.BiosCharacteristics)
                    ' Turns each numeric characteristic code into English text; codes 0 to 39 have
                    ' a case.
                    Select Case objItem.BiosCharacteristics(i)
                        Case 0
                            s = "reserved"
                        Case 1
                            s = "reserved"
                        Case 2
                            s = "unknown"
                        Case 3
                            s = "BIOS characteristics not supported"
                        Case 4
                            s = "ISA supported"
                        Case 5
                            s = "MCA supported"
                        Case 6
                            s = "EISA supported"
                        Case 7
                            s = "PCI supported"
                        Case 8
                            s = "PC Card (PCMCIA) supported"
                        Case 9
                            s = "Plug and Play supported"
                        Case 10
                            s = "APM is supported"
                        Case 11
                            s = "BIOS upgradable (Flash)"
                        Case 12
                            s = "BIOS shadowing allowed"
                        Case 13
                            s = "VL-VESA supported"
                        Case 14
                            s = "ESCD support available"
                        Case 15
                            s = "Boot from CD supported"
                        Case 16
                            s = "Selectable boot supported"
                        Case 17
                            s = "BIOS ROM socketed"
                        Case 18
                            s = "Boot from PC card (PCMCIA) supported"
                        Case 19
                            s = "EDD (Enhanced Disk Drive) specification supported"
                        Case 20
                            s = "Int 13h, Japanese Floppy for NEC 9800 1.2mb (3.5, 1k b/s, 360 RPM) supported"
                        Case 21
                            s = "Int 13h, Japanese Floppy for Toshiba 1.2mb (3.5, 360 RPM) supported"
                        Case 22
                            s = "Int 13h, 5.25 / 360 KB floppy services supported"
                        Case 23
                            s = "Int 13h, 5.25 /1.2MB floppy services supported"
                        Case 24
                            s = "Int 13h 3.5 / 720 KB floppy services supported"
                        Case 25
                            s = "Int 13h, 3.5 / 2.88 MB floppy services supported"
                        Case 26
                            s = "Int 5h, print screen service supported"
                        Case 27
                            s = "Int 9h, 8042 keyboard services supported"
                        Case 28
                            s = "Int 14h, serial services supported"
                        Case 29
                            s = "Int 17h, printer services supported"
                        Case 30
                            s = "Int 10h, CGA/Mono video aervices supported"
                        Case 31
                            s = "NEC PC-98"
                        Case 32
                            s = "ACPI supported"
                        Case 33
                            s = "USB Legacy supported"
                        Case 34
                            s = "AGP supported"
                        Case 35
                            s = "I2O boot supported"
                        Case 36
                            s = "LS-120 boot supported"
                        Case 37
                            s = "ATAPI ZIP drive boot supported"
                        Case 38
                            s = "1394 boot supported"
                        Case 39
                            s = "Smart battery supported"
                    End Select
                    .BiosCharacteristics(i) = s
                Next i

                ' BIOSVersion is an array whose entries are joined with ", ". Trim only removes
                ' the final space, so the entries "A" and "B" give "A, B,".
                s = ""
                For i = LBound(objItem.BIOSVersion) To UBound(objItem.BIOSVersion)
                    s += objItem.BIOSVersion(i) + ", "
                Next
                s = Trim(s)
                .BIOSVersion = s
                .BuildNumber = objItem.BuildNumber
                .Caption = objItem.Caption
                .CodeSet = objItem.CodeSet
                .CurrentLanguage = objItem.CurrentLanguage
                .Description = objItem.Description
                .IdentificationCode = objItem.IdentificationCode
                .InstallableLanguages = objItem.InstallableLanguages
                .InstallDate = objItem.InstallableLanguages
                .LanguageEdition = objItem.LanguageEdition
                s = ""
                For i = LBound(objItem.ListOfLanguages) To UBound(objItem.ListOfLanguages)
                    s += objItem.ListOfLanguages(i) + ", "
                Next
                s = Trim(s)
                .ListOfLanguages = s
                .Manufacturer = objItem.Manufacturer
                .Name = objItem.Name
                .OtherTargetOS = objItem.OtherTargetOS
                .PrimaryBIOS = objItem.PrimaryBIOS
                .ReleaseDate = objItem.ReleaseDate
                .SerialNumber = objItem.SerialNumber
                .SMBIOSBIOSVersion = objItem.SMBIOSBIOSVersion
                .SMBIOSMajorVersion = objItem.SMBIOSMajorVersion
                .SMBIOSMinorVersion = objItem.SMBIOSMinorVersion
                .SMBIOSPresent = objItem.SMBIOSPresent
                .SoftwareElementID = objItem.SoftwareElementID
                .SoftwareElementState = objItem.SoftwareElementState
                .Status = objItem.Status
                .TargetOperatingSystem = objItem.TargetOperatingSystem
                .Version = objItem.Version
            End With
            ' Set on every pass through the loop, so one instance that is enumerated is enough to
            ' mark the query as successful.
            BiosInfo(0).QuerySuccess = True
        Next
        ' Reading the BIOS also refreshes CPUinfo. GetCpuInfo has its own error handling and runs
        ' even when the BIOS loop hit errors.
        Me.GetCpuInfo()
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Ermittelt die momentan installierten CD-Rom/DVDRom und BD-Laufwerke und gibt ein 
    ''' Array mit den Laufwerksbuchstaben zurück. BD beinhaltet DVD und CD-Laufwerke und
    ''' ersetzt den alten Begriff CD-Rom Laufwerk.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetCdRomDrivesInfo()
        ' Builds CDDriveInfo from the registry instead of WMI. The Cdrom service's Enum key lists
        ' device instance paths, each device's Enum key gives its name and filter driver, and
        ' System\MountedDevices is scanned to find the drive letter of each device.
        Dim s As String
        Dim d As String
        Dim A As String
        Dim c As Integer
        Dim i As Integer
        Dim p1, P2 As Integer
        Dim Buchstabe As Integer

        ' Count is the number of devices listed under the Cdrom service. 0 gives an empty array,
        ' since ReDim to -1 creates no elements, and the loop is skipped.
        c = CInt(GBReg.ReadDWord(HKey.HKLM, "System\CurrentControlSet\Services\Cdrom\Enum", "Count", 0))
        ReDim CDDriveInfo(c - 1)

        For i = 0 To c - 1
            ' Values named "0", "1" and so on hold the instance path of each drive.
            A = GBReg.ReadString(HKey.HKLM, "System\CurrentControlSet\Services\Cdrom\Enum", Format$(i, "#0"), "0")
            s = A
            d = GBReg.ReadString(HKey.HKLM, "System\CurrentControlSet\Enum\" + A, "FriendlyName", "")
            CDDriveInfo(i).Friendlyname = d
            d = GBReg.ReadString(HKey.HKLM, "System\CurrentControlSet\Enum\" + A, "LowerFilters", "")
            ' A lower filter equal to imapi, compared trimmed and case-insensitively, marks the
            ' drive as a writer.
            If LCase(Trim(d)) = "imapi" Then
                CDDriveInfo(i).IsWriter = True
            Else
                CDDriveInfo(i).IsWriter = False
            End If

            ' Extracts the text between "cdrom" and the next backslash of the instance path,
            ' keeping its original case. For "IDE\CdRomVendorX_1.0\4&abc" this gives
            ' "VendorX_1.0".
            p1 = InStr(1, LCase(s), "cdrom")
            P2 = InStr(p1 + 1, LCase(s), "\")
            s = Mid(s, p1 + 5, P2 - p1 - 5)
            ' Walks the drive letters upward from A; letters without a MountedDevices value are
            ' skipped.
            For Buchstabe = 65 To 91
                ' The binary value comes back as a string. Only values that contain "cdrom"
                ' followed later by "#" are considered, and the text between the two is taken for
                ' comparison.
                A = GBReg.ReadBinary(HKey.HKLM, "System\MountedDevices", "\DosDevices\" + Chr(Buchstabe) + ":", "")
                If A = "" Then
                    Continue For
                End If
                ' Finde die Position des festzustellenden CDROMs
                p1 = InStr(1, LCase(A), "cdrom")
                If p1 <= 0 Then
                    Continue For
                End If
                P2 = InStr(p1 + 1, LCase(A), "#")
                If P2 <= 0 Then
                    Continue For
                End If
                A = Mid(A, p1 + 5, P2 - p1 - 5)
                ' The comparison is case-sensitive, so both pieces must be stored in the same
                ' case. The first matching letter wins and ends the letter loop for this drive; a
                ' drive with no match keeps an empty Driveletter.
                If A = s Then
                    CDDriveInfo(i).Driveletter = Chr(Buchstabe) + ":"
                    Exit For
                Else
                    Continue For
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Liest verschiedenste Hardwareinformationen über den aktuell installierten Prozessor aus und speichert diese Daten in die globale Variable CPUinfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetCpuInfo()
        ' Same pattern as GetBiosInfo, for Win32_Processor: status slot at index 0, then one entry
        ' per processor instance from index 1.
        Dim objItems As SWbemObjectSet
        Dim objItem As SWbemObject
        Dim B As Integer
        B = 0

        ReDim Preserve CPUinfo(B)
        CPUinfo(B).QuerySuccess = False

        On Error Resume Next

        objItems = CType(GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_Processor"), WbemScripting.SWbemObjectSet)

        For Each objItem In objItems
            B += 1
            ReDim Preserve CPUinfo(B)
            With CPUinfo(B)
                ' Architecture codes 0, 1, 2, 3 and 6 are turned into names; any other code leaves
                ' Architecture unset.
                Select Case objItem.Architecture
                    Case 0
                        .Architecture = "x86"
                    Case 1
                        .Architecture = "MIPS"
                    Case 2
                        .Architecture = "Alpha"
                    Case 3
                        .Architecture = "PowerPC"
                    Case 6
                        .Architecture = "ia64"
                End Select
                .Availability = objItem.Availability
                .AddressWidth = objItem.AddressWidth
                .CpuStatus = objItem.CpuStatus
                .CurrentClockSpeed = objItem.CurrentClockSpeed
                ' The raw voltage is divided by 10, so a reported 15 is stored as 1.5.
                .CurrentVoltage = objItem.CurrentVoltage / 10
                .CreationClassName = Trim(objItem.CreationClassName)
                .DataWidth = objItem.DataWidth
                .Description = Trim(objItem.Description)
                .DeviceID = objItem.DeviceID
                .ExtClock = objItem.ExtClock
                ' CPUFam turns the numeric family code into text before trimming.
                .Family = Trim(CPUFam(objItem.Family))
                .MaxClockSpeed = objItem.MaxClockSpeed
                .L2CacheSize = objItem.L2CacheSize
                .L2CacheSpeed = objItem.L2CacheSpeed
                .LoadPercentage = objItem.LoadPercentage
                .Manufacturer = Trim(objItem.Manufacturer)
                .Name = Trim(objItem.Name)
                .PowerManagementSupported = objItem.PowerManagementSupported
                .ProcessorId = objItem.ProcessorId
                .Role = objItem.Role
                .SocketDesignation = objItem.SocketDesignation
                .SystemCreationClassName = objItem.SystemCreationClassName
                .SystemName = objItem.SystemName
                .UniqueId = objItem.UniqueId
                .Version = objItem.Version
                .VoltageCaps = objItem.VoltageCaps
            End With
            ' Any processor instance that reaches this line marks the whole query as successful.
            CPUinfo(0).QuerySuccess = True

        Next
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Liest verschiedenste Hardwareinformationen über die aktuellen Displayeinstellungen aus und speichert diese in der globalen Variable DisplayInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetDisplayInfo()
        ' Reads Win32_DisplayConfiguration into DisplayInfo with the same layout: index 0 holds
        ' the success flag, records start at index 1, and every field is copied unchanged.
        Dim objItems As SWbemObjectSet
        Dim objItem As SWbemObject
        Dim B As Integer
        B = 0

        ReDim Preserve DisplayInfo(B)
        DisplayInfo(B).QuerySuccess = False

        On Error Resume Next

        objItems = CType(GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_DisplayConfiguration"), WbemScripting.SWbemObjectSet)

        For Each objItem In objItems
            B += 1
            ReDim Preserve DisplayInfo(B)
            With DisplayInfo(B)
                .BitsPerPel = objItem.BitsPerPel
                .Caption = objItem.Caption
                .Description = objItem.Description
                .DeviceName = objItem.DeviceName
                .DisplayFlags = objItem.DisplayFlags
                .DisplayFrequency = objItem.DisplayFrequency
                .DitherType = objItem.DitherType
                .DriverVersion = objItem.DriverVersion
                .ICMIntent = objItem.ICMIntent
                .ICMMethod = objItem.ICMMethod
                .LogPixels = objItem.LogPixels
                .PelsHeight = objItem.PelsHeight
                .PelsWidth = objItem.PelsWidth
                .SettingID = objItem.SettingID
                .SpecificationVersion = objItem.SpecificationVersion
            End With
            DisplayInfo(0).QuerySuccess = True

        Next
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Liest verschiedenste Logische Laufwerksinformationen aus und speichert diese in der globalen Variable LogicalDrivesInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetLogicalDrivesInfo()
        ' Reads every Win32_LogicalDisk into LogicalDrivesInfo, with index 0 again as the status
        ' slot. Besides copying the raw properties, it derives three text fields from numeric
        ' codes.
        Dim objItems As SWbemObjectSet
        Dim objItem As SWbemObject
        Dim B As Integer
        B = 0

        ReDim Preserve LogicalDrivesInfo(B)
        LogicalDrivesInfo(B).QuerySuccess = False

        On Error Resume Next

        objItems = CType(GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_LogicalDisk"), WbemScripting.SWbemObjectSet)

        For Each objItem In objItems
            B += 1
            ReDim Preserve LogicalDrivesInfo(B)
            With LogicalDrivesInfo(B)
                .Access = objItem.Access
                .Availability = objItem.Availability
                .BlockSize = objItem.BlockSize
                .Caption = objItem.Caption
                .Compressed = objItem.Compressed
                .ConfigManagerErrorCode = objItem.ConfigManagerErrorCode
                ' Text for ConfigManagerErrorCode 0 to 31, read from the field just stored; other
                ' codes leave ConfigManagerErrorCodeText empty.
                Select Case .ConfigManagerErrorCode
                    Case 0
                        .ConfigManagerErrorCodeText = "This device is working properly."
                    Case 1
                        .ConfigManagerErrorCodeText = "This device is not configured correctly."
                    Case 2
                        .ConfigManagerErrorCodeText = "Windows cannot load the driver for this device."
                    Case 3
                        .ConfigManagerErrorCodeText = "The driver for this device might be corrupted, or your system may be running low on memory or other resources."
                    Case 4
                        .ConfigManagerErrorCodeText = "This device is not working properly. One of its drivers or your registry might be corrupted."
                    Case 5
                        .ConfigManagerErrorCodeText = "The driver for this device needs a resource that Windows cannot manage."
                    Case 6
                        .ConfigManagerErrorCodeText = "The boot configuration for this device conflicts with other devices."
                    Case 7
                        .ConfigManagerErrorCodeText = "Cannot filter."
                    Case 8
                        .ConfigManagerErrorCodeText = "The driver loader for the device is missing."
                    Case 9
                        .ConfigManagerErrorCodeText = "This device is not working properly because the controlling firmware is reporting the resources for the device incorrectly."
                    Case 10
                        .ConfigManagerErrorCodeText = "This device cannot start."
                    Case 11
                        .ConfigManagerErrorCodeText = "This device failed."
                    Case 12
                        .ConfigManagerErrorCodeText = "This device cannot find enough free resources that it can use."
                    Case 13
                        .ConfigManagerErrorCodeText = "Windows cannot verify this device's resources."
                    Case 14
                        .ConfigManagerErrorCodeText = "This device cannot work properly until you restart your computer."
                    Case 15
                        .ConfigManagerErrorCodeText = "This device is not working properly because there is probably a re-enumeration problem."
                    Case 16
                        .ConfigManagerErrorCodeText = "Windows cannot identify all the resources this device uses."
                    Case 17
                        .ConfigManagerErrorCodeText = "This device is asking for an unknown resource type."
                    Case 18
                        .ConfigManagerErrorCodeText = "Reinstall the drivers for this device."
                    Case 19
                        .ConfigManagerErrorCodeText = "Failure using the VXD loader."
                    Case 20
                        .ConfigManagerErrorCodeText = "Your registry might be corrupted."
                    Case 21
                        .ConfigManagerErrorCodeText = "System failure: Try changing the driver for this device. If that does not work, see your hardware documentation. Windows is removing this device."
                    Case 22
                        .ConfigManagerErrorCodeText = "This device is disabled."
                    Case 23
                        .ConfigManagerErrorCodeText = "System failure: Try changing the driver for this device. If that doesn't work, see your hardware documentation."
                    Case 24
                        .ConfigManagerErrorCodeText = "This device is not present, is not working properly, or does not have all its drivers installed."
                    Case 25
                        .ConfigManagerErrorCodeText = "Windows is still setting up this device."
                    Case 26
                        .ConfigManagerErrorCodeText = "Windows is still setting up this device."
                    Case 27
                        .ConfigManagerErrorCodeText = "This device does not have valid log configuration."
                    Case 28
                        .ConfigManagerErrorCodeText = "The drivers for this device are not installed."
                    Case 29
                        .ConfigManagerErrorCodeText = "This device is disabled because the firmware of the device did not give it the required resources."
                    Case 30
                        .ConfigManagerErrorCodeText = "This device is using an Interrupt Request (IRQ) resource that another device is using."
                    Case 31
                        .ConfigManagerErrorCodeText = "This device is not working properly because Windows cannot load the drivers required for this device."
                End Select
                .ConfigManagerUserConfig = objItem.ConfigManagerUserConfig
                .CreationClassName = objItem.CreationClassName
                .Description = objItem.Description
                .DeviceID = objItem.DeviceID
                .DriveType = objItem.DriveType
                ' Drive type codes 0 to 6 map to text; other values leave DriveTypeText empty.
                Select Case .DriveType
                    Case 0
                        .DriveTypeText = "Unknown"
                    Case 1
                        .DriveTypeText = "No Root Directory"
                    Case 2
                        .DriveTypeText = "Removable Disk"
                    Case 3
                        .DriveTypeText = "Local Disk"
                    Case 4
                        .DriveTypeText = "Network Drive"
                    Case 5
                        .DriveTypeText = "Compact Disc"
                    Case 6
                        .DriveTypeText = "RAM Disk"
                End Select
                .ErrorCleared = objItem.ErrorCleared
                .ErrorDescription = objItem.ErrorDescription
                .ErrorMethodology = objItem.ErrorMethodology
                .FileSystem = objItem.FileSystem
                .FreeSpace = objItem.FreeSpace
                .InstallDate = objItem.InstallDate
                .LastErrorCode = objItem.LastErrorCode
                .MaximumComponentLength = objItem.MaximumComponentLength
                .MediaType = objItem.MediaType

                ' Media type codes 0 to 22 map to descriptive text; other values leave
                ' MediaTypeText empty.
                Select Case .MediaType
                    Case Is = 0
                        .MediaTypeText = "Format Is unknown"
                    Case Is = 1
                        .MediaTypeText = "51/4-Inch Floppy Disk - 1.2Mb - 512 bytes/sector"
                    Case Is = 2
                        .MediaTypeText = "31/2-Inch Floppy Disk - 1.44Mb -512 bytes/sector"
                    Case Is = 3
                        .MediaTypeText = "31/2-Inch Floppy Disk - 2.88Mb - 512 bytes/sector"
                    Case Is = 4
                        .MediaTypeText = "31/2-Inch Floppy Disk - 20.8Mb - 512 bytes/sector"
                    Case Is = 5
                        .MediaTypeText = "31/2-Inch Floppy Disk - 720Kb - 512 bytes/sector"
                    Case Is = 6
                        .MediaTypeText = "51/4-Inch Floppy Disk - 360Kb - 512 bytes/sector"
                    Case Is = 7
                        .MediaTypeText = "51/4-Inch Floppy Disk - 320Kb - 512 bytes/sector"
                    Case Is = 8
                        .MediaTypeText = "51/4-Inch Floppy Disk - 320Kb - 1024 bytes/sector"
                    Case Is = 9
                        .MediaTypeText = "51/4-Inch Floppy Disk - 180Kb - 512 bytes/sector"
                    Case Is = 10
                        .MediaTypeText = "51/4-Inch Floppy Disk - 160Kb - 512 bytes/sector"
                    Case Is = 11
                        .MediaTypeText = "Removable media other than floppy"
                    Case Is = 12
                        .MediaTypeText = "Fixed hard disk media"
                    Case Is = 13
                        .MediaTypeText = "31/2-Inch Floppy Disk - 120Mb - 512 bytes/sector"
                    Case Is = 14
                        .MediaTypeText = "31/2-Inch Floppy Disk - 640Kb - 512 bytes/sector"
                    Case Is = 15
                        .MediaTypeText = "51/4-Inch Floppy Disk - 640Kb - 512 bytes/sector"
                    Case Is = 16
                        .MediaTypeText = "51/4-Inch Floppy Disk - 720Kb - 512 bytes/sector"
                    Case Is = 17
                        .MediaTypeText = "31/2-Inch Floppy Disk - 1.2Mb - 512 bytes/sector"
                    Case Is = 18
                        .MediaTypeText = "31/2-Inch Floppy Disk - 1.23Mb - 1024 bytes/sector"
                    Case Is = 19
                        .MediaTypeText = "51/4-Inch Floppy Disk - 1.23Mb - 1024 bytes/sector"
                    Case Is = 20
                        .MediaTypeText = "31/2-Inch Floppy Disk - 128Mb - 512 bytes/sector"
                    Case Is = 21
                        .MediaTypeText = "31/2-Inch Floppy Disk - 230Mb - 512 bytes/sector"
                    Case Is = 22
                        .MediaTypeText = "8-Inch Floppy Disk - 256Kb - 128 bytes/sector"
                End Select
                .Name = objItem.Name
                .NumberOfBlocks = objItem.NumberOfBlocks
                .PNPDeviceID = objItem.PNPDeviceID
                .PowerManagementSupported = objItem.PowerManagementSupported
                .ProviderName = objItem.ProviderName
                .Purpose = objItem.Purpose
                .QuotasDisabled = objItem.QuotasDisabled
                .QuotasIncomplete = objItem.QuotasIncomplete
                .QuotasRebuilding = objItem.QuotasRebuilding
                .Size = objItem.Size
                .Status = objItem.Status
                .StatusInfo = objItem.StatusInfo
                .SupportsDiskQuotas = objItem.SupportsDiskQuotas
                .SupportsFileBasedCompression = objItem.SupportsFileBasedCompression
                .SystemCreationClassName = objItem.SystemCreationClassName
                .SystemName = objItem.SystemName
                .VolumeDirty = objItem.VolumeDirty
                .VolumeName = objItem.VolumeName
                .VolumeSerialNumber = objItem.VolumeSerialNumber
            End With
            ' One drive that is read is enough to mark the query as successful.
            LogicalDrivesInfo(0).QuerySuccess = True

        Next
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Liest verschiedenste Hardwareinformationen über das aktuell installierte Mainboard aus und speichert diese in der globalen Variable MainboardInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetMainboardInfo()
        ' Reads Win32_BaseBoard into MainboardInfo, with the status flag at index 0, one entry per
        ' board from index 1, and fields copied as delivered.
        Dim objItems As SWbemObjectSet
        Dim objItem As SWbemObject
        Dim B As Integer
        B = 0

        ReDim Preserve MainboardInfo(B)
        MainboardInfo(B).QuerySuccess = False

        On Error Resume Next

        objItems = CType(GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_BaseBoard"), WbemScripting.SWbemObjectSet)

        For Each objItem In objItems
            B += 1
            ReDim Preserve MainboardInfo(B)
            With MainboardInfo(B)
                .Caption = objItem.Caption
                .ConfigOptions = objItem.ConfigOptions
                .CreationClassName = objItem.CreationClassName
                .Depth = objItem.Depth
                .Description = objItem.Description
                .Height = objItem.Height
                .HostingBoard = objItem.HostingBoard
                .HotSwappable = objItem.HotSwappable
                .InstallDate = objItem.InstallDate
                .Manufacturer = objItem.Manufacturer
                .Model = objItem.Model
                .Name = objItem.Name
                .OtherIdentifyingInfo = objItem.OtherIdentifyingInfo
                .PartNumber = objItem.PartNumber
                .PoweredOn = objItem.PoweredOn
                .Product = objItem.Product
                .Removable = objItem.Removable
                .Replaceable = objItem.Replaceable
                .RequirementsDescription = objItem.RequirementsDescription
                .RequiresDaughterBoard = objItem.RequiresDaughterBoard
                .SerialNumber = objItem.SerialNumber
                .SKU = objItem.SKU
                .SlotLayout = objItem.SlotLayout
                .SpecialRequirements = objItem.SpecialRequirements
                .Status = objItem.Status
                .Tag = objItem.Tag
                .Version = objItem.Version
                .Weight = objItem.Weight
                .Width = objItem.Width
            End With
            MainboardInfo(0).QuerySuccess = True
        Next
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Liest verschiedenste Netzwerkkarten/adapterinformationen aus und speichert diese Daten in der globalen Variable NetworkInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetNetworkInfo()
        ' Reads every Win32_NetworkAdapter instance into NetworkInfo, with the status slot at
        ' index 0 and one record per adapter after it.
        Dim objItems As SWbemObjectSet
        Dim objItem As SWbemObject
        Dim B As Integer
        B = 0

        ReDim Preserve NetworkInfo(B)
        NetworkInfo(B).QuerySuccess = False

        On Error Resume Next

        objItems = CType(GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_NetworkAdapter"), WbemScripting.SWbemObjectSet)

        For Each objItem In objItems
            B += 1
            ReDim Preserve NetworkInfo(B)
            ' A local declared inside the loop keeps its value between iterations, so it is reset
            ' explicitly below; otherwise addresses of the previous adapter would carry over.
            Dim strAddress As String
            With NetworkInfo(B)
                .AdapterType = objItem.AdapterType
                .AdapterTypeID = objItem.AdapterTypeID

                .AutoSense = objItem.AutoSense
                .Availability = objItem.Availability

                .Caption = objItem.Caption
                .ConfigManagerErrorCode = objItem.ConfigManagerErrorCode
                .ConfigManagerUserConfig = objItem.ConfigManagerUserConfig
                .CreationClassName = objItem.CreationClassName
                .Description = objItem.Description
                .DeviceID = objItem.DeviceID
                .ErrorCleared = objItem.ErrorCleared
                .ErrorDescription = objItem.ErrorDescription
                .Index = objItem.Index
                .InstallDate = objItem.InstallDate
                .Installed = objItem.Installed
                .InterfaceIndex = objItem.InterfaceIndex
                .LastErrorCode = objItem.LastErrorCode
                .MACAddress = objItem.MACAddress
                .Manufacturer = objItem.Manufacturer
                .MaxNumberControlled = objItem.MaxNumberControlled
                .MaxSpeed = objItem.MaxSpeed
                .Name = objItem.Name
                .NetConnectionID = objItem.NetConnectionID
                .NetConnectionStatus = objItem.NetConnectionStatus
                strAddress = ""
                ' NetworkAddresses is an array; its entries are joined with single spaces, and the
                ' trailing space is kept.
                For i As Integer = LBound(objItem.NetworkAddresses) To UBound(objItem.NetworkAddresses)
                    strAddress += objItem.NetworkAddresses(i) + " "
                Next
                .NetworkAddresses = strAddress
                .PermanentAddress = objItem.PermanentAddress
                .PNPDeviceID = objItem.PNPDeviceID
                .PowerManagementCapabilities = objItem.PowerManagementCapabilities
                .PowerManagementSupported = objItem.PowerManagementSupported
                .ProductName = objItem.ProductName
                .ServiceName = objItem.ServiceName
                .Speed = objItem.Speed
                .Status = objItem.Status
                .StatusInfo = objItem.StatusInfo
                .SystemCreationClassName = objItem.SystemCreationClassName
                .SystemName = objItem.SystemName
                .TimeOfLastReset = objItem.TimeOfLastReset
            End With
            NetworkInfo(0).QuerySuccess = True
        Next
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Liest verschiedenste Daten über das aktuell installierte Betriebssystem aus und speichert diese in der varialben OperatingSystemInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetOperatingSystemInfo()
        ' Reads Win32_OperatingSystem into OperatingSystemInfo with the same index-0 status
        ' convention. Values such as InstallDate and LastBootUpTime are stored exactly as WMI
        ' returns them, with no conversion.
        Dim objItems As SWbemObjectSet
        Dim objItem As SWbemObject
        Dim B As Integer
        B = 0

        ReDim Preserve OperatingSystemInfo(B)
        OperatingSystemInfo(B).QuerySuccess = False

        On Error Resume Next

        objItems = CType(GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_OperatingSystem"), WbemScripting.SWbemObjectSet)

        For Each objItem In objItems
            B += 1
            ReDim Preserve OperatingSystemInfo(B)
            With OperatingSystemInfo(B)
                .BootDevice = objItem.BootDevice
                .BuildNumber = objItem.BuildNumber
                .BuildType = objItem.BuildType
                .Caption = objItem.Caption
                .CodeSet = objItem.CodeSet
                .CountryCode = objItem.CountryCode
                .CreationClassName = objItem.CreationClassName
                .CSCreationClassName = objItem.CSCreationClassName
                .CSDVersion = objItem.CSDVersion
                .CSName = objItem.CSName
                .CurrentTimeZone = objItem.CurrentTimeZone
                .Debug = objItem.Debug
                .Description = objItem.Description
                .Distributed = objItem.Distributed
                .EncryptionLevel = objItem.EncryptionLevel
                .ForegroundApplicationBoost = objItem.ForegroundApplicationBoost
                .FreePhysicalMemory = objItem.FreePhysicalMemory
                .FreeSpaceInPagingFiles = objItem.FreeSpaceInPagingFiles
                .FreeVirtualMemory = objItem.FreeVirtualMemory
                .InstallDate = objItem.InstallDate
                .LargeSystemCache = objItem.LargeSystemCache
                .LastBootUpTime = objItem.LastBootUpTime
                .LocalDateTime = objItem.LocalDateTime
                .Locale = objItem.Locale
                .Manufacturer = objItem.Manufacturer
                .MaxNumberOfProcesses = objItem.MaxNumberOfProcesses
                .MaxProcessMemorySize = objItem.MaxProcessMemorySize
                .Name = objItem.Name
                .NumberOfLicensedUsers = objItem.NumberOfLicensedUsers
                .NumberOfProcesses = objItem.NumberOfProcesses
                .NumberOfUsers = objItem.NumberOfUsers
                .Organization = objItem.Organization
                .OSLanguage = objItem.OSLanguage
                .OSProductSuite = objItem.OSProductSuite
                .OSType = objItem.OSType
                .OtherTypeDescription = objItem.OtherTypeDescription
                .PAEEnabled = objItem.PAEEnabled
                .PlusProductID = objItem.PlusProductID
                .PlusVersionNumber = objItem.PlusVersionNumber
                .Primary = objItem.Primary
                .ProductType = objItem.ProductType
                .QuantumLength = objItem.QuantumLength
                .QuantumType = objItem.QuantumType
                .RegisteredUser = objItem.RegisteredUser
                .SerialNumber = objItem.SerialNumber
                .ServicePackMajorVersion = objItem.ServicePackMajorVersion
                .ServicePackMinorVersion = objItem.ServicePackMinorVersion
                .SizeStoredInPagingFiles = objItem.SizeStoredInPagingFiles
                .Status = objItem.Status
                .SuiteMask = objItem.SuiteMask
                .SystemDevice = objItem.SystemDevice
                .SYSTEMDIRECTORY = objItem.SYSTEMDIRECTORY
                .SystemDrive = objItem.SystemDrive
                .TotalSwapSpaceSize = objItem.TotalSwapSpaceSize
                .TotalVirtualMemorySize = objItem.TotalVirtualMemorySize
                .TotalVisibleMemorySize = objItem.TotalVisibleMemorySize
                .Version = objItem.Version
                .WINDOWSDIRECTORY = objItem.WINDOWSDIRECTORY
            End With
            OperatingSystemInfo(0).QuerySuccess = True
        Next
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Liest die eingebauten PnP-Geräte aus und speichert sie in die globale Variable PnPDevicesInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetPnPDevicesInfo()
        ' Reads every Win32_PnPEntity into PnPDevicesInfo, with the status slot at index 0 and
        ' fields copied unchanged.
        Dim objItems As SWbemObjectSet
        Dim objItem As SWbemObject
        Dim B As Integer
        B = 0

        ReDim Preserve PnPDevicesInfo(B)
        PnPDevicesInfo(B).QuerySuccess = False

        On Error Resume Next

        objItems = CType(GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_PnPEntity"), WbemScripting.SWbemObjectSet)

        For Each objItem In objItems
            B += 1
            ReDim Preserve PnPDevicesInfo(B)
            With PnPDevicesInfo(B)
                .Availability = objItem.Availability
                .Caption = objItem.Caption
                .ClassGuid = objItem.ClassGuid
                .ConfigManagerErrorCode = objItem.ConfigManagerErrorCode
                .ConfigManagerUserConfig = objItem.ConfigManagerUserConfig
                .CreationClassName = objItem.CreationClassName
                .Description = objItem.Description
                .DeviceID = objItem.DeviceID
                .ErrorCleared = objItem.ErrorCleared
                .ErrorDescription = objItem.ErrorDescription
                .InstallDate = objItem.InstallDate
                .LastErrorCode = objItem.LastErrorCode
                .Manufacturer = objItem.Manufacturer
                .Name = objItem.Name
                .PNPDeviceID = objItem.PNPDeviceID
                .PowerManagementSupported = objItem.PowerManagementSupported
                .Service = objItem.Service
                .Status = objItem.Status
                .StatusInfo = objItem.StatusInfo
                .SystemCreationClassName = objItem.SystemCreationClassName
                .SystemName = objItem.SystemName
            End With
            PnPDevicesInfo(0).QuerySuccess = True
        Next
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Checks a file named in the registry against an encrypted description stored in the licence
    ''' folder. It rebuilds the expected text from the file's current size, timestamp and version
    ''' resource and compares it with the decrypted content, so any change in these values makes the
    ''' check fail.
    ''' </summary>
    Public Function SignaturCheck() As Boolean
        Dim GUID As String
        Dim GUIDKey As String
        Dim Codes As String
        Dim MD5 As String
        Dim Path As String
        Dim FileName As String
        Dim StATUS As Boolean
        Dim FVInf As FVInf
        Dim DateiStatus As String

        StATUS = False
        Path = ""
        FileName = ""

        ' Directory and file name come from two values under RegKey in HKLM and are joined
        ' directly, so the directory value must end with a separator.
        Path = GBReg.ReadString(HKey.HKLM, RegKey, WC(6), "")
        FileName = GBReg.ReadString(HKey.HKLM, RegKey, WC(7), "")
        GUID = UCase(Product.GUID)
        ' Codes takes characters 2 and 3 of each dash-separated group of the uppercased GUID. In
        ' the first group, character 1 is the brace, so this yields its first two hex digits. For
        ' {12345678-9ABC-DEF0-1234-56789ABCDEF0}, Codes is "12ABEF2367"; the same ten characters
        ' name the licence file and registry values in ChkSWFull and DelLizCode.
        Dim tmp0 As String() = Split(GUID, "-")
        Codes = Mid(tmp0(0), 2, 2) + Mid(tmp0(1), 2, 2) + Mid(tmp0(2), 2, 2) + Mid(tmp0(3), 2, 2) + Mid(tmp0(4), 2, 2)
        GUIDKey = UCase(Product.GUID)
        ' GUIDKey is the 32 hex digits without dashes or braces, reversed. Its characters 3 to 18,
        ' followed by WC(2), form the decryption key. For the example GUID the reversed digits
        ' start 0FEDCBA98..., so the 16-character part is "EDCBA9876543210F".
        GUIDKey = Replace(GUIDKey, "-", "")
        GUIDKey = Replace(GUIDKey, "{", "")
        GUIDKey = Replace(GUIDKey, "}", "")
        GUIDKey = UCase(GUIDKey)
        GUIDKey = StrReverse(GUIDKey)
        MD5 = Mid(GUIDKey, 3, 16) + WC(2)

        ' Without the file there is nothing to compare, so the check fails early.
        If Not GBFF.FileExist(Path + FileName) Then
            Return False
        End If

        FVInf = GBFF.FullFileInfo(Path + FileName)

        ' The expected text has these lines, joined by CRLF: a "---" line, the size, the
        ' modification time as dd.MM.yyyy, HH.mm, the uppercased GUID, a fixed literal, the
        ' version string, major, minor and revision as five digits each, company, original file
        ' name, product name, trademarks, comments, description, and a closing "---".
        DateiStatus = "---"
        DateiStatus = DateiStatus + vbCrLf + Format(GBFF.FileSize(Path + FileName))
        DateiStatus = DateiStatus + vbCrLf + Format(FileDateTime(Path + FileName), "dd.MM.yyyy, HH.mm")
        DateiStatus = DateiStatus + vbCrLf + UCase(Product.GUID)
        DateiStatus = DateiStatus + vbCrLf + "DordaVia"
        DateiStatus = DateiStatus + vbCrLf + FVInf.FileVersionString
        DateiStatus = DateiStatus + vbCrLf + Format(FVInf.VersionMajor, "00000")
        DateiStatus = DateiStatus + vbCrLf + Format(FVInf.VersionMinor, "00000")
        DateiStatus = DateiStatus + vbCrLf + Format(FVInf.VersionRevision, "00000")
        DateiStatus = DateiStatus + vbCrLf + FVInf.Company
        DateiStatus = DateiStatus + vbCrLf + FVInf.OriginalFilename
        DateiStatus = DateiStatus + vbCrLf + FVInf.ProductName
        DateiStatus = DateiStatus + vbCrLf + FVInf.Trademarks
        DateiStatus = DateiStatus + vbCrLf + FVInf.Comments
        DateiStatus = DateiStatus + vbCrLf + FVInf.Description
        DateiStatus = DateiStatus + vbCrLf + "---"
        Try
            ' Reads the stored description from Codes + WC(8) in the licence folder. If reading or
            ' decrypting throws, GUID still holds the uppercased product GUID, which can never
            ' equal text starting with "---", so the check fails.
            GUID = GBFF.DecryptString128Bit((GBFF.GetFileContent(Folders.GBLicencesPfad + Codes + WC(8))), MD5, False)
        Catch ex As Exception

        End Try
        ' Exact, case-sensitive comparison of the whole text.
        If GUID = DateiStatus Then
            StATUS = True
        Else
            StATUS = False
        End If

        Return StATUS

    End Function

    ''' <summary>
    ''' LIEFERT TRUE, WENN ES SICH UM EINE VOLLVERSION UND GÜLTIGEN LIZENCODE HANDELT
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ChkSWFull() As Boolean
        ' Merges the licence record kept in four encrypted places: a file in the licence folder,
        ' two HKLM values and one HKCU value. Each copy is decrypted and split into 14 lines; the
        ' newest record and the highest well-formed code are chosen, and usage counters are
        ' updated in ProductSetting. The merged record is then encrypted and written back
        ' everywhere. Returns True only when the chosen code passes LizCodeGueltig.
        Dim GUID As String
        Dim GUIDKey As String
        Dim Codes As String
        Dim MD5 As String
        Dim SWFull() As String
        Dim RegKeyInfo() As String
        Dim ProductInfo() As String
        Dim InfoHKCU() As String
        Dim InfoHKLM() As String
        Dim FC As String
        Dim Fc2 As String
        Dim FC3 As String
        Dim InfoRegHKCU As String
        Dim InfoRegHKLM As String
        Dim ProdInfoCodes() As String
        Dim CalDays() As String
        Dim ExDate As Double
        Dim MUD As Integer
        Dim MCD As Integer
        Dim Re As Boolean
        Dim ProdInfoCode As String
        Dim GUIDs() As Double
        Dim RenewD As Double
        Dim Orderinfo As String
        Dim NeueOrderinfo As String
        Dim SNNheader As String
        GUID = UCase(Product.GUID)
        Dim tmp0 As String() = Split(GUID, "-")
        ' Same Codes and key derivation as in SignaturCheck, where a worked example is traced.
        Codes = Mid(tmp0(0), 2, 2) + Mid(tmp0(1), 2, 2) + Mid(tmp0(2), 2, 2) + Mid(tmp0(3), 2, 2) + Mid(tmp0(4), 2, 2)
        GUIDKey = UCase(Product.GUID)
        GUIDKey = Replace(GUIDKey, "-", "")
        GUIDKey = Replace(GUIDKey, "{", "")
        GUIDKey = Replace(GUIDKey, "}", "")
        GUIDKey = UCase(GUIDKey)
        GUIDKey = StrReverse(GUIDKey)
        MD5 = Mid(GUIDKey, 3, 16) + WC(2)

        'Versuchen, die Datei zu entschlüsseln, wenn es die nicht gibt, oder sie
        'nicht geht, dann liegt eine ungueltige Promoversion ohne SN-Code vor
        FC = GBFF.DecryptString128Bit(GBFF.GetFileContent(Folders.GBLicencesPfad + Codes + WC(9)), MD5, False)
        ' Copies two to four come from the WC(3) value under RegKey in HKLM and from the value
        ' named Codes under the WC(4) key in HKLM and in HKCU. Any shortfall in lines is absorbed
        ' by the padding below.
        Fc2 = GBFF.DecryptString128Bit(GBReg.ReadString(HKey.HKLM, RegKey, WC(3), ""), MD5, False)
        FC3 = GBFF.DecryptString128Bit(GBReg.ReadString(HKey.HKLM, WC(4), Codes, ""), MD5, False)
        InfoRegHKCU = GBFF.DecryptString128Bit(GBReg.ReadString(HKey.HKCU, WC(4), Codes, ""), MD5, False)
        ' The fifth slot reuses the HKCU text, so in every five-way comparison below the HKCU copy
        ' counts twice.
        InfoRegHKLM = InfoRegHKCU

        ' Record layout, matching what this method writes at the end: 0 "---", 1 creation date in
        ' hex, 2 GUID, 3 licence code, 4 user, 5 company, 6 max use days, 7 max calendar days, 8
        ' expiry, 9 max startups, 10 use-day list, 11 startup count in hex, 12 summed use days in
        ' hex, 13 "---".
        SWFull = Split(FC, vbCrLf)
        RegKeyInfo = Split(Fc2, vbCrLf)
        ProductInfo = Split(FC3, vbCrLf)
        InfoHKCU = Split(InfoRegHKCU, vbCrLf)
        InfoHKLM = Split(InfoRegHKLM, vbCrLf)
        ' die Infos aus der Datei, wenn es die NUR aus den Dateien gibt
        If UBound(SWFull) <> 13 Then
            ReDim Preserve SWFull(13)
        End If
        If UBound(RegKeyInfo) <> 13 Then
            ReDim Preserve RegKeyInfo(13)
        End If
        If UBound(ProductInfo) <> 13 Then
            ReDim Preserve ProductInfo(13)
        End If
        If UBound(InfoHKCU) <> 13 Then
            ReDim Preserve InfoHKCU(13)
        End If
        If UBound(InfoHKLM) <> 13 Then
            ReDim Preserve InfoHKLM(13)
        End If

        ' Reset on every call; only the conditions below set it again.
        Product.IstEvvorio = False


        'Evvorio-Sonderaktion mit 7Temj
        If GBReg.ReadString(HKey.HKLM, RegKey, "Publisher", "") = "Evvorio" Then
            If GBFF.GetFileContent(Folders.GBLicencesPfad + Codes + ".FF4") = WC(21) Then
                If GBReg.ReadString(HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" + Product.GUID, "Edition", "") = "7Temj" Then
                    SWFull(3) = WC(20)
                    RegKeyInfo(3) = WC(20)
                    ProductInfo(3) = WC(20)
                    InfoHKCU(3) = WC(20)
                    InfoHKLM(3) = WC(20)
                    Product.IstEvvorio = True
                End If
            End If
        End If
        If Not Product.IstEvvorio And SWFull(3) = WC(20) Then
            SWFull(3) = ""
            RegKeyInfo(3) = ""
            ProductInfo(3) = ""
            InfoHKCU(3) = ""
            InfoHKLM(3) = ""
        End If

        ' Laufzeitfehler verhindern, wenn die Codes manipuliert sind und nicht mehr 13+1(0)  sind
        If UBound(SWFull) <> 13 Then
            ReDim Preserve SWFull(13)
        End If
        If UBound(RegKeyInfo) <> 13 Then
            ReDim Preserve RegKeyInfo(13)
        End If
        If UBound(ProductInfo) <> 13 Then
            ReDim Preserve ProductInfo(13)
        End If
        If UBound(InfoHKCU) <> 13 Then
            ReDim Preserve InfoHKCU(13)
        End If
        If UBound(InfoHKLM) <> 13 Then
            ReDim Preserve InfoHKLM(13)
        End If

        CalDays = New String(4) {}
        ' Each copy is condensed into a fixed-width key: creation date and expiry are read as hex
        ' and padded to six decimal digits, and the three maxima are padded to four, all joined by
        ' "|". The trailing & makes the hex literal a Long, so "&H9C40&" gives 40000 instead of
        ' the negative Integer that "&H9C40" would give.
        CalDays(0) = Format$(Val("&H" + SWFull(1) + "&"), "000000") & "|" & Format$(Val(SWFull(6)), "0000") & "|" & Format$(Val(SWFull(7)), "0000") & "|" & Format$(Val("&H" + SWFull(8) + "&"), "000000") & "|" & Format$(Val(SWFull(9)), "0000")
        CalDays(1) = Format$(Val("&H" + RegKeyInfo(1) + "&"), "000000") & "|" & Format$(Val(RegKeyInfo(6)), "0000") & "|" & Format$(Val(RegKeyInfo(7)), "0000") & "|" & Format$(Val("&H" + RegKeyInfo(8) + "&"), "000000") & "|" & Format$(Val(RegKeyInfo(9)), "0000")
        CalDays(2) = Format$(Val("&H" + ProductInfo(1) + "&"), "000000") & "|" & Format$(Val(ProductInfo(6)), "0000") & "|" & Format$(Val(ProductInfo(7)), "0000") & "|" & Format$(Val("&H" + ProductInfo(8) + "&"), "000000") & "|" & Format$(Val(ProductInfo(9)), "0000")
        CalDays(3) = Format$(Val("&H" + InfoHKCU(1) + "&"), "000000") & "|" & Format$(Val(InfoHKCU(6)), "0000") & "|" & Format$(Val(InfoHKCU(7)), "0000") & "|" & Format$(Val("&H" + InfoHKCU(8) + "&"), "000000") & "|" & Format$(Val(InfoHKCU(9)), "0000")
        CalDays(4) = Format$(Val("&H" + InfoHKLM(1) + "&"), "000000") & "|" & Format$(Val(InfoHKLM(6)), "0000") & "|" & Format$(Val(InfoHKLM(7)), "0000") & "|" & Format$(Val("&H" + InfoHKLM(8) + "&"), "000000") & "|" & Format$(Val(InfoHKLM(9)), "0000")

        Dim tmp_DY_array As String()
        ' Sorting the strings puts the copy with the largest creation date last, with ties decided
        ' by the following fields: "040000|0030|..." sorts after "039999|0090|...". Index 4 then
        ' supplies all five values together, so fields from different copies are never mixed.
        Array.Sort(Of String)(CalDays)

        ' Hex turns the six-digit decimal back into hex for storage: "040000" becomes "9C40".
        ProductSetting.CreationDate = Hex(Val(Microsoft.VisualBasic.Left(CalDays(4), 6)))
        tmp_DY_array = Split(CalDays(4), "|")
        '------------------------------------------------------------------------------------------------------------------------------
        'Daten für die größte CalDayInt-Zahl holen
        '------------------------------------------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------------------------------------------
        SNNheader = Hex(Val(tmp_DY_array(0)))
        MUD = CInt(Val(tmp_DY_array(1)))
        MCD = CInt(Val(tmp_DY_array(2)))
        ExDate = Val(tmp_DY_array(3))
        RenewD = Val(tmp_DY_array(4))
        ProductSetting.ExipreDate = ExDate
        ProductSetting.MaxUseDays = MUD
        ProductSetting.MaxCalendarDays = MCD
        ProductSetting.MaxStartupCounts = RenewD


        '------------------------------------------------------------------------------------------------------------------------------
        'Lizenccode-Infos für die größte CalDayInt-Zahl holen - Dieser Code wird dann als Lizenzcode für das Programm genommen
        '------------------------------------------------------------------------------------------------------------------------------
        ReDim ProdInfoCodes(4)
        ProdInfoCodes(0) = Replace(SWFull(3), "00000000000000000000", "")
        ProdInfoCodes(1) = Replace(RegKeyInfo(3), "00000000000000000000", "")
        ProdInfoCodes(2) = Replace(ProductInfo(3), "00000000000000000000", "")
        ProdInfoCodes(3) = Replace(InfoHKCU(3), "00000000000000000000", "")
        ProdInfoCodes(4) = Replace(InfoHKLM(3), "00000000000000000000", "")
        If Len(ProdInfoCodes(0)) <> 25 Then
            ProdInfoCodes(0) = ""
        End If
        If Len(ProdInfoCodes(1)) <> 25 Then
            ProdInfoCodes(1) = ""
        End If
        If Len(ProdInfoCodes(2)) <> 25 Then
            ProdInfoCodes(2) = ""
        End If
        If Len(ProdInfoCodes(3)) <> 25 Then
            ProdInfoCodes(3) = ""
        End If
        If Len(ProdInfoCodes(4)) <> 25 Then
            ProdInfoCodes(4) = ""
        End If
        ' Blanks sort first, so index 4 holds the highest code in string order. If every copy was
        ' blanked, index 4 is empty and LizCodeGueltig rejects it on length.
        Array.Sort(Of String)(ProdInfoCodes)

        ProdInfoCode = UCase(ProdInfoCodes(4))

        ' LizCodeGueltig sets NetworkType, EditionTyp and NetworkLizenz while it parses. On
        ' failure these three are reset to a single per-computer Standard licence, but
        ' ProductSetting.LizCode keeps whatever it held before this call and is written back
        ' below.
        If LizCodeGueltig(ProdInfoCode) Then
            Re = True
            ProductSetting.LizCode = ProdInfoCode
        Else
            ProductSetting.NetworkLizenz = 1
            ProductSetting.EditionTyp = EdiTp.Standard
            ProductSetting.NetworkType = NetTyp.AufComputerBeziehen
        End If
        ' Must be zero before makeUniqueDayList runs, because that method adds one for each
        ' distinct day it keeps.
        ProductSetting.CurrentUseDays = 0

        ProductSetting.UseDaysList = makeUniqueDayList(SWFull(10) + "|" + RegKeyInfo(10) + "|" + ProductInfo(10) + "|" + InfoHKCU(10) + "|" + InfoHKLM(10) + "|" + Hex(DateToSerial()))
        ProductSetting.SummeUseDays = 0
        Dim tmp_HexDayList_array As String()
        tmp_HexDayList_array = Split(ProductSetting.UseDaysList, "|")
        Dim ii As Integer
        ' Adds the numeric value of each hex entry: "9C40|9C41" gives 40000 + 40001 = 80001.
        For ii = LBound(tmp_HexDayList_array) To UBound(tmp_HexDayList_array)
            ProductSetting.SummeUseDays += Val("&H" + tmp_HexDayList_array(ii) + "&")
        Next
        ' Six slots for five copies, with the sixth left at 0. After the ascending sort, the value
        ' at index 4 plus one becomes CurrentStartups.
        GUIDs = New Double(5) {}
        GUIDs(0) = Val("&H" + SWFull(11) + "&")
        GUIDs(1) = Val("&H" + RegKeyInfo(11) + "&")
        GUIDs(2) = Val("&H" + ProductInfo(11) + "&")
        GUIDs(3) = Val("&H" + InfoHKCU(11) + "&")
        GUIDs(4) = Val("&H" + InfoHKLM(11) + "&")
        Array.Sort(GUIDs)
        ' CSUcounted is shared and set after the first increment, so later calls in the same run,
        ' for example through DelLizCode, do not count the start again.
        If Not CSUcounted Then
            ProductSetting.CurrentStartups = GUIDs(4) + 1
            CSUcounted = True

        End If


        ' When RenewT is set, the day list is cleared and all counters restart at 1, overriding
        ' the values just computed.
        If RenewT Then
            ProductSetting.UseDaysList = ""
            ProductSetting.CurrentStartups = 1
            ProductSetting.CurrentCalendarDay = 1
            ProductSetting.CurrentUseDays = 1
            ProductSetting.SummeUseDays = 1
        End If

        ' Rebuilds the 14-line record in the layout read above, using the limits taken from the
        ' newest copy.
        Orderinfo = "---"
        Orderinfo += vbCrLf + ProductSetting.CreationDate
        Orderinfo += vbCrLf + UCase(Product.GUID)
        Orderinfo += vbCrLf + ProductSetting.LizCode
        Orderinfo += vbCrLf + ProductSetting.RegUser
        Orderinfo += vbCrLf + ProductSetting.RegCompany
        Orderinfo += vbCrLf + Format(ProductSetting.MaxUseDays)
        Orderinfo += vbCrLf + Format(ProductSetting.MaxCalendarDays)
        Orderinfo += vbCrLf + Format(ProductSetting.ExipreDate)
        Orderinfo += vbCrLf + Format(ProductSetting.MaxStartupCounts)
        Orderinfo += vbCrLf + ProductSetting.UseDaysList
        Orderinfo += vbCrLf + Hex(ProductSetting.CurrentStartups)
        Orderinfo += vbCrLf + Format(Hex(ProductSetting.SummeUseDays))
        Orderinfo += vbCrLf + "---"

        ' The same key encrypts the record, which then overwrites the file and the three registry
        ' values, so all copies agree after every call.
        NeueOrderinfo = GBFF.EncryptString128Bit(Orderinfo, MD5, False)
        GBFF.CreateFile(Folders.GBLicencesPfad + Codes + WC(9), NeueOrderinfo, False)
        GBReg.WriteString(HKey.HKLM, RegKey, WC(3), NeueOrderinfo)
        GBReg.WriteString(HKey.HKLM, WC(4), Codes, NeueOrderinfo)
        GBReg.WriteString(HKey.HKCU, WC(4), Codes, NeueOrderinfo)
        ' Re is set only for a valid code; otherwise the Boolean default False is returned.
        Return Re

    End Function


    ''' <summary>
    ''' Takes a "|"-separated list of hex day numbers and removes duplicates and blank entries. It
    ''' counts the distinct days into ProductSetting.CurrentUseDays and sets CurrentCalendarDay to
    ''' the days elapsed since the earliest entry.
    ''' </summary>
    Public Function makeUniqueDayList(ByVal HexDayList As String) As String
        Dim Changed As Boolean
        Dim i As Integer
        Dim SL() As String
        Dim Res As String
        Dim lowest As Double

        Changed = True
        Res = ""
        ' Starts at hex FFFFFF written in decimal; the first smaller entry replaces it.
        lowest = 16777215
        SL = Split(HexDayList, "|")
        ' Sorting puts equal strings next to each other and collects blanks at the front.
        Array.Sort(SL)

        ' Doppelte Elemente kill
        While Changed
            ' Each pass blanks every entry equal to the one before it, then sorts again; the loop
            ' repeats until a pass blanks nothing. Three equal entries need two blanking passes
            ' and a third pass to confirm.
            Changed = False
            For i = 1 To UBound(SL)
                If SL(i) <> "" Then
                    If SL(i) = SL(i - 1) Then
                        SL(i) = ""
                        Changed = True
                    End If
                End If
            Next
            Array.Sort(SL)
        End While

        ' Doppelte Werte kill
        For i = LBound(SL) To UBound(SL)
            ' Blank entries and the literal "0000" are skipped; everything else is kept in sorted
            ' order.
            If SL(i) <> "" And SL(i) <> "0000" Then
                ' lowest einschätzung
                If Val("&H" + SL(i) + "&") < lowest Then
                    lowest = Val("&H" + SL(i) + "&")
                End If
                ' Increments the shared counter, not a local one, which is why ChkSWFull sets it
                ' to zero first.
                ProductSetting.CurrentUseDays += 1
                If Res = "" Then
                    Res = SL(i)
                Else
                    Res += "|" + SL(i)
                End If
            End If
        Next
        ' Example: "9C40|9C41|9C40||9C42" with today 9C42 (40002) keeps "9C40|9C41|9C42" and adds
        ' 3 use days. The lowest value is 40000, so CurrentCalendarDay becomes 2.
        ProductSetting.CurrentCalendarDay = DateToSerial() - lowest
        Return Res
    End Function
    ''' <summary>
    ''' Gibt an, ob ein eingegebener Lizenzcode, welcher bereits auf allgemeine gültigkeit geprüft wurde
    ''' is auch tatsächlich für dieses Produkt gültig ist.
    ''' Es wird dabei davon ausgegangen, das GetEdition bereits aufgerufen wurde.
    ''' </summary>
    ''' <param name="Code">STRING: Code ohne -; bereits von Vorsatz wie ? oder x oder 0 befreit; in allem groß geschrieben</param>
    ''' <returns>TRUE= ist gültig, Programm läuft im Vollbetrieb, False= Code ungültig; Programmlauf im Testbetrieb</returns>
    ''' <remarks></remarks>
    Public Function LizCodeGueltig(ByVal Code As String) As Boolean
        ' Checks a 25-character code by turning each character into one hex digit through the
        ' Zeichen table and testing arithmetic relations between digit groups, a prime count and
        ' the product GUID. Along the way it writes network type, edition and network licence
        ' count into ProductSetting.
        Dim SNC As String
        Dim i, F4 As Double
        Dim L1, L2, L3, L4, L5 As String
        Dim Temp As String
        Dim EditionN As Double
        Dim checksuml2 As String
        Dim Re As Boolean

        ' Every early exit below relies on this assignment; True is returned only after the final
        ' checksum.
        LizCodeGueltig = False

        'Strings vorbereiten
        SNC = UCase(Code)
        ' The code is uppercased first and then reduced to characters in WC(5), so dashes and
        ' spaces in the input are ignored.
        SNC = AllowedChars(SNC, WC(5))

        If Len(SNC) <> 25 Then
            LizCodeGueltig = False
            Exit Function
        End If
        ' CodSperre compares the code with the block list. On a hit it has already deleted the
        ' stored code through DelLizCode by the time this returns False.
        If CodSperre(SNC) Then
            LizCodeGueltig = False
            Exit Function
        End If
        L1 = ""
        L2 = ""
        L3 = ""
        L4 = ""
        L5 = ""
        checksuml2 = ""


        Dim tmp_Serial_array As String()
        Temp = Product.GUID
        Temp = Replace(Temp, "{", "")
        Temp = Replace(Temp, "}", "")
        ' The product GUID without braces, split into its five hex groups.
        tmp_Serial_array = Split(Temp, "-")


        ' Sixteen symbols; a character's position in this list is its hex digit, 0 to F. A
        ' character missing from the list gives IndexOf -1, and Hex(-1) is "FFFFFFFF", which
        ' changes the length and value of its group.
        Dim Zeichen() As String = {"R", "2", "3", "4", "5", "N", "7", "M", "9", "A", "B", "W", "E", "X", "K", "H"}
        ' Arithmetic on the first four hex digits of each group. Division binds tighter than
        ' addition, so only the third group is divided by the fourth. For the GUID
        ' {12345678-9ABC-DEF0-1234-56789ABCDEF0}: 4660 + 39612 + 57072 / 4660 - 22136 = 22148.25,
        ' and CInt gives 22148. A fourth group starting with 0000 divides by zero.
        EditionN = CInt(Val("&H" + Microsoft.VisualBasic.Left(tmp_Serial_array(0), 4) + "&") + Val("&H" + Microsoft.VisualBasic.Left(tmp_Serial_array(1), 4) + "&") + Val("&H" + Microsoft.VisualBasic.Left(tmp_Serial_array(2), 4) + "&") / Val("&H" + Microsoft.VisualBasic.Left(tmp_Serial_array(3), 4) + "&") - Val("&H" + Microsoft.VisualBasic.Left(tmp_Serial_array(4), 4) + "&"))

        Temp = ""

        ' Code 1 ermitteln, der für das Produkt ist
        For i = 1 To 4
            ' Characters 1 to 4 become four hex digits; F4 is their value, at most FFFF = 65535.
            Temp = Temp + Hex(Array.IndexOf(Of String)(Zeichen, (Mid(SNC, CInt(i), 1))))
        Next
        L1 = Temp
        F4 = Val("&H" + Temp + "&")

        Dim is_prime As Boolean()
        Dim primes As Double
        Dim p As Double
        ' Sieve of Eratosthenes over 0 to F4: every number from 2 is marked, multiples of each
        ' prime from p squared on are struck out, and p moves to the next unstruck number until it
        ' exceeds the square root of F4.
        ReDim is_prime(CInt(F4))
        p = 2
        primes = 0

        ' Array mit true-werten befüllen
        For i = 2 To F4
            is_prime(CInt(i)) = True
        Next

        ' Role durch das array, ausstreichen von vielfachen
        Do
            For i = p * p To F4 Step p
                is_prime(CInt(i)) = False
            Next
            Do
                p = p + 1
            Loop Until p > F4 OrElse is_prime(CInt(p))
        Loop Until p > System.Math.Sqrt(F4)

        ' Ergebnis wieder ablesen
        For i = 2 To F4
            ' primes ends as the count of primes up to F4: F4 = 30 gives 10 (2, 3, 5, 7, 11, 13,
            ' 17, 19, 23, 29), and F4 below 2 gives 0.
            If is_prime(CInt(i)) Then
                primes = primes + 1
            End If
        Next i


        'Code 2 ermitteln, der für die Anzahl der Läufe gilt
        Temp = ""
        For i = 5 To 8
            Temp = Temp + Hex(Array.IndexOf(Of String)(Zeichen, (Mid(SNC, CInt(i), 1))))
        Next
        ' Characters 5 to 8 form L2. The prime count minus its value must lie between 3 and 7
        ' inclusive, so with 10 primes L2 must be 3 to 7.
        L2 = Temp

        'wo diese läuft prüfen, damit es auch niemand händisch macht
        Re = (primes - Val("&H" + Temp + "&") >= 3 And primes - Val("&H" + Temp + "&") <= 7)
        If Not Re Then
            LizCodeGueltig = False
            Exit Function
        End If

        'Code 3 ermitteln, der immer die Vollversion löst
        Temp = ""
        For i = 9 To 12
            Temp = Temp + Hex(Array.IndexOf(Of String)(Zeichen, (Mid(SNC, CInt(i), 1))))
        Next
        ' Characters 9 to 12 form L3, which must equal EditionN minus the prime count exactly.
        ' With the example values, 22148 - 10 = 22138, which is hex 567A.
        L3 = Temp

        'Testen, ob Vollversion gelöst wird
        Re = (EditionN - primes = Val("&H" + Temp + "&"))
        If Not Re Then
            LizCodeGueltig = False
            Exit Function
        End If

        'Code 4 ermitteln
        Temp = ""
        ' Characters 13 to 18 give the six hex digits of L4: digit 1 is the network type, digit 2
        ' the edition, digits 3 and 4 the network licence count, and digits 5 and 6 a checksum.
        For i = 13 To 18
            Temp = Temp + Hex(Array.IndexOf(Of String)(Zeichen, (Mid(SNC, CInt(i), 1))))
        Next

        ' Digit 1: 0 to 5 means per computer, 6 to 9 per user, and A to F not considered.
        Select Case Val("&H" + Microsoft.VisualBasic.Left(Temp, 1) + "&")
            Case 0, 1, 2, 3, 4, 5
                ProductSetting.NetworkType = NetTyp.AufComputerBeziehen
            Case 6, 7, 8, 9
                ProductSetting.NetworkType = NetTyp.AufBenutzerBeziehen
            Case Else
                ProductSetting.NetworkType = NetTyp.NichtBeruecksichtigen
        End Select

        ' Digit 2: 3 to 5 gives Standard, 6 to 8 Professional, 9 to F Enterprise, and 0 to 2 Lite.
        Select Case Val("&H" + Mid(Temp, 2, 1) + "&")
            Case 3, 4, 5
                ProductSetting.EditionTyp = EdiTp.Standard
            Case 6, 7, 8
                ProductSetting.EditionTyp = EdiTp.Professional
            Case 9, 10, 11
                ProductSetting.EditionTyp = EdiTp.Enterprise
            Case 12, 13, 14, 15
                ProductSetting.EditionTyp = EdiTp.Enterprise
            Case Else
                ProductSetting.EditionTyp = EdiTp.Lite
        End Select

        ' Digits 3 and 4: 00 means unlimited (Integer.MaxValue). Otherwise the value is divided by
        ' 4 and truncated, so 08 gives 2 and 0B gives 2 as well.
        If Val("&H" + Mid(Temp, 3, 2) + "&") = 0 Then
            ProductSetting.NetworkLizenz = Integer.MaxValue
        Else
            ProductSetting.NetworkLizenz = CInt(Int(Val("&H" + Mid(Temp, 3, 2) + "&") / 4))
        End If

        ' These settings are stored before the checksum test, so a code that fails here or later
        ' still leaves them changed. The checksum rule is that the four leading digits summed must
        ' equal digits 5 and 6. For example, 7A08 needs 7 + 10 + 0 + 8 = 25 = hex 19, giving L4 =
        ' 7A0819.
        L4 = Temp

        'Test, ob Code 4 stimmt
        If Val("&H" + Mid(Temp, 1, 1) + "&") + Val("&H" + Mid(Temp, 2, 1) + "&") + Val("&H" + Mid(Temp, 3, 1) + "&") + Val("&H" + Mid(Temp, 4, 1) + "&") <> Val("&H" + Microsoft.VisualBasic.Right(Temp, 2) + "&") Then
            LizCodeGueltig = False
            Exit Function
        End If

        'Code 5 ermitteln
        Temp = ""
        ' Characters 19 to 22 form L5, which only feeds the final checksum.
        For i = 19 To 22
            Temp = Temp + Hex(Array.IndexOf(Of String)(Zeichen, (Mid(SNC, CInt(i), 1))))
        Next
        L5 = Temp


        Temp = ""
        ' Characters 23 to 25 give a three-digit hex checksum.
        For i = 23 To 25
            Temp = Temp + Hex(Array.IndexOf(Of String)(Zeichen, (Mid(SNC, CInt(i), 1))))
        Next

        checksuml2 = Temp

        ' The first two hex digits of L1 to L5 are summed and must equal that checksum. For
        ' example, hex 12 + 34 + 56 + 00 + 0A is 18 + 52 + 86 + 0 + 10 = 166, so the last three
        ' characters must map to 0A6. A mismatch falls through to the False set at the start.
        If _
            Val("&H" + Microsoft.VisualBasic.Left(L1, 2) + "&") + _
            Val("&H" + Microsoft.VisualBasic.Left(L2, 2) + "&") + _
            Val("&H" + Microsoft.VisualBasic.Left(L3, 2) + "&") + _
            Val("&H" + Microsoft.VisualBasic.Left(L4, 2) + "&") + _
            Val("&H" + Microsoft.VisualBasic.Left(L5, 2) + "&") = Val("&H" + checksuml2 + "&") _
        Then

            Return True
        End If
    End Function

    ''' <summary>
    ''' Wipes licence code, user and company from every stored copy of the licence record, keeps the
    ''' limits and usage counters, and then reloads through ChkSWFull.
    ''' </summary>
    Public Sub DelLizCode(Optional ByVal ShowMessage As Boolean = False)
        Dim GUID As String
        Dim GUIDKey As String
        Dim Codes As String
        Dim MD5 As String
        Dim Orderinfo As String
        Dim NeueOrderinfo As String
        Dim Antwort As MsgBoxResult

        GUID = UCase(Product.GUID)
        Dim tmp0 As String() = Split(GUID, "-")
        Codes = Mid(tmp0(0), 2, 2) + Mid(tmp0(1), 2, 2) + Mid(tmp0(2), 2, 2) + Mid(tmp0(3), 2, 2) + Mid(tmp0(4), 2, 2)
        GUIDKey = UCase(Product.GUID)
        GUIDKey = Replace(GUIDKey, "-", "")
        GUIDKey = Replace(GUIDKey, "{", "")
        GUIDKey = Replace(GUIDKey, "}", "")
        GUIDKey = UCase(GUIDKey)
        GUIDKey = StrReverse(GUIDKey)
        MD5 = Mid(GUIDKey, 3, 16) + WC(2)

        ' Cleared in ProductSetting first, so the record built below and the reload that follows
        ' agree.
        ProductSetting.LizCode = ""
        ProductSetting.RegCompany = ""
        ProductSetting.RegUser = ""

        Orderinfo = "---"
        Orderinfo += vbCrLf + ProductSetting.CreationDate
        Orderinfo += vbCrLf + UCase(Product.GUID)
        Orderinfo += vbCrLf
        Orderinfo += vbCrLf
        Orderinfo += vbCrLf
        Orderinfo += vbCrLf + Format(ProductSetting.MaxUseDays)
        Orderinfo += vbCrLf + Format(ProductSetting.MaxCalendarDays)
        Orderinfo += vbCrLf + Format(ProductSetting.ExipreDate)
        Orderinfo += vbCrLf + Format(ProductSetting.MaxStartupCounts)
        Orderinfo += vbCrLf + ProductSetting.UseDaysList
        Orderinfo += vbCrLf + Hex(ProductSetting.CurrentStartups)
        Orderinfo += vbCrLf + Format(Hex(ProductSetting.SummeUseDays))
        Orderinfo += vbCrLf + "---"

        NeueOrderinfo = GBFF.EncryptString128Bit(Orderinfo, MD5, False)

        ' The same four-way write as in ChkSWFull, so no copy keeps the old code for ChkSWFull to
        ' pick up again.
        GBFF.CreateFile(Folders.GBLicencesPfad + Codes + WC(9), NeueOrderinfo, False)
        GBReg.WriteString(HKey.HKLM, RegKey, WC(3), NeueOrderinfo)
        GBReg.WriteString(HKey.HKLM, WC(4), Codes, NeueOrderinfo)
        GBReg.WriteString(HKey.HKCU, WC(4), Codes, NeueOrderinfo)

        'Neuladen des aktuellen Codes
        ChkSWFull()
        If ShowMessage Then
            ' WC(11) serves as both the title and the first paragraph of the message.
            Antwort = GBmsg(WC(11) + vbCrLf + vbCrLf + WC(12), WC(11), MsgboxImage.Critical, GBMSGButton.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Überprüft eien übergebene Seriennummerncode auf Sperre und re-aktiviert einen
    ''' entsperrten Snode auf Wunsch wieder
    ''' </summary>
    ''' <param name="Code"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CodSperre(ByVal Code As String) As Boolean
        ' Keeps a block list of licence codes mirrored between encrypted files in the licence
        ' folder and one encrypted registry value, and reports whether the given code is on it.
        ' Files missing on disk are restored from the registry copy, and the registry copy is then
        ' rebuilt from the files.
        Dim GesperrteListe As String
        Dim d As System.IO.DirectoryInfo
        Dim f As System.IO.FileInfo
        Dim Fc As String
        Dim files() As IO.FileInfo
        Dim ErzeugerNeueSperrListeVoll As String
        Dim gesperrte_Codes_String As String
        Dim gesperrte_Codes_array() As String

        GesperrteListe = ""
        ErzeugerNeueSperrListeVoll = ""
        ' Aktuell gesperrte Lizenzcodes zusammenschreiben
        'Nur fohrn Fall, dass der RUnKEy gelöscht wurde diese wiedereinspielen
        Fc = ""
        d = New DirectoryInfo(Folders.GBLicencesPfad)
        ' The file list is taken here, before any file is recreated below. Files restored in this
        ' call therefore reach the registry copy only on the next call, though their content still
        ' enters GesperrteListe through the registry branch.
        files = d.GetFiles(WC(10))
        CodSperre = False
        ' der neue Reg-basierte Pfad für die Deaktivierten Codes
        gesperrte_Codes_String = GBReg.ReadString(HKey.HKLM, WC(4), WC(13), "")
        If gesperrte_Codes_String <> "" Then
            ' Jeden eintrag in die GesperrteListe aufnehmen un einen reinen KEY herstellen, der die Datei repräsentiert
            gesperrte_Codes_array = Split(GBFF.DecryptString128Bit(gesperrte_Codes_String, WC(14), True), Chr(253))
            For i As Integer = LBound(gesperrte_Codes_array) To UBound(gesperrte_Codes_array)
                Dim tmp_Array() As String
                If gesperrte_Codes_array(i) <> "" Then
                    Dim gesperrt_FileName As String
                    Dim gesperrt_FileContent As String
                    tmp_Array = Split(gesperrte_Codes_array(i), Chr(254))
                    gesperrt_FileName = tmp_Array(0)
                    ' Only entries whose file is missing are added here and recreated, encrypted
                    ' with WC(15). Entries whose file exists are read from the file in the loop
                    ' below, so no content is counted twice.
                    gesperrt_FileContent = tmp_Array(1)
                    'Prüfen, ob diese DAtei angelegt wurde, wenn nicht, dann anlegen
                    If Not GBFF.FileExist(Folders.GBLicencesPfad + gesperrt_FileName) Then
                        ' Jeden Eintrag zum Sperrverzeichnis hinzufügen
                        ' Komplette Liste für Vergleichszwecke
                        GesperrteListe += gesperrt_FileContent
                        ' aufbauen der liste nur der Einträge ohne die datei nicht mehr existiert (gelöscht wurde)
                        GBFF.CreateFile(Folders.GBLicencesPfad + gesperrt_FileName, GBFF.EncryptString128Bit(gesperrt_FileContent, WC(15), True), False)
                    End If
                End If

            Next
        End If

        ' Liste über die Dateiinhalte für die REgistrierung
        For Each f In files
            ' Each file is decrypted with WC(15). Its text joins the search list and, together
            ' with its name, the rebuilt registry list in the same name, Chr(254), content,
            ' Chr(253) form.
            Fc = GBFF.DecryptString128Bit(GBFF.GetFileContent(f.FullName), WC(15), True)
            GesperrteListe += Fc
            ErzeugerNeueSperrListeVoll = ErzeugerNeueSperrListeVoll + f.Name + Chr(254) + Fc + Chr(253)
        Next
        'Die neue Liste in der Registry erzeugen
        If ErzeugerNeueSperrListeVoll <> "" Then
            ' The registry copy is overwritten only when at least one file was found, so an empty
            ' folder leaves the old list in place.
            Fc = GBFF.EncryptString128Bit(ErzeugerNeueSperrListeVoll, WC(14), True)
            GBReg.WriteString(HKey.HKLM, WC(4), WC(13), Fc)
        End If

        ' A code matches only when it appears between double bars, compared case-insensitively. A
        ' hit deletes the stored code, showing a message when ZeigeSperrHinweis is set, and makes
        ' the function return True.
        If InStr(UCase(GesperrteListe), "||" + UCase(Code) + "||") > 0 Then
            DelLizCode(ZeigeSperrHinweis)
            CodSperre = True
        End If
        ' Writes the collected list to the console output.
        Console.WriteLine(GesperrteListe)
    End Function

    ''' <summary>
    ''' Returns the characters of Text that occur in AllowChars, in their original order. The test
    ''' is case-sensitive and keeps duplicates, so AllowedChars("12-3a4", "0123456789") gives
    ''' "1234".
    ''' </summary>
    Public Function AllowedChars(ByVal Text As String, ByVal AllowChars As String) As String
        Dim i As Integer
        Dim T As String
        Dim Result As String

        T = Text
        Result = ""
        For i = 1 To Len(T)
            If InStr(1, AllowChars, Mid(T, i, 1)) > 0 Then
                Result += Mid(T, i, 1)
            End If
        Next i
        AllowedChars = Result

    End Function

    ''' <summary>
    ''' The values equal the button constants of MsgBoxStyle, OkOnly 0 through RetryCancel 5; GBmsg
    ''' chooses its button layout by them.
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
    ''' The values are used directly by GBmsg as indices into the ImageList of CustomMessagebox, so
    ''' inserting or reordering members shifts every icon after the change.
    ''' </summary>
    Public Enum MsgboxImage As Integer
        Critical = 0
        Datenbank = 1
        Ausrufezeichen = 2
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
