' Gathers general helper routines: Windows role and CPU checks, restart, log-off and power-off
' through the shutdown command, and installing a bundled update service. Further helpers convert
' clock times and dates to and from second or day counts, build and show a custom message box,
' compute a week number, and run a Luhn check on card numbers. Most methods work on their own; of
' the instance fields, CPUusage uses Value. GBmsg lays out a CustomMessagebox form, shows it
' modally and returns what GB_Helper.GBMsgResult holds once the dialog closes. Both GBmsg and
' CheckUpdateServiceIsInstalled keep state in the registry through GBReg.
Imports System.ComponentModel
Imports System.Security.Cryptography

Partial Public Class GB_Functions

    ''' <summary>
    ''' Holds the last CPU reading as a byte, so CByte throws for readings above 255, and CPUusage
    ''' then returns 0.
    ''' </summary>
    Dim Value As Byte
    Dim LastFreeUp As Double
    Dim isFreeingUp As Boolean


    ''' <summary>
    ''' Win32 function that sets a process's minimum and maximum working set sizes; SetLastError
    ''' lets a caller read the error code through Marshal.GetLastWin32Error after a False result.
    ''' </summary>
    <Runtime.InteropServices.DllImport("kernel32.dll", EntryPoint:="SetProcessWorkingSetSize", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)>
    Private Shared Function SetProcessWorkingSetSize(ByVal procHandle As IntPtr,
                                                     ByVal min As Integer, ByVal max As Integer) As Boolean
    End Function



