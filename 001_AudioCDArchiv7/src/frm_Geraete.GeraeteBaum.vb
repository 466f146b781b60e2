' Rebuilds the device tree into three folders: players that are connected now, players known from
' the Player table, and newly detected devices. BuildTree first freezes the view behind a
' screenshot panel. It then either reloads the known players from the database or moves last run's
' connected nodes back into the known folder. Next it scans Apple devices through SharePodLib,
' then local drives, then a Windows Mobile device through RAPI, filling parallel lists of IDs,
' types and "¦"-separated info strings for known and new devices. Existing nodes are then moved to
' the connected folder and new nodes are created, before font markup and controls are restored.
Imports AudioDjStudio
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB
Imports DevComponents.AdvTree
Imports OpenNETCF.Desktop.Communication

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO

Imports GB_Functions

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With FullBuild False this method expects an earlier full build to have created the three
    ''' folder nodes, because it looks them up by name instead of creating them. isBuildTree stays
    ''' True until either exit point of the method.
    ''' </summary>
    Public Sub BuildTree(Optional ByVal FullBuild As Boolean = False)
        isBuildTree = True
        ExpandablePanel_ID3Tag.Enabled = False
        ExpandablePanel_ID3Tag.Expanded = False
        btn_RefreshTree.Enabled = False
        Panel_Geraetehilfe.Visible = False

        btn_Geraetloeschen.Enabled = False
        btn_Playlisten.Enabled = False
        btn_Synchronisieren.Enabled = False
        ItemContainer_PlaylistBearbeiten.Visible = False
        btn_AddToPlaylist.Enabled = False
        btn_RemoveFromPlaylist.Enabled = False

        btn_EjectiPod.Enabled = False
        btn_iPod_DelAll.Enabled = False

        ' The grid is cleared, and the device controls stay disabled until a node is selected
        ' again after the rebuild.
        ClearGrid(0)

        ' These three font opening tags give each folder's children their text color. They are
        ' stripped from every node below and put back at the end, so repeated rebuilds do not
        ' stack tags.
        Dim vPlayerItalic As String = "<font color='Black'>"
        Dim vPlayerBold As String = "<font color='SteelBlue'>"
        Dim vPlayerLine As String = "<font color='Gray'>"

        ' Song counts are refreshed before the Player table is read, so that the TrackCount column
        ' shown in a full build is current.
        Call WP.Update_PlayerSongCounts()


        ' Each of the six marker colors uses the user's name from the settings when one is set, or
        ' the language text otherwise. The same text goes on both button sets.
        Dim MarkColr1 As String = ""
        MarkColr1 = LangTxt(1853)
        If Not CUsettings.Bibliothek.FarbName1 = "" Then MarkColr1 = CUsettings.Bibliothek.FarbName1
        btn_Markierung_1.Text = MarkColr1
        btn_Markierung_01.Text = MarkColr1

        Dim MarkColr2 As String = ""
        MarkColr2 = LangTxt(1854)
        If Not CUsettings.Bibliothek.FarbName2 = "" Then MarkColr2 = CUsettings.Bibliothek.FarbName2
        btn_Markierung_2.Text = MarkColr2
        btn_Markierung_02.Text = MarkColr2

        Dim MarkColr3 As String = ""
        MarkColr3 = LangTxt(1855)
        If Not CUsettings.Bibliothek.FarbName3 = "" Then MarkColr3 = CUsettings.Bibliothek.FarbName3
        btn_Markierung_3.Text = MarkColr3
        btn_Markierung_03.Text = MarkColr3

        Dim MarkColr4 As String = ""
        MarkColr4 = LangTxt(1856)
        If Not CUsettings.Bibliothek.FarbName4 = "" Then MarkColr4 = CUsettings.Bibliothek.FarbName4
        btn_Markierung_4.Text = MarkColr4
        btn_Markierung_04.Text = MarkColr4

        Dim MarkColr5 As String = ""
        MarkColr5 = LangTxt(1857)
        If Not CUsettings.Bibliothek.FarbName5 = "" Then MarkColr5 = CUsettings.Bibliothek.FarbName5
        btn_Markierung_5.Text = MarkColr5
        btn_Markierung_05.Text = MarkColr5

        Dim MarkColr6 As String = ""
        MarkColr6 = LangTxt(1858)
        If Not CUsettings.Bibliothek.FarbName6 = "" Then MarkColr6 = CUsettings.Bibliothek.FarbName6
        btn_Markierung_6.Text = MarkColr6
        btn_Markierung_06.Text = MarkColr6


        ' The screen area of the tree is captured and covered with the stretched Weiss_75Proz
        ' image. This gives a faded picture of the old tree, which is shown while the tree itself
        ' is hidden during the rebuild.
        Dim img As New Bitmap(Tree1.Width, Tree1.Height, Imaging.PixelFormat.Format32bppArgb)

        Dim GCS As Graphics = Graphics.FromImage(img)
        ' Any failure while capturing is ignored, so the panel is then shown without a background
        ' image.
        Try

            GCS.CopyFromScreen(Tree1.PointToScreen(New Point(Tree1.Left, Tree1.Top - RibbonBar3.Height)), New Point(0, 0), New Size(Tree1.Width, Tree1.Height), CopyPixelOperation.SourceCopy)
            GCS.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            GCS.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            GCS.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            GCS.DrawImage(My.Resources.Weiss_75Proz, 0, 0, Tree1.Width, Tree1.Height)

            Panel_GeraeteListen.BackgroundImageLayout = ImageLayout.None
            Panel_GeraeteListen.BackgroundImage = img

        Catch ex As Exception
        End Try

        Tree1.Visible = False
        Panel_GeraeteListen.Dock = DockStyle.Fill
        Panel_GeraeteListen.Visible = True

        Grid1.Enabled = False
        ExpandablePanel_ID3Tag.Enabled = False
        Panel_Player.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the panel and the wait cursor paint before the long device scans block the
        ' UI thread.
        My.Application.DoEvents()


        ' The connection is opened only in a full build. It is closed and disposed after the
        ' scans, or at the early exit.
        Dim OLEDB_Connection As New OleDbConnection(oConnConStr)
        Dim OLECommand As New OleDbCommand
        OLECommand.Connection = OLEDB_Connection
        Dim OLEReader As OleDbDataReader = Nothing


        Dim optionFolder As Node = Nothing
        Dim bekanntesFolder As Node = Nothing
        Dim bekannteFolder As Node = Nothing


        If FullBuild Then
            optionFolder = New Node
            bekanntesFolder = New Node
            bekannteFolder = New Node
        Else
            optionFolder = Tree1.FindNodeByName("ANGESCHLOSSEN")
            bekanntesFolder = Tree1.FindNodeByName("BEKANNT")
            bekannteFolder = Tree1.FindNodeByName("TN_Erkannte")
        End If

        With Tree1
            .BeginUpdate()

            ' A full build discards all nodes and recreates the three folder headers. Each header
            ' takes a font tag with its last character ">" removed, so that a Size attribute fits
            ' inside it; for example "<font color='Black'>" becomes "<font color='Black'
            ' Size='12'><b>…</b></font>".
            If FullBuild Then
                .Nodes.Clear()
                With optionFolder
                    .Name = "ANGESCHLOSSEN"
                    .Text = Strings.Left(vPlayerItalic, Len(vPlayerItalic) - 1) & " Size='12'><b>" & LangTxt(2425) & "</b></font>"
                    .Image = My.Resources.Geraet_Angeschlossen_24
                    .Selectable = False
                End With
                .Nodes.Add(optionFolder)
                With bekanntesFolder
                    .Name = "BEKANNT"
                    .Text = Strings.Left(vPlayerBold, Len(vPlayerBold) - 1) & " Size='12'><b>" & LangTxt(2426) & "</b></font>"
                    .Image = My.Resources.Geraet_Bekannt_24
                    .Selectable = False
                End With
                .Nodes.Add(bekanntesFolder)
                With bekannteFolder
                    .Name = "TN_Erkannte"
                    .Text = Strings.Left(vPlayerLine, Len(vPlayerLine) - 1) & " Size='12'><b>" & LangTxt(2427) & "</b></font>"
                    .Image = My.Resources.Geraet_Erkannt_24
                    .Selectable = False
                End With
                .Nodes.Add(bekannteFolder)


                'MP3Player öffnen
                OLEDB_Connection.Open()
                OLECommand.CommandText = "SELECT * FROM Player Order BY PlayerName ASC"
                OLEReader = OLECommand.ExecuteReader()

                ' Each row of the Player table, in name order, becomes a node in the known folder
                ' named "PLAYER◊" plus the PlayerID. The later scans find a player's node through
                ' this name.
                Do While OLEReader.Read

                    Dim vPlayerID As String = OLEReader.GetString(OLEReader.GetOrdinal("PlayerID"))
                    Dim vPlayerName As String = Restore_Sonderzeichen(OLEReader.GetString(OLEReader.GetOrdinal("PlayerName")))

                    ' LastSync is stored as an OLE automation date number. If the conversion
                    ' throws, the current time is kept, but the check below still tests the raw
                    ' number.
                    Dim vLastSync As Double = OLEReader.GetValue(OLEReader.GetOrdinal("LastSync"))  ' Date
                    Dim vLastSyncDT As DateTime = Now()
                    Try
                        vLastSyncDT = DateTime.FromOADate(vLastSync)
                    Catch ex As Exception

                    End Try


                    Dim vPlayerTyp As Integer = OLEReader.GetValue(OLEReader.GetOrdinal("PlayerTyp"))
                    Dim vSongCount As Double = OLEReader.GetValue(OLEReader.GetOrdinal("TrackCount"))

                    Dim vFolderAnz As String = Format(OLEReader.GetValue(OLEReader.GetOrdinal("NoFolder")), "#0")

                    Dim vFilAnz As String = Format(OLEReader.GetValue(OLEReader.GetOrdinal("NoFileDelete")), "#0")

                    Dim vMusicOrdner As String = Restore_Sonderzeichen(OLEReader.GetString(OLEReader.GetOrdinal("MusicFolder")))
                    Dim DeviceIcon As Image = My.Resources.MP3_Player_32
                    ' PlayerTyp picks the icon: 1 to 4 have their own images, and any other value
                    ' keeps the default MP3 player image.
                    Select Case vPlayerTyp
                        Case 1
                            DeviceIcon = My.Resources.Player_Benutzerdefiniert_32
                        Case 2
                            DeviceIcon = My.Resources.iPod_32
                        Case 3
                            DeviceIcon = My.Resources.iPhone_als_Icon_32
                        Case 4
                            DeviceIcon = My.Resources.Windowsfahne_32
                    End Select
                    Dim NodePlayer As New Node
                    With NodePlayer
                        .Image = DeviceIcon
                        .Name = "PLAYER◊" + vPlayerID
                        ' Each "&" in the name is doubled before the name goes into the node's
                        ' markup text. The second line shows the sync time, or the not-synced text
                        ' when LastSync is 20000 or less.
                        .Text = "<b>" & Replace(vPlayerName, "&", "&&") & "</b>, " & Format(vSongCount, "##############0") & " " & LangTxt(1496) & "<br/>"
                        If vLastSync > 20000 Then
                            .Text = .Text & "Sync.: " & Format(vLastSyncDT, "g")
                        Else
                            .Text = .Text & "<i>" & LangTxt(2428) & "</i>"
                        End If
                        ' TagString holds four "¦"-separated fields: type, NoFolder, NoFileDelete
                        ' and music folder, e.g. "2¦0¦1¦Music". A connected node later gets two
                        ' more fields appended.
                        .TagString = Format(vPlayerTyp, "#0") & "¦" & vFolderAnz & "¦" & vFilAnz & "¦" & vMusicOrdner
                        ' Types 2 and 3 get the iPod context menu, and all other types get the MP3
                        ' player menu.
                        If vPlayerTyp = 2 Or vPlayerTyp = 3 Then
                            .ContextMenu = Kontext_iPod
                        Else
                            .ContextMenu = Kontext_MP3Player
                        End If
                    End With
                    Call LoadPlaylist(NodePlayer, vPlayerID)

                    bekanntesFolder.Nodes.Add(NodePlayer)
                    bekanntesFolder.Expanded = True
                Loop
                OLEReader.Close()
                OLEDB_Connection.Close()
            Else

                ' New-device nodes are never kept between runs. They are rebuilt from the scans
                ' every time.
                bekannteFolder.Nodes.Clear()

                ' The loop ends only because adding a node to bekanntesFolder takes it out of
                ' optionFolder; nothing else lowers the count. Each moved node keeps only the text
                ' before its last "<br/>" when there is one, which also drops the closing font tag,
                ' and loses its drive prefix and connected tag fields.
                Do While optionFolder.Nodes.Count > 0
                    Dim subItem As Node = optionFolder.Nodes.Item(0)
                    bekanntesFolder.Nodes.Add(subItem)

                    Dim strDrinFirst As String = Replace(subItem.Text, vPlayerItalic, "")
                    Dim intDrinSecond As Integer = strDrinFirst.LastIndexOf("<br/>")
                    If intDrinSecond >= 0 Then strDrinFirst = Strings.Left(strDrinFirst, intDrinSecond)
                    If strDrinFirst.StartsWith("(") AndAlso strDrinFirst.IndexOf("<b>") > 0 Then strDrinFirst = strDrinFirst.Substring(strDrinFirst.IndexOf("<b>"))
                    subItem.Text = strDrinFirst
                    Dim TagFelder() As String = Split(subItem.TagString, "¦")
                    If TagFelder.Length > 4 Then subItem.TagString = String.Join("¦", TagFelder, 0, 4)
                Loop


            End If

        End With


        ' Font tags are removed from the children of all three folders, so that each child can be
        ' wrapped once in the color of the folder it ends up in.
        For Each item As Node In optionFolder.Nodes
            item.Text = Replace(item.Text, "</font>", "")
            item.Text = Replace(item.Text, vPlayerItalic, "")
            item.Text = Replace(item.Text, vPlayerBold, "")
            item.Text = Replace(item.Text, vPlayerLine, "")
        Next

        For Each item As Node In bekanntesFolder.Nodes
            item.Text = Replace(item.Text, "</font>", "")
            item.Text = Replace(item.Text, vPlayerItalic, "")
            item.Text = Replace(item.Text, vPlayerBold, "")
            item.Text = Replace(item.Text, vPlayerLine, "")
        Next

        For Each item As Node In bekannteFolder.Nodes
            item.Text = Replace(item.Text, "</font>", "")
            item.Text = Replace(item.Text, vPlayerItalic, "")
            item.Text = Replace(item.Text, vPlayerBold, "")
            item.Text = Replace(item.Text, vPlayerLine, "")
        Next

        ' Known devices (those with a PLAYER◊ node) go into the first three lists and new devices
        ' into the second three. In each set, the entries at the same index belong to one device.
        ' Info strings have five fields: name¦total size¦free size¦track count¦drive letter.
        Dim PlayerIDList As ArrayList = New ArrayList
        Dim PlayerTypList As ArrayList = New ArrayList
        Dim PlayerInfoList As ArrayList = New ArrayList


        Dim PlayerIDNeuList As ArrayList = New ArrayList
        Dim PlayerTypNeuList As ArrayList = New ArrayList
        Dim PlayerInfoNeuList As ArrayList = New ArrayList


        ' The flag is cleared before the Apple scan and tested right after it. If it is True after
        ' the scan, the method takes the early exit below.
        iPodiPhoneFirstInitRead = False
        If CUsettings.Geraete.disableAppleDevices = False Then
            Try

                For Each Device As IPod In SharePodLib.IPod.GetAllConnectedIPods(IPodLoadAction.DeviceInfo)
                    Dim iPodName As String = ""
                    Dim curPlaylist As Playlist
                    ' The name of the master playlist is used as the device name. If there is no
                    ' master playlist, the device's file system name is used.
                    For Each curPlaylist In Device.Playlists
                        If curPlaylist.IsMaster Then
                            iPodName = curPlaylist.Name
                            Exit For
                        End If
                    Next

                    If iPodName = "" Then
                        iPodName = Device.FileSystem.Name.ToString()
                    End If

                    Dim iPodInfo As String = iPodName & "¦" & FormatiertGroesse(Device.FileSystem.TotalSize, "#") & "¦" & FormatiertGroesse(Device.FileSystem.AvailableFreeSpace, "#") & "¦" & Format(Device.Tracks.Count, "###########0") & "¦"

                    ' Every Apple device ID is "70¦" followed by a serial number. The ID built
                    ' from the hashing serial and the ID built from the plain serial are both
                    ' passed to the database update before the plain-serial ID is used.
                    Call DB.Update_iPod_Serialnumber("70¦" & Device.DeviceInfo.SerialNumberForHashing.ToString, "70¦" & Device.DeviceInfo.SerialNumber.ToString)
                    Dim newPlayerID As String = "70¦" & Device.DeviceInfo.SerialNumber.ToString
                    PlayerIDList.Add(newPlayerID)
                    PlayerInfoList.Add(iPodInfo)

                    ' Family values 2000 to 2002 are recorded as type 3, and all other families as
                    ' type 2. Devices in SessionIgnorePlayerID are still listed, but they are not
                    ' synced to the database.
                    Select Case Device.DeviceInfo.Family
                        Case 2000, 2001, 2002
                            PlayerTypList.Add("3")
                            If SessionIgnorePlayerID.Contains(newPlayerID) = False Then
                                Call Sync_iPod_zuDBInfos(Device, newPlayerID, "3", iPodName)
                            End If
                        Case Else
                            PlayerTypList.Add("2")
                            If SessionIgnorePlayerID.Contains(newPlayerID) = False Then
                                Call Sync_iPod_zuDBInfos(Device, newPlayerID, "2", iPodName)
                            End If
                    End Select

                Next


            Catch ex As Exception
                Console.WriteLine(ex.Message)
                If LCase(ex.Message).Contains(LCase("iTunesDB file not found")) Then
                    GBFunc.GBmsg(LangTxt(2429), LangTxt(2430), MsgboxImage.Information, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End If
            End Try
        End If

        ' Early exit: the tree update is closed and tmr_FullRefresh is enabled. The drive and
        ' Windows Mobile scans, the node moves and the final markup steps are all skipped for this
        ' call.
        If iPodiPhoneFirstInitRead Then
            Tree1.EndUpdate()
            OLEDB_Connection.Dispose()
            GCS.Dispose()
            iPodiPhoneFirstInitRead = False
            tmr_FullRefresh.Enabled = True
            isBuildTree = False
            Exit Sub
        End If

        For Each DeviceDrive As DriveInfo In My.Computer.FileSystem.Drives

            ' Network, RAM and CD drives are skipped. All other drive types are checked.
            Select Case DeviceDrive.DriveType
                Case DriveType.Network
                Case DriveType.Ram
                Case DriveType.CDRom
                Case Else
                    Dim PlayerID As String = ""

                    ' A drive whose first two characters (letter and colon) match the system
                    ' folder or the program folder is skipped.
                    If UCase(Strings.Left(DeviceDrive.RootDirectory.Name.ToString(), 2)) = UCase(Strings.Left(Folders.SystemFolder, 2)) Or UCase(Strings.Left(DeviceDrive.RootDirectory.Name.ToString(), 2)) = UCase(Strings.Left(Folders.ProgrammeOrdner, 2)) Then


                    ElseIf DeviceDrive.IsReady Then ' Laufwerk ist bereit / vorhanden


                        ' The MountedDevices registry value for the drive letter is read as a
                        ' string. It is used only to recognise USB mass storage drives that have
                        ' no ACAMP3P.xml.
                        Dim hwid As String = GBReg.ReadBinary(HKey.HKLM, "System\MountedDevices", "\DosDevices\" & UCase(Strings.Left(DeviceDrive.RootDirectory.Name, 1)) & ":", "")

                        ' Drives holding an iTunesDB file are left to the SharePodLib scan above,
                        ' so they only write a console line here.
                        If System.IO.File.Exists(UCase(Strings.Left(DeviceDrive.RootDirectory.Name.ToString(), 2)) & "\iPod_Control\iTunes\iTunesDB") = False Then
                            ' KEIN IPOD /IPHONE

                            Dim NewPlayerName As String = DeviceDrive.VolumeLabel

                            ' A drive whose root contains ACAMP3P.xml is read into PlayerLib. It
                            ' counts as known only when the known folder has a node named with
                            ' PlayerLib.PlayerID; in a partial build, the connected nodes were
                            ' moved there earlier in this call.
                            If System.IO.File.Exists(DeviceDrive.RootDirectory.Name.ToString() & "ACAMP3P.xml") Then
                                Call Load_PlayerXML(DeviceDrive.RootDirectory.Name.ToString())

                                Dim PlayerVorhanden As Boolean = False
                                For Each NewNode As Node In bekanntesFolder.Nodes
                                    If NewNode.Name = "PLAYER◊" & PlayerLib.PlayerID Then
                                        PlayerVorhanden = True
                                        PlayerID = PlayerLib.PlayerID
                                        Exit For
                                    End If
                                Next


                                If PlayerVorhanden Then

                                    If Not PlayerLib.Name = "" Then NewPlayerName = PlayerLib.Name

                                    ' A known drive player records its PlayerLib name, sizes,
                                    ' track count and drive letter, and is then synced to the
                                    ' database.
                                    PlayerIDList.Add(PlayerLib.PlayerID)
                                    PlayerTypList.Add(Format(PlayerLib.PlayerTyp, "0"))
                                    PlayerInfoList.Add("" & PlayerLib.Name & "¦" & FormatiertGroesse(DeviceDrive.TotalSize, "#") & "¦" & FormatiertGroesse(DeviceDrive.AvailableFreeSpace, "#") & "¦" & Format(PlayerLib.Tracks.Length, "###########0") & "¦" & UCase(Strings.Left(DeviceDrive.RootDirectory.Name.ToString(), 1)) & ""
                                    )

                                    Call Sync_MP3Player_zuDBInfos(PlayerLib)

                                Else
                                    ' An unknown player keeps the ID from its XML, or gets a new
                                    ' lower-case GUID if the XML has none. Its track count is
                                    ' recorded as -1.
                                    PlayerID = PlayerLib.PlayerID
                                    If PlayerID = "" Then PlayerID = LCase(System.Guid.NewGuid().ToString)

                                    PlayerIDNeuList.Add(PlayerID)

                                    PlayerTypNeuList.Add("0")


                                    If Trim(NewPlayerName) = "" Then
                                        NewPlayerName = LangTxt(2431)
                                    End If

                                    PlayerInfoNeuList.Add("" & NewPlayerName & "¦" & FormatiertGroesse(DeviceDrive.TotalSize, "#") & "¦" & FormatiertGroesse(DeviceDrive.AvailableFreeSpace, "#") & "¦-1¦" & UCase(Strings.Left(DeviceDrive.RootDirectory.Name.ToString(), 1)) & ""
                                    )


                                End If

                            ElseIf UCase(Strings.Left(hwid, 12)) = UCase("_??_USBSTOR#") Then
                                PlayerIDNeuList.Add(LCase(System.Guid.NewGuid().ToString))

                                PlayerTypNeuList.Add("0")

                                If Trim(NewPlayerName) = "" Then
                                    NewPlayerName = LangTxt(2431)
                                End If

                                PlayerInfoNeuList.Add("" & NewPlayerName & "¦" & FormatiertGroesse(DeviceDrive.TotalSize, "#") & "¦" & FormatiertGroesse(DeviceDrive.AvailableFreeSpace, "#") & "¦-1¦" & UCase(Strings.Left(DeviceDrive.RootDirectory.Name.ToString(), 1)) & ""
                                )


                            End If
                        Else
                            Console.WriteLine("Ist ein iPod")
                        End If
                    End If

            End Select
        Next


        If CUsettings.Geraete.disableWindowsMobileDevices = False Then
            If avail_RAPI Then
                If RAPI.DevicePresent Then
                    If RAPI.Connected = False Then
                        ' If the device is present but not connected, a connection is attempted.
                        ' The rest runs only if the device reports as connected afterwards.
                        RAPI.Connect(True, 10)
                    End If

                    If RAPI.Connected Then

                        Dim DeviceMemoryStatus As MEMORYSTATUS
                        RAPI.GetDeviceMemoryStatus(DeviceMemoryStatus)

                        Dim DeviceStorageInformation As STORE_INFORMATION
                        RAPI.GetDeviceStoreInformation(DeviceStorageInformation)

                        Dim DeviceSysteminfos As New SYSTEM_INFO
                        RAPI.GetDeviceSystemInfo(DeviceSysteminfos)


                        Dim DeviceName As String = ""
                        ' The friendly name from the device's Windows CE registry is used as the
                        ' name when the device is listed as new.
                        Dim CEReg As CERegistryKey = CERegistry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows CE Services")
                        DeviceName = CEReg.GetValue("DeviceFriendlyName", "")
                        CEReg.Close()


                        Dim WinMobileName As String = ""
                        Dim regKey As CERegistryKey = CERegistry.LocalMachine.OpenSubKey("Ident")
                        WinMobileName = regKey.GetValue("Name")
                        regKey.Close()

                        Dim NeuPlayer As Boolean = True

                        Dim PlayerID As String = ""

                        ' The device's ACAMP3P.xml is copied to SessionTemp, because
                        ' Load_PlayerXML reads from a folder path. A failed copy is ignored, and
                        ' the XML is loaded only if the copy exists.
                        If RAPI.DeviceFileExists("\ACAMP3P.xml") Then
                            Try
                                RAPI.CopyFileFromDevice(SessionTemp & "ACAMP3P.xml", "\ACAMP3P.xml", True)
                            Catch ex As Exception

                            End Try

                            If File.Exists(SessionTemp & "ACAMP3P.xml") Then
                                Try
                                    ' The attributes of the copy are reset to normal before it is
                                    ' read and deleted. Errors from this step and from the delete
                                    ' are ignored.
                                    SetAttr(SessionTemp & "ACAMP3P.xml", vbNormal)
                                Catch ex As Exception

                                End Try

                                Call Load_PlayerXML(SessionTemp)
                                Try
                                    System.IO.File.Delete(SessionTemp & "ACAMP3P.xml")
                                Catch ex As Exception

                                End Try
                                Dim PlayerVorhanden As Boolean = False

                                ' PlayerID is taken from the XML even when no matching node
                                ' exists, so that a new entry reuses that ID instead of a new
                                ' GUID.
                                PlayerID = PlayerLib.PlayerID
                                For Each NewNode As Node In bekanntesFolder.Nodes
                                    If NewNode.Name = "PLAYER◊" & PlayerLib.PlayerID Then
                                        PlayerVorhanden = True
                                        NeuPlayer = False
                                        Exit For
                                    End If
                                Next

                                If PlayerVorhanden Then

                                    PlayerIDList.Add(PlayerLib.PlayerID)
                                    PlayerTypList.Add(Format(PlayerLib.PlayerTyp, "0"))
                                    ' Windows Mobile entries store "0" for both sizes and leave
                                    ' the drive letter empty. Because of this, the update step
                                    ' below adds no size text for them.
                                    PlayerInfoList.Add(PlayerLib.Name & "¦0¦0¦" & Format(PlayerLib.Tracks.Length, "###########0") & "¦")
                                End If
                            End If
                        End If


                        ' NeuPlayer is still True when there is no XML, when the copy failed, or
                        ' when no node matches the ID. The device is then listed as new with type
                        ' 4 and track count -1.
                        If NeuPlayer Then

                            If PlayerID = "" Then
                                PlayerIDNeuList.Add(LCase(System.Guid.NewGuid().ToString))
                            Else
                                PlayerIDNeuList.Add(PlayerID)
                            End If
                            PlayerTypNeuList.Add("4")

                            If Trim(DeviceName) = "" Then
                                DeviceName = LangTxt(2431)
                            End If

                            PlayerInfoNeuList.Add("" & DeviceName & "¦0¦0¦-1¦")
                        End If

                        ' The connection is closed again after each scan.
                        RAPI.Disconnect()
                    End If
                End If
            End If
        End If


        ' Each known device's node is looked up anywhere in the tree by its PLAYER◊ name. IDs with
        ' no node, e.g. an Apple device that is not in the Player table, are skipped.
        If PlayerIDList.Count > 0 Then
            For pLoopa As Integer = 0 To PlayerIDList.Count - 1

                Dim CurNode As Node = Tree1.FindNodeByName("PLAYER◊" + PlayerIDList.Item(pLoopa))

                If Not CurNode Is Nothing Then
                    Dim DevInfos() As String = Split(PlayerInfoList.Item(pLoopa), "¦")

                    ' Every known info string has five fields, so index 4 always exists. With a
                    ' drive letter, "(E:), " is put in front of the text, and the free and total
                    ' sizes are appended unless both sizes evaluate to 0. Without a drive letter,
                    ' sizes are appended only when both are greater than 0.
                    If DevInfos(4) <> "" Then
                        If Val(DevInfos(1)) = 0 And Val(DevInfos(2)) = 0 Then
                            CurNode.Text = "(" & DevInfos(4) & ":), " & CurNode.Text
                        Else
                            CurNode.Text = "(" & DevInfos(4) & ":), " & CurNode.Text & ", " & DevInfos(2) & " " & LangTxt(2494) & " " & DevInfos(1) & " " & LangTxt(2432)
                        End If
                    Else
                        If Val(DevInfos(1)) > 0 And Val(DevInfos(2)) > 0 Then
                            CurNode.Text &= ", " & DevInfos(2) & " " & LangTxt(2494) & " " & DevInfos(1) & " " & LangTxt(2432)
                        End If
                    End If
                    ' Track count and drive letter are appended as TagString fields five and six.
                    ' A later partial build trims TagString back to four fields.
                    CurNode.TagString &= "¦" & DevInfos(3) & "¦" & DevInfos(4)


                    ' Adding the node to the connected folder takes it out of the known folder.
                    optionFolder.Nodes.Add(CurNode)
                End If
            Next

            optionFolder.Expanded = True


        End If


        If PlayerIDNeuList.Count > 0 Then

            ' Each new device becomes a node named "NEUPLAYER◊" plus its ID, with the name in bold
            ' and the free and total sizes on a second line.
            For pLoopa As Integer = 0 To PlayerIDNeuList.Count - 1
                Dim NewNode As New Node
                With NewNode
                    .Name = "NEUPLAYER◊" + PlayerIDNeuList.Item(pLoopa)

                    Dim DevInfos() As String = Split(PlayerInfoNeuList.Item(pLoopa), "¦")

                    .Text = ("<b>" & DevInfos(0) & "</b><br/>" & DevInfos(2) & " " & LangTxt(2494) & " " & DevInfos(1) & " " & LangTxt(2432))
                    ' New-device TagString has six fields: type, 0, 0, an empty field, drive
                    ' letter and name, e.g. "0¦0¦0¦¦F¦Stick". Windows Mobile entries leave the
                    ' drive field empty.
                    .TagString = PlayerTypNeuList.Item(pLoopa) + "¦0¦0¦¦" + DevInfos(4) + "¦" + DevInfos(0)

                    ' In this method new entries carry only type 0 or type 4. Type 4 replaces the
                    ' text with a heading line followed by the bold name.
                    Select Case Val(PlayerTypNeuList.Item(pLoopa))
                        Case 1
                            .Image = My.Resources.Player_Benutzerdefiniert_Neu_32
                        Case 2
                            .Image = My.Resources.iPod_Neu_32
                        Case 3
                            .Image = My.Resources.iPhone_als_Icon_Neu_32
                        Case 4
                            .Image = My.Resources.Windowsfahne_32
                            .Text = LangTxt(2433) & "<br/><b>" & DevInfos(0) & "</b>"
                        Case Else
                            .Image = My.Resources.MP3_Player_Neu_32
                    End Select
                End With
                bekannteFolder.Nodes.Add(NewNode)


            Next

            bekannteFolder.Expanded = True
        End If

        ' The close is wrapped because in a partial build the connection was never opened.
        Try
            OLEDB_Connection.Close()
        Catch ex As Exception

        End Try
        OLEDB_Connection.Dispose()

        GCS.Dispose()
        Panel_GeraeteListen.BackgroundImage = Nothing
        img.Dispose()

        ' Each child is wrapped again in the color tag of the folder it now sits in. Connected
        ' nodes therefore change color when they move.
        For Each item As Node In optionFolder.Nodes
            item.Text = vPlayerItalic & item.Text & "</font>"
        Next
        For Each item As Node In bekanntesFolder.Nodes
            item.Text = vPlayerBold & item.Text & "</font>"
        Next
        For Each item As Node In bekannteFolder.Nodes
            item.Text = vPlayerLine & item.Text & "</font>"
        Next

        ' A folder header is shown only when it has children.
        optionFolder.Visible = optionFolder.Nodes.Count > 0
        bekannteFolder.Visible = bekannteFolder.Nodes.Count > 0
        bekanntesFolder.Visible = bekanntesFolder.Nodes.Count > 0

        ' The help panel appears only when both the connected and the known folders are empty. New
        ' devices alone do not hide it.
        If optionFolder.Nodes.Count = 0 And bekanntesFolder.Nodes.Count = 0 Then
            Panel_Geraetehilfe.Visible = True
        End If

        btn_RefreshTree.Enabled = True
        Panel_GeraeteListen.Visible = False
        Tree1.EndUpdate()

        Tree1.Visible = True



        RibbonBar_Ansicht.Enabled = False
        isBuildTree = False

        ' The device popup and the ribbon widths are rebuilt after the tree, since they follow the
        ' tree's final content.
        Call BuildGeraetePopup()
        checkRibbonsWidth()
        Me.Cursor = Cursors.Default
    End Sub


End Class
