' Manages the current user's settings: it fills in defaults, and saves and loads the CUsettings
' object as XML in the session temp folder. A zipped copy is also kept in the Settings table of
' the application database, under a key built from the login name and the computer name. Saving
' first keeps the previous XML as a .bak file and uploads the zip only when the new XML was
' written. Loading extracts the database copy when no local XML exists, then deserializes it and
' clamps its values with CuSetinGrenzen. A file that cannot be read leads to a prompt to reset the
' settings or quit. The remaining fields hold OleDb connections and readers, Freedb search state
' and artist lists, none of which these methods touch.
Imports System.IO
Imports System.Xml.Serialization

Partial Public Class WP_Class1
    Private AmazonApi As New AmazonProductAdvtApi.AWSECommerceService
    Private Hmac As AmazonProductAdvtApi.AmazonHmacAssertion
    ''' <summary>
    ''' Time of the last settings save as an OLE Automation date, counted in days. Save_CU_Settings
    ''' compares it with the current time so that, unless SaveImed is set, it writes again only
    ''' after more than one minute.
    ''' </summary>
    Private LastSaveCU As Double
    Private acConn As New OleDb.OleDbConnection
    Private acDBr As OleDb.OleDbDataReader
    Private fConn As New OleDb.OleDbConnection
    Private fDBr As OleDb.OleDbDataReader
    Private mcConn As New OleDb.OleDbConnection
    Private mcDBr As OleDb.OleDbDataReader
    Private FreedbThreadisRunning As Boolean
    Private FreedbCancelThread As Boolean
    Private FreedbSucheCDDBID As String
    Private WithEvents mConn As New OleDb.OleDbConnection
    Private mDBr As OleDb.OleDbDataReader
    Private WithEvents iConn As New OleDb.OleDbConnection
    Private iDBr As OleDb.OleDbDataReader
    Private WithEvents aConn As New OleDb.OleDbConnection
    Private aDBr As OleDb.OleDbDataReader
    Private LastResetEngine As Double
    Private isResetingEngine As Boolean
    Private Artist1namen_Array As ArrayList
    Private Artist1RichtigerName_Array As ArrayList
    Private Artist1IDs_Array As ArrayList
    Private Arr_SorterIndexUpdate As ArrayList

    ''' <summary>
    ''' Win32 imports; Auto lets the runtime choose the ANSI or Unicode entry point. Window handles
    ''' are passed as Integer.
    ''' </summary>
    Private Declare Auto Function FindWindow Lib "user32" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Private Declare Auto Sub SetWindowPos Lib "User32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer)

    ''' <summary>
    ''' With nurCU False it also resets the global settings, including the database folder. With
    ''' nurCU True it only normalises CUsettings, which the reset path in Load_CU_Settings relies
    ''' on.
    ''' </summary>
    Sub SetzeGrundeinstellungen(Optional nurCU As Boolean = False)
        AddToUserActionLog("Grundeinstellungen vornehmen", "")

        If nurCU = False Then
            Dim p As Integer
            Dim Laufwerk As String
            ' Takes the drive part of the system folder. "C:\Windows\System32" gives p = 2 and
            ' "C:". A UNC path such as "\\srv\x" has no colon, so the search for a backslash
            ' starts at position 4 and stops after the server name, giving "\\srv\".
            p = InStr(GB_Helper.Folders.SystemFolder, ":")
            If p = 0 Then p = InStr(4, GB_Helper.Folders.SystemFolder, "\")
            Laufwerk = Left(GB_Helper.Folders.SystemFolder, p)


            ' "C:" becomes "C:\Audio-CD-Archiv v7 Datenbank\". A UNC root already ends in a
            ' backslash, so only the folder name is appended.
            If Right(Laufwerk, 1) = ":" Then
                Laufwerk = Laufwerk + "\Audio-CD-Archiv v7 Datenbank\"
            Else
                If Right(Laufwerk, 1) <> "\" Then Laufwerk = Laufwerk + "\"
                Laufwerk = Laufwerk + "Audio-CD-Archiv v7 Datenbank\"
            End If

            GlobalSettings.Ordner_Datenbank = Laufwerk
            GlobalSettings.UseLogin = False
            GlobalSettings.WriteSessionErrorLog = True
            GlobalSettings.DisableAutoupdateSearch = False
            GlobalSettings.ColorSchema = DevComponents.DotNetBar.Rendering.eOffice2007ColorScheme.Blue
            GlobalSettings.AutoLogin.DefaultLoginName = "Administrator"
            GlobalSettings.AutoLogin.DefaultLoginPwd = ""
            GlobalSettings.AutoLogin.UseAutoLogin = True
        End If

        CUsettings.Language = "{system}"

        ' Print values outside their ranges fall back to fixed defaults: a font size outside 8 to
        ' 30 becomes 11, and any margin under 5 gets its own default.
        If CUsettings.DruckenFontName = "" Then CUsettings.DruckenFontName = "Segoe UI"
        If CUsettings.DruckenFontSize < 8 Or CUsettings.DruckenFontSize > 30 Then CUsettings.DruckenFontSize = 11
        If CUsettings.DruckenMarginLeft < 5 Then CUsettings.DruckenMarginLeft = 15
        If CUsettings.DruckenMarginRight < 5 Then CUsettings.DruckenMarginRight = 10
        If CUsettings.DruckenMarginTop < 5 Then CUsettings.DruckenMarginTop = 10
        If CUsettings.DruckenMarginBottom < 5 Then CUsettings.DruckenMarginBottom = 25

        CUsettings.ToolTipps.DisabledAll = False
        CUsettings.ToolTipps.Color = DevComponents.DotNetBar.eTooltipColor.Office2003
        CUsettings.HideCPULoad = True
        CUsettings.HideDBAccessInfo = True

        CUsettings.ClassicSearch = False

        CUsettings.UseColorLayer = False
        CUsettings.Init = True
        CUsettings.VisualStyle = 6

        CUsettings.useGridOfficeStyle = True

        CUsettings.deaktivieren_iTunes = True
        CUsettings.deaktivieren_WMP = True
    End Sub

    ''' <summary>
    ''' Creates the folder part of the path, up to the last backslash, when it does not exist. A
    ''' name without a backslash gives an empty folder.
    ''' </summary>
    Private Sub CheckFolder(Filename As String)
        Dim p As Integer = InStrRev(Filename, "\")
        If Not GB_Helper.GBFF.DirExist(Left(Filename, p)) Then GB_Helper.GBFF.MakeDir(Left(Filename, p))
    End Sub

    Sub Save_CU_Settings(Optional Filename As String = "", Optional SaveImed As Boolean = False)
        ' CuSetNichtSpeichern blocks ordinary saves, but a save with SaveImed = True still goes
        ' through.
        If CuSetNichtSpeichern = True And SaveImed = False Then Exit Sub

        Dim ln_Zeit As Double
        Dim tries As Integer = 0

        If Filename = "" Then Filename = GB_Helper.SessionTemp + "CurrentUserSettings.xml"
        CheckFolder(Filename)
        If AllowULog = True Then AddToUserActionLog("Persönliche Einstellungen speichern", Filename)

        ln_Zeit = 0
        Try
            ln_Zeit = Now.ToOADate
        Catch ex As Exception

        End Try

        ' 1 / 24 / 60 is one minute in day units, about 0.000694. A first save (LastSaveCU = 0) or
        ' a forced save skips this throttle.
        If LastSaveCU = 0 Or ln_Zeit - LastSaveCU > (1 / 24 / 60 * 1) Or SaveImed = True Then

            ' A fresh .bak of the current file is made before overwriting. It is deleted again
            ' only when serialization succeeds, so a leftover .bak marks a failed write.
            Try
                System.IO.File.Delete(Filename + ".bak")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Copy(Filename, Filename + ".bak", True)
            Catch ex As Exception

            End Try
            Try
                Dim serialize2 As New XmlSerializer(GetType(CUsetting))
                ' FileMode.Create truncates the existing file. This is why the .bak copy is made
                ' first.
                Dim writer2 As New FileStream(Filename, FileMode.Create)
                serialize2.Serialize(writer2, CUsettings)
                writer2.Close()
                writer2 = Nothing
                serialize2 = Nothing

                Try
                    System.IO.File.Delete(Filename + ".bak")
                Catch ex As Exception

                End Try
            Catch ex As Exception
                If AllowULog = True Then AddToUserActionLog("FEHLER: Persönliche Einstellungen speichern", Filename + ", [" + ex.Message + "]")
            End Try

            ' The zip is built only when no .bak is left, meaning the write succeeded, and the XML
            ' is not empty. A corrupt or empty file is therefore never uploaded.
            If File.Exists(Filename + ".bak") = False And File.Exists(Filename) = True Then
                'erstmal zur sicherheit, das normale Einstellungsfile löschen
                'falls es korrupt und unlesbar ist....

                If GB_Helper.GBFF.FileSize(Filename) > 0 Then
                    Try
                        File.Delete(Filename + ".zip")
                    Catch ex As Exception

                    End Try
                    GB_Helper.GBFF.ZippOneFile(Filename, Filename + ".zip", True, False)
                End If
            End If
            If File.Exists(Filename + ".zip") = True Then
                If File.Exists(GB_Helper.AppConnDefault.DBFilename) Then
                    Dim _oConnection As New OleDb.OleDbConnection(GB_Helper.oConn.ConnectionString)
                    Dim _Command As New OleDb.OleDbCommand
                    _Command.Connection = _oConnection
                    ' The database key is "Setting.<login>.<computer>", with special characters
                    ' removed from both parts. Load_CU_Settings builds the identical key, and both
                    ' must match.
                    Dim sett As String = "Setting." + Remove_Sonderzeichen(WP_Module1.WPUser.Loginname, True, 220, False) + "." + _
                        Remove_Sonderzeichen( _
                        My.Computer.Name, True, 0, False)
                    ' The single @Entry parameter stays bound to the command. It serves the COUNT,
                    ' the INSERT and the UPDATE in turn through their positional "?" placeholders.
                    _Command.CommandText = "SELECT COUNT(Entry) FROM Settings WHERE Entry=?"
                    _Command.Parameters.AddWithValue("@Entry", sett)
                    Try
                        _oConnection.Open()
                        Dim _DBReader As OleDb.OleDbDataReader = _Command.ExecuteReader()
                        _DBReader.Read()
                        If Val(_DBReader.Item(0)) = 0 Then
                            _Command.CommandText = "INSERT INTO Settings (Entry, sVal, sImg) VALUES (?, '', '')"
                            ' The reader must be closed before ExecuteNonQuery can run on the same
                            ' connection. The later Close in a Try covers the case where no row
                            ' was inserted.
                            _DBReader.Close()
                            _Command.ExecuteNonQuery()
                        End If
                        Try
                            _DBReader.Close()
                        Catch ex As Exception

                        End Try

                        ' sImg is emptied before the zip is written into it with InsertFile, which
                        ' opens its own access after this connection is closed.
                        _Command.CommandText = "UPDATE Settings SET sImg='' WHERE Entry=?"
                        _Command.ExecuteNonQuery()
                        _oConnection.Close()

                        GB_Helper.GBDB.InsertFile(Filename + ".zip", "Settings", "sImg", "Entry='" + sett + "'")
                    Catch ex As Exception

                    End Try
                End If

                ' The temporary zip and any .bak are removed, whether or not the database upload
                ' succeeded.
                Try
                    File.Delete(Filename + ".zip")
                Catch ex As Exception

                End Try
                Try
                    File.Delete(Filename + ".bak")
                Catch ex As Exception

                End Try
            End If

        End If


    End Sub

    Function Load_CU_Settings(Optional Filename As String = "") As CUsetting
        If Filename = "" Then Filename = GB_Helper.SessionTemp + "CurrentUserSettings.xml"

        If AllowULog = True Then AddToUserActionLog("Persönliche Einstellungen laden", Filename)

        CheckFolder(Filename)

        ' The database copy is used only when no local XML exists. It is always unzipped to
        ' SessionTemp\CurrentUserSettings.xml, so a non-default Filename does not pick it up.
        If Not File.Exists(Filename) Then
            Dim sett As String = "Setting." + Remove_Sonderzeichen(WP_Module1.WPUser.Loginname, True, 220, False) + "." + _
                        Remove_Sonderzeichen( _
                        My.Computer.Name, True, 0, False)
            ' DeleteSettingsStartup is a one-shot flag. It is cleared first, then the stored row
            ' is deleted, so the following ExtractFile finds nothing and defaults are used.
            If DeleteSettingsStartup Then
                DeleteSettingsStartup = False
                Dim _oConnection As New OleDb.OleDbConnection(oConnConStr)
                Dim _Command As New OleDb.OleDbCommand
                _Command.Connection = _oConnection
                _Command.CommandText = "DELETE FROM Settings WHERE Entry=?"
                _Command.Parameters.AddWithValue("@Entry", sett)
                _oConnection.Open()
                Try
                    _Command.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                _oConnection.Close()
                _oConnection.Dispose()
            End If

            GB_Helper.GBDB.ExtractFile(GB_Helper.SessionTemp + "CurrentUserSettings.zip", "Settings", "sImg", "Entry='" + sett + "'", 100)

            If File.Exists(GB_Helper.SessionTemp + "CurrentUserSettings.zip") Then


                Console.WriteLine("Größe CU-Zip: " + Format(GB_Helper.GBFF.FileSize(GB_Helper.SessionTemp + "CurrentUserSettings.zip"), ""))

                GB_Helper.GBFF.UnzippOneFile(GB_Helper.SessionTemp + "CurrentUserSettings.zip", GB_Helper.SessionTemp + "CurrentUserSettings.xml", True, False)

            End If


        End If

        If File.Exists(Filename) Then
            Dim serialize As New XmlSerializer(GetType(CUsetting))
            ' FileShare.Read lets other readers open the file while it is being deserialized.
            Dim reader As New FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.Read)
            Try
                CUsettings = serialize.Deserialize(reader)
                reader.Close()
                reader = Nothing
                serialize = Nothing
                ' Values read from the file are clamped before they are returned.
                CuSetinGrenzen()
                Return CUsettings
            Catch ex As Exception

                Console.WriteLine(ex.Message)

                If GB_Helper.GBFunc.GBmsg("Ihre persönliche Einstellungsdatei scheint beschädigt zu sein. Möchten Sie Ihre persönlichen Einstellungen zurücksetzen und Audio-CD-Archiv starten?" + vbNewLine + vbNewLine _
                                   + "HINWEIS: Wenn Sie <Nein> wählen wird Audio-CD-Archiv beendet und beim nächsten Start versucht Ihre persönlichen Einstellungen wieder zu laden" _
                                   , "Persönliche Einstellungen beschädigt", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
                    ' The reader is closed before the temp files are deleted, so the XML can be
                    ' removed while still open elsewhere in this method.
                    reader.Close()
                    reader = Nothing

                    If File.Exists(GB_Helper.SessionTemp + "CurrentUserSettings.zip") Then File.Delete(GB_Helper.SessionTemp + "CurrentUserSettings.zip")
                    If File.Exists(GB_Helper.SessionTemp + "CurrentUserSettings.xml") Then File.Delete(GB_Helper.SessionTemp + "CurrentUserSettings.xml")

                    Dim neueSettings As CUsetting
                    ' CUsettings is replaced by the default value of CUsetting. It is then
                    ' refilled by SetzeGrundeinstellungen(True), which leaves the global settings
                    ' and database folder unchanged.
                    CUsettings = neueSettings
                    SetzeGrundeinstellungen(True)
                    CuSetinGrenzen()

                    Return CUsettings
                Else
                    End
                End If
            End Try



        Else
            ' Neither a local file nor an extracted database copy exists. The in-memory CUsettings
            ' is clamped and returned as it stands.
            Console.WriteLine("Fehler! Konnte CUsettings nicht entzippen!")
            CuSetinGrenzen()
        End If


        Return CUsettings
    End Function

End Class
