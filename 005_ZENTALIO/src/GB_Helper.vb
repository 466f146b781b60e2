' Holds the program's shared state as module-level fields, and sets up the startup tables and the
' localized text lookup. Init_Variablen fills the visual style palette and the processor family
' name table. InitLang opens the language database beside the executable, sizes a text cache from
' its highest ID, then calls ClearLangTexte to pick German or English and empty the cache. LangTxt
' later reads single texts by ID through the still-open connection and caches each non-empty
' result. InitLang must therefore run before any LangTxt call, and GBFunc must already be assigned
' because InitLang's error path uses it.
Imports System.Management
Imports System.Reflection

Public Module GB_Helper
#Region "Deklarationen"
    Public GBReg As GB_Registry
    Public GBFF As GB_Filefunctions
    Public GBInet As GB_Internet
    Public GBDB As GB_Datenbank
    Public GBFunc As GB_Functions
    Public Arbeitspfad As String
    Public LangPack As String
    Public RegKey As String
    Public RegCu As String
    Public LoginName As String
    Public ZeigeSperrHinweis As Boolean
    Public CSUcounted As Boolean
    Public CommandoZeile() As String
    Public OutFn As String
    Public ErFn As String
    Public GBMsgResult As MsgBoxResult
    Public GBMsgTextReturn As String
    Public RenewT As Boolean
