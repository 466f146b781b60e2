' Validates licence codes and handles blocked or removed licences, and also holds some system
' helpers. LizCodeGueltig filters a 25-character code and asks CodSperre whether it is blocked. It
' then checks the code group by group against values built from Product.GUID, and writes the
' network type, edition and licence count into ProductSetting along the way. CodSperre merges the
' blocked-code lists kept in the registry and in the licence folder, syncs the two, and calls
' DelLizCode when the code is listed. DelLizCode clears the registration, stores an encrypted
' state record, and then calls ChkSWFull. The other members detect 64-bit Windows, build an error
' report, format seconds and detect a pending reboot.
Imports System.Windows.Forms
Imports System.IO
Imports DevComponents.DotNetBar
Imports AudioCDArchiv7.GB_Helper
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic


Partial Public Class GB_Functions

    ''' <summary>
    ''' Set up in New to read total processor time across all processors.
    ''' </summary>
    Private CPU As New System.Diagnostics.PerformanceCounter

    ''' <summary>
    ''' Returns True only if every check passes, in this order: filtered length of 25, not blocked,
    ''' prime-count window, GUID-derived group, checksum of the edition group, checksum over the
    ''' group prefixes, and not on the excluded list. ProductSetting fields are written before the
    ''' last two checks, so a code that fails late can still leave them changed.
    ''' </summary>
    Public Function LizCodeGueltig(ByVal Code As String) As Boolean
        Dim LizCodeGltg As Boolean
        Dim strCode As String
        LizCodeGltg = False

        ' Uppercasing comes before filtering so that lowercase input still matches WC(5);
        ' characters not in WC(5) are dropped and do not count toward the 25.
        strCode = UCase(Code)
        strCode = AllowedChars(strCode, WC(5))

        If Len(strCode) = 25 Then

            ' A listed code also triggers DelLizCode inside CodSperre, so the current registration
            ' is cleared before False comes back.
            If CodSperre(strCode) = True Then
                Return False
            End If

            Dim strHash1 As String = ""
            Dim strHash2 As String = ""
            Dim strHash3 As String = ""
            Dim strHash4 As String = ""
            Dim strHash5 As String = ""
            Dim strHash6 As String = ""

            ' The GUID without braces is split on hyphens and needs five groups; the first four
            ' hex digits of each group feed AnzahlTage.
            Dim l As String = Product.GUID
            l = Replace(l, "{", "")
            l = Replace(l, "}", "")

            Dim Uebernahmewerte As String() = Split(l, "-")

            ' A 16-symbol alphabet: a code character's position in this array is its hex digit
            ' value. A character that is not in it gives IndexOf -1, and Hex(-1) is "FFFFFFFF",
            ' which lengthens the group.
            Dim WochenTage(15) As String
            WochenTage(0) = "R"
            WochenTage(1) = "2"
            WochenTage(2) = "3"
            WochenTage(3) = "4"
            WochenTage(4) = "5"
            WochenTage(5) = "N"
            WochenTage(6) = "7"
            WochenTage(7) = "M"
            WochenTage(8) = "9"
            WochenTage(9) = "A"
            WochenTage(10) = "B"
            WochenTage(11) = "W"
            WochenTage(12) = "E"
            WochenTage(13) = "X"
            WochenTage(14) = "K"
            WochenTage(15) = "H"

            Dim AnzahlTage As Double = 0
            ' By operator precedence only the third value is divided by the fourth, before the
            ' additions and the subtraction; CInt then rounds the result to an integer.
            AnzahlTage = CInt(Val("&H" & Left(Uebernahmewerte(0), 4) & "&") + Val("&H" & Left(Uebernahmewerte(1), 4) & "&") + Val("&H" & Left(Uebernahmewerte(2), 4) & "&") / Val("&H" & Left(Uebernahmewerte(3), 4) & "&") - Val("&H" & Left(Uebernahmewerte(4), 4) & "&"))

            Dim P, ANumb As Double
            Dim Prim() As Boolean
            Dim i As Double
            Dim cnt As Double
            Dim strZwi As String

            strZwi = ""
            ' Characters 1 to 4 become four hex digits, and ANumb is their numeric value.
            For P = 1 To 4
                strZwi = strZwi & Hex(Array.IndexOf(WochenTage, Mid(strCode, P, 1)))
            Next

            strHash1 = strZwi


            ANumb = Val("&H" & strZwi & "&")

            ' Sieve of Eratosthenes up to ANumb: after the loops, cnt holds the number of primes
            ' not above ANumb, e.g. ANumb = 30 gives cnt = 10 (2, 3, 5, 7, 11, 13, 17, 19, 23,
            ' 29).
            ReDim Prim(ANumb)

            i = 2
            cnt = 0

            For P = 2 To ANumb
                Prim(P) = True
            Next P

            ' Multiples of i are crossed out starting at i*i, and i then moves to the next number
            ' still marked; the outer loop stops once i passes the square root of ANumb.
            Do
                Dim P1 As Integer = i * i
                For P = P1 To ANumb Step i
                    Prim(P) = False
                Next
                Do
                    i = i + 1
                Loop Until Prim(i) Or i > ANumb
            Loop Until i > Math.Sqrt(ANumb)

            For P = 2 To ANumb
                If Prim(P) Then
                    cnt = cnt + 1
                End If
            Next

            strZwi = ""
            For P = 5 To 8
                strZwi = strZwi & Hex(Array.IndexOf(WochenTage, Mid(strCode, P, 1)))
            Next

            strHash2 = strZwi


            ' The value of characters 5 to 8 must be between 3 and 7 below the prime count.
            If cnt - Val("&H" & strZwi & "&") >= 3 And
                            cnt - Val("&H" & strZwi & "&") <= 7 Then
            Else
                Return False
            End If

            strZwi = ""
            For P = 9 To 12
                strZwi = strZwi & Hex(Array.IndexOf(WochenTage, Mid(strCode, P, 1)))
            Next

            strHash3 = strZwi

            ' The value of characters 9 to 12 must equal AnzahlTage minus the prime count exactly.
            If AnzahlTage - cnt = Val("&H" & strZwi & "&") Then
            Else
                Return False
            End If

            strZwi = ""
            ' Characters 13 to 18 give six hex digits: digit 1 sets the network type, digit 2 the
            ' edition, digits 3 and 4 the licence count, and digits 5 and 6 a checksum.
            For P = 13 To 18
                strZwi = strZwi & Hex(Array.IndexOf(WochenTage, Mid(strCode, P, 1)))
            Next
            ' Digits 0 to 5 mean per computer, 6 to 9 per user, and A to F not considered.
            Select Case Val("&H" & Left(strZwi, 1) & "&")

                Case 0, 1, 2, 3, 4, 5
                    ProductSetting.NetworkType = NetTyp.AufComputerBeziehen

                Case 6, 7, 8, 9
                    ProductSetting.NetworkType = NetTyp.AufBenutzerBeziehen

                Case Else
                    ProductSetting.NetworkType = NetTyp.NichtBeruecksichtigen

            End Select

            ' Digits 3 to 5 mean Standard, 6 to 8 Professional, 9 to B Enterprise, C to F
            ' Ultimate, and 0 to 2 Lite.
            Select Case Val("&H" & Mid(strZwi, 2, 1) & "&")
                Case 3, 4, 5
                    ProductSetting.EditionTyp = EdiTp.Standard

                Case 6, 7, 8
                    ProductSetting.EditionTyp = EdiTp.Professional

                Case 9, 10, 11
                    ProductSetting.EditionTyp = EdiTp.Enterprise

                Case 12, 13, 14, 15
                    ProductSetting.EditionTyp = EdiTp.Ultimate

                Case Else
                    ProductSetting.EditionTyp = EdiTp.Lite

            End Select

            ' A value of 00 means unlimited and is stored as Int32.MaxValue; any other value is
            ' divided by 4 and rounded down, e.g. hex 2A = 42 gives 10 licences.
            If Val("&H" & Mid(strZwi, 3, 2) & "&") = 0 Then
                ProductSetting.NetworkLizenz = 2147483647
            Else
                ProductSetting.NetworkLizenz = Int(Val("&H" & Mid(strZwi, 3, 2) & "&") / 4)
            End If

            strHash4 = strZwi

            ' The first four digits must add up to the value of the last two, e.g. digits 1, 6, 2,
            ' A sum to 1 + 6 + 2 + 10 = 19, which is hex 13.
            If Val("&H" & Mid(strZwi, 1, 1) & "&") +
                Val("&H" & Mid(strZwi, 2, 1) & "&") +
                Val("&H" & Mid(strZwi, 3, 1) & "&") +
                Val("&H" & Mid(strZwi, 4, 1) & "&") =
                Val("&H" & Right(strZwi, 2) & "&") Then
            Else
                Return False
            End If

            strZwi = ""
            For P = 19 To 22
                strZwi = strZwi & Hex(Array.IndexOf(WochenTage, Mid(strCode, P, 1)))
            Next

            strHash5 = strZwi

            ' Characters 19 to 22 are not checked on their own; only their first two hex digits
            ' enter the final sum. Characters 23 to 25 hold that sum.
            strZwi = ""
            For P = 23 To 25
                strZwi = strZwi & Hex(Array.IndexOf(WochenTage, Mid(strCode, P, 1)))
            Next

            strHash6 = strZwi

            ' The first two hex digits of each of the five earlier groups are read as numbers and
            ' added; the total must equal the three-digit final group.
            If Val("&H" & Left(strHash1, 2) & "&") +
                Val("&H" & Left(strHash2, 2) & "&") +
                Val("&H" & Left(strHash3, 2) & "&") +
                Val("&H" & Left(strHash4, 2) & "&") +
                Val("&H" & Left(strHash5, 2) & "&") =
                Val("&H" & strHash6 & "&") Then

                Dim IsCriticalUpdat As Boolean = False
                ' This compares the raw Code, not strCode, so it matches only input that starts
                ' with exactly these characters in uppercase, with no separators.
                If Left(Code, 20) = "A79ERHX7XHXM9EER3R45" Or
                    Left(Code, 20) = "A77ERHX7XHXM9EER3R45" Then
                    IsCriticalUpdat = True
                End If
                If IsCriticalUpdat = False Then
                    ' Codes whose computed licence count is 2, 48, 49 or 50 are rejected even
                    ' though they pass every arithmetic check.
                    Select Case ProductSetting.NetworkLizenz
                        Case 2, 48, 49, 50
                            IsCriticalUpdat = True
                    End Select
                End If
                Return Not IsCriticalUpdat
            Else
                Return False
            End If
        End If
        ' Reached only when the filtered code is not 25 characters long, so the result is False.
        Return LizCodeGltg

    End Function

    ''' <summary>
    ''' Clears the registered code, company and user, then writes the trial and usage state as a
    ''' "---"-delimited text record. That record is encrypted, and the same ciphertext is stored in
    ''' a licence file and three registry values before ChkSWFull runs.
    ''' </summary>
    Public Sub DelLizCode(Optional ByVal ShowMessage As Boolean = False)
        Dim CC As String
        Dim FromMemo As String = UCase(Product.GUID)
        Dim CryptoString As String
        Dim DescriptString As String

        Dim uuiArr As String() = Split(FromMemo, "-")
        ' The file name prefix is built from characters 2 and 3 of each of the five hyphen groups,
        ' giving ten characters.
        Dim MyFilePref As String = Mid(uuiArr(0), 2, 2) & Mid(uuiArr(1), 2, 2) & Mid(uuiArr(2), 2, 2) & Mid(uuiArr(3), 2, 2) & Mid(uuiArr(4), 2, 2)

        ' Key: the GUID's hex digits without separators, uppercased and reversed, 16 characters
        ' from position 3, followed by WC(2).
        CryptoString = UCase(Product.GUID)
        CryptoString = Replace(CryptoString, "-", "")
        CryptoString = Replace(CryptoString, "{", "")
        CryptoString = Replace(CryptoString, "}", "")
        CryptoString = UCase(CryptoString)
        CryptoString = StrReverse(CryptoString)
        CryptoString = Mid(CryptoString, 3, 16) & WC(2)

        ProductSetting.LizCode = ""
        ProductSetting.RegCompany = ""
        ProductSetting.RegUser = ""

        ' Each field has its own line, so the order of the lines, including the three empty ones
        ' after the GUID, fixes the field positions.
        DescriptString = "---"
        DescriptString = DescriptString & vbNewLine & ProductSetting.CreationDate
        DescriptString = DescriptString & vbNewLine & UCase(Product.GUID)
        DescriptString = DescriptString & vbNewLine
        DescriptString = DescriptString & vbNewLine
        DescriptString = DescriptString & vbNewLine
        DescriptString = DescriptString & vbNewLine & Format(ProductSetting.MaxUseDays, "")
        DescriptString = DescriptString & vbNewLine & Format(ProductSetting.MaxCalendarDays, "")
        DescriptString = DescriptString & vbNewLine & Format(ProductSetting.ExipreDate, "")
        DescriptString = DescriptString & vbNewLine & Format(ProductSetting.MaxStartupCounts, "")
        DescriptString = DescriptString & vbNewLine & ProductSetting.UseDaysList
        ' CurrentStartups and SummeUseDays are stored as hex, while the other counters are stored
        ' as formatted decimal text.
        DescriptString = DescriptString & vbNewLine & Hex(ProductSetting.CurrentStartups)
        DescriptString = DescriptString & vbNewLine & Format(Hex(ProductSetting.SummeUseDays), "")
        DescriptString = DescriptString & vbNewLine & "---"

        CC = GBFF.EncryptString128Bit(DescriptString, CryptoString, False)
        GBFF.CreateFile(Folders.GBLicencesPfad & MyFilePref & WC(9), CC, False)

        ' The same ciphertext goes to HKLM under RegKey as value WC(3), and to HKLM and HKCU under
        ' WC(4), named by the file prefix.
        GBReg.WriteString(HKey.HKLM, GB_Helper.RegKey, WC(3), CC)
        GBReg.WriteString(HKey.HKLM, WC(4), MyFilePref, CC)
        GBReg.WriteString(HKey.HKCU, WC(4), MyFilePref, CC)
        ChkSWFull()

        If ShowMessage = True Then
            Dim MsgBoxRes As MsgBoxResult = GBmsg(WC(11) & vbNewLine & vbNewLine & WC(12), WC(11), GB_Functions.MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
        End If
    End Sub

    ''' <summary>Ermöglicht das Sperren von Codes</summary>
    ''' <param name="Code">Der zu sperrende Code</param>
    Public Function CodSperre(ByVal Code As String) As Boolean

        ' Collects blocked codes from an encrypted registry value and from encrypted files in the
        ' licence folder that match WC(10). Registry entries whose file is missing are written
        ' back as files, and the files found are written back into the registry. A code counts as
        ' blocked only when the combined text contains it wrapped in "||" on both sides, compared
        ' case-insensitively.
        Dim AllCods As String = ""
        Dim CodeZeile As String
        Dim SpCodStr As String = ""
        Dim cntZwi As String = ""

        ' The file list is read here, before registry entries are restored, so files recreated
        ' below are not in aryFi; their codes reach AllCods directly from the registry entry.
        Dim di As New IO.DirectoryInfo(GB_Helper.Folders.GBLicencesPfad)
        Dim aryFi As IO.FileInfo() = di.GetFiles(WC(10))
        Dim fi As IO.FileInfo
        Dim cntZ As Integer

        CodSperre = False

        CodeZeile = GB_Helper.GBReg.ReadString(HKey.HKLM, WC(4), WC(13), "")
        If CodeZeile <> "" Then

            ' The decrypted text is split into records by Chr(253); within a record, Chr(254)
            ' separates the file name from the content, with "?" as the fallback separator.
            Dim SplitSpCo As String() = Split(GB_Helper.GBFF.DecryptString128Bit(CodeZeile, WC(14), True), Chr(253))

            For cntZ = LBound(SplitSpCo) To UBound(SplitSpCo)
                If SplitSpCo(cntZ) <> "" Then
                    Dim SplitSpStr As String() = Split(SplitSpCo(cntZ), Chr(254))
                    If SplitSpStr.Length = 1 Then
                        SplitSpStr = Split(SplitSpCo(cntZ), "?")
                    End If

                    ' Pieces after the second are joined onto the content without their
                    ' separators, and ReDim Preserve keeps exactly the name and content slots. A
                    ' record with no separator gets a content of Nothing.
                    If SplitSpStr.Length > 2 Then
                        Dim cnt As Integer
                        For cnt = 2 To UBound(SplitSpStr)
                            SplitSpStr(1) += SplitSpStr(cnt)
                        Next
                    End If
                    ReDim Preserve SplitSpStr(1)

                    If IO.File.Exists(GB_Helper.Folders.GBLicencesPfad & SplitSpStr(0)) = False Then
                        AllCods = AllCods & SplitSpStr(1)
                        GBFF.CreateFile(GB_Helper.Folders.GBLicencesPfad & SplitSpStr(0), GB_Helper.GBFF.EncryptString128Bit(SplitSpStr(1), WC(15), True), False)
                    End If
                End If
            Next cntZ
        End If


        ' Each file is decrypted with WC(15); its content is added to AllCods and recorded as
        ' name, Chr(254), content, Chr(253) for the registry copy.
        For Each fi In aryFi
            cntZwi = GB_Helper.GBFF.DecryptString128Bit(GBFF.GetFileContent(fi.FullName, True), WC(15), True)
            AllCods = AllCods & cntZwi

            SpCodStr = SpCodStr & fi.Name & Chr(254) & cntZwi & Chr(253)

        Next

        ' The registry value is rewritten only when at least one file was found, so an empty
        ' folder leaves the old value in place.
        If SpCodStr <> "" Then
            cntZwi = GB_Helper.GBFF.EncryptString128Bit(SpCodStr, WC(14), True)
            GB_Helper.GBReg.WriteString(HKey.HKLM, WC(4), WC(13), cntZwi)
        End If

        ' ZeigeSperrHinweis decides whether DelLizCode shows its message.
        If InStr(UCase(AllCods), "||" & UCase(Code) & "||") > 0 Then
            DelLizCode(ZeigeSperrHinweis)

            CodSperre = True
        End If

    End Function

    ''' <summary>Ermöglicht das Filtern von Zeichen aus einem Text</summary>
    ''' <param name="Text">Der zu filternde Text</param>
    ''' <param name="AllowChars">Die zu erlaubenden zeichen</param>
    Public Function AllowedChars(ByVal Text As String, ByVal AllowChars As String) As String
        ' Keeps the characters of Text found in AllowChars, in their original order, e.g.
        ' ("ab-c1", "abc") returns "abc"; an empty Text returns "".
        AllowedChars = ""
        Dim cnt As Integer
        For cnt = 1 To Len(Text)
            If InStr(1, AllowChars, Mid(Text, cnt, 1)) > 0 Then
                AllowedChars = AllowedChars & Mid(Text, cnt, 1)
            End If
        Next

    End Function

    ''' <summary>
    ''' Windows 2000 returns False; XP and Server 2003 return True only when the OS name contains "
    ''' x64 ". Any other OS returns True when a SysWOW64 folder sits next to the system folder.
    ''' </summary>
    Public Function is64BitSystem() As Boolean
        Dim OpSystm As String = LCase(My.Computer.Info.OSFullName)
        Dim ShortFolderPath As String
        Dim SysWOW64Path As String
        Dim Pos As Integer

        If InStr(OpSystm, " windows 2000 ") > 0 Then
            Return False
        ElseIf InStr(OpSystm, " windows xp") > 0 Or
                    InStr(OpSystm, " windows server 2003") > 0 Then
            If InStr(OpSystm, " x64 ") > 0 Then
                Return True
            Else
                Return False
            End If
        Else
            ' SystemFolder is expected to end with a backslash: dropping it and cutting after the
            ' last backslash gives the parent, e.g. C:\Windows\System32\ becomes C:\Windows\, so
            ' the test path is C:\Windows\SysWOW64\.
            ShortFolderPath = Left(GB_Helper.Folders.SystemFolder, Len(GB_Helper.Folders.SystemFolder) - 1)
            Pos = InStrRev(ShortFolderPath, "\")
            SysWOW64Path = Left(ShortFolderPath, Pos)
            If GBFF.DirExist(SysWOW64Path & "SysWOW64\") = True Then
                Return True
            Else
                Return False
            End If
        End If

    End Function


    Public Sub New()
        CPU.CategoryName = "Processor"
        CPU.CounterName = "% Processor Time"
        CPU.InstanceName = "_Total"
    End Sub

    ''' <summary>
    ''' Gibt Systeminfos für die Fehlerkorrektur aus
    ''' </summary>
    Public Function GetErrorSystemInfo() As String
        ' Builds a plain-text report of recent grid queries, CPU and graphics card data, the
        ' application version, open forms, admin rights, running processes and installed programs.
        ' In CPUinfo and DisplayInfo, element 0 carries the success flag and element 1 the data.
        Dim TextZuWandeln As String = ""
        Dim Info As String = ""   ' Variable zum übergeben und zwischenspeichern von Informationen      
        Dim IntOP As Integer ' Zähler für die aktiven Fenster       
        Dim OpFo As FormCollection = My.Application.OpenForms ' Variable an alle geöffneten Fenster     
        Dim processlist As Process()

        TextZuWandeln = vbNewLine & "Zuletzt FillGridQuerys:" & vbNewLine & "------------" & vbNewLine
        ' The start index is clamped at 0, so at most the last 100 queries are listed, e.g. 250
        ' queries list items 150 to 249.
        For i As Integer = If(FilGrd_Querys.Count - 100 < 0, 0, FilGrd_Querys.Count - 100) To FilGrd_Querys.Count - 1
            TextZuWandeln += FilGrd_Querys.Item(i) + vbNewLine
        Next i

        TextZuWandeln = TextZuWandeln & vbNewLine & vbNewLine & "CPU:" & vbNewLine & "----" & vbNewLine

        GBFunc.GetCpuInfo()
        If CPUinfo(0).QuerySuccess = True Then
            With CPUinfo(1)
                TextZuWandeln = TextZuWandeln & .Name.ToString & vbNewLine
                TextZuWandeln = TextZuWandeln & .Manufacturer.ToString & vbNewLine
                TextZuWandeln = TextZuWandeln & .Description.ToString & vbNewLine
                TextZuWandeln = TextZuWandeln & "Max. Takt: " & Format(.MaxClockSpeed, "") & " MHz" & vbNewLine
                TextZuWandeln = TextZuWandeln & "Aktueller Takt: " & Format(.CurrentClockSpeed, "") & " MHz" & vbNewLine
                TextZuWandeln = TextZuWandeln & "FSB: " & Format(.ExtClock, "") & " MHz" & vbNewLine & vbNewLine
            End With
        End If


        TextZuWandeln = TextZuWandeln & "Grafikkarte:" & vbNewLine & "------------" & vbNewLine
        My.Application.DoEvents() 'Damit nichts blockiert wird
        GBFunc.GetDisplayInfo()
        If DisplayInfo(0).QuerySuccess = True Then
            With DisplayInfo(1)
                TextZuWandeln = TextZuWandeln & .Description.ToString & vbNewLine
                TextZuWandeln = TextZuWandeln & "Farbtiefe: " & Format(.BitsPerPel, "") & " Bit" & vbNewLine

                TextZuWandeln = TextZuWandeln & "Auflösung: " & Format(.PelsWidth, "") & " x " & Format(.PelsHeight, "") & " Pixel" & vbNewLine
                TextZuWandeln = TextZuWandeln & "Schriftgröße: " & Format(.LogPixels, "") & " dpi" & vbNewLine
                TextZuWandeln = TextZuWandeln & "Bildwiederholfrequenz: " & Format(.DisplayFrequency, "") & " Hz" & vbNewLine
                TextZuWandeln = TextZuWandeln & "Treiberversion: " & Format(.DriverVersion, "") & vbNewLine & vbNewLine & vbNewLine
            End With
        End If


        Info = TextZuWandeln & My.Application.Info.ProductName & " Version: " & My.Application.Info.Version.ToString 'Informationen aufbauen
        Info &= vbNewLine & "Geöffnete Fenster:" 'Informationen aufbauen
        Info &= vbNewLine & "--------------------" 'Informationen aufbauen

        For IntOP = 0 To OpFo.Count - 1 'Schleife zum ermitteln der geöffneten Fenster
            Info &= vbNewLine & OpFo(IntOP).Name 'Informationen aufbauen
        Next 'Schleife zum ermitteln der geöffneten Fenster

        Info &= vbNewLine & "--------------------" 'Informationen aufbauen
        Info &= vbNewLine 'Informationen aufbauen
        Info &= vbNewLine & "Windows-Adminrechte: " & Format(WindowsAdministratorRights(), "")

        Info &= vbNewLine & "--------------------" 'Informationen aufbauen
        Info &= vbNewLine 'Informationen aufbauen

        Info &= vbNewLine & "Laufende Prozesse:" 'Informationen aufbauen
        Info &= vbNewLine & "--------------------" 'Informationen aufbauen


        ' Each process sits in its own Try because reading its properties can throw, for example
        ' when it has exited or access is denied; a failure adds a placeholder line instead of
        ' ending the report.
        processlist = Process.GetProcesses(UCase(My.Computer.Name))
        For IntOP = 0 To UBound(processlist)
            Try
                Dim strProcessInfoZwi As String = ""
                With processlist(IntOP)
                    strProcessInfoZwi = .MainWindowTitle.ToString
                    strProcessInfoZwi = strProcessInfoZwi & vbTab & .ProcessName.ToString
                    ' The working set is shown in kB with thousands grouping, e.g. 10485760 bytes
                    ' becomes 10,240kB.
                    strProcessInfoZwi = strProcessInfoZwi & vbTab & Format(.WorkingSet64 / 1024, "###,###,###,##0") & "kB" 'MB ist irgendwie nicht konkret!

                    If .Responding = False Then
                        strProcessInfoZwi = strProcessInfoZwi & vbTab & "REAGIERT NICHT!"
                    End If
                End With

                Info &= vbNewLine & strProcessInfoZwi 'Informationen aufbauen
            Catch ex As Exception
                Info &= vbNewLine & "Fehler beim auslesen eines Prozesses"
            End Try
        Next


        Info = Info & vbNewLine
        Info = Info & vbNewLine & "Auf diesem Computer installierte Programme:"
        Info = Info & vbNewLine & "--------------------"
        Dim ReList As ArrayList = GBReg.InstalledProgramsList(False, True)
        For IntOP = 0 To ReList.Count - 1 'Schleife zum ermitteln der installierten Programme
            Info &= vbNewLine & ReList.Item(IntOP).ToString 'Informationen aufbauen
        Next 'Schleife zum ermitteln der installierten Programme

        Info = Info & vbNewLine
        Info = Info & vbNewLine

        Return Info
    End Function

    Public Function SekundenZuMinutenSekunden(ByVal Sekunden As Double) As String
        ' Rounds half away from zero first, then subtracts 60 per minute, e.g. 125.5 becomes 126,
        ' which gives "2:06". Negative input skips the loop and leaves minutes at 0.
        Dim Rest As Double = Math.Round(Sekunden, MidpointRounding.AwayFromZero)
        Dim Minuten As Double = 0

        Do Until Rest < 60
            Minuten += 1
            Rest -= 60
        Loop

        Return Format(Minuten, "###,##0") & ":" & Format(Rest, "00")
    End Function

    ''' <summary>Ermittelt als Funktion ob ein Computer-Neustart ansteht oder nicht</summary>
    Public Function ComputerNeedReboot() As Boolean

        ' Reads the multi-string list of file operations that Windows runs at the next boot; empty
        ' entries are skipped. The result is True for the first entry that has no "index.da", is
        ' not inside the temp folder, and names a file that exists, after the "\??\" prefix is
        ' removed.
        Dim CheckFiles As String() = GBReg.ReadStringSZ(HKey.HKLM, "System\CurrentControlSet\Control\Session Manager", "PendingFileRenameOperations")
        Dim FileCount As Integer
        Dim LocalResult As Boolean = False

        If Not CheckFiles Is Nothing Then
            For FileCount = 0 To UBound(CheckFiles)
                If CheckFiles(FileCount) <> "" Then
                    CheckFiles(FileCount) = Replace(CheckFiles(FileCount), "\??\", "")
                    If InStr(LCase(CheckFiles(FileCount)), "index.da") = 0 AndAlso Len(CheckFiles(FileCount)) > Len(Folders.TempFolder) Then
                        If LCase(Left(CheckFiles(FileCount), Len(Folders.TempFolder))) <> LCase(Folders.TempFolder) AndAlso File.Exists(Trim(CheckFiles(FileCount))) = True Then
                            LocalResult = True
                            Exit For
                        End If
                    End If
                End If
            Next
        End If

        ' False when the registry value is missing or no entry qualifies.
        Return LocalResult
    End Function

End Class