#Region "System"
    Function WindowsAdministratorRights() As Boolean
        ' Checks the current Windows user against the built-in Administrators role through
        ' My.User.
        Return My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator)
    End Function



    ''' <summary>
    ''' Any failure, whether reading the CPU counter or converting the reading, leaves ret at 0, so
    ''' a result of 0 means either an idle CPU or an error.
    ''' </summary>
    Function CPUusage() As Integer
        Dim ret As Integer = 0
        Try
            Value = CByte(CPU.NextValue())
            ret = Value
        Catch ex As Exception
        End Try
        Return ret
    End Function


    Sub System_Neustart()
        Try
            ' Shutdown switches: -r restarts, -t 00 sets no delay and -f closes running programs
            ' without asking; a failure to start the process is ignored, so the caller gets no
            ' error.
            Process.Start("Shutdown", "-r -t 00 -f")
        Catch ex As Exception

        End Try
    End Sub

    Sub System_Logoff()
        Try
            ' Same call as System_Neustart, but -l logs off the current user.
            Process.Start("Shutdown", "-l -t 00 -f")
        Catch ex As Exception

        End Try
    End Sub

    Sub System_Ausschalten()
        Try
            ' Same call as System_Neustart, but -s powers the machine off.
            Process.Start("Shutdown", "-s -t 00 -f")
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Decides whether the update service under HKLM is missing, old or incomplete, removes old
    ''' files and, when the archive ToolsLU.cto sits in Arbeitspfad, unpacks it into a shared folder
    ''' and records the new location and version.
    ''' </summary>
    Sub CheckUpdateServiceIsInstalled()
        If AllowULog = True Then
            WP.AddToUserActionLog("Prüfe auf vorhandensein des Updateservices", "")
        End If


        Dim GFDir As String
        Dim isOutdated As Boolean = True
        GFDir = Folders.GemeinsameDateienOrdner
        ' The trailing backslash lets folder names be appended directly.
        If Right(GFDir, 1) <> "\" Then GFDir = GFDir & "\"

        ' An empty Location means nothing is registered; isOutdated then stays True and an install
        ' follows if the archive exists.
        Dim Location As String = GBReg.ReadString(HKey.HKLM, "Software\DordaVia\UpdateService", "Location", "")
        If Location <> "" Then
            ' OwnerEXE is appended straight to Location, so Location must end with a backslash, as
            ' the value written by the install branch does.
            If IO.File.Exists(Location & GBReg.ReadString(HKey.HKLM, "Software\DordaVia\UpdateService", "OwnerEXE", "")) = True Then


                ' Padding the split to three elements keeps short strings such as "2.00" from
                ' indexing past the end; any parts beyond the third are dropped.
                Dim components As String() = Split(GBReg.ReadString(HKey.HKLM, "Software\DordaVia\UpdateService", "Version", ""), ".")
                ReDim Preserve components(2)
                ' Worked example: "2.00.187" gives 2*10000000 + 0*10000 + 187 = 20000187, exactly
                ' the threshold below, so the version this method writes counts as current.
                Dim Version As Double = Val(components(0)) * 10000000 + Val(components(1)) * 10000 + Val(components(2))

                If Version >= 20000187 Then
                    isOutdated = False
                End If

                'Alte Dateien löschen
                If Version < 20000187 And IO.File.Exists(Arbeitspfad & "ToolsLU.cto") = True Then
                    isOutdated = True
                    Try
                        IO.File.Delete(Location & "CircleProgresswait.dll")
                    Catch ex As Exception

                    End Try
                    Try
                        IO.File.Delete(Location & "Interop.ADODB.dll")
                    Catch ex As Exception

                    End Try
                    Try
                        IO.File.Delete(Location & "Interop.WbemScripting.dll")
                    Catch ex As Exception

                    End Try
                    Try
                        IO.File.Delete(Location & "Lang.mdb")
                    Catch ex As Exception

                    End Try
                    Try
                        IO.File.Delete(Location & "UpdateService.exe")
                    Catch ex As Exception

                    End Try
                    Try
                        IO.File.Delete(Location & "UpdateService.XmlSerializers.dll")
                    Catch ex As Exception

                    End Try

                End If
            End If
        End If

        ' A current version is still treated as outdated when any of these three files is missing,
        ' which triggers a reinstall.
        If isOutdated = False Then
            'Check ob Dateien vorhanden sind
            If IO.File.Exists(Location & "Interop.WbemScripting.dll") = False Then isOutdated = True
            If IO.File.Exists(Location & "Lang.mdb") = False Then isOutdated = True
            If IO.File.Exists(Location & "UpdateService.exe") = False Then isOutdated = True
        End If


        'Wenn updateservice veraltet ist dann installieren
        If isOutdated = True And IO.File.Exists(Arbeitspfad & "ToolsLU.cto") = True Then
            ' The service is always placed in the same subfolder of the common files folder,
            ' whatever Location held before.
            Dim UpdateServicePath As String = GFDir & "DordaVia Shared\Update Service\"
            GBFF.MakeDir(UpdateServicePath)
            Xceed.Zip.Licenser.LicenseKey = "YOUR-XCEED-ZIP-LICENSE-KEY"
            Dim sourceZip As New Xceed.Zip.ZipArchive(New Xceed.FileSystem.DiskFile(Arbeitspfad & "ToolsLU.cto"))

            Dim CopyFailed As Boolean = False
            For Each entity As Xceed.FileSystem.AbstractFile In sourceZip.GetFiles(True, "*.*")
                Try
                    ' Only entity.Name is used, so entries from subfolders of the archive all land
                    ' flat in UpdateServicePath, overwriting what is there. A failed copy is
                    ' skipped, and the version value below is then not written.
                    entity.CopyTo(New Xceed.FileSystem.DiskFile(UpdateServicePath & entity.Name), True)
                Catch ex As Exception
                    CopyFailed = True
                End Try
            Next

            ' Drops the reference to the archive once the entries are copied.
            sourceZip = Nothing
            sourceZip = Nothing

            ' Location and OwnerEXE are written even after a failed copy, but the version stays
            ' unchanged, so a later call checks again and retries.
            GBReg.WriteString(HKey.HKLM, "Software\DordaVia\UpdateService", "Location", UpdateServicePath)
            GBReg.WriteString(HKey.HKLM, "Software\DordaVia\UpdateService", "OwnerEXE", "UpdateService.exe")
            If CopyFailed = False Then
                GBReg.WriteString(HKey.HKLM, "Software\DordaVia\UpdateService", "Version", "2.00.187")
            End If
        End If


    End Sub

#End Region

#Region "Files/Paths"


    ''' <summary>
    ''' Returns everything up to and including the last backslash: "C:\a\b.txt" gives "C:\a\"; a
    ''' name without a backslash gives "" because InStrRev returns 0.
    ''' </summary>
    Function PathFromFilename(Filename As String) As String
        Dim Marker As Integer
        Marker = InStrRev(Filename, "\")
        Return Left(Filename, Marker)
    End Function
#End Region

#Region "Texte formatieren/präparieren"


#Region "Zeit,Datum,Serial"
    ''' <summary>
    ''' Needs at least two colons, or Komponents(2) does not exist; "01:02:03" gives 3 + 2*60 +
    ''' 1*3600 = 3723, and Val reads leading digits and ignores trailing text.
    ''' </summary>
    Function TimeToSerial(Optional Zeit As String = "00:00:00") As Double
        Dim Komponents As String()
        Dim SerialTime As Double
        Komponents = Split(Zeit, ":")
        SerialTime = Val(Komponents(2)) + Val(Komponents(1)) * 60 + Val(Komponents(0)) * 60 * 60
        Return SerialTime
    End Function

    Function TimeToSerialNow() As Double
        Dim SerialTime(2) As Double


        ' All three parts come from one Now value, so they cannot straddle a second or hour
        ' boundary; "HH" is the 24-hour clock.
        Dim Jetzt As Date = Now()
        SerialTime(0) = Val(Format(Jetzt, "HH")) * 60 * 60
        SerialTime(1) = Val(Format(Jetzt, "mm")) * 60
        SerialTime(2) = Val(Format(Jetzt, "ss"))


        Return SerialTime(2) + SerialTime(1) + SerialTime(0)

    End Function

    ''' <summary>
    ''' Inverse of TimeToSerial: 3723 gives hours 3723\60\60 = 1, leaving 123, minutes 2, seconds 3,
    ''' so "01:02:03"; hours above 99 print with more digits.
    ''' </summary>
    Function SerialToTime(Optional SerialTime As Double = 0) As String
        Dim T As Double
        Dim Std As Double
        Dim Min As Double
        Dim Sec As Double
        Dim TimeS As String
        Std = CLng(SerialTime) \ 60 \ 60
        T = (Std * 60 * 60)
        SerialTime = SerialTime - T
        Min = CLng(SerialTime) \ 60
        T = (Min * 60)
        Sec = SerialTime - T
        TimeS = Format(Std, "00") & ":" & Format(Min, "00") & ":" & Format(Sec, "00")
        Return TimeS
    End Function


    ''' <summary>
    ''' Keeps only the characters allowed by WC(5) and needs exactly 25 of them, otherwise returns
    ''' ""; the result is five groups of five joined by dashes.
    ''' </summary>
    Function ShowFormatedSerial(Serial As String) As String
        Dim AllowedSerial As String
        AllowedSerial = AllowedChars(Serial, WC(5))
        If Len(AllowedSerial) <> 25 Then
            Return ""
        Else
            Return Mid(AllowedSerial, 1, 5) & "-" & Mid(AllowedSerial, 6, 5) & "-" & Mid(AllowedSerial, 11, 5) & "-" & Mid(AllowedSerial, 16, 5) & "-" & Mid(AllowedSerial, 21, 5)
        End If
    End Function
#End Region

    ''' <summary>
    ''' Collects the other forms first and closes them afterwards, because closing a form removes it
    ''' from OpenForms, which must not change while it is being enumerated.
    ''' </summary>
    Function CloseAllForms(BisAufDiese As Form) As Boolean
        Dim Formen As New Form
        Dim FormenAnzahl As Integer
        Dim FormenBemerkungen(-1) As Form
        Dim i As Integer
        FormenAnzahl = 0
        For Each Formen In My.Application.OpenForms
            If Formen.Handle <> BisAufDiese.Handle Then
                ReDim Preserve FormenBemerkungen(FormenAnzahl)
                FormenBemerkungen(FormenAnzahl) = Formen
                FormenAnzahl = FormenAnzahl + 1
            End If
        Next
        If FormenAnzahl > 1 - 1 Then
            For i = 0 To FormenAnzahl - 1
                FormenBemerkungen(i).Close()
            Next
        End If
        ' True when at most one form is still open; a form that cancels its closing keeps the
        ' count higher and makes this False.
        Return My.Application.OpenForms.Count() < 2
    End Function


#End Region

#Region "Maus"
    Function GetCursorPos() As Point
        ' The position is in screen coordinates, not relative to any form.
        Return System.Windows.Forms.Cursor.Position
    End Function
#End Region

#Region "GUID"
    Function CreateNewGUID() As String
        ' Uppercase GUID in braces, in the form {XXXXXXXX-XXXX-XXXX-XXXX-XXXXXXXXXXXX}.
        Return "{" & UCase(Guid.NewGuid().ToString) & "}"
    End Function
#End Region


#Region "Eigene Msgbox"

#Region "Subklassen"


#End Region

    Function GBmsg(Prompt As String, Titel As String, Optional Icon As MsgboxImage = MsgboxImage.Information,
                   Optional Buttons As GBMSGButton = GBMSGButton.OkOnly, Optional DefaultButton As Integer = 1, Optional ShowTextbox As Boolean = False,
                   Optional UseTexboxPasswordChars As Boolean = False, Optional TextVorgabe As String = "", Optional AllowRememberAnswer As Boolean = False, Optional RememberHandleString As String = "", Optional AutoAcceptSeconds As Integer = 0, Optional LinksAufloesen As Boolean = False) As Microsoft.VisualBasic.MsgBoxResult

        Dim YPos As Integer
        Dim Temp As Integer

        ' A remembered answer is stored as a DWORD under the product's HKCU key in "Messageboxen",
        ' named by RememberHandleString; any nonzero value is returned as the result without
        ' showing the dialog, and 0 means nothing is stored.
        If AllowRememberAnswer = True And RememberHandleString <> "" Then
            Temp = CInt(GBReg.ReadDWord(HKey.HKCU, RegCu & "\Messageboxen", RememberHandleString, 0))
            If Temp <> 0 Then
                Return Temp
            End If
        End If

        If Trim(Titel) = "" Then
            Titel = Product.Name
        End If

        Dim MB As New CustomMessagebox
        MB.Text = Titel

        ' Caps the label at 40% of the primary screen's working area, so long prompts wrap; a
        ' 1920x1040 area gives 768x416.
        Dim msgboxsize As New Size(CInt(Screen.PrimaryScreen.WorkingArea.Width * 0.4), CInt(Screen.PrimaryScreen.WorkingArea.Height * 0.4))
        MB.Label1.MaximumSize = msgboxsize
        MB.Label1.Text = Prompt

        Dim LblRect As String = MB.Label1.RectangleToClient(MB.Label1.Bounds).ToString
        Dim LblRect2 As String = MB.Label1.ClientRectangle.ToString

        ' Form size follows the label: 24 pixels to the right of it, plus fixed room below for
        ' buttons, 8 pixels more on Windows versions below 6.
        MB.Width = MB.Label1.Left + MB.Label1.Width + 24
        If WindowsInfo.Windows_Version < 6 Then
            MB.Height = MB.Label1.Height + 152
        Else
            MB.Height = MB.Label1.Height + 144
        End If

        ' The Icon enum value is used as the ImageList index; the clone keeps the form's picture
        ' separate from the list's image.
        MB.PictureBox1.Image = CType(MB.ImageList1.Images(Icon).Clone, Image)

        MB.Text1.Visible = ShowTextbox
        If UseTexboxPasswordChars = False Then
            MB.Text1.UseSystemPasswordChar = False
        Else
            MB.Text1.UseSystemPasswordChar = True
        End If
        MB.Text1.Left = MB.Label1.Left
        ' The textbox is placed under the label even when hidden, and YPos is taken from its
        ' bottom, so the buttons always leave that gap.
        MB.Text1.Top = MB.Label1.Bottom + 8
        MB.Text1.Width = MB.Label1.Width
        MB.Text1.Text = TextVorgabe

        Dim Button1 As DevComponents.DotNetBar.ButtonX
        Dim Button2 As DevComponents.DotNetBar.ButtonX
        Dim Button3 As DevComponents.DotNetBar.ButtonX
        ' Every button variable starts as cmd_Cancel so none is Nothing in Case Else or when the
        ' default button is chosen below.
        Button1 = MB.cmd_Cancel
        Button2 = MB.cmd_Cancel
        Button3 = MB.cmd_Cancel

        YPos = MB.Text1.Bottom + 16

        ' Buttons are placed right to left from the label's right edge with 8-pixel gaps;
        ' CancelButton sets which one Escape triggers, and for OkOnly that is OK.
        Select Case Buttons
            Case GBMSGButton.AbortRetryIgnore
                Button1 = MB.cmd_Cancel
                Button2 = MB.cmd_Retry
                Button3 = MB.cmd_Ignore
                Button3.Left = MB.Label1.Right - Button3.Width - 8
                Button2.Left = Button3.Left - Button2.Width - 8
                Button1.Left = Button2.Left - Button1.Width - 8
                Button1.Top = YPos
                Button2.Top = YPos
                Button3.Top = YPos
                Button1.Visible = True
                Button2.Visible = True
                Button3.Visible = True
                MB.CancelButton = MB.cmd_Cancel

            Case GBMSGButton.OkCancel
                Button1 = MB.cmd_OK
                Button2 = MB.cmd_Cancel
                Button2.Left = MB.Label1.Right - Button2.Width - 8
                Button1.Left = Button2.Left - Button1.Width - 8
                Button1.Top = YPos
                Button2.Top = YPos
                Button1.Visible = True
                Button2.Visible = True
                MB.CancelButton = MB.cmd_Cancel
            Case GBMSGButton.OkOnly
                Button1 = MB.cmd_OK
                Button1.Left = MB.Label1.Right - Button1.Width - 8
                Button1.Top = YPos
                Button1.Visible = True
                MB.CancelButton = MB.cmd_OK

            Case GBMSGButton.RetryCancel
                Button1 = MB.cmd_Retry
                Button2 = MB.cmd_Cancel
                Button2.Left = MB.Label1.Right - Button2.Width - 8
                Button1.Left = Button2.Left - Button1.Width - 8
                Button1.Top = YPos
                Button2.Top = YPos
                Button1.Visible = True
                Button2.Visible = True
                MB.CancelButton = MB.cmd_Cancel

            Case GBMSGButton.YesNo
                Button1 = MB.cmd_Yes
                Button2 = MB.cmd_No
                Button2.Left = MB.Label1.Right - Button2.Width - 8
                Button1.Left = Button2.Left - Button1.Width - 8
                Button1.Top = YPos
                Button2.Top = YPos
                Button1.Visible = True
                Button2.Visible = True
                MB.CancelButton = MB.cmd_No

            Case GBMSGButton.YesNoCancel
                Button1 = MB.cmd_Yes
                Button2 = MB.cmd_No
                Button3 = MB.cmd_Cancel
                Button3.Left = MB.Label1.Right - Button3.Width - 8
                Button2.Left = Button3.Left - Button2.Width - 8
                Button1.Left = Button2.Left - Button1.Width - 8
                Button1.Top = YPos
                Button2.Top = YPos
                Button3.Top = YPos
                Button1.Visible = True
                Button2.Visible = True
                Button3.Visible = True
                MB.CancelButton = MB.cmd_Cancel
            ' Unknown button sets get no position or visibility change, so the form keeps its
            ' designer layout.
            Case Else
                Button1 = MB.cmd_OK
                Button2 = MB.cmd_Cancel
                Button3 = MB.cmd_Cancel
        End Select


        ' DefaultButton counts from 1; any value other than 2 or 3 selects Button1, which becomes
        ' the Enter button, is shown in bold and gets first tab position.
        Select Case DefaultButton
            Case 2
                MB.AcceptButton = Button2
                Button2.Font = New Font(MB.Font, FontStyle.Bold)
                Button2.TabIndex = 0
                Button2.Tag = "1"
            Case 3
                MB.AcceptButton = Button3
                Button3.Font = New Font(MB.Font, FontStyle.Bold)
                Button3.TabIndex = 0
                Button3.Tag = "1"
            Case Else
                MB.AcceptButton = Button1
                Button1.Font = New Font(MB.Font, FontStyle.Bold)
                Button1.TabIndex = 0
                Button1.Tag = "1"
        End Select


        ' When a textbox is shown it takes tab position 0, ahead of the default button.
        If ShowTextbox = True Then
            MB.Text1.TabIndex = 0
            MB.Text1.Focus()
        End If

        ' The remember checkbox needs both the flag and a nonempty key, and adds 20 pixels below
        ' the buttons.
        MB.CheckBox1.Visible = AllowRememberAnswer And RememberHandleString <> ""
        If AllowRememberAnswer = True And RememberHandleString <> "" Then
            MB.Height = MB.Height + 20

            MB.CheckBox1.Top = Button1.Bottom + 8
        End If

        MB.Label2.Visible = AutoAcceptSeconds > 0
        If AutoAcceptSeconds > 0 Then
            MB.Height = MB.Height + 15
            ' This tests only AllowRememberAnswer, so with the flag set and an empty key the label
            ' is placed below the hidden checkbox.
            If AllowRememberAnswer = True Then
                MB.Label2.Top = MB.CheckBox1.Bottom + 8
            Else
                MB.Label2.Top = Button1.Bottom + 8
            End If
            MB.Label2.Text = ""
            ' The countdown starts at one more than requested, held as text in Tag: 10 seconds
            ' gives "11".
            MB.Label2.Tag = Format(AutoAcceptSeconds + 1, "")
            MB.tmr_AutoAccept.Enabled = True
            MB.Label2.Visible = True
        End If

        ' Label3 carries the remember key into the form.
        MB.Label3.Text = RememberHandleString

        ' Each of the four icons plays its own system sound before the dialog opens.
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

            ' Exceptions from showing the dialog are swallowed, and whatever GB_Helper.GBMsgResult
            ' holds is still returned.
            MB.tmr_Linksaufloesen.Enabled = LinksAufloesen
            MB.ShowDialog()
        Catch ex As Exception
        End Try

        Return GB_Helper.GBMsgResult
    End Function

#End Region

#Region "Datum/Zeit: Serial"
    ''' <summary>
    ''' The default 12/31/1950 stands for today, so passing exactly that date also yields today; the
    ''' result is the whole OLE Automation day count, with 1/1/2000 giving 36526.
    ''' </summary>
    Function DateToSerial(Optional Datum As Date = #12/31/1950#) As Double
        Dim t As Double
        If Datum = #12/31/1950# Then Datum = Now

        t = Int(Datum.Date.ToOADate)
        Return t
    End Function
    Function SerialToDate(Serial As Double) As Date
        Try
            ' FromOADate throws for serials outside its range, and the fallback then returns the
            ' current moment.
            Return Date.FromOADate(Serial)
        Catch ex As Exception
            Return Now()
        End Try

    End Function

    ''' <summary>
    ''' Same whole-day count as DateToSerial for today.
    ''' </summary>
    Function DateToSerialNow() As Double
        Dim t As Double
        Dim d As Date
        d = Now
        t = Int(d.Date.ToOADate)
        Return t
    End Function
    Function JetztOADate() As String
        Dim f As String = ""
        ' Current moment as an OLE Automation date with up to 16 fraction digits; Replace turns a
        ' comma decimal separator from cultures such as German into a dot.
        f = Replace(Format(Now.ToOADate, "########0.################"), ",", ".")
        Return f
    End Function