#End Region
#Region "Structur"
    Public ProductSetting As PrdSet
    Public AppConnDefault As ApCn
    Public Product As Prd
    Public Folders As Fldrs
    Public WindowsInfo As WSI
    Public DateiInfo As FVInf
    Public ThisDriveInfo As DrvIfo
    Public oConn As OleDb.OleDbConnection
    Public oDBr As OleDb.OleDbDataReader
    ''' <summary>
    ''' Palette list; Init_Variablen sizes it to three entries and fills only the first two.
    ''' </summary>
    Public GBVisualStyle() As colList
    Public GBSelStyle As Integer
    Public SessionTemp As String
#End Region
#Region "Funktionen zu bestimmten XP-Hardwareinfos"
    Public BiosInfo() As BisIfo
    Public CDDriveInfo() As cdif
    Public CPUinfo() As ProcessorIfo
    Public DisplayInfo() As DispIfo
    Public LogicalDrivesInfo() As LogDIfo
    Public MainboardInfo() As MothBoaIfo
    Public NetworkInfo() As NetwAda
    Public OperatingSystemInfo() As OsIfo
    Public PnPDevicesInfo() As PPDev
#End Region
#Region "Freedb"
    Public FreedbInfo As FdbQ
#End Region
#Region "Datei-Informationen"

#End Region
#Region "Text-Module"
    ''' <summary>
    ''' Index is a numeric processor family code. Only the codes assigned in Init_Variablen hold a
    ''' name; every other slot in 0..500 stays Nothing, so lookups must handle Nothing, and codes
    ''' above 500 fall outside the array.
    ''' </summary>
    Public CPUFam(500) As String
    ''' <summary>
    ''' Text slots 0..35; ClearLangTexte fills slots 0, 1, 11 and 12, and only when the chosen
    ''' language is not German.
    ''' </summary>
    Public WC(35) As String
    Public Sub Init_Variablen()
        ' ReDim creates indices 0..2 and replaces any earlier palette, so calling this again
        ' resets both filled styles.
        ReDim GBVisualStyle(2)
        With GBVisualStyle(0)
            .MenuGradientFrom = System.Drawing.Color.FromArgb(255, 158, 190, 245)
            .MenuGradientTo = System.Drawing.Color.FromArgb(255, 195, 218, 249)
            .BackColor = System.Drawing.Color.FromArgb(255, 196, 218, 250)
            .ForeColor = System.Drawing.Color.FromArgb(255, 0, 45, 150)
            .DarkGradientFrom = System.Drawing.Color.FromArgb(255, 3, 56, 147)
            .DarkGradientTo = System.Drawing.Color.FromArgb(255, 89, 135, 214)
            .MenuItemHighlightBackcolor = System.Drawing.Color.FromArgb(255, 255, 225, 172)
            .MenuItemHighlightBorderColor = System.Drawing.Color.FromArgb(255, 0, 0, 128)
            .BorderColor = System.Drawing.Color.FromArgb(255, 0, 45, 150)
            .MenuTextBackColor = System.Drawing.Color.FromArgb(255, 246, 246, 246)
        End With
        With GBVisualStyle(1)
            .MenuGradientFrom = System.Drawing.Color.FromArgb(255, 215, 215, 229)
            .MenuGradientTo = System.Drawing.Color.FromArgb(255, 243, 243, 247)
            .BackColor = System.Drawing.Color.FromArgb(255, 243, 243, 247)
            .ForeColor = System.Drawing.Color.FromArgb(255, 124, 124, 148)
            .DarkGradientFrom = System.Drawing.Color.FromArgb(255, 112, 111, 145)
            .DarkGradientTo = System.Drawing.Color.FromArgb(255, 168, 167, 191)
            .MenuItemHighlightBackcolor = System.Drawing.Color.FromArgb(255, 255, 223, 169)
            .MenuItemHighlightBorderColor = System.Drawing.Color.FromArgb(255, 75, 75, 111)
            .BorderColor = System.Drawing.Color.FromArgb(255, 124, 124, 148)
            .MenuTextBackColor = System.Drawing.Color.FromArgb(255, 253, 250, 255)
        End With
        ' Third style slot is left exactly as ReDim created it.
        With GBVisualStyle(2)

        End With


        ' Each name starts with three spaces, which callers receive as part of the text. Codes are
        ' sparse, e.g. 20 to 23 have no entry and return Nothing.
        CPUFam(1) = "   Other"
        CPUFam(2) = "   Unknown"
        CPUFam(3) = "   8086"
        CPUFam(4) = "   80286"
        CPUFam(5) = "   80386"
        CPUFam(6) = "   80486"
        CPUFam(7) = "   8087"
        CPUFam(8) = "   80287"
        CPUFam(9) = "   80387"
        CPUFam(10) = "   80487"
        CPUFam(11) = "   Pentium® brand"
        CPUFam(12) = "   Pentium® Pro"
        CPUFam(13) = "   Pentium® II"
        CPUFam(14) = "   Pentium® processor with MMX technology"
        CPUFam(15) = "   Celeron™"
        CPUFam(16) = "   Pentium® II Xeon"
        CPUFam(17) = "   Pentium® III"
        CPUFam(18) = "   M1 Family"
        CPUFam(19) = "   M2 Family"
        CPUFam(24) = "   K5 Family"
        CPUFam(25) = "   K6 Family"
        CPUFam(26) = "   K6-2"
        CPUFam(27) = "   K6-3"
        CPUFam(28) = "   AMD Athlon™ Processor Family"
        CPUFam(29) = "   AMD® Duron™ Processor"
        CPUFam(30) = "   AMD2900 Family"
        CPUFam(31) = "   K6-2+"
        CPUFam(32) = "   Power PC Family"
        CPUFam(33) = "   Power PC 601"
        CPUFam(34) = "   Power PC 603"
        CPUFam(35) = "   Power PC 603+"
        CPUFam(36) = "   Power PC 604"
        CPUFam(37) = "   Power PC 620"
        CPUFam(38) = "   Power PC X704"
        CPUFam(39) = "   Power PC 750"
        CPUFam(48) = "   Alpha Family"
        CPUFam(49) = "   Alpha 21064"
        CPUFam(50) = "   Alpha 21066"
        CPUFam(51) = "   Alpha 21164"
        CPUFam(52) = "   Alpha 21164PC"
        CPUFam(53) = "   Alpha 21164a"
        CPUFam(54) = "   Alpha 21264"
        CPUFam(55) = "   Alpha 21364"
        CPUFam(64) = "   MIPS Family"
        CPUFam(65) = "   MIPS R4000"
        CPUFam(66) = "   MIPS R4200"
        CPUFam(67) = "   MIPS R4400"
        CPUFam(68) = "   MIPS R4600"
        CPUFam(69) = "   MIPS R10000"
        CPUFam(80) = "   SPARC Family"
        CPUFam(81) = "   SuperSPARC"
        CPUFam(82) = "   microSPARC II"
        CPUFam(83) = "   microSPARC IIep"
        CPUFam(84) = "   UltraSPARC"
        CPUFam(85) = "   UltraSPARC II"
        CPUFam(86) = "   UltraSPARC IIi"
        CPUFam(87) = "   UltraSPARC III"
        CPUFam(88) = "   UltraSPARC IIIi"
        CPUFam(96) = "   68040"
        CPUFam(97) = "   68xxx Family"
        CPUFam(98) = "   68000"
        CPUFam(99) = "   68010"
        CPUFam(100) = "   68020"
        CPUFam(101) = "   68030"
        CPUFam(112) = "   Hobbit Family"
        CPUFam(120) = "   Crusoe™ TM5000 Family"
        CPUFam(121) = "   Crusoe™ TM3000 Family"
        CPUFam(128) = "   Weitek"
        CPUFam(130) = "   Itanium™ Processor"
        CPUFam(144) = "   PA-RISC Family"
        CPUFam(145) = "   PA-RISC 8500"
        CPUFam(146) = "   PA-RISC 8000"
        CPUFam(147) = "   PA-RISC 7300LC"
        CPUFam(148) = "   PA-RISC 7200"
        CPUFam(149) = "   PA-RISC 7100LC"
        CPUFam(150) = "   PA-RISC 7100"
        CPUFam(160) = "   V30 Family"
        CPUFam(176) = "   Pentium® III Xeon™"
        CPUFam(177) = "   Pentium® III Processor with Intel® SpeedStep™ Technology"
        CPUFam(178) = "   Pentium® 4"
        CPUFam(179) = "   Intel® Xeon™"
        CPUFam(180) = "   AS400 Family"
        CPUFam(181) = "   Intel® Xeon™ processor MP"
        CPUFam(182) = "   AMD AthlonXP™ Family"
        CPUFam(183) = "   AMD AthlonMP™ Family"
        CPUFam(184) = "   Intel® Itanium® 2"
        CPUFam(185) = "   AMD Opteron™ Family"
        CPUFam(190) = "   K7"
        CPUFam(200) = "   IBM390 Family"
        CPUFam(201) = "   G4"
        CPUFam(202) = "   G5"
        CPUFam(250) = "   i860"
        CPUFam(251) = "   i960"
        CPUFam(260) = "   SH-3"
        CPUFam(261) = "   SH-4"
        CPUFam(280) = "   ARM"
        CPUFam(281) = "   StrongARM"
        CPUFam(300) = "   6x86"
        CPUFam(301) = "   MediaGX"
        CPUFam(302) = "   MII"
        CPUFam(320) = "   WinChip"
        CPUFam(350) = "   DSP"
        CPUFam(500) = "   Video Processor"
    End Sub
