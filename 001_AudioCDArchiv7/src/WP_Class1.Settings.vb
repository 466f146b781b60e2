' Keeps the program's settings usable and persistent, and records what the program does. Global
' settings are written to and read from an XML file through XmlSerializer. Two clamp routines
' repair out-of-range or missing values in the shared CUsettings and GlobalSettings objects. A few
' database-side values in DBSettings go through a key/value Settings table as text. Two logs are
' kept: an error log appended to a file in SessionTemp, and a size-capped user-action log held in
' memory. Load_Global_Settings only returns an object, so the caller must store it in
' GlobalSettings before GlobalSetInGrenzen or Save_Global_Settings can act on it.
Imports AudioDjStudio
Imports OpenNETCF.IO
Imports System.Resources
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Text
Imports Microsoft.Win32
Imports System.Media
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports GB_Functions
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.Editors
Imports DevComponents.AdvTree
Imports System.ServiceProcess

Partial Public Class WP_Class1
    ''' <summary>
    ''' Repairs CUsettings in place so later code can use it without checks: it fills defaults for
    ''' empty strings and zero values, pulls numbers back into range, and replaces Nothing
    ''' collections with empty ArrayLists. Every assignment is guarded, so running it again changes
    ''' nothing except the tooltip color.
    ''' </summary>
    Sub CuSetinGrenzen()
        ' The tooltip color is overwritten on every call, so a stored tooltip color never survives
        ' this method.
        CUsettings.ToolTipps.Color = eTooltipColor.Gray
        If CUsettings.ColorSchema = eOffice2007ColorScheme.Blue Then CUsettings.ColorSchema = eOffice2007ColorScheme.Blue
        ' The zero check must come before the range clamp. A stored 0, such as a value missing
        ' from the settings, becomes the 500 default rather than the 10 minimum. A stored 3 is not
        ' zero, so it is raised to 10, and 9000 is lowered to 5000.
        If CUsettings.FadeInTimeLength = 0 Then CUsettings.FadeInTimeLength = 500
        If CUsettings.FadeOutTimeLength = 0 Then CUsettings.FadeOutTimeLength = 500
        If CUsettings.FadeInTimeLength < 10 Then CUsettings.FadeInTimeLength = 10
        If CUsettings.FadeInTimeLength > 5000 Then CUsettings.FadeInTimeLength = 5000
        If CUsettings.FadeOutTimeLength < 10 Then CUsettings.FadeOutTimeLength = 10
        If CUsettings.FadeOutTimeLength > 5000 Then CUsettings.FadeOutTimeLength = 5000
        ' The print font falls back to Segoe UI when no name is stored, which includes a freshly
        ' created settings object.
        If CUsettings.DruckenFontName = "" Then CUsettings.DruckenFontName = "Segoe UI"
        ' Any size outside 8 to 30 is reset to 10, not clamped to the nearest bound. A stored 40
        ' becomes 10, not 30.
        If CUsettings.DruckenFontSize < 8 Or CUsettings.DruckenFontSize > 30 Then CUsettings.DruckenFontSize = 10
        If CUsettings.DruckenFontSize < 8 Or CUsettings.DruckenFontSize > 30 Then CUsettings.DruckenFontSize = 10
        ' Each margin has only a lower bound. Any value below 5 is replaced with its own default
        ' for that side: left 15, right 10, top 10, bottom 25. Large margins are kept as they are.
        If CUsettings.DruckenMarginLeft < 5 Then CUsettings.DruckenMarginLeft = 15
        If CUsettings.DruckenMarginRight < 5 Then CUsettings.DruckenMarginRight = 10
        If CUsettings.DruckenMarginTop < 5 Then CUsettings.DruckenMarginTop = 10
        If CUsettings.DruckenMarginBottom < 5 Then CUsettings.DruckenMarginBottom = 25
        ' These are the default naming templates for folders and files. The angle-bracket
        ' placeholders are text that other code fills in from the tags.
        If CUsettings.MusikOrdnername = "" Then CUsettings.MusikOrdnername = "<Artist> - <Album>"
        If CUsettings.MusikDateiname = "" Then CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"
        ' A default music path is set only when the database folder is known. It is that folder
        ' plus the text of LangTxt(720) and a trailing backslash, so the path ends in a separator.
        If CUsettings.StandardMusikpfad = "" And GlobalSettings.Ordner_Datenbank <> "" Then CUsettings.StandardMusikpfad = GlobalSettings.Ordner_Datenbank & LangTxt(720) & "\"
        ' Collections that are Nothing, for example because the settings object is new, become
        ' empty ArrayLists. Code that adds to or iterates them then does not have to check for
        ' Nothing.
        If CUsettings.CDs.CollapsedKates Is Nothing Then CUsettings.CDs.CollapsedKates = New ArrayList
        If CUsettings.Bibliothek.TreeExpandedNodes Is Nothing Then CUsettings.Bibliothek.TreeExpandedNodes = New ArrayList
        If CUsettings.iTunes.TreeExpandedNodes Is Nothing Then CUsettings.iTunes.TreeExpandedNodes = New ArrayList
        If CUsettings.Jukebox.Partymodus.UserFolder Is Nothing Then CUsettings.Jukebox.Partymodus.UserFolder = New ArrayList
        If CUsettings.Jukebox.TreeExpandedNodes Is Nothing Then CUsettings.Jukebox.TreeExpandedNodes = New ArrayList
        If CUsettings.Geraete.TreeExpandedNodes Is Nothing Then CUsettings.Geraete.TreeExpandedNodes = New ArrayList
        If CUsettings.WindowsMediaPlayer.TreeExpandedNodes Is Nothing Then CUsettings.WindowsMediaPlayer.TreeExpandedNodes = New ArrayList
        If CUsettings.Equalizer.Name Is Nothing Then CUsettings.Equalizer.Name = New ArrayList
        If CUsettings.Equalizer.FileContent Is Nothing Then CUsettings.Equalizer.FileContent = New ArrayList
        ' When no equalizer content is stored, a flat preset is built as XML text. It has 31 bands
        ' numbered 0 to 30, at fixed frequencies from 20 Hz to 20000 Hz, and every band has
        ' bandwidth 0 and gain 0.000000.
        If CUsettings.Equalizer.CurrentEQcontent = "" Then
            CUsettings.Equalizer.CurrentEQcontent = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " ?>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "<Equalizer>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "    <Bands>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "20" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">0</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "25" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">1</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "31" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">2</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "40" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">3</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "50" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">4</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "63" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">5</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "80" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">6</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "100" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">7</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "125" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">8</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "160" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">9</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "200" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">10</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "250" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">11</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "315" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">12</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "400" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">13</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "500" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">14</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "630" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">15</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "800" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">16</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "1000" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">17</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "1250" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">18</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "1600" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">19</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "2000" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">20</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "2500" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">21</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "3150" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">22</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "4000" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">23</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "5000" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">24</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "6300" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">25</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "8000" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">26</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "10000" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">27</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "12500" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">28</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "14700" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">29</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "        <Band FreqInHz=" & Chr(34) & "20000" & Chr(34) & " BandWidth=" & Chr(34) & "0" & Chr(34) & " GainIndB=" & Chr(34) & "0.000000" & Chr(34) & ">30</Band>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "    </Bands>" & vbCrLf
            CUsettings.Equalizer.CurrentEQcontent = CUsettings.Equalizer.CurrentEQcontent & "</Equalizer>" & vbCrLf
        End If
    End Sub