#End Region


#Region "Kalenderwoche"
    ''' <summary>
    ''' Weeks run Sunday to Saturday, and the days before the year's first Sunday count as week 1,
    ''' as does the week starting on that Sunday.
    ''' </summary>
    Function GetWeekNumber(inDate As Date) As Integer

        Dim i, d As Integer
        Dim b As Date
        Dim day1 As String
        i = 0
        d = inDate.DayOfYear
        day1 = "1/1/" & inDate.Year.ToString
        b = DateValue(day1)
        ' i is the number of days before the first Sunday: a year starting on Wednesday gives 4,
        ' so Jan 1 becomes d = -3 and the first Sunday becomes d = 1.
        Select Case b.DayOfWeek
            Case DayOfWeek.Sunday
                i = 0
            Case DayOfWeek.Monday
                i = 6
            Case DayOfWeek.Tuesday
                i = 5
            Case DayOfWeek.Wednesday
                i = 4
            Case DayOfWeek.Thursday
                i = 3
            Case DayOfWeek.Friday
                i = 2
            Case DayOfWeek.Saturday
                i = 1
        End Select
        d = d - i
        ' For d above 0 this rounds d/7 up: d = 7 gives 1 and d = 8 gives 2; for d from -6 to 0,
        ' d\7 is 0, giving week 1.
        If d Mod 7 = 0 And d > 0 Then
            Return CInt(d / 7)
        End If
        Return d \ 7 + 1
    End Function