#End Region
#Region "LanguageControl"
    ''' <summary>
    ''' Cache indexed by text ID; an empty string means the text has not been loaded yet.
    ''' </summary>
    Private CacheLanguageText() As String
    Private Sprache As String
    ''' <summary>
    ''' Reader shared by InitLang and LangTxt; ReadRow reads its current row, so it must already be
    ''' positioned by LangTxt's Read loop.
    ''' </summary>
    Private LangDBr As OleDb.OleDbDataReader
    Private LangConStr As String
    ''' <summary>
    ''' Opened once in InitLang and kept open so later LangTxt queries can reuse it.
    ''' </summary>
    Private LangConn As OleDb.OleDbConnection
    Public Sub InitLang()
        ' The database file is expected in the executable's directory, and the connection string
        ' carries the database password.
        LangConStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + My.Application.Info.DirectoryPath + "\lang.mdb; Jet OLEDB:Database Password=YOUR_PASSWORD;"
        LangConn = New OleDb.OleDbConnection(LangConStr)
        ' The highest ID sets the cache size, e.g. MAX(ID) = 120 gives slots 0..120.
        Dim LangDbC As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT MAX(ID) FROM LangTxt", LangConn)
        Dim AnzDs As Double
        Try
            LangConn.Open()
            LangDBr = LangDbC.ExecuteReader()
            While LangDBr.Read()
                ' The aggregate query returns one row, and Val turns its single value into a
                ' number.
                AnzDs = Val(LangDBr.GetValue(0))
            End While
            LangDBr.Close()
            ReDim CacheLanguageText(AnzDs)
        Catch ex As Exception
            ' Errors mentioning the Jet provider get a bilingual message about installing the Jet
            ' 4.0 update; other errors get a generic one. Both branches stop the program with End,
            ' so startup never continues without the language database.
            If InStr(LCase(ex.Message), LCase("Microsoft.Jet.OLEDB.4.0")) > 0 Then
                Dim MsgRes As MsgBoxResult = GBFunc.GBmsg("<" + ex.Message + ">" _
                                           + vbNewLine + vbNewLine + "Deutsch/German:" _
                                           + vbNewLine + "Es wird ein Update für den Datenbanktreiber Microsoft JET 4.0 benötigt." _
                                           + vbNewLine + "Probleme bei bestimmten Regions- und Sprachoptionen in Windows XP/Server 2003 führt dazu, das die Oberfläche nicht initialisiert werden kann. Laden und installieren Sie das weiter unten genannte Update und starten Sie das Programm erneut." _
                                           + vbNewLine + vbNewLine + "Jet 4.0 Update: Probleme bei bestimmten Regions- und Sprachoptionen in Windows XP (KB913296)" _
                                           + vbNewLine + "Dieses Update behebt Probleme, die auftreten, wenn der in der Systemsteuerung unter Regions- und Sprachoptionen eingestellte Systemsprachen-LCID auf eine Sprache eingestellt ist, die von Jet 4.0 nicht unterstützt wird." _
                                           + vbNewLine + "Download: http://www.microsoft.com/downloads/details.aspx?displaylang=de&FamilyID=62ef886e-c051-4e24-9115-0ec6f8e4ac42" _
                                           + vbNewLine + vbNewLine + "English:" _
                                           + vbNewLine + "Issues with certain Regional and Language Options on Windows XP/Server 2003 does not support full access. Download and install the following Windows-Update and try again." _
                                           + vbNewLine + "Jet 4.0 Update: Issues with certain Regional and Language Options on Windows XP (KB913296)" _
                                           + vbNewLine + "This update provides a fix for issues arising when the system language LCID (Locale ID) as set under Control Panel – Regional and Language Options is set to a language not supported by Jet 4.0." _
                                           + vbNewLine + "Download: http://www.microsoft.com/downloads/details.aspx?displaylang=en&FamilyID=62ef886e-c051-4e24-9115-0ec6f8e4ac42" _
                                           , "Datenbanktreiber Microsoft JET 4.0 benötigt", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, True)
                End
            Else
                Console.WriteLine(ex.Message)
                Dim MsgRes As MsgBoxResult = GBFunc.GBmsg("Error: " & Format(Err.Number, "") & vbCrLf & vbCrLf & ex.Message, "Error", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End
            End If
            Err.Clear()
            ReDim CacheLanguageText(0)
        End Try
        ' Reached only after a successful open; it chooses the language and empties the cache.
        ClearLangTexte()
    End Sub
    Public Sub ClearLangTexte()
        Dim i As Integer
        ' Forced to the system marker, so the language always comes from the current culture
        ' rather than a stored setting.
        Sprache = "{system}"
        If Sprache = "" Or LCase(Sprache) = "{system}" Then
            If Not System.Globalization.CultureInfo.CurrentCulture.Name Is Nothing Then
                ' Takes the first two letters of the culture name, e.g. "en-US" gives "en", while
                ' "fr-FR" gives "fr" and falls back to "de". An empty name gives "" and also falls
                ' back.
                Dim zgCuTwoLetter As String = LCase(Left(System.Globalization.CultureInfo.CurrentCulture.Name, 2))
                Select Case zgCuTwoLetter
                    Case "de", "en"
                        Sprache = zgCuTwoLetter
                    Case Else
                        Sprache = "de"
                End Select
            Else
                Sprache = "de"
            End If
        End If
        ' Second guard keeps Sprache to de or en; it is used as a column name in LangTxt's and
        ' ReadRow's queries.
        Select Case Sprache
            Case "de"

            Case "en"
            Case Else
                Sprache = "de"
        End Select
        ' Clearing every slot forces LangTxt to reload each text in the newly chosen language.
        For i = LBound(CacheLanguageText) To UBound(CacheLanguageText)
            CacheLanguageText(i) = ""
        Next
        ' Only the non-German case writes the WC slots; for German they keep whatever they already
        ' held.
        Select Case Sprache
            Case "de"
            Case Else
                WC(0) = "The License Code is valid."
                WC(1) = "The License Code is NOT valid!"
                WC(11) = "Invalid License Code!"
                WC(12) = "This License Code is invalid."
        End Select
    End Sub
    ''' <summary>
    ''' Reads the column named by Sprache from the reader's current row and passes the value through
    ''' Restore_Sonderzeichen. Any error, such as a DBNull value or a missing column, yields an
    ''' empty string.
    ''' </summary>
    Private Function ReadRow() As String
        Dim s As String = ""
        Try
            s = GBDB.Restore_Sonderzeichen(LangDBr.GetValue(LangDBr.GetOrdinal(Sprache)))
        Catch ex As Exception
        End Try
        Return s
    End Function
    ''' <summary>
    ''' Returns the text for ID in the current language, loading it from the database on first use.
    ''' ID must be zero or more; a negative ID throws here, outside the Try.
    ''' </summary>
    Public Function LangTxt(ByVal ID As Integer) As String
        Dim s As String = ""
        ' Grows the cache for IDs above the initial MAX(ID), e.g. ID 150 with slots 0..120 extends
        ' the cache to 0..150 and keeps the texts already loaded.
        If ID > UBound(CacheLanguageText) Then ReDim Preserve CacheLanguageText(ID)
        ' An empty cached text looks the same as an unloaded one, so an ID with an empty text or
        ' no row is queried again on every call.
        If CacheLanguageText(ID) <> "" Then
            s = CacheLanguageText(ID)
        Else
            ' Any query failure is swallowed, leaving s empty and the cache slot unset.
            Try
                ' The language column and the ID are built into the SQL text. A missing ID returns
                ' no row, so s stays empty.
                Dim LangDbC As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT ID," + Sprache + " FROM LangTxt WHERE ID=" + Format(ID, ""), LangConn)
                LangDBr = LangDbC.ExecuteReader()
                While LangDBr.Read()
                    s = ReadRow()
                End While
                LangDBr.Close()
                CacheLanguageText(ID) = s
            Catch ex As Exception
            End Try
        End If
        Return s
    End Function
#End Region
#Region "Berechnungen und Prüfungen"
#End Region
#Region "Enumerationen"
    ''' <summary>
    ''' Editions numbered 1 to 5 in ascending order, from Lite to Ultimate.
    ''' </summary>
    Public Enum EdiTp
        [Lite] = 1
        [Standard] = 2
        [Professional] = 3
        [Enterprise] = 4
        [Ultimate] = 5
    End Enum
    Public Enum NetTyp
        AufComputerBeziehen = 1
        AufBenutzerBeziehen = 2
        NichtBeruecksichtigen = 3
    End Enum
    ''' <summary>
    ''' Selects the registry hive: 1 for local machine, 2 for current user.
    ''' </summary>
    Public Enum HKey
        HKLM = 1
        HKCU = 2
    End Enum

    Public Enum FeldDatenType
        adAutowert = 1
        adDateTime = 2
        adDouble = 3
        adOLEObject = 4
        adDecimal = 5
        adInteger = 6
        adText5 = 7
        adText50 = 8
        adText250 = 9
        adText1000 = 10
        adText4000 = 11
    End Enum
    ''' <summary>
    ''' Explicit, non-contiguous values (2 and 5 to 11 are unused); other numbers still convert to
    ''' ConSrv but match no member.
    ''' </summary>
    Public Enum ConSrv
        SQL = 1
        Access = 3
        Oracle = 4
        OracleXE = 13
        MSRemote = 12
    End Enum
#End Region
End Module
