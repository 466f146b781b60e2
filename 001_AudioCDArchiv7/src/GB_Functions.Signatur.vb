' Checks the installation and the stored usage record at startup. SignaturCheck confirms the
' licence folder, two required files and the program path recorded in the registry, then compares
' a fingerprint of the executable's size, timestamp, product GUID and version resource against a
' decrypted signature file. ChkSWFull decrypts a 14-line usage record from a file and three
' registry values, takes the highest-sorting values among the copies, validates the licence code,
' updates the limit and counter fields of ProductSetting, and writes one freshly encrypted record
' back to all four places. Both methods derive a file-name fragment and an encryption key from
' Product.GUID in the same way. makeUniqueDayList is the helper ChkSWFull uses to deduplicate and
' count use days.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.CodeDom.Compiler
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.IO
Imports AudioCDArchiv7.GB_Helper
Imports System.Security.Principal
Imports System.Windows
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Public Class GB_Functions
    ''' <summary>
    ''' Returns True only when the decrypted signature text equals the freshly built fingerprint
    ''' exactly. Every failure path shows a message and appends to SignErrText, and SignErr holds
    ''' the last stage number reached, so a caller can tell where the check stopped.
    ''' </summary>
    Public Function SignaturCheck() As Boolean
        Dim sigSig1, Sig2 As String

        Dim RetVal As Boolean = False
        Dim RegSigPfad As String
        Dim RegSigExe As String
        Dim SigCheck As String
        Dim SigChecked As String = ""
        Dim lSig2 As String = ""

        SignErr = 0
        'Abriss prüfen?
        If Not Directory.Exists(Folders.GBLicencesPfad) Then
            GBFunc.GBmsg("Es wurde ein Systemordner gelöscht oder verschoben, der für die Ausführung von Audio-CD-Archiv v7 zwingend erforderlich ist.", "Systemfehler", MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            SignErrText = SignErrText & "Es wurde ein Systemordner gelöscht oder verschoben, der für die Ausführung von Audio-CD-Archiv v7 zwingend erforderlich ist." & vbNewLine
            Return False
        End If
        If Not File.Exists(Folders.GBLicencesPfad & "ACB08B307F.FF1") Or Not File.Exists(Folders.GBLicencesPfad & "ACB08B307F.FF2") Then
            GBFunc.GBmsg("Es wurden Systemdateien gelöscht, verschoben oder umbenannt, die für die Ausführung von Audio-CD-Archiv v7 zwingend erforderlich sind.", "Systemfehler", MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            SignErrText = SignErrText & "Es wurden Systemdateien gelöscht, verschoben oder umbenannt, die für die Ausführung von Audio-CD-Archiv v7 zwingend erforderlich sind." & vbNewLine
            Return False
        End If


        RegSigPfad = GBReg.ReadString(HKey.HKLM, RegKey, WC(6), "") : SignErr = 6
        RegSigExe = GBReg.ReadString(HKey.HKLM, RegKey, WC(7), "") : SignErr = 7
        SignErrText = SignErrText & "Pfad: " & RegSigPfad & vbNewLine
        SignErrText = SignErrText & "EXE: " & RegSigExe & vbNewLine
        ' An empty value only produces a message and execution continues. If both values are
        ' empty, File.Exists gets an empty path and returns False, so the moved-installation
        ' branch below also runs and returns False.
        If RegSigPfad = "" Or RegSigExe = "" Then
            GBFunc.GBmsg("Sie verfügen nicht über die erforderlichen Rechte, um notwendige Informationen aus der Windows-Registrierung zu lesen.", "Systemfehler", MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            SignErrText = SignErrText & "Sie verfügen nicht über die erforderlichen Rechte, um notwendige Informationen aus der Windows-Registrierung zu lesen." & vbNewLine
        End If
        If AllowULog Then WP.AddToUserActionLog("SigPfad:", RegSigPfad)
        If AllowULog Then WP.AddToUserActionLog("SigExe:", RegSigExe)

        ' SigCheck is seeded with the GUID. If decryption below throws, this non-empty value
        ' remains, so the empty-content message is skipped and the final comparison fails, because
        ' the fingerprint starts with "---".
        SigCheck = UCase(Product.GUID)

        Dim lSig1() As String = Split(SigCheck, "-")

        ' Takes characters 2–3 of each GUID group. For example,
        ' {12345678-9ABC-DEF0-1234-56789ABCDEF0} gives "12"+"AB"+"EF"+"23"+"67" = "12ABEF2367".
        ' The leading brace in group 0 is why Mid starts at 2 there too.
        sigSig1 = Mid(lSig1(0), 2, 2) & Mid(lSig1(1), 2, 2) & Mid(lSig1(2), 2, 2) & Mid(lSig1(3), 2, 2) & Mid(lSig1(4), 2, 2)

        Sig2 = UCase(Product.GUID)

        SignErrText = SignErrText & "Sig1: " & sigSig1 & vbNewLine
        SignErrText = SignErrText & "Sig2: " & Sig2 & vbNewLine

        Sig2 = Replace(Sig2, "-", "")
        Sig2 = Replace(Sig2, "{", "")
        Sig2 = Replace(Sig2, "}", "")
        Sig2 = UCase(Sig2)
        ' The key is characters 3 to 18 of the reversed 32-digit GUID, followed by WC(2).
        ' ChkSWFull builds CrypID identically, so both methods read data encrypted under the same
        ' key.
        Sig2 = StrReverse(Sig2)
        lSig2 = Mid(Sig2, 3, 16) & WC(2)

        If Not File.Exists(RegSigPfad & RegSigExe) Then
            SignErr = 1 : SignErrText = SignErrText & "Exist: False" & vbNewLine


            Try
                ' Any exception from hiding Logo is swallowed so the error message below is still
                ' shown.
                Logo.Hide()
            Catch ex As Exception

            End Try
            GBFunc.GBmsg("Sie haben den Installationsordner verschoben!!! Installierte Programme dürfen  " & _
                         "<font size='+1'><i><b>N I E M A L S (!!!)</b></i></font>  von Hand verschoben werden! Sie haben " & _
                         "dadurch die <b>Systemintegrität beschädigt!</b><br/><br/>Programme <b>MÜSSEN</b> in den Ordner " & _
                         "[" & Folders.ProgrammeOrdner & "] installiert werden. Ein nachträgliches verschieben beschädigt die " & _
                         "Systemintegrität. Verschieben Sie die Installation wieder zurück an Ihren ursprünglichen Ort, oder " & _
                         "deinstallieren und installieren Sie anschließend erneut.", "Systemfehler", MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            SignErrText = SignErrText & "Die Programminstallation wurde verschoben oder wurde auf ein externes Laufwerk vorgenommen." & vbNewLine

            Return False
        End If
        SignErr = 8
        Dim RefFileInfo As GB_Helper.FVInf = GBFF.FullFileInfo(RegSigPfad & RegSigExe)
        SignErr = 9
        ' The check is a plain string equality, so the line order and formatting of this
        ' fingerprint must match the stored signature exactly. Reordering or reformatting any line
        ' makes every existing signature fail.
        SigChecked = "---"
        SignErr = 10
        SigChecked &= vbNewLine & Format(GBFF.FileSize(RegSigPfad & RegSigExe), "")
        SigChecked &= vbNewLine & Format(FileDateTime(RegSigPfad & RegSigExe), "dd.MM.yyyy, 08.mm")
        SigChecked &= vbNewLine & UCase(Product.GUID)
        SigChecked &= vbNewLine & "DordaVia"
        SigChecked &= vbNewLine & RefFileInfo.FileVersionString
        SigChecked &= vbNewLine & Format(RefFileInfo.VersionMajor, "00000")
        SigChecked &= vbNewLine & Format(RefFileInfo.VersionMinor, "00000")
        SigChecked &= vbNewLine & Format(RefFileInfo.VersionRevision, "00000")
        SigChecked &= vbNewLine & RefFileInfo.Company
        SigChecked &= vbNewLine & RefFileInfo.OriginalFilename
        SigChecked &= vbNewLine & RefFileInfo.ProductName
        SigChecked &= vbNewLine & RefFileInfo.Trademarks
        SigChecked &= vbNewLine & RefFileInfo.Comments
        SigChecked &= vbNewLine & RefFileInfo.Description
        SigChecked &= vbNewLine & "---"

        SignErr = 2
        SignErrText = SignErrText & "Check:" & vbNewLine & SigChecked & vbNewLine
        Try
            SignErr = 3
            ' The signature file name is the sigSig1 fragment plus WC(8); its content is decrypted
            ' with the GUID-derived key lSig2.
            SigCheck = GBFF.DecryptString128Bit(GBFF.GetFileContent(Folders.GBLicencesPfad & sigSig1 & WC(8), True), lSig2, False)

            SignErrText = SignErrText & "Dec:" & vbNewLine & SigCheck & vbNewLine
            SignErr = 4
        Catch lEx As Exception
            SignErrText = SignErrText & "DecError" & vbNewLine
        End Try
        If Trim(SigCheck) = "" Then
            GBFunc.GBmsg("Ein anderes Programm, eine Systemeinstellung oder ein Hardwarefehler verhindert das Lesen wichtiger Systemdateien!", "Systemfehler", MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            SignErrText = SignErrText & "Ein anderes Programm, eine Systemeinstellung oder ein Hardwarefehler verhindert das Lesen wichtiger Systemdateien!" & vbNewLine
        End If

        SignErr = 5
        ' SignErr 40 marks that the comparison was reached, whatever its outcome.
        If SigCheck = SigChecked Then RetVal = True
        SignErr = 40
        Return RetVal
    End Function
    ''' <summary>
    ''' Returns True only when the highest-sorting licence code among the stored copies passes
    ''' LizCodeGueltig; otherwise it applies fallback network and edition settings. In both cases
    ''' the record is rewritten, so the file and all three registry values end up holding the same
    ''' encrypted text.
    ''' </summary>
    Public Function ChkSWFull() As Boolean
        Dim SW2 As String
        Dim ProdKey As String = UCase(Product.GUID)
        Dim SW1() As String
        Dim RetVal As Boolean = False
        Dim CreactionDate As String
        Dim iCrSumTag As Double
        Dim iMaxTage As Integer
        Dim i_CS As Double
        Dim lMaxCalTag As Integer
        Dim CrypID As String
        Dim sSWK As String
        Dim TestsSWS(0 To 3)() As String
        Dim LizSw As String
        Dim ReguserSWS() As String
        Dim strSWSumTempTest() As String
        Dim UseRecord() As String
        Dim dcerr1 As String
        Dim dcerr2 As String
        Dim dcerr3 As String
        Dim dcerr4 As String
        Dim dcerr5 As String

        Dim arTMP() As String
        Dim iAryErgebnis() As Double
        Dim strSwsum As String

        ' sSWK is derived exactly like sigSig1 in SignaturCheck. Here it names the usage file
        ' together with WC(9) and serves as the registry value name.
        SW1 = Split(ProdKey, "-") : sSWK = Mid(SW1(0), 2, 2) & Mid(SW1(1), 2, 2) & Mid(SW1(2), 2, 2) & Mid(SW1(3), 2, 2) & Mid(SW1(4), 2, 2)
        SW2 = UCase(Product.GUID)
        SW2 = Replace(SW2, "-", "")
        SW2 = Replace(SW2, "{", "")
        SW2 = Replace(SW2, "}", "")
        SW2 = UCase(SW2)

        SW2 = StrReverse(SW2)
        CrypID = Mid(SW2, 3, 16) & WC(2)
        ' The four sources are the file, HKLM under RegKey, and HKLM and HKCU under WC(4) named by
        ' sSWK. dcerr5 repeats the HKCU copy, so that copy fills two of the five slots below.
        dcerr1 = GBFF.DecryptString128Bit(GBFF.GetFileContent(Folders.GBLicencesPfad & sSWK & WC(9), True), CrypID, False)
        dcerr2 = GBFF.DecryptString128Bit(GBReg.ReadString(HKey.HKLM, RegKey, WC(3), ""), CrypID, False)
        dcerr3 = GBFF.DecryptString128Bit(GBReg.ReadString(HKey.HKLM, WC(4), sSWK, ""), CrypID, False)
        dcerr4 = GBFF.DecryptString128Bit(GBReg.ReadString(HKey.HKCU, WC(4), sSWK, ""), CrypID, False)
        dcerr5 = dcerr4

        UseRecord = Split(dcerr1, vbNewLine)
        TestsSWS(0) = Split(dcerr2, vbNewLine)
        TestsSWS(1) = Split(dcerr3, vbNewLine)
        TestsSWS(2) = Split(dcerr4, vbNewLine)
        TestsSWS(3) = Split(dcerr5, vbNewLine)

        ' Forcing indices 0 to 13 truncates longer records and pads shorter or undecryptable ones
        ' with Nothing. The string concatenations and Val calls below treat Nothing as empty and
        ' 0.
        If UBound(UseRecord) <> 13 Then ReDim Preserve UseRecord(0 To 13)
        If UBound(TestsSWS(0)) <> 13 Then ReDim Preserve TestsSWS(0)(0 To 13)
        If UBound(TestsSWS(1)) <> 13 Then ReDim Preserve TestsSWS(1)(0 To 13)
        If UBound(TestsSWS(2)) <> 13 Then ReDim Preserve TestsSWS(2)(0 To 13)
        If UBound(TestsSWS(3)) <> 13 Then ReDim Preserve TestsSWS(3)(0 To 13)


        ' The alternate publisher is set only when all three markers match: the Publisher registry
        ' value, the .FF4 file content and the Edition value under the uninstall key. Any mismatch
        ' keeps the defaults.
        Product.IstEvvorio = False
        Product.Publisher = "DordaVia"
        If GBReg.ReadString(GB_Helper.HKey.HKLM, GB_Helper.RegKey, "Publisher", "") = "Evvorio" Then
            If GBFF.GetFileContent(Folders.GBLicencesPfad & sSWK & ".FF4", True) = WC(21) Then
                If GBReg.ReadString(GB_Helper.HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & Product.GUID, "Edition", "") = "9Temj" Then
                    Product.IstEvvorio = True
                    Product.Publisher = "Evvorio"
                End If
            End If
        End If

        ' Without the alternate publisher, a licence-code line equal to WC(20) is cleared in every
        ' copy, so that code cannot be selected below.
        If Product.IstEvvorio = False And UseRecord(3) = WC(20) Then UseRecord(3) = "" : TestsSWS(0)(3) = "" : TestsSWS(1)(3) = "" : TestsSWS(2)(3) = "" : TestsSWS(3)(3) = ""

        If UBound(UseRecord) <> 13 Then ReDim Preserve UseRecord(0 To 13)
        If UBound(TestsSWS(0)) <> 13 Then ReDim Preserve TestsSWS(0)(0 To 13)
        If UBound(TestsSWS(1)) <> 13 Then ReDim Preserve TestsSWS(1)(0 To 13)
        If UBound(TestsSWS(2)) <> 13 Then ReDim Preserve TestsSWS(2)(0 To 13)
        If UBound(TestsSWS(3)) <> 13 Then ReDim Preserve TestsSWS(3)(0 To 13)

        ReDim strSWSumTempTest(0 To 4)

        ' Each summary reads "creation|maxUse|maxCal|expiry|startups", with the hex fields turned
        ' into zero-padded decimal; for example, creation "1A2B3" becomes "107187". Fixed widths
        ' let the string sort order the copies numerically, by creation date first.
        strSWSumTempTest(0) = _
            Format(Val("&H" & UseRecord(1) & "&"), "000000") & "|" & _
            Format(Val(UseRecord(6)), "0000") & "|" & _
            Format(Val(UseRecord(7)), "0000") & "|" & _
            Format(Val("&H" & UseRecord(8) & "&"), "000000") & "|" & _
            Format(Val(UseRecord(9)), "0000")

        strSWSumTempTest(1) = _
        Format(Val("&H" & TestsSWS(0)(1) & "&"), "000000") & "|" & _
        Format(Val(TestsSWS(0)(6)), "0000") & "|" & _
        Format(Val(TestsSWS(0)(7)), "0000") & "|" & _
        Format(Val("&H" & TestsSWS(0)(8) & "&"), "000000") & "|" & _
        Format(Val(TestsSWS(0)(9)), "0000")

        strSWSumTempTest(2) = _
        Format(Val("&H" & TestsSWS(1)(1) & "&"), "000000") & "|" & _
        Format(Val(TestsSWS(1)(6)), "0000") & "|" & _
        Format(Val(TestsSWS(1)(7)), "0000") & "|" & _
        Format(Val("&H" & TestsSWS(1)(8) & "&"), "000000") & "|" & _
        Format(Val(TestsSWS(1)(9)), "0000")

        strSWSumTempTest(3) = _
        Format(Val("&H" & TestsSWS(2)(1) & "&"), "000000") & "|" & _
        Format(Val(TestsSWS(2)(6)), "0000") & "|" & _
        Format(Val(TestsSWS(2)(7)), "0000") & "|" & _
        Format(Val("&H" & TestsSWS(2)(8) & "&"), "000000") & "|" & _
        Format(Val(TestsSWS(2)(9)), "0000")

        strSWSumTempTest(4) = _
        Format(Val("&H" & TestsSWS(3)(1) & "&"), "000000") & "|" & _
                Format(Val(TestsSWS(3)(6)), "0000") & "|" & _
                Format(Val(TestsSWS(3)(7)), "0000") & "|" & _
                Format(Val("&H" & TestsSWS(3)(8) & "&"), "000000") & "|" & _
                Format(Val(TestsSWS(3)(9)), "0000")
        ' After sorting, element 4 is the highest-sorting summary, and its fields become the
        ' product limits.
        Array.Sort(strSWSumTempTest)

        ProductSetting.CreationDate = Hex(Val(Left(strSWSumTempTest(4), 6)))
        arTMP = Split(strSWSumTempTest(4), "|")
        CreactionDate = Hex(Val(arTMP(0)))
        iMaxTage = Val(arTMP(1))
        lMaxCalTag = Val(arTMP(2))
        iCrSumTag = Val(arTMP(3))
        i_CS = Val(arTMP(4))

        ProductSetting.ExipreDate = iCrSumTag
        ProductSetting.MaxUseDays = iMaxTage
        ProductSetting.MaxCalendarDays = lMaxCalTag
        ProductSetting.MaxStartupCounts = i_CS
        ReDim ReguserSWS(0 To 4)

        ' A run of 20 zeros is removed and only 25-character results are kept. Sorting puts empty
        ' strings first, so any surviving code outranks a blank, and the highest-sorting code is
        ' the one validated.
        ReguserSWS(0) = Replace(UseRecord(3), "00000000000000000000", "")
        ReguserSWS(1) = Replace(TestsSWS(0)(3), "00000000000000000000", "")
        ReguserSWS(2) = Replace(TestsSWS(1)(3), "00000000000000000000", "")
        ReguserSWS(3) = Replace(TestsSWS(2)(3), "00000000000000000000", "")
        ReguserSWS(4) = Replace(TestsSWS(3)(3), "00000000000000000000", "")
        If Len(ReguserSWS(0)) <> 25 Then ReguserSWS(0) = ""
        If Len(ReguserSWS(1)) <> 25 Then ReguserSWS(1) = ""
        If Len(ReguserSWS(2)) <> 25 Then ReguserSWS(2) = ""
        If Len(ReguserSWS(3)) <> 25 Then ReguserSWS(3) = ""
        If Len(ReguserSWS(4)) <> 25 Then ReguserSWS(4) = ""
        Array.Sort(ReguserSWS)
        LizSw = UCase(ReguserSWS(4))
        If LizCodeGueltig(LizSw) Then
            RetVal = True
            ProductSetting.LizCode = LizSw
        Else
            ' Fallback settings. EditionTyp is forced to Standard only if the user did not pick
            ' the demo edition.
            ProductSetting.NetworkLizenz = 1
            If UserSelectedDemoEditition = False Then ProductSetting.EditionTyp = EdiTp.Standard
            ProductSetting.NetworkType = NetTyp.AufComputerBeziehen
        End If

        ' Reset because makeUniqueDayList adds one to CurrentUseDays for each distinct day it
        ' keeps.
        ProductSetting.CurrentUseDays = 0
        ' The day lists of all five copies, plus a fixed DateToSerial value as an extra entry, are
        ' merged and deduplicated. SummeUseDays then adds up the hex values of the surviving
        ' entries.
        ProductSetting.UseDaysList = makeUniqueDayList(UseRecord(10) & "|" & TestsSWS(0)(10) & "|" & TestsSWS(1)(10) & "|" & TestsSWS(2)(10) & "|" & TestsSWS(3)(10) & "|" & Hex(DateToSerial(#12/31/1950#)))
        ProductSetting.SummeUseDays = 0
        Dim CalDayPB_UseList() As String = Split(ProductSetting.UseDaysList, "|")
        Dim i As Integer
        For i = LBound(CalDayPB_UseList) To UBound(CalDayPB_UseList)
            ProductSetting.SummeUseDays = ProductSetting.SummeUseDays + Val("&H" & CalDayPB_UseList(i) & "&")
        Next
        ' Startup counts from the five copies go into slots 0 to 4, and slot 5 stays 0. After the
        ' ascending sort, the value at index 4 plus one becomes CurrentStartups, but only while
        ' CSUcounted is still False.
        ReDim iAryErgebnis(0 To 5)
        iAryErgebnis(0) = Val("&H" & UseRecord(11) & "&")
        iAryErgebnis(1) = Val("&H" & TestsSWS(0)(11) & "&")
        iAryErgebnis(2) = Val("&H" & TestsSWS(1)(11) & "&")
        iAryErgebnis(3) = Val("&H" & TestsSWS(2)(11) & "&")
        iAryErgebnis(4) = Val("&H" & TestsSWS(3)(11) & "&")

        Array.Sort(iAryErgebnis)
        If CSUcounted = False Then ProductSetting.CurrentStartups = iAryErgebnis(4) + 1 : CSUcounted = True
        ' When RenewT is set, the day list is emptied and the startup, calendar-day and use-day
        ' counters restart at 1 before the record is written.
        If RenewT = True Then ProductSetting.UseDaysList = ""
        If RenewT = True Then ProductSetting.CurrentStartups = 1

        If RenewT = True Then ProductSetting.CurrentCalendarDay = 1 : ProductSetting.CurrentUseDays = 1 : ProductSetting.SummeUseDays = 1
        ' This line order defines the layout parsed at the top of the method, so both must stay in
        ' step. If validation failed, LizCode is written as whatever ProductSetting already held.
        strSwsum = "---"
        strSwsum = strSwsum & vbNewLine & ProductSetting.CreationDate
        strSwsum = strSwsum & vbNewLine & UCase(Product.GUID)
        strSwsum = strSwsum & vbNewLine & ProductSetting.LizCode
        strSwsum = strSwsum & vbNewLine & ProductSetting.RegUser
        strSwsum = strSwsum & vbNewLine & ProductSetting.RegCompany
        strSwsum = strSwsum & vbNewLine & Format(ProductSetting.MaxUseDays, "")
        strSwsum = strSwsum & vbNewLine & Format(ProductSetting.MaxCalendarDays, "")
        strSwsum = strSwsum & vbNewLine & Format(ProductSetting.ExipreDate, "")
        strSwsum = strSwsum & vbNewLine & Format(ProductSetting.MaxStartupCounts, "")
        strSwsum = strSwsum & vbNewLine & ProductSetting.UseDaysList
        strSwsum = strSwsum & vbNewLine & Hex(ProductSetting.CurrentStartups)
        strSwsum = strSwsum & vbNewLine & Format(Hex(ProductSetting.SummeUseDays), "")
        strSwsum = strSwsum & vbNewLine & "---"

        ' Encrypting once and writing the same text to all four places makes every copy agree on
        ' the next run.
        Dim enc2 As String = GBFF.EncryptString128Bit(strSwsum, CrypID, False)

        GBFF.CreateFile(Folders.GBLicencesPfad & sSWK & WC(9), enc2, False)

        GBReg.WriteString(HKey.HKLM, RegKey, WC(3), enc2)
        GBReg.WriteString(HKey.HKLM, WC(4), sSWK, enc2)
        GBReg.WriteString(HKey.HKCU, WC(4), sSWK, enc2)

        Return RetVal
    End Function
    ''' <summary>
    ''' Deduplicates a "|"-separated list of hex day numbers by exact string and returns the
    ''' survivors joined with "|". As side effects, it adds one to ProductSetting.CurrentUseDays per
    ''' kept entry and sets CurrentCalendarDay from the smallest value, so callers must reset
    ''' CurrentUseDays first.
    ''' </summary>
    Public Function makeUniqueDayList(ByVal HexDayList As String) As String
        Dim RunAgain As Boolean = True
        Dim iHex As Integer = 0
        Dim edlMin As Double = &HFFFFFF
        Dim cprArr() As String = Split(HexDayList, "|")
        Dim CSngt As String = ""
        Array.Sort(cprArr)
        ' Sorting places equal strings side by side. Each pass blanks the later of two equal
        ' neighbours and re-sorts, which moves blanks to the front, until a pass changes nothing;
        ' for example, "3|1|3||2" ends as "", "", "1", "2", "3".
        While RunAgain = True
            RunAgain = False
            For iHex = 1 To UBound(cprArr)
                If cprArr(iHex) <> "" Then
                    If cprArr(iHex) = cprArr(iHex - 1) Then cprArr(iHex) = "" : RunAgain = True
                End If
            Next iHex
            Array.Sort(cprArr)

        End While

        For iHex = LBound(cprArr) To UBound(cprArr)
            ' Blank entries and "0000" are skipped. Entries are compared as strings, so "0A" and
            ' "A" both count as separate days.
            If cprArr(iHex) <> "" And cprArr(iHex) <> "0000" Then
                If Val("&H" & cprArr(iHex) & "&") < edlMin Then edlMin = Val("&H" & cprArr(iHex) & "&")
                ProductSetting.CurrentUseDays = ProductSetting.CurrentUseDays + 1
                If CSngt = "" Then CSngt = cprArr(iHex) Else CSngt = CSngt & "|" & cprArr(iHex)
            End If
        Next

        ' If no entry was kept, edlMin stays &HFFFFFF (16777215), and that value is subtracted
        ' from the DateToSerial result.
        ProductSetting.CurrentCalendarDay = DateToSerial(#12/31/1950#) - edlMin
        Return CSngt

    End Function
End Class