#End Region


#Region "Kreditkarte"
    ''' <summary>
    ''' Luhn check: keeps only the digits, accepts 14 to 16 of them, and is valid when the weighted
    ''' digit sum is divisible by 10.
    ''' </summary>
    Public Function IsValidCreditCardNumber(sCardNo As String) As Boolean
        Dim aiDigits(0 To 20) As Byte
        Dim iSum As Long
        Dim sDigit As String
        Dim lDigitSum As Long

        Dim lMult As Long
        Dim lDigit As Long


        Dim iIndex_n As Long




        sCardNo = AllowedChars(sCardNo, "0123456789")

        If Len(sCardNo) < 14 Or Len(sCardNo) > 16 Then Return False
        If Not IsNumeric(sCardNo) Then Exit Function
        If Len(Trim(sCardNo)) < 1 Then
            IsValidCreditCardNumber = False
            Exit Function
        End If
        ' Extract the credit card number.

        Dim sTemp As String = "0123456789"

        ' Copies the digits into aiDigits starting at index 1, so lDigit ends as the digit count
        ' and aiDigits(lDigit) is the check digit.
        For iIndex_n = 1 To Len(sCardNo)
            sDigit = Mid(sCardNo, iIndex_n, 1)
            If InStr(1, sTemp, sDigit) Then
                lDigit = lDigit + 1
                If lDigit > 20 Then
                    IsValidCreditCardNumber = False
                    Exit Function
                End If
                aiDigits(lDigit) = CByte(Val(sDigit))
            End If
        Next iIndex_n

        ' Calculate the checksum.
        ' Start with the check digit.
        iSum = aiDigits(lDigit)

        ' Work the chain backwards (forwards
        ' from right to left).
        For iIndex_n = lDigit - 1 To 1 Step -1
            ' Flip which value we double.
            If lMult = 2 Then
                ' lMult starts at 0, so the digit next to the check digit is doubled first and the
                ' multiplier alternates 2, 1, 2 moving left; a doubled value above 9 loses 9,
                ' giving its digit sum. For "4111111111111111": 1 + 7*2 + 4*2 + 7*1 = 30, so it is
                ' valid.
                lMult = 1
            Else
                lMult = 2
            End If

            ' Double some values and add with others.
            lDigitSum = aiDigits(iIndex_n) * lMult

            ' Add the tens digit and the units digit.
            iSum = iSum + lDigitSum

            ' If the double gave us two
            ' digits subtract 9.
            If lDigitSum > 9 Then iSum = iSum - 9
        Next iIndex_n

        ' Mod 10 to get the remainder.
        IsValidCreditCardNumber = ((iSum Mod 10) = 0)
    End Function


#End Region


End Class