#Region "Global Settings Load / Save"
    ''' <summary>
    ''' Writes GlobalSettings to XML. With no filename it uses GlobalSettings.xml in a product
    ''' folder under the machine-wide CommonAppData folder, built from Product.Name through
    ''' GBFF.ErstellDateiname. The method does nothing while GlobSetNichtSpeichern is set.
    ''' </summary>
    Sub Save_Global_Settings(Optional ByVal Filename As String = "")
        If GlobSetNichtSpeichern Then Exit Sub
        Dim serializer As XmlSerializer

        If Filename = "" Then
            Filename = Folders.Local_Machine.CommonAppData & "DordaVia\" & GBFF.ErstellDateiname(Product.Name, 30) & "\" & "GlobalSettings.xml"
        End If
        ' The target folder is prepared before any file work.
        CheckFolder(Filename)
        If AllowULog Then AddToUserActionLog("Globale Einstellungen speichern", Filename)
        serializer = New XmlSerializer(GetType(GlobalSetting))
        Try
            ' The old file is copied to a .bak file before FileMode.Create truncates the original.
            ' If serialization then fails, the .bak copy is left on disk with the previous
            ' contents. It is deleted only after a successful write.
            GBFF.DeleteFile(Filename & ".bak")
            GBFF.FileCopy(Filename, Filename & ".bak", True)
            ' The stream is closed in the Finally block, so the file handle is released even when
            ' Serialize throws. The outer Catch then reports the failure.
            Dim fs As New FileStream(Filename, FileMode.Create)
            Try
                serializer.Serialize(fs, GlobalSettings)
            Finally
                fs.Close()
            End Try
            fs = Nothing
            serializer = Nothing
            GBFF.DeleteFile(Filename & ".bak")
        Catch ex As Exception
            ' Any failure, whether in the backup, the open or the serialization, is logged when
            ' AllowULog is set and shown to the user. No exception leaves the method.
            If AllowULog Then AddToUserActionLog("FEHLER: Globale Einstellungen speichern", Filename & " [" & ex.Message & "]")
            GBFunc.GBmsg("Einstellungen konnten nicht in der globalen Einstellungsdatei gespeichert werden! Vergewissern Sie sich, dass kein anderes Programm die globale Einstellungsdatei exklusiv geöffnet hat." & vbCrLf & vbCrLf & "Versuchen Sie es später noch einmal.", "Einstellungen können nicht geladen werden", MsgboxImage.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Reads global settings from XML and returns them. It falls back to the current GlobalSettings
    ''' object when the file is missing. It never assigns GlobalSettings itself, and unlike saving
    ''' it logs without checking AllowULog.
    ''' </summary>
    Function Load_Global_Settings(Optional ByVal Filename As String = "") As GlobalSetting
        Load_Global_Settings = GlobalSettings
        If Filename = "" Then
            Filename = Folders.Local_Machine.CommonAppData & "DordaVia\" & GBFF.ErstellDateiname(Product.Name, 30) & "\" & "GlobalSettings.xml"
        End If
        CheckFolder(Filename)
        AddToUserActionLog("Globale Einstellungen laden", Filename)

        Dim MyFileStream As System.IO.FileStream = Nothing
        Dim serializer As System.Xml.Serialization.XmlSerializer

        If File.Exists(Filename) = True Then
            ' A successful Deserialize replaces the return value with the object read from the
            ' file. Settings that are missing from the XML keep the defaults of a new
            ' GlobalSetting.
            serializer = New XmlSerializer(GetType(GlobalSetting))
            Try
                MyFileStream = New FileStream(Filename, FileMode.Open)
                Load_Global_Settings = CType(serializer.Deserialize(MyFileStream), GlobalSetting)
            Catch ex As Exception
                GBFunc.GBmsg("Die globale Einstellungsdatei kann nicht geöffnet werden! Vergewissern Sie sich, dass kein anderes Programm die globale Einstellungsdatei exklusiv geöffnet hat." & vbCrLf & vbCrLf & "Versuchen Sie es später noch einmal.", "Einstellungen können nicht geladen werden", MsgboxImage.Critical)
                End
                Load_Global_Settings = GlobalSettings
            End Try
        Else
            Load_Global_Settings = GlobalSettings
        End If

        ' When the file does not exist MyFileStream is still Nothing. Close then throws, and the
        ' empty Catch absorbs that exception.
        Try
            MyFileStream.Close()
            serializer = Nothing
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Brings GlobalSettings back into valid ranges after loading. A process priority outside 0 to
    ''' 3 is reset to 0.
    ''' </summary>
    Sub GlobalSetInGrenzen()
        If GlobalSettings.ColorSchema = eOffice2007ColorScheme.Blue Then GlobalSettings.ColorSchema = eOffice2007ColorScheme.Blue
        If GlobalSettings.ProzessPrioritaet < 0 Or GlobalSettings.ProzessPrioritaet > 3 Then GlobalSettings.ProzessPrioritaet = 0
        Dim totCores As Integer = 0
        ' totCores is the sum of 2^e over all cores, which gives a value with one bit set per
        ' core. For 4 cores it is 1 + 2 + 4 + 8 = 15.
        For e = 0 To CPU_Cores - 1
            totCores = totCores + (2 ^ e)
        Next
        ' A CPUCores value below 1, or above the all-cores value, is replaced by all cores. With 4
        ' cores a stored 0 or 20 becomes 15, while 5 is kept.
        If GlobalSettings.CPUCores < 1 Or GlobalSettings.CPUCores > totCores Then GlobalSettings.CPUCores = totCores
    End Sub
    Sub UpdateGlobalSettingsFromDBSettings()

    End Sub
