' Runs a help viewer window. At load it reads the command line to find a help archive and an
' optional start page or pane, and points Unzip1 at that archive. It then builds the contents
' tree, keyword index and favourites list from text files read out of the archive into memory.
' Each page shown is a Word document extracted into memory by SeiteOeffnen and loaded into
' TextControl1, which also records it in MyHistory for the back, forward and refresh buttons.
' Search loads each contents page into the hidden TextControl2 to test for the text. Window bounds
' and favourites are written as ini files into the session temp folder and added back into the
' same archive, where later loads read them by bare name.
Imports System.Text
Imports DevComponents.DotNetBar


''' <summary>
''' Holds the navigation state shared by the event handlers. Start_Load must run first, because it
''' creates the history and favourite lists and sets the archive that every reading and writing
''' method takes from Unzip1.
''' </summary>
Public Class Start
    'Inhalt der Dateien sind in strukturierter Liste, Kodierung = UTF7

    Dim MyHistory As ArrayList
    ''' <summary>
    ''' Holds whole numbers only and is converted with CInt before indexing MyHistory.
    ''' </summary>
    Dim MyHistoryID As Double
    ''' <summary>
    ''' Set by back, forward and refresh just before calling SeiteOeffnen so the reopened page is
    ''' not appended; SeiteOeffnen resets it to False on each call, so it covers exactly one call.
    ''' </summary>
    Dim DontAddHistory As Boolean = False
    ''' <summary>
    ''' Document names of the favourites, kept in step with ListViewFavoriten by LoadFavoriten and
    ''' SaveFavorites; btn_FavAdd checks it to avoid adding a page twice.
    ''' </summary>
    Dim FavArray As ArrayList
    ''' <summary>
    ''' Passed to every Load; after a load its DocumentTitle holds the title of the document just
    ''' loaded, which favourites and search hits use as their display text.
    ''' </summary>
    Dim TXLS As New TXTextControl.LoadSettings

    ''' <summary>
    ''' Document named on the command line, normalised to end in ".doc"; empty means the first tree
    ''' node is selected at load.
    ''' </summary>
    Dim StartDatei As String
    ''' <summary>
    ''' Navigation pane to open at load: "Inhalt", "Index" or "Search".
    ''' </summary>
    Dim StartKate As String
    ''' <summary>
    ''' Filled by GetInhalt and selected at the end of Start_Load when StartDatei is set.
    ''' </summary>
    Dim StartNode As TreeNode


    ''' <summary>
    ''' Bounds and window state read from the personal ini; SavePersonalSettings writes these loaded
    ''' values back when the window is not in the normal state.
    ''' </summary>
    Dim MLeft As Integer
    Dim MTop As Integer
    Dim MWidth As Integer
    Dim MHeight As Integer
    Dim MWinState As Integer

    ''' <summary>
    ''' Fetches every caption by number from GB_Helper.LangTxt; the RecalcSize and RecalcLayout
    ''' calls afterwards let the navigation buttons resize to the new text lengths.
    ''' </summary>
    Private Sub SetLangTexte()
        Me.Text = GB_Helper.LangTxt(606)
        btn_Nav_Inhalt.Text = GB_Helper.LangTxt(607)
        btn_Nav_Index.Text = GB_Helper.LangTxt(608)
        btn_Nav_Suchen.Text = GB_Helper.LangTxt(609)
        btn_Nav_Favoriten.Text = GB_Helper.LangTxt(610)
        Label2.Text = GB_Helper.LangTxt(611)
        txt_Index.WatermarkText = GB_Helper.LangTxt(612)
        Label1.Text = GB_Helper.LangTxt(613)
        txt_Suche.WatermarkText = GB_Helper.LangTxt(614)
        btn_Suchen.Text = GB_Helper.LangTxt(615)
        btn_FavAdd.Text = GB_Helper.LangTxt(616)
        btn_FavRemove.Text = GB_Helper.LangTxt(617)
        btn_Nav_Favoriten.RecalcSize()
        btn_Nav_Index.RecalcSize()
        btn_Nav_Inhalt.RecalcSize()
        btn_Nav_Suchen.RecalcSize()
        NavigationPane1.RecalcLayout()
    End Sub

    ''' <summary>
    ''' Settings are saved each time the window loses focus, so they reach the archive even if the
    ''' form is never closed normally.
    ''' </summary>
    Private Sub Start_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Call SavePersonalSettings()

    End Sub
    ''' <summary>
    ''' The session temp folder holds extracted icons and the ini files written for the archive, and
    ''' it is cleared here and again on closing.
    ''' </summary>
    Private Sub Start_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        GB_Helper.GBFF.DeleteDir(GB_Helper.SessionTemp, False)
    End Sub

    Private Sub Start_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GB_Helper.GBFF.DeleteDir(GB_Helper.SessionTemp, False)
        Call SavePersonalSettings()
    End Sub

    ''' <summary>
    ''' Builds the whole window before showing it; the order matters because the tree needs the
    ''' archive, and the start node chosen by GetInhalt is used further down.
    ''' </summary>
    Private Sub Start_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stays hidden while it is built and is shown once with its final bounds near the
        ' end of this method.
        Me.Hide()
        Call SetLangTexte()
        Me.BackColor = Color.WhiteSmoke

        TextControl1.Text = ""
        TextControl1.Font = New Font("Calibri", 11, FontStyle.Regular)
        MyHistory = New ArrayList()
        MyHistoryID = 0
        FavArray = New ArrayList()

        ' Every file extracted or written during the session goes into this subfolder of the temp
        ' path.
        GB_Helper.SessionTemp = CStr(GB_Helper.GBFF.TempPath() & "ZENTALIO\")
        GB_Helper.GBFF.MakeDir(GB_Helper.SessionTemp)

        StartKate = "Inhalt"
        StartDatei = ""

        Dim i As Integer
        ' Quotes are stripped and only arguments longer than five characters after trimming are
        ' examined, so "/index" (six) passes but a bare "/x" is ignored.
        For i = LBound(GB_Helper.CommandoZeile) To UBound(GB_Helper.CommandoZeile)
            GB_Helper.CommandoZeile(i) = Replace(GB_Helper.CommandoZeile(i), Chr(34), "")
            If Len(Trim(LCase(GB_Helper.CommandoZeile(i)))) > 5 Then
                ' An argument ending in ".zentalio" that exists on disk becomes HelpFile; if
                ' several qualify, the last one wins.
                If Strings.Right(Trim(LCase(GB_Helper.CommandoZeile(i))), 9) = ".zentalio" Then
                    If GB_Helper.GBFF.FileExist(Trim(GB_Helper.CommandoZeile(i))) = True Then
                        HelpFile = Trim(GB_Helper.CommandoZeile(i))
                    End If
                ElseIf Strings.Left(Trim(GB_Helper.CommandoZeile(i)), 1) = "/" Then
                    ' For a switch with a colon, the text between the first and second colon names
                    ' the start page and the contents pane is forced; "/page:Drucken" gives
                    ' "Drucken".
                    If InStr(GB_Helper.CommandoZeile(i), ":", CompareMethod.Binary) > 0 Then
                        StartKate = "Inhalt"
                        Dim MyTemp() As String = Split(GB_Helper.CommandoZeile(i), ":")
                        If UBound(MyTemp) >= 1 Then
                            StartDatei = Trim(Replace(MyTemp(1), Chr(34), ""))
                        End If
                    Else
                        ' Only "/index" and "/search" pick other panes; any other switch without a
                        ' colon falls back to the contents pane.
                        Select Case Trim(LCase(GB_Helper.CommandoZeile(i)))
                            Case "/index"
                                StartKate = "Index"
                            Case "/search"
                                StartKate = "Search"
                            Case Else
                                StartKate = "Inhalt"
                        End Select
                    End If
                End If
            End If

        Next i

        ' Names without a ".doc" ending get one: "Drucken" becomes "Drucken.doc", "ab" becomes
        ' "ab.doc", and "Hilfe.DOC" stays as it is because the check uses lower case.
        If StartDatei <> "" Then
            If Len(StartDatei) < 5 Then
                StartDatei = StartDatei & ".doc"
            Else
                If LCase(Strings.Right(StartDatei, 4)) <> ".doc" Then
                    StartDatei = StartDatei & ".doc"
                End If
            End If

        End If

        Console.WriteLine(HelpFile)

        ' Without an archive there is nothing to show, and End terminates the application at once.
        If HelpFile = "" Then End

        ' Unzip1 is set up once here; GetSettingFile and SeiteOeffnen reuse its archive and
        ' decryption settings, and Zip1 and Unzip2 copy them from it.
        With Unzip1
            .ZIPFile = HelpFile
            .Destination = GB_Helper.SessionTemp
            .DecryptFlag = True
            .DecryptCode = "<help-archive-password>"
        End With

        ' Bounds are set before WindowState, so a window restored from the maximized state returns
        ' to the saved normal bounds.
        Call LoadPersonalSettings()
        Me.Bounds = New System.Drawing.Rectangle(MLeft, MTop, MWidth, MHeight)
        Me.WindowState = MWinState

        With ListViewFavoriten
            .BeginUpdate()
            ' Example: a 250 px wide list with a 17 px scroll bar gets a 229 px column, so its
            ' single column fills the list without a horizontal scroll bar.
            .Columns(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4
            .EndUpdate()
        End With

        With ListViewSuche
            .BeginUpdate()
            .Columns(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4
            .EndUpdate()
        End With

        With ListViewIndex
            .BeginUpdate()
            .Columns(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4
            .EndUpdate()
        End With

        ' TextControl2 gets a fixed size and is moved three screen widths to the right, so it
        ' stays off screen while the search loads documents into it.
        With TextControl2
            .Size = New Size(1024, 768)
            .Left = Screen.PrimaryScreen.WorkingArea.Width * 3
        End With

        ' Getsettings fills the image list and window title, GetInhalt builds the tree and chooses
        ' StartNode, GetIndex fills the keyword list and LoadFavoriten the favourites.
        Call Getsettings()
        Call GetInhalt()
        Call GetIndex()
        Call LoadFavoriten()

        ' Checking a navigation button selects its pane.
        Select Case StartKate
            Case "Index"
                btn_Nav_Index.Checked = True
            Case "Search"
                btn_Nav_Suchen.Checked = True
            Case Else
                btn_Nav_Inhalt.Checked = True
        End Select

        ' Selecting a node raises AfterSelect, which opens its page. The Try blocks cover an empty
        ' tree, where StartNode is Nothing or Nodes(0) does not exist.
        If StartDatei <> "" Then

            Try
                TreeInhalt.SelectedNode = StartNode
                TreeInhalt.SelectedNode.EnsureVisible()
            Catch ex As Exception

            End Try
        Else
            Try
                TreeInhalt.SelectedNode = TreeInhalt.Nodes(0)
                TreeInhalt.SelectedNode.EnsureVisible()
            Catch ex As Exception

            End Try

        End If

        Me.Show()

        ' An earlier instance is asked to close, and messages are pumped every 300 ms until only one
        ' process of this name remains, at most nine times as GBFunc.Programm_Schliessen asks in 001:
        ' one that stays open (another user's, or one that refuses) is then left running.
        If PrevPrcs IsNot Nothing Then
            PrevPrcs.CloseMainWindow()
            Dim Versuche As Integer = 0
            Do While Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 And Versuche < 9
                Versuche += 1
                Threading.Thread.Sleep(300)
                My.Application.DoEvents()
            Loop

        End If
    End Sub

    Private Sub LoadPersonalSettings()
        ' The file name is built from both the user and the computer name, so each user and
        ' machine pair keeps its own entry in the archive.
        Dim ordnername As String = GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61)
        Dim compname As String = GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61)

        ' Lines have the form Key=Value. Key names must match exactly, Val reads the leading
        ' number of the value, and unknown or malformed lines are ignored.
        Dim SetInhalt As String = GetSettingFile(ordnername & "_" & compname & "_Personal.ini")
        Dim ZeilenArray() As String = Split(SetInhalt, vbCrLf)
        Dim tmpInhalt() As String
        Dim z As Integer

        MLeft = 0
        MTop = 0
        MWidth = 0
        MHeight = 0
        MWinState = 0

        For z = 0 To UBound(ZeilenArray)
            tmpInhalt = Split(ZeilenArray(z), "=")
            If UBound(tmpInhalt) >= 1 Then
                Select Case Trim(tmpInhalt(0))
                    Case "Left"
                        MLeft = Val(tmpInhalt(1))
                    Case "Top"
                        MTop = Val(tmpInhalt(1))
                    Case "Width"
                        MWidth = Val(tmpInhalt(1))
                    Case "Height"
                        MHeight = Val(tmpInhalt(1))
                    Case "Windowstate"
                        MWinState = Val(tmpInhalt(1))
                End Select
            End If
        Next


        ' All four zero means there is no usable file. The window then takes the right half of the
        ' working area at two thirds height; a 1920×1080 area at left 0 gives Left 960, Width 960,
        ' Height 720.
        If MLeft = 0 And MTop = 0 And MWidth = 0 And MHeight = 0 Then
            MLeft = (Screen.PrimaryScreen.WorkingArea.Width / 2 + Screen.PrimaryScreen.WorkingArea.Left)
            MTop = 0
            MWidth = (Screen.PrimaryScreen.WorkingArea.Width / 2)
            MHeight = (Screen.PrimaryScreen.WorkingArea.Height * 2 / 3)
        End If

    End Sub

    ''' <summary>
    ''' Writes the same Key=Value lines LoadPersonalSettings reads, with Windowstate last and no
    ''' line break after it; Format with an empty pattern gives the plain number text.
    ''' </summary>
    Private Sub SavePersonalSettings()
        Dim Inhalt As String = ""
        With Me
            ' Only the normal state has bounds worth restoring; otherwise the loaded values are
            ' written back, so maximizing does not replace the remembered normal size.
            If .WindowState = FormWindowState.Normal Then
                Inhalt = Inhalt & "Left=" & Format(.Bounds.Left, "") & vbCrLf
                Inhalt = Inhalt & "Top=" & Format(.Bounds.Top, "") & vbCrLf
                Inhalt = Inhalt & "Width=" & Format(.Bounds.Width, "") & vbCrLf
                Inhalt = Inhalt & "Height=" & Format(.Bounds.Height, "") & vbCrLf
            Else
                Inhalt = Inhalt & "Left=" & Format(MLeft, "") & vbCrLf
                Inhalt = Inhalt & "Top=" & Format(MTop, "") & vbCrLf
                Inhalt = Inhalt & "Width=" & Format(MWidth, "") & vbCrLf
                Inhalt = Inhalt & "Height=" & Format(MHeight, "") & vbCrLf
            End If
            Inhalt = Inhalt & "Windowstate=" & Format(CInt(.WindowState), "#0")
        End With
        ' Any older file is deleted before the new one is written into the session folder.
        GB_Helper.GBFF.DeleteFile(GB_Helper.SessionTemp & GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Personal.ini", False, False)
        GB_Helper.GBFF.CreateFile(GB_Helper.SessionTemp & GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Personal.ini", Inhalt, False)

        ' The file is added to the same archive with the same encryption used for reading.
        ' Directory names are left out, so the entry is stored under the bare name GetSettingFile
        ' asks for. Assigning ActionDZ runs the action.
        With Zip1
            .ZIPFile = Unzip1.ZIPFile
            .CompressionFactor = 19
            .EncryptCode = Unzip1.DecryptCode
            .EncryptFlag = Unzip1.DecryptFlag
            .AllQuiet = True
            .QuietFlag = True
            .RecurseFlag = False
            .NoDirectoryEntriesFlag = True
            .NoDirectoryNamesFlag = True
            ' The path is quoted because the temp folder path can contain spaces.
            .ItemList = Chr(34) & GB_Helper.SessionTemp & GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Personal.ini" & Chr(34)
            .ActionDZ = CDZipSNET.DZACTION.ADD
        End With


        GB_Helper.GBFF.CreateFile(GB_Helper.SessionTemp & GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Personal.ini", Inhalt, False)

    End Sub

    ''' <summary>
    ''' Reads Settings.ini, whose keys are compared in lower case here, unlike the personal ini.
    ''' "icons" gives the highest icon number and "titel" replaces the window caption with its value
    ''' plus a suffix.
    ''' </summary>
    Private Sub Getsettings()
        Dim SetIcons As Integer = 0

        Dim SetInhalt As String = GetSettingFile("Settings.ini")
        Dim ZeilenArray() As String = Split(SetInhalt, vbCrLf)
        Dim tmpInhalt() As String
        Dim z As Integer


        For z = 0 To UBound(ZeilenArray)
            tmpInhalt = Split(ZeilenArray(z), "=")
            If tmpInhalt.Length >= 2 Then
                Select Case LCase(Trim(tmpInhalt(0)))
                    Case "icons"
                        SetIcons = Val(tmpInhalt(1))
                    Case "titel"
                        Me.Text = tmpInhalt(1) & " -  Hilfe"
                End Select
            End If
        Next

        ' Extracts every entry matching Icons\*.ico flat into the session folder, overwriting
        ' older copies.
        With Unzip2
            .ZIPFile = Unzip1.ZIPFile
            .Destination = GB_Helper.SessionTemp
            .AllQuiet = True
            .QuietFlag = True
            .RecurseFlag = False
            .NoDirectoryItemsFlag = True
            .NoDirectoryNamesFlag = True
            .OverwriteFlag = True
            .Filespec = "Icons\*.ico"
            .Destination = GB_Helper.SessionTemp
            .DecryptCode = Unzip1.DecryptCode
            .DecryptFlag = Unzip1.DecryptFlag
            .ActionDZ = CDUnZipSNET.DUZACTION.EXTRACT
        End With

        ImageList1.Images.Clear()
        My.Application.DoEvents()

        ' The loop includes SetIcons, so a value of 3 loads 000000.ico to 000003.ico, four files.
        ' Each key is the same six-digit string the tree nodes use as ImageKey. Missing or
        ' unreadable files are skipped by the empty Catch, and each loaded file is deleted
        ' afterwards.
        For i As Integer = 0 To SetIcons
            Try
                ImageList1.Images.Add(Format(i, "000000"), New Icon(GB_Helper.SessionTemp & Format(i, "000000") & ".ico"))
                GB_Helper.GBFF.DeleteFile(GB_Helper.SessionTemp & Format(i, "000000") & ".ico", False, False)
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Builds the contents tree from Inhalt.ini. Fields are split on "|": 0 icon number, 1 node
    ''' name, 2 caption, 3 document name, 4 parent name or ROOT, 5 bold flag, 6 italic flag.
    ''' </summary>
    Private Sub GetInhalt()

        Dim SetInhalt As String = GetSettingFile("Inhalt.ini")
        Dim ZeilenArray() As String = Split(SetInhalt, vbCrLf)
        Dim tmpInhalt() As String
        Dim z As Integer
        Dim NewNode As TreeNode
        Dim tmpNode() As TreeNode

        With TreeInhalt
            .BeginUpdate()

            With .Nodes
                .Clear()
                For z = 0 To UBound(ZeilenArray)
                    tmpInhalt = Split(ZeilenArray(z), "|")

                    ' Lines with fewer than seven fields are skipped, including blank lines and
                    ' the single empty line left when the file is missing.
                    If UBound(tmpInhalt) >= 6 Then
                        ' Root node names are trimmed and upper-cased; children name their parent
                        ' in field 4.
                        If Trim(UCase(tmpInhalt(4))) = "ROOT" Then
                            NewNode = New TreeNode()
                            With NewNode
                                .Text = tmpInhalt(2)
                                .Name = Trim(UCase(tmpInhalt(1)))
                                ' Example: icon field "12" gives key "000012", matching the image
                                ' list keys from Getsettings.
                                .ImageKey = Format(Val(tmpInhalt(0)), "000000")
                                .SelectedImageKey = .ImageKey
                                .Tag = tmpInhalt(3)
                                ' Bold counts ten and italic one: flags 1 and 1 give 11, so the
                                ' font is bold italic. Any other total leaves the tree font
                                ' unchanged.
                                Select Case CDbl(Val(tmpInhalt(5)) * 10 + Val(tmpInhalt(6)))
                                    Case 0
                                        .NodeFont = New Font(TreeInhalt.Font, FontStyle.Regular)
                                    Case 1
                                        .NodeFont = New Font(TreeInhalt.Font, FontStyle.Italic)
                                    Case 10
                                        .NodeFont = New Font(TreeInhalt.Font, FontStyle.Bold)
                                    Case 11
                                        .NodeFont = New Font(TreeInhalt.Font, FontStyle.Bold Or FontStyle.Italic)
                                End Select
                            End With
                            ' Each root becomes StartNode, so a child whose document matches
                            ' StartDatei wins only if it comes after the last root line.
                            StartNode = NewNode
                            .Add(NewNode)


                        Else
                            NewNode = New TreeNode()
                            With NewNode
                                .Text = tmpInhalt(2)
                                .Name = tmpInhalt(1)
                                .ImageKey = Format(Val(tmpInhalt(0)), "000000")
                                .SelectedImageKey = .ImageKey
                                .Tag = tmpInhalt(3)

                                Select Case CDbl(Val(tmpInhalt(5)) * 10 + Val(tmpInhalt(6)))
                                    Case 0
                                        .NodeFont = New Font(TreeInhalt.Font, FontStyle.Regular)
                                    Case 1
                                        .NodeFont = New Font(TreeInhalt.Font, FontStyle.Italic)
                                    Case 10
                                        .NodeFont = New Font(TreeInhalt.Font, FontStyle.Bold)
                                    Case 11
                                        .NodeFont = New Font(TreeInhalt.Font, FontStyle.Bold Or FontStyle.Italic)
                                End Select

                            End With
                            ' Find searches the whole tree by name and the child is attached to
                            ' the first match. If the parent is not in the tree yet, the array is
                            ' empty and indexing it throws, so parent lines must come before their
                            ' children.
                            tmpNode = TreeInhalt.Nodes.Find(tmpInhalt(4), True)
                            tmpNode(0).Nodes.Add(NewNode)

                            ' The document name is compared to StartDatei trimmed and
                            ' case-insensitive.
                            If Trim(LCase(tmpInhalt(3))) = Trim(LCase(StartDatei)) Then
                                StartNode = NewNode
                            End If

                        End If
                    End If
                Next
            End With

            ' Brings the first child of the first root into view; the Try covers an empty tree or
            ' a root without children.
            Try
                TreeInhalt.Nodes(0).FirstNode.EnsureVisible()
                TreeInhalt.SelectedNode = TreeInhalt.Nodes(0)
            Catch ex As Exception

            End Try

            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Fills the keyword list from Index.ini lines "keyword|target[|target…]". The first field is
    ''' the text and the rest is rejoined into Tag: "Drucken|a.doc|b.doc" gives Text "Drucken" and
    ''' Tag "a.doc|b.doc".
    ''' </summary>
    Private Sub GetIndex()

        With ListViewIndex
            .BeginUpdate()

            With .Items
                .Clear()
                Dim SetInhalt As String = GetSettingFile("Index.ini")
                Dim ZeilenArray() As String = Split(SetInhalt, vbCrLf)
                Dim tmpInhalt() As String
                Dim z, i As Integer
                Dim NewIndex As ListViewItem

                For z = 0 To UBound(ZeilenArray)
                    tmpInhalt = Split(ZeilenArray(z), "|")

                    If UBound(tmpInhalt) >= 1 Then
                        NewIndex = New ListViewItem()

                        With NewIndex
                            ' A GUID-based name gives each item a unique key, which
                            ' txt_Index_TextChanged uses to find the item again.
                            .Name = "i-" & Guid.NewGuid.ToString
                            .Text = tmpInhalt(0)
                            .Tag = tmpInhalt(1)
                            If UBound(tmpInhalt) > 1 Then
                                For i = 2 To UBound(tmpInhalt)
                                    .Tag += "|" & tmpInhalt(i)
                                Next
                            End If
                        End With
                        .Add(NewIndex)
                    End If
                Next z
            End With

            .Sort()
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Extracts one archive entry by bare name into a 512 KB memory block and decodes it as UTF-7.
    ''' The offsets and block size are reset each time because SeiteOeffnen changes them on the same
    ''' Unzip1.
    ''' </summary>
    Private Function GetSettingFile(ByVal Dateiname As String) As String
        Dim ZeilenArray As String = ""
        With Unzip1 'extrahieren
            .Filespec = Dateiname
            .StartingOffset = 0
            .StartingOffsetH = 0
            .MemoryBlockSize = 512 * 1024
            .MemoryBlockSizeH = 0
            .AllQuiet = True
            .QuietFlag = True
            .ActionDZ = CDUnZipSNET.DUZACTION.TOMEMORY
            ' A nonzero ErrorCode, for example for a missing entry, yields an empty string, which
            ' callers split into one empty line and skip.
            If .ErrorCode = 0 Then
                ZeilenArray = Encoding.UTF7.GetString(.MemoryBlock)
            Else
                ZeilenArray = ""
            End If
        End With
        GetSettingFile = ZeilenArray
    End Function

    ''' <summary>
    ''' Pages sit in the archive under their bare names, so only the last path segment of a link is
    ''' kept: "help/kap/Drucken.doc" becomes "Drucken.doc". Both separators are handled.
    ''' </summary>
    Private Sub TextControl1_HypertextLinkClicked(ByVal sender As Object, ByVal e As TXTextControl.HypertextLinkEventArgs) Handles TextControl1.HypertextLinkClicked
        Dim tmpZiel As String = e.HypertextLink.Target
        Dim tmpARR() As String

        If InStr(tmpZiel, "\", CompareMethod.Binary) > 0 Then
            tmpARR = Split(tmpZiel, "\")
            tmpZiel = tmpARR(UBound(tmpARR))
        End If

        If InStr(tmpZiel, "/", CompareMethod.Binary) > 0 Then
            tmpARR = Split(tmpZiel, "/")
            tmpZiel = tmpARR(UBound(tmpARR))
        End If

        SeiteOeffnen(tmpZiel)
    End Sub

    ''' <summary>
    ''' Extracts a document from the archive into memory and loads it either into the visible
    ''' TextControl1 or, for the search, into the hidden TextControl2. It then updates the back and
    ''' forward buttons from the history position.
    ''' </summary>
    Private Sub SeiteOeffnen(ByVal Dateiname As String, Optional ByVal InTxCtrl2 As Boolean = False)
        ' A new page is appended after every existing entry, and the index jumps to the end. A page
        ' the search loads into the hidden TextControl2 is not shown, so it is not added.
        If DontAddHistory = False And InTxCtrl2 = False Then
            MyHistory.Add(Dateiname)
            MyHistoryID = MyHistory.Count - 1
        End If
        Dim upperMemoryLimit As Double = 0
        DontAddHistory = False

        With Unzip1
            ' The list and event-info actions run first, so zi_oSize holds the entry's
            ' uncompressed size. The buffer gets 5% headroom, so 200000 bytes become 210000.
            .Filespec = Dateiname
            .ActionDZ = CDUnZipSNET.DUZACTION.DZ_LIST
            .ActionDZ = CDUnZipSNET.DUZACTION.DZ_EVENTINFO
            upperMemoryLimit = .zi_oSize * 1.05
            .StartingOffset = 0
            .StartingOffsetH = 0
            .MemoryBlockSize = upperMemoryLimit
            .MemoryBlockSizeH = 0
            .AllQuiet = True
            .QuietFlag = True
            .ActionDZ = CDUnZipSNET.DUZACTION.TOMEMORY
            Try
                ' A search load goes into the hidden control and leaves the visible page as it is;
                ' a normal load clears TextControl1 first and hides table grid lines.
                If InTxCtrl2 Then
                    TextControl2.Load(.MemoryBlock, TXTextControl.BinaryStreamType.MSWord, TXLS)
                Else
                    TextControl1.ResetContents()
                    TextControl1.Load(.MemoryBlock, TXTextControl.BinaryStreamType.MSWord, TXLS)
                    TextControl1.Tables.GridLines = False
                End If
                lbl_Info.Text = ""

            Catch ex As Exception
                Console.WriteLine(ex.Message)
                lbl_Info.Text = ex.Message
            End Try
        End With

        ' Zoom, page size and margins are reapplied to TextControl1 after every call, search loads
        ' included.
        With TextControl1
            .ZoomFactor = SliderZoom.Value
            .PageSize = New Size(827, 1170)
            .PageMargins.Left = 79
            .PageMargins.Top = 59
            .PageMargins.Bottom = 59
            .PageMargins.Right = 59
        End With
        'btn_Zuruck Aktivieren/Deaktivieren btn_Vor
        If MyHistoryID > 0 Then
            btn_Zuruck.Enabled = True
        Else
            btn_Zuruck.Enabled = False
        End If

        If MyHistoryID < MyHistory.Count - 1 Then
            btn_Vor.Enabled = True
        Else
            btn_Vor.Enabled = False
        End If

        Try
            TextControl1.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub StartSeiteOeffen()
        ' The welcome page is opened as a normal new history entry.
        SeiteOeffnen("Willkommen.doc")
    End Sub

    Private Sub btn_Home_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Home.Click
        Call StartSeiteOeffen()
    End Sub

    Private Sub SliderZoom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SliderZoom.ValueChanged
        ' The slider value is the zoom percentage; 125 shows as "125%".
        TextControl1.ZoomFactor = SliderZoom.Value
        SliderZoom.Text = Format(SliderZoom.Value, "##0") & "%"
    End Sub

    Private Sub btn_Zuruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Zuruck.Click
        ' The position moves before loading; the button is disabled at position 0, so the index
        ' stays in range.
        MyHistoryID -= 1
        DontAddHistory = True
        SeiteOeffnen(MyHistory(CInt(MyHistoryID)).ToString)
    End Sub

    Private Sub btn_Vor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Vor.Click
        ' The button is disabled at the last entry, so the incremented position stays inside the
        ' list.
        MyHistoryID += 1
        DontAddHistory = True
        SeiteOeffnen(MyHistory(CInt(MyHistoryID)).ToString)
    End Sub

    Private Sub btn_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Refresh.Click
        ' Reloads the current history entry without appending it again.
        DontAddHistory = True
        SeiteOeffnen(MyHistory(CInt(MyHistoryID)).ToString)
    End Sub

    Private Sub btn_Drucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Drucken.Click
        TextControl1.Print("DordaVia - Hilfe")
    End Sub

    Private Sub TreeInhalt_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeInhalt.AfterSelect
        ' A node with a document opens it. A node without one passes the selection down to its
        ' first descendant that has a document.
        If e.Node.Tag <> "" Then
            SeiteOeffnen(e.Node.Tag)
        Else
            Dim temp As TreeNode
            temp = e.Node
            Try
                ' If the chain of first children ends without a document, temp becomes Nothing and
                ' reading its Tag throws; the Catch leaves temp as Nothing, which the next line
                ' replaces with the first root.
                Do While temp.Tag = ""
                    temp = temp.FirstNode
                Loop
            Catch ex As Exception

            End Try
            If temp Is Nothing Then temp = TreeInhalt.Nodes(0)
            ' Assigning SelectedNode raises AfterSelect again for the found node, and that call
            ' opens its page.
            TreeInhalt.SelectedNode = temp
        End If
    End Sub

    Private Sub TreeInhalt_BeforeCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeInhalt.BeforeCollapse
        ' Top-level nodes cannot be collapsed.
        If e.Node.Level = 0 Then e.Cancel = True
    End Sub

    Private Sub ListViewFavoriten_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewFavoriten.SizeChanged
        With ListViewFavoriten
            .BeginUpdate()
            .Columns(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4
            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Selecting a favourite opens its page; the remove button is enabled only while an item is
    ''' selected.
    ''' </summary>
    Private Sub ListViewFavoriten_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewFavoriten.SelectedIndexChanged
        If ListViewFavoriten.SelectedItems.Count > 0 Then
            btn_FavRemove.Enabled = True
            SeiteOeffnen(CStr(ListViewFavoriten.SelectedItems(0).Tag))
        Else
            btn_FavRemove.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the page at the current history position, titled with TXLS.DocumentTitle. FavArray
    ''' prevents duplicates, and the favourites are saved even when nothing was added.
    ''' </summary>
    Private Sub btn_FavAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FavAdd.Click
        If FavArray.Contains(CStr(MyHistory(CInt(MyHistoryID)).ToString)) = False Then
            Dim NewItem As ListViewItem = New ListViewItem
            With NewItem
                .Text = TXLS.DocumentTitle
                .Name = "a-" & Guid.NewGuid.ToString
                .ImageKey = "Favorit"
                .Tag = CStr(MyHistory(CInt(MyHistoryID)).ToString)
            End With
            ListViewFavoriten.Items.Add(NewItem)
        End If
        Call SaveFavorites()
    End Sub

    Private Sub btn_FavRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FavRemove.Click
        ' Removes the selected favourite and writes the shortened list back to the archive.
        If ListViewFavoriten.SelectedItems.Count > 0 Then
            ListViewFavoriten.Items.Remove(ListViewFavoriten.SelectedItems(0))
            Call SaveFavorites()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds FavArray and the file text from the list in display order. Each line is
    ''' "Name|Tag|Text", the format LoadFavoriten parses, and the file is added to the archive the
    ''' same way as the personal settings.
    ''' </summary>
    Private Sub SaveFavorites()

        FavArray = New ArrayList
        Dim tmpINH As String = ""

        For z As Integer = 0 To ListViewFavoriten.Items.Count - 1
            Dim iLi As ListViewItem = ListViewFavoriten.Items(z)
            FavArray.Add(iLi.Tag)
            tmpINH += iLi.Name + "|" + iLi.Tag + "|" + iLi.Text + vbCrLf
        Next

        GB_Helper.GBFF.DeleteFile(GB_Helper.SessionTemp & GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Favoriten.ini", False, False)
        GB_Helper.GBFF.CreateFile(GB_Helper.SessionTemp & GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Favoriten.ini", tmpINH, False)

        With Zip1
            .ZIPFile = Unzip1.ZIPFile
            .CompressionFactor = 19
            .EncryptCode = Unzip1.DecryptCode
            .EncryptFlag = Unzip1.DecryptFlag
            .AllQuiet = True
            .QuietFlag = True
            .RecurseFlag = False
            .NoDirectoryEntriesFlag = True
            .NoDirectoryNamesFlag = True
            .ItemList = Chr(34) & GB_Helper.SessionTemp & GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Favoriten.ini" & Chr(34)
            .ActionDZ = CDZipSNET.DZACTION.ADD
        End With

        GB_Helper.GBFF.CreateFile(GB_Helper.SessionTemp & GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Favoriten.ini", tmpINH, False)

    End Sub

    ''' <summary>
    ''' Reads the favourites file for this user and computer. Only lines with exactly three fields
    ''' are accepted, so a title containing "|" makes its line be skipped.
    ''' </summary>
    Private Sub LoadFavoriten()

        With ListViewFavoriten
            .BeginUpdate()

            With .Items
                .Clear()
                FavArray = New ArrayList
                Dim SetInhalt As String = GetSettingFile(GB_Helper.GBFF.ErstellDateiname(My.User.Name, 61) & "_" & GB_Helper.GBFF.ErstellDateiname(My.Computer.Name, 61) & "_Favoriten.ini")
                Dim ZeilenArray() As String = Split(SetInhalt, vbCrLf)
                Dim tmpInhalt() As String
                Dim z As Integer
                Dim NewIndex As ListViewItem

                For z = 0 To UBound(ZeilenArray)
                    tmpInhalt = Split(ZeilenArray(z), "|")

                    If UBound(tmpInhalt) = 2 Then
                        NewIndex = New ListViewItem()

                        With NewIndex
                            .Text = tmpInhalt(2)
                            .Name = tmpInhalt(0)
                            .ImageKey = "Favorit"
                            .Tag = tmpInhalt(1)
                            FavArray.Add(tmpInhalt(1))
                        End With
                        .Add(NewIndex)
                    End If
                Next
            End With

            .EndUpdate()
        End With
    End Sub

    Private Sub ListViewSuche_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewSuche.SizeChanged
        With ListViewSuche
            .BeginUpdate()
            .Columns(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4
            .EndUpdate()
        End With
    End Sub

    Private Sub txt_Suche_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Suche.KeyPress
        ' Enter starts a search only with at least two characters and is marked handled in every
        ' case.
        If e.KeyChar = Chr(13) Then
            If txt_Suche.Text.Length >= 2 Then
                btn_Suchen_Click(sender, e)
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub txt_Suche_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Suche.TextChanged
        ' The button is enabled for any non-blank text, so a one-character search is possible by
        ' button but not by Enter.
        btn_Suchen.Enabled = (Trim(txt_Suche.Text) <> "")
    End Sub

    Private Sub btn_Suchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Suchen.Click
        ' The navigation pane is disabled while every contents page is searched; DoEvents lets the
        ' wait cursor appear before the loop starts.
        NavigationPane1.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        My.Application.DoEvents()
        With ListViewSuche
            .BeginUpdate()
            With .Items
                .Clear()
                Dim SetInhalt As String = GetSettingFile("Inhalt.ini")
                Dim ZeilenArray() As String = Split(SetInhalt, vbCrLf)
                Dim tmpInhalt() As String
                Dim z As Integer
                Dim NewIndex As ListViewItem

                For z = 0 To UBound(ZeilenArray)
                    tmpInhalt = Split(ZeilenArray(z), "|")

                    ' Each contents line that names a document is loaded without touching the
                    ' history; a document listed on several lines is searched and listed once per
                    ' line.
                    If UBound(tmpInhalt) >= 6 Then
                        If Trim(tmpInhalt(3)) <> "" Then
                            SeiteOeffnen(tmpInhalt(3), True)
                            With TextControl2
                                ' A search from position 0 that leaves a non-empty selection
                                ' counts as a hit; hits keep the order of Inhalt.ini.
                                .Find(txt_Suche.Text, 0, TXTextControl.FindOptions.NoMessageBox)
                                If .Selection.Length > 0 Then
                                    NewIndex = New ListViewItem

                                    With NewIndex
                                        .ImageKey = "Dokument"
                                        .Text = TXLS.DocumentTitle
                                        .Name = "a-" & Guid.NewGuid.ToString
                                        .Tag = tmpInhalt(3)
                                    End With
                                    ListViewSuche.Items.Add(NewIndex)
                                End If
                            End With
                        End If
                    End If
                Next

            End With

            .EndUpdate()
        End With
        NavigationPane1.Enabled = True
        ' Selecting the first hit opens it through SelectedIndexChanged; the Try covers a search
        ' without hits.
        Try
            txt_Suche.SelectAll()
            ListViewSuche.Items(0).Selected = True
            ListViewSuche.Focus()
        Catch ex As Exception

        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens the chosen hit and marks every occurrence of the search text in yellow, with the
    ''' control hidden while the input position jumps around.
    ''' </summary>
    Private Sub ListViewSuche_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewSuche.SelectedIndexChanged
        If ListViewSuche.SelectedItems.Count = 1 Then

            SeiteOeffnen(CStr(ListViewSuche.SelectedItems(0).Tag))
            TextControl1.Visible = False
            Dim myBOOL As Boolean = False
            Do Until myBOOL = True
                Dim x As Integer
                Dim y As Integer
                ' Each pass searches from one past the input position and wraps to 0 at the end of
                ' the text. Example: with matches at 10 and 50, passes select 10, then 50.
                x = TextControl1.InputPosition.TextPosition + 1
                If x >= TextControl1.TextChars.Count Then
                    x = 0
                End If
                y = TextControl1.InputPosition.TextPosition
                TextControl1.Find(txt_Suche.Text, x, TXTextControl.FindOptions.NoMessageBox)

                ' Only a selection exactly as long as the search text is coloured.
                If TextControl1.Selection.Length = txt_Suche.Text.Length Then
                    TextControl1.Selection.TextBackColor = Color.Yellow
                End If
                ' The loop ends once a search leaves the input position where it was before.
                If TextControl1.InputPosition.TextPosition = y Then myBOOL = True
            Loop
            TextControl1.Visible = True
        End If

    End Sub

    Private Sub btn_Nav_Suchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Nav_Suchen.Click
        ' Opening the search pane clears the previous term and results.
        txt_Suche.Text = ""
        btn_Suchen.Enabled = False
        ListViewSuche.Items.Clear()
        Try
            txt_Suche.Focus()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ListViewIndex_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewIndex.SizeChanged
        With ListViewIndex
            .BeginUpdate()
            .Columns(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4
            .EndUpdate()
        End With
    End Sub

    Private Sub ListViewIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewIndex.Click
        ' A Tag without "|" names one target, and only the part before the first ";" is opened:
        ' "a.doc;Seite" opens "a.doc". Several targets go to a choice dialog.
        If ListViewIndex.SelectedItems.Count = 1 Then
            Dim myArray() As String = Split(CStr(ListViewIndex.SelectedItems(0).Tag), "|")
            If UBound(myArray) = 0 Then
                Dim tmpArray() As String = Split(myArray(0), ";")
                SeiteOeffnen(tmpArray(0))
            Else
                ' The full Tag is handed to the dialog through Auszuwaehlen, and the choice comes
                ' back in Auswahl; empty means nothing was chosen.
                Auszuwaehlen = CStr(ListViewIndex.SelectedItems(0).Tag)
                Auswahl = ""
                Dim frmMA As Form
                frmMA = New frmMehrAuswahl()
                frmMA.ShowDialog(Me)
                Try
                    frmMA.Dispose()
                Catch ex As Exception

                End Try
                If Auswahl <> "" Then SeiteOeffnen(Auswahl)
            End If
        End If


    End Sub

    Private Sub txt_Index_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Index.TextChanged
        Dim NewIndex As ListViewItem = Nothing
        Try
            ' Finds the first item whose text starts with the typed text, then selects it through
            ' its unique Name and scrolls it into view.
            NewIndex = ListViewIndex.FindItemWithText(txt_Index.Text, True, 0)
        Catch ex As Exception

        End Try

        If Not NewIndex Is Nothing Then
            Try
                ListViewIndex.Items(NewIndex.Name).Selected = True
                ListViewIndex.Items(NewIndex.Name).EnsureVisible()
            Catch ex As Exception

            End Try
        End If
    End Sub



    ''' <summary>
    ''' The selection is cleared after key presses, mouse drags and mouse releases, so text in the
    ''' reading view does not stay selected.
    ''' </summary>
    Private Sub TextControl1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextControl1.KeyUp
        With TextControl1
            .Selection.Length = 0
        End With
    End Sub

    Private Sub TextControl1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextControl1.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.None Then
            With TextControl1
                .Selection.Length = 0
            End With
        End If
    End Sub

    Private Sub TextControl1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextControl1.MouseUp
        With TextControl1
            .Selection.Length = 0
        End With
    End Sub
End Class