#End Region

    ''' <summary>
    ''' Loads the DBSettings fields from the Settings table, one key per field. DBzugriff is set to
    ''' Query for the duration of the reads and back to Idle afterward.
    ''' </summary>
    Sub Read_DBsettings()
        DBzugriff = DBz.Query
        DBSettings.CacheFile1 = GetDBSettingValue("All.Cache1")
        DBSettings.CacheFile2 = GetDBSettingValue("All.Cache2")
        DBSettings.CacheFile3 = GetDBSettingValue("All.Cache3")
        DBSettings.CacheFile4 = GetDBSettingValue("All.Cache4")
        DBSettings.CacheFile5 = GetDBSettingValue("All.Cache5")
        DBSettings.CacheFile6 = GetDBSettingValue("All.Cache6")
        DBSettings.CacheFile7 = GetDBSettingValue("All.Cache7")
        DBSettings.CacheFile8 = GetDBSettingValue("All.Cache8")
        ' The stored text uses a dot as the decimal separator, and Val understands only the dot.
        ' The comma replacement also accepts values written with a comma: "12,5" becomes "12.5"
        ' and then 12.5. A missing entry gives Val("") = 0.
        DBSettings.LastOptimize = Val(Replace(GetDBSettingValue("All.LastOptimize"), ",", "."))
        DBzugriff = DBz.Idle

    End Sub
    ''' <summary>
    ''' Writes each DBSettings field back under the same keys that Read_DBsettings reads. The
    ''' Boolean results of SetDBSettingValue are ignored.
    ''' </summary>
    Sub Save_DBsettings()
        SetDBSettingValue("All.Cache1", DBSettings.CacheFile1)
        SetDBSettingValue("All.Cache2", DBSettings.CacheFile2)
        SetDBSettingValue("All.Cache3", DBSettings.CacheFile3)
        SetDBSettingValue("All.Cache4", DBSettings.CacheFile4)
        SetDBSettingValue("All.Cache5", DBSettings.CacheFile5)
        SetDBSettingValue("All.Cache6", DBSettings.CacheFile6)
        SetDBSettingValue("All.Cache7", DBSettings.CacheFile7)
        SetDBSettingValue("All.Cache8", DBSettings.CacheFile8)
        ' Format uses the current culture's decimal separator, so the comma is replaced with a dot
        ' to match the Val parsing in Read_DBsettings. In a German culture 12.5 formats as "12,5"
        ' and is stored as "12.5". The long pattern keeps up to 24 fractional digits.
        SetDBSettingValue("All.LastOptimize", Replace(Format(DBSettings.LastOptimize, "#########0.########################"), ",", "."))
    End Sub
    ''' <summary>
    ''' Returns the sVal text stored for Entry. Single quotes in the key are doubled so they fit the
    ''' SQL string literal.
    ''' </summary>
    Function GetDBSettingValue(ByVal Entry As String) As String
        GetDBSettingValue = ""

        GBDB.QueryDB("SELECT sVal FROM Settings WHERE Entry='" & Replace(Entry, "'", "''") & "'")
        Try
            ' Any exception from Read, such as an empty result, is swallowed. The value is then
            ' taken from GBDB.getDBText("sVal") whatever the read outcome was.
            oDBr.Read()
        Catch ex As Exception

        End Try
        GetDBSettingValue = GBDB.getDBText("sVal")

    End Function
    ''' <summary>
    ''' Inserts the entry or updates it in place, depending on whether the key already exists, so
    ''' each key is kept as one row. It returns False on any exception and True otherwise.
    ''' </summary>
    Function SetDBSettingValue(ByVal Entry As String, ByVal sVal As String) As Boolean
        Try
            GBDB.QueryDB("SELECT COUNT(Entry) FROM Settings WHERE Entry='" & Replace(Entry, "'", "''") & "'")

            oDBr.Read()
            ' This reads the COUNT result. Val turns it into a number, and 0 means the key is new.
            Dim Anzahl As Integer = Val(oDBr(0))

            If Anzahl = 0 Then
                ' The value goes through GBDB.Remove_Sonderzeichen before it is embedded, while
                ' the key only has its quotes doubled. Callers should expect the stored text to
                ' differ from the input when it contains characters that this call changes.
                GBDB.Execute("INSERT INTO Settings (Entry, sVal) VALUES ('" & Replace(Entry, "'", "''") & "', '" & GBDB.Remove_Sonderzeichen(sVal) & "')")
            Else
                GBDB.Execute("UPDATE Settings SET sVal='" & GBDB.Remove_Sonderzeichen(sVal) & "' WHERE Entry='" & Replace(Entry, "'", "''") & "'")
            End If
            SetDBSettingValue = True
        Catch ex As Exception
            SetDBSettingValue = False
        End Try

    End Function
    ''' <summary>
    ''' Appends one tab-separated line to Errors.log in SessionTemp, holding the general date/time,
    ''' the info text, the error text and the command. It writes nothing unless WriteSessionErrorLog
    ''' is enabled.
    ''' </summary>
    Sub AddToErrorLog(ByVal InfoText As String, ByVal ErrorString As String, Optional ByVal Commando As String = "")
        If Not GlobalSettings.WriteSessionErrorLog Then Exit Sub
        Dim filenr As Integer = FreeFile()
        ' The session folder is created first so that FileOpen in Append mode can create the log
        ' file. OpenShare.Shared lets other handles open the file while it is being written.
        GBFF.MakeDir(SessionTemp)
        FileOpen(filenr, SessionTemp & "Errors.log", OpenMode.Append, OpenAccess.Write, OpenShare.Shared)
        Print(filenr, Format(Now, "G") & vbTab & InfoText & vbTab & ErrorString & vbTab & Commando & vbCrLf)
        FileClose(filenr)
    End Sub
    ''' <summary>
    ''' Keeps the user-action log as one in-memory string. The first call writes a header line with
    ''' the short date and Product.Version, and each later call appends a line with the time, the
    ''' action and the values.
    ''' </summary>
    Sub AddToUserActionLog(ByVal Aktion As String, Optional ByVal Werte As String = "")
        If UserActionLogString = "" Then UserActionLogString = Format(Now, "d") & vbTab & "Version " & Product.Version.ToString
        Try
            ' Aktion.ToString and Werte.ToString throw when passed Nothing. The Catch then drops
            ' that entry without stopping the caller.
            UserActionLogString = UserActionLogString & vbCrLf & Format(Now, "HH:mm:ss") & vbTab & Aktion.ToString & vbTab & Werte.ToString
        Catch ex As Exception

        End Try

        Try
            ' Once the log passes 500 KiB (512,000 characters), only the last 300 KiB (307,200
            ' characters) are kept. The oldest entries, including the header, are dropped. Cutting
            ' well below the limit means trimming does not happen again on every following call.
            If Len(UserActionLogString) > 500 * 1024 Then

                UserActionLogString = Microsoft.VisualBasic.Right(UserActionLogString, 300 * 1024)

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Checks that a folder can really be written to. It creates a test file, reads it back and
    ''' compares the contents, then deletes the file. The result is True only when the content read
    ''' back matches exactly.
    ''' </summary>
    Function Folderwriteable(ByVal Folder As String) As Boolean
        Folderwriteable = False
        Dim FileContent As String = ""
        ' A trailing backslash is added so the file name joins onto the folder path. "C:\Data"
        ' becomes "C:\Data\".
        If Microsoft.VisualBasic.Right(Folder, 1) <> "\" Then Folder = Folder & "\"
        ' A GUID file name does not collide with an existing file. The two-GUID content makes a
        ' false match from leftover data practically impossible.
        Dim TestFileName As String = Folder & Guid.NewGuid.ToString & ".test"
        Dim TestContent = Guid.NewGuid.ToString & vbCrLf & Guid.NewGuid.ToString
        GBFF.CreateFile(TestFileName, TestContent)
        FileContent = GBFF.GetFileContent(TestFileName, True)
        If FileContent = TestContent Then Folderwriteable = True
        GBFF.DeleteFile(TestFileName)

    End Function
    Sub BuildAutoCompletes()

        DBzugriff = DBz.Query
        AddToUserActionLog("AutoCompleteListen erstellen")

        DBzugriff = DBz.Idle
    End Sub

    ''' <summary>
    ''' Reads a text column from RD by name. A missing column, a DBNull value or a non-string type
    ''' throws inside the Try, and the result stays "". By default GBDB.Restore_Sonderzeichen is
    ''' applied to the value read, unless the caller passes False.
    ''' </summary>
    Private Function GetText(ByVal Spaltenname As String, ByVal RD As OleDb.OleDbDataReader, Optional ByVal SonderzeichenWiederherstellen As Boolean = True, Optional ByVal HTMLLeerbeiLeer As Boolean = False) As String
        GetText = ""
        Try
            Dim Gefunden As String = RD.GetString(RD.GetOrdinal(Spaltenname))
            If SonderzeichenWiederherstellen Then Gefunden = GBDB.Restore_Sonderzeichen(Gefunden)
            GetText = Gefunden
        Catch ex As Exception

        End Try
        ' With HTMLLeerbeiLeer, an empty value becomes &nbsp; and line breaks become <br> for HTML
        ' output.
        If GetText = "" And HTMLLeerbeiLeer Then GetText = ("&nbsp;")
        If InStr(GetText, vbCrLf) > 0 And HTMLLeerbeiLeer Then GetText = Replace(GetText, vbCrLf, "<br>")
    End Function

    ''' <summary>
    ''' Reads a numeric column by name through CDbl. A missing column, DBNull or a value that cannot
    ''' be converted gives 0, so callers cannot tell a stored zero from a failed read.
    ''' </summary>
    Private Function getZahl(ByVal Spaltenname As String, ByVal RD As OleDb.OleDbDataReader) As Double
        getZahl = 0
        Try
            getZahl = CDbl(RD.GetValue(RD.GetOrdinal(Spaltenname)))
        Catch ex As Exception
            getZahl = 0
        End Try
    End Function

End Class
