Imports System.Data.OleDb
Imports System.IO
Imports GB_Helper.GB_Core
Imports GB_Helper.GB_Functions
Imports Microsoft.Win32
Imports XML_Dors.XML_Dors

Partial Public Class WP_Class1
    Public Sub QuickBackup(Optional ByVal BeiStart As Boolean = False, Optional ByVal BeiBeenden As Boolean = False)
        ' Every call is logged first, including calls that then return early because of the checks
        ' below.
        AddToUserActionLog("Schnelldatensicherung", "")
        ' The registry switch only suppresses backups started at program start or exit. A call
        ' with both flags False runs past this check even when DisableAutoBackup is 1. The And is
        ' not short-circuited, so the registry value is read on every call.
        If GBReg.ReadDWord(GB_Helper.HKey.HKLM, RegKey, "DisableAutoBackup", 0) = 1 And (BeiStart Or BeiBeenden) Then
            Console.WriteLine("Autobackups deaktiviert")
            Exit Sub
        End If
        ' Connections whose server type is Access return here, whatever the flags.
        If AppConnDefault.ConnServerTyp = GB_Helper.ConSrv.Access Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Replaces every occurrence of FindWhat, either with plain text or with a hypertext link. A
    ''' null FindWhat does nothing, and a null ReplaceWith is treated as empty, which deletes the
    ''' matches. The tag "&lt;br&gt;" in the replacement becomes a line break.
    ''' </summary>
    Public Sub TextControl_Replace(ByVal TextControl As TXTextControl.TextControl, ByVal FindWhat As String, ByVal ReplaceWith As String, Optional ByVal AlsHyperlink As Boolean = False, Optional ByVal HyperlinkZiel As String = "")
        Dim wdFound As Boolean = True
        Dim SuchStart As Integer = 0
        If ReplaceWith Is Nothing Then
            ReplaceWith = ""
        End If
        If FindWhat Is Nothing Then
            Exit Sub
        End If
        ReplaceWith = Replace(ReplaceWith, "<br>", vbCrLf)
        With TextControl
            ' The loop ends only when Find leaves an empty selection, meaning nothing more was
            ' found from SuchStart on.
            Do Until wdFound = False
                .Find(FindWhat, SuchStart, TXTextControl.FindOptions.NoMessageBox)
                If .Selection.Length > 0 Then
                    ' A link is inserted only when all three conditions hold: AlsHyperlink is set,
                    ' the replacement text is not blank, and the target is not blank. Otherwise
                    ' the match gets plain text.
                    If AlsHyperlink = False Or Trim(ReplaceWith) = "" Or Trim(HyperlinkZiel) = "" Then
                        If ReplaceWith = "" Then
                            .Selection.Text = ""
                        Else
                            .Selection.Text = ReplaceWith
                        End If
                        ' The comparison ignores case. When the placeholder %W.AnweisungsDatei% is
                        ' found, the text just written is overwritten with Anweisung.doc from the
                        ' session folder, loaded as WordprocessingML. If loading fails, the plain
                        ' replacement text stays.
                        Select Case LCase(FindWhat)
                            Case LCase("%W.AnweisungsDatei%")
                                If System.IO.File.Exists(SessionTemp + "Anweisung.doc") Then
                                    Try
                                        .Selection.Load(SessionTemp + "Anweisung.doc", TXTextControl.StreamType.WordprocessingML)
                                    Catch ex As Exception

                                    End Try
                                End If

                        End Select
                    Else
                        ' The match is cleared first, so the link created from ReplaceWith and
                        ' HyperlinkZiel is added at that spot.
                        .Selection.Text = ""
                        Dim hl As New TXTextControl.HypertextLink(ReplaceWith, HyperlinkZiel)
                        .HypertextLinks.Add(hl)
                    End If
                    ' Weiter hinter dem eingefügten Text suchen, damit er nicht selbst wieder gefunden wird
                    SuchStart = .Selection.Start
                    wdFound = True
                Else
                    wdFound = False
                End If
            Loop
        End With
    End Sub
    ''' <summary>
    ''' Colours every hypertext link blue and underlined, or black and not underlined, by selecting
    ''' each link's range in turn. The user's original selection start and length are saved first
    ''' and restored after each link.
    ''' </summary>
    Private Sub HighlightHyperlinks(ByVal tx As TXTextControl.TextControl, ByVal Highlight As Boolean)
        Dim ts As Integer = tx.Selection.Start
        Dim tl As Integer = tx.Selection.Length

        For Each hl As TXTextControl.HypertextLink In tx.HypertextLinks

            ' The selection is placed one position before the link's Start value, and the link's
            ' length is used as is.
            tx.Selection.Start = hl.Start - 1
            tx.Selection.Length = hl.Length
            If Highlight Then
                tx.Selection.ForeColor = System.Drawing.Color.Blue
                tx.Selection.Underline = TXTextControl.FontUnderlineStyle.[Single]
            Else
                tx.Selection.ForeColor = System.Drawing.Color.Black
                tx.Selection.Underline = TXTextControl.FontUnderlineStyle.None
            End If
            tx.Selection.Start = ts
            tx.Selection.Length = tl
        Next
    End Sub
    ''' <summary>
    ''' Scales a picture down so it fits into PixelX by PixelY and writes it as a JPEG to
    ''' Destination. The JPEG quality is clamped to the range 70 to 97. Returns True when both
    ''' Source and Destination exist afterwards. A missing Source returns False without doing any
    ''' work.
    ''' </summary>
    Public Function StandardBildResize_b(ByVal Source As String, ByVal Destination As String, ByVal PixelX As Integer, ByVal PixelY As Integer, Optional ByVal JPGQualitaet As Integer = 92) As Boolean
        Dim bSuccess As Boolean
        Dim orig As System.Drawing.Image = Nothing
        Dim temp As String
        Dim Faktor As Single
        Dim Height As Integer, Width As Integer

        If System.IO.File.Exists(Source) Then

            If JPGQualitaet > 97 Then JPGQualitaet = 97
            If JPGQualitaet < 70 Then JPGQualitaet = 70

            ' The picture is read from a copy under a unique name in the session temp folder, not
            ' from Source itself. The copy is deleted at ExitHere.
            temp = GB_Helper.SessionTemp + Guid.NewGuid.ToString + ".jpg"
            Try
                System.IO.File.Copy(Source, temp, True)
            Catch ex As Exception

            End Try
            bSuccess = False
            Try
                ' Read and written through streams: the picture library of some platforms takes no "\" paths.
                orig = Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(temp))).Clone
                bSuccess = True
            Catch ex As Exception

            End Try

            ' If the picture could not be read, the code jumps past all drawing and saving and
            ' only removes the temp copy.
            If Not bSuccess Then GoTo ExitHere

            Width = orig.PhysicalDimension.Width
            Height = orig.PhysicalDimension.Height
            Dim res As Integer = orig.HorizontalResolution

            Faktor = 1 ' Vorgabe Faktor

            Dim Faktor_X, Faktor_Y As Single

            ' Example: a 1600x1200 picture with a 800x800 limit gives factors 2 and 1.5. The
            ' larger one, 2, is used, which gives 800x600, so both sides fit. If either limit is
            ' zero or negative, the factor stays 1 and the size is kept.
            If PixelX > 0 And PixelY > 0 Then
                ' Faktor aus den Bildern ermitteln
                If Width = Height Then
                    ' Square pictures use only PixelX. For example, 1000x1000 with limits 200x100
                    ' gives factor 5 and a 200x200 result.
                    Faktor = Width / PixelX
                Else
                    Faktor_X = Width / PixelX
                    Faktor_Y = Height / PixelY
                    ' Größerer Faktor verwenden
                    If Faktor_X > Faktor_Y Then
                        Faktor = Faktor_X
                    Else
                        Faktor = Faktor_Y
                    End If
                End If
                ' A factor below 1 would enlarge the picture, so small pictures keep their size
                ' and are never scaled up.
                If Faktor < 1 Then Faktor = 1
            End If

            Dim nWidth As Integer
            Dim nHeight As Integer
            ' Dividing as Single and assigning to Integer rounds the result to the nearest whole
            ' number. The values are then forced to at least 1 pixel, because a zero-size bitmap
            ' cannot be created.
            nWidth = Width / Faktor
            nHeight = Height / Faktor
            If nWidth < 1 Then nWidth = 1
            If nHeight < 1 Then nHeight = 1

            Dim b As New Drawing.Bitmap(nWidth, nHeight)
            Dim g As System.Drawing.Graphics = Drawing.Graphics.FromImage(b)

            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
            g.DrawRectangle(Drawing.Pens.White, -5, -5, b.Width + 10, b.Height + 10)

            Try
                ' If drawing fails, the blank bitmap is still saved.
                g.DrawImage(orig.Clone, 0, 0, nWidth, nHeight)
            Catch ex As Exception
            End Try

            g.Dispose()

            ' Metadata property items of the source are copied one by one onto the new bitmap.
            ' Items the target refuses are skipped individually, so the rest are still copied.
            For Each pi As Imaging.PropertyItem In orig.PropertyItems
                ' The picture library of some platforms refuses property items on a new picture (e.g. a PNG's gamma, id 769): those are left out.
                Try
                    b.SetPropertyItem(pi)
                Catch ex As Exception
                End Try
            Next
            orig = My.Resources.Blank_16
            Try
                orig.Dispose()
            Catch ex As Exception

            End Try

            orig = Nothing
            g = Nothing

            ' The JPEG codec is looked up by MIME type. Only the Quality parameter, holding the
            ' clamped value, is passed to it.
            Dim info As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")
            Dim encoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Compression
            Dim encoderParams As New System.Drawing.Imaging.EncoderParameters(1)
            ' Set the JPEG Previewquality level. 
            Dim encoderParam As New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, JPGQualitaet)
            encoderParams.Param(0) = encoderParam

            Try
                ' FileMode.Create overwrites an existing Destination. A save error is swallowed,
                ' and the return value then depends only on whether the files exist.
                Using fs As New System.IO.FileStream(Destination, System.IO.FileMode.Create)
                    b.Save(fs, info, encoderParams)
                End Using
            Catch ex As Exception

            End Try
            Try
                b.Dispose()
            Catch ex As Exception

            End Try

ExitHere:
            Try

                System.IO.File.Delete(temp)

            Catch ex As Exception

            End Try

        End If

        ' Both files are checked on disk again, so a Destination that existed before this call
        ' also counts as success.
        Return System.IO.File.Exists(Source) And System.IO.File.Exists(Destination)

    End Function
    ''' <summary>
    ''' Returns True when the SQL Server Native Client is usable. If it is missing, the user is
    ''' offered a download and a silent install, and the check is repeated afterwards. It returns
    ''' False when the user declines or when the client is still not found after the install.
    ''' </summary>
    Public Function SQLNativeClientOK() As Boolean
        Dim DwnLoadUrl As String
        Dim DlgText As String
        Dim SQLNCliURL As String
        Dim OK As Boolean
        Dim SQLNCliFile As String

        If GB_Helper.GBReg.IsProgramInstalled("Microsoft SQL Server Native Client", False) = False Then

            OK = False
            ' On 64-bit systems, the client also counts as present when its two library files are
            ' in the system folder, even if the registry check failed.
            If GB_Helper.GBFunc.is64BitSystem Then
                If System.IO.File.Exists(GB_Helper.Folders.SystemFolder + "sqlncli.dll") And _
                                    System.IO.File.Exists(GB_Helper.Folders.SystemFolder + "sqlnclir.rll") Then
                    OK = True
                End If
            End If

            If OK = False Then

                ' An empty language code falls back to "de". The code becomes part of the download
                ' path.
                If LangString = "" Then LangString = "de"

                Dim DownloadStart As Boolean = False
                SQLNCliURL = "https://downloads.example/sqlnativeclient/" + LangString + "/"
                DlgText = ""
                ' The download needs a target folder. If no session temp folder has been set yet,
                ' one is created under the temp path, named after the product.
                If SessionTemp = "" Then
                    SessionTemp = GBFF.TempPath() + GBFF.ErstellDateiname(GB_Helper.Product.Name, 30, False, False, False) + "\"
                    GBFF.MakeDir(SessionTemp)
                End If
                SQLNCliFile = SessionTemp

                ' The installer name and the size shown in the dialog depend on the system's
                ' bitness. The local file name matches the name in the URL.
                If GB_Helper.GBFunc.is64BitSystem Then
                    SQLNCliURL += "sqlncli_x64.msi"
                    DlgText = "(6,35 MByte)"
                    SQLNCliFile += "sqlncli_x64.msi"
                Else
                    SQLNCliURL += "sqlncli.msi"
                    DlgText = "(3,44 MByte)"
                    SQLNCliFile += "sqlncli.msi"
                End If
                Dim result1 As MsgBoxResult
                result1 = GBFunc.GBmsg("Um auf die Internet-Datenbank zugreifen zu können, ist der <Microsoft SQL Server Native Client> für SQL Server 2005 erforderlich. Dieser Client ist auf Ihrem Computer nicht installiert." + vbCrLf + vbCrLf + _
                                "Möchten Sie jetzt diesen Client herunterladen und installieren? " + DlgText, "Microsoft SQL Server Native Client erforderlich", _
                            GB_Functions.MsgboxImage.Softwarepaket, GB_Functions.GBMSGButton.YesNo, MsgBoxResult.Ok, False, False, "", False, "", 30, False)
                If result1 = MsgBoxResult.Yes Then

                    DwnLoad.SourceFile = SQLNCliURL
                    DwnLoad.DestinationFile = SQLNCliFile
                    ' After the download finishes, the quoted installer path is run with "/quiet",
                    ' so msiexec installs without asking anything.
                    DwnLoad.ToDoAfter = Chr(34) + SQLNCliFile + Chr(34)

                    DwnLoad.TDAarguments = "/quiet"

                    Dim DloadFile As New DownloadFile
                    DloadFile.ShowDialog()

                    Dim ProgInstalled As Boolean = False
                    ' After the download dialog closes, the same two checks as above are made
                    ' again, the registry first and then, on 64-bit, the files.
                    ProgInstalled = GB_Helper.GBReg.IsProgramInstalled("Microsoft SQL Server Native Client", False)
                    If ProgInstalled = True Then
                        Return True
                    End If
                    If GB_Helper.GBFunc.is64BitSystem Then
                        If System.IO.File.Exists(GB_Helper.Folders.SystemFolder + "sqlncli.dll") And _
                                                            System.IO.File.Exists(GB_Helper.Folders.SystemFolder + "sqlnclir.rll") Then
                            Return True
                        End If
                        Return False
                    Else
                        Return False
                    End If

                Else
                    Return False
                End If
            End If

            Return True
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Registers this computer in the UNC table of the shared database and enforces the network
    ''' licence count. Returns the number of registered computers. If the licence is exceeded, it
    ''' shows a message and ends the whole application.
    ''' </summary>
    Public Function NetzwerkCheck_ZugriffComputer() As Double
        Dim aConn As New OleDb.OleDbConnection(oConn.ConnectionString)
        Dim aCmd As New OleDbCommand
        aCmd.Connection = aConn
        aConn.Open()
        ' Rows whose last contact is more than 90 date-serial units before now are removed first,
        ' so computers that stopped using the database free their licence slot.
        aCmd.CommandText = "DELETE FROM UNC WHERE LastContact<" + Format(GB_Helper.GBFunc.DateToSerial(Now) - 90) 'alle älter als 90 Tage
        Try
            aCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        aCmd.CommandText = "SELECT COUNT(COMPUTER) FROM UNC"
        Dim aCmdReader As OleDbDataReader = aCmd.ExecuteReader
        aCmdReader.Read()
        ' Menge is the number of computers still registered after the cleanup, this one included
        ' if it is already listed.
        Dim Menge As Double = aCmdReader(0)
        aCmdReader.Close()
        aCmd.CommandText = "SELECT COUNT(Computer) FROM UNC WHERE Computer=?"
        aCmd.Parameters.Clear()
        ' Computers are stored under their encrypted name with special characters removed. The
        ' same transformation is applied on insert and update, so the lookup matches.
        aCmd.Parameters.AddWithValue("Computer", GB_Helper.GBDB.Remove_Sonderzeichen(GB_Helper.GBFF.EncryptString128Bit(My.Computer.Name, "ENCRYPTION_KEY_PLACEHOLDER", False), True, 0, False))
        aCmdReader = aCmd.ExecuteReader
        aCmdReader.Read()
        Dim Gefunden As Boolean = Val(aCmdReader(0)) = 1
        aCmdReader.Close()
        If Gefunden = False Then
            Console.WriteLine(Menge)
            Console.WriteLine(ProductSetting.NetworkLizenz)
            ' Example: 3 registered computers and a licence of 5 means this computer is inserted
            ' and 4 is returned. When Menge exceeds the licence, the else branch runs.
            If Menge <= ProductSetting.NetworkLizenz Then
                aCmd.CommandText = "INSERT INTO UNC (Computer, LastContact) VALUES (?, " +
                                    Format(GB_Helper.GBFunc.DateToSerial(Now)) + ")"
                aCmd.Parameters.Clear()
                aCmd.Parameters.AddWithValue("Computer", GB_Helper.GBDB.Remove_Sonderzeichen(GB_Helper.GBFF.EncryptString128Bit(My.Computer.Name, "ENCRYPTION_KEY_PLACEHOLDER", False), True, 0, False))
                Try
                    aCmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                Menge += 1
            Else
                ' The splash form is hidden only if its window exists, so the error message is not
                ' covered by it.
                If Logo.IsHandleCreated Then
                    Logo.Hide()
                End If
                aConn.Close()
                Dim result11 As MsgBoxResult
                result11 = GBFunc.GBmsg(LangTxt(2937) + " " + Format(Menge) + " " + LangTxt(2938), LangTxt(2939), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, MsgBoxResult.Ok, False, False, "", False, "", 0, True)
                End
            End If
        Else
            ' A known computer only refreshes its LastContact, which keeps it safe from the
            ' 90-unit cleanup.
            aCmd.CommandText = "UPDATE UNC SET LastContact=" + Format(GB_Helper.GBFunc.DateToSerial(Now)) + " WHERE Computer=?"
            aCmd.Parameters.Clear()
            aCmd.Parameters.AddWithValue("Computer", GB_Helper.GBDB.Remove_Sonderzeichen(GB_Helper.GBFF.EncryptString128Bit(My.Computer.Name, "ENCRYPTION_KEY_PLACEHOLDER", False), True, 0, False))
            Try
                aCmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
        aCmdReader.Close()
        aConn.Close()
        Return Menge
    End Function
    ''' <summary>
    ''' Opens the help viewer with the help file for the current language, optionally at a given
    ''' start page. The usage counter is incremented even when nothing can be opened.
    ''' </summary>
    Public Sub HilfeOeffnen(Optional ByVal StartSeite As String = "")
        CUsettings.Nutz.HilfeGeoeffnet += 1
        Dim HS As String = Folders.GBCommonPfad + "DordaVia Help System\ZENTALIO.exe"
        ' When the viewer exists but the language's help file is missing, nothing happens and no
        ' message is shown.
        If System.IO.File.Exists(HS) Then
            If System.IO.File.Exists(Arbeitspfad + LangString + "\" + "Audio-CD-Archiv-v7.zentalio") Then
                ' The viewer path and the help file path are quoted because both may contain
                ' spaces.
                HS = Chr(34) + HS + Chr(34)
                Dim Pfad As String = Chr(34) + Arbeitspfad + LangString + "\" + "Audio-CD-Archiv-v7.zentalio" + Chr(34)
                If StartSeite = "" Then
                    Try
                        System.Diagnostics.Process.Start(HS, Pfad)
                    Catch ex As Exception

                    End Try
                Else
                    Try
                        ' The start page is passed to the viewer as a separate "/file:" argument
                        ' after the help file path.
                        System.Diagnostics.Process.Start(HS, Pfad + " /file:" + StartSeite)
                    Catch ex As Exception

                    End Try
                End If

            End If

        Else
            Dim result12 As MsgBoxResult
            result12 = GBFunc.GBmsg("Das Hilfesystem ist auf Ihrem Computer nicht installiert, oder es kann nicht darauf zugegriffen werden.", "Hilfesystem nicht verfügbar", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, MsgBoxResult.Ok, False, False, "", False, "", 0, False)

        End If
    End Sub
    Public Sub zuAktionenLogHinzu(ByVal Aktion As BenAkt, Optional ByVal Mehr1_250 As String = "", Optional ByVal Mehr2_Memo As String = "")
    End Sub
    ''' <summary>
    ''' Copies the licence string from the registry into the Settings table, where it is stored as
    ''' file content in column sImg of the row 'Setting.Lic'.
    ''' </summary>
    Public Sub SaveLicInDB()
        Dim Lic As String = GBReg.ReadString(GB_Helper.HKey.HKLM, RegKey, WC(3), "")
        Dim TempFile As String = SessionTemp + Guid.NewGuid.ToString + ".bin"
        GBFF.DeleteFile(TempFile, False, False)
        GBFF.CreateFile(TempFile, Lic, False)
        ' Any old row is deleted and an empty one inserted first, because InsertFile addresses the
        ' row through its Entry condition, so the row must already exist.
        GBDB.Execute("DELETE FROM Settings WHERE Entry='Setting.Lic'")
        GBDB.Execute("INSERT INTO Settings (Entry, sVal, sImg) VALUES ('Setting.Lic', '', '')")
        GBDB.InsertFile(TempFile, "Settings", "sImg", "Entry='Setting.Lic'")
        GBFF.DeleteFile(TempFile, False, False)
    End Sub
    ''' <summary>
    ''' Tells whether two titles are equal or contain the same characters in a different order.
    ''' Case, surrounding spaces, é/è versus e, and "und"/"and" versus "&amp;" are ignored first.
    ''' </summary>
    Public Function AnagrammMoeglich(ByVal Text1 As String, ByVal Text2 As String) As Boolean
        Dim T1, T2 As String
        Dim OK As Boolean = False
        T1 = Trim(LCase(Text1))
        T2 = Trim(LCase(Text2))

        If T1 = T2 Then
            OK = True
        Else
            T1 = Replace(T1, "é", "e")
            T1 = Replace(T1, "è", "e")
            T2 = Replace(T2, "é", "e")
            T2 = Replace(T2, "è", "e")

            ' The spaces around "und"/"and" are part of the pattern, so only separate words are
            ' replaced, not parts of longer words.
            T1 = Replace(T1, " und ", " & ")
            T1 = Replace(T1, " and ", " & ")
            T2 = Replace(T2, " und ", " & ")
            T2 = Replace(T2, " and ", " & ")

            ' Both strings are filtered with GBFunc.AllowedChars against the same list of
            ' lower-case letters, umlauts, ß, digits and "&".
            T1 = GBFunc.AllowedChars(LCase(T1), "qwertzuiopüasdfghjklöäyxcvbnmß1234567890&")
            T2 = GBFunc.AllowedChars(LCase(T2), "qwertzuiopüasdfghjklöäyxcvbnmß1234567890&")


            If T1 = T2 Then
                OK = True
            Else
                ' Example: "listen" and "silent" both sort to e,i,l,n,s,t, so the comparison of
                ' each position succeeds and OK stays True. Strings of different length are never
                ' anagrams and keep OK False.
                If Len(T1) = Len(T2) Then 'Anagramm nur dann möglich, wenn beide gleich lang sind.
                    Dim S1, S2 As New System.Collections.ArrayList
                    For I = 1 To Len(T1)
                        S1.Add(Mid(T1, I, 1))
                    Next
                    For I = 1 To Len(T2)
                        S2.Add(Mid(T2, I, 1))
                    Next

                    S1.Sort()
                    S2.Sort()
                    OK = True
                    For I = 0 To S1.Count - 1
                        If S1.Item(I) <> S2.Item(I) Then
                            OK = False
                            Exit For
                        End If
                    Next

                End If
            End If
        End If
        Return OK

    End Function
    ''' <summary>
    ''' Starts collecting Freedb information for a disc ID in a background run, after stopping any
    ''' run still in progress.
    ''' </summary>
    Public Sub Freedb_AlleInfosHolen(ByVal CDDBID As String)

        Dim CDDBIDtrim As String = Trim(LCase(CDDBID))
        ' The comparison uses the trimmed, lower-case ID. An ID that is not exactly 8 characters
        ' long switches to the alternate search and resets both thread flags instead of starting a
        ' lookup.
        If Len(CDDBIDtrim) <> 8 Then
            AlternateFreedbSucheDurch = True
            FreedbCancelThread = False
            FreedbThreadisRunning = False
            Exit Sub
        End If

        ' A running lookup is asked to cancel. Messages are pumped until it clears
        ' FreedbThreadisRunning itself, so two runs never share the flags or AlternateCDs. This
        ' loop waits as long as the flag stays set.
        If FreedbThreadisRunning = True Then
            FreedbCancelThread = True
            Do While FreedbThreadisRunning = True
                My.Application.DoEvents()
            Loop
        End If


        FreedbCancelThread = False
        FreedbSucheCDDBID = CDDBIDtrim
        ' Eleven category folders are created under the session's Freedb folder before the lookup
        ' starts.
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Blues\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Classical\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Country\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Data\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Folk\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Jazz\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Newage\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Reggae\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Rock\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Soundtrack\")
        GB_Helper.GBFF.MakeDir(SessionTemp + "Freedb\Misc\")


        ' The list of alternate discs is replaced with a new, empty one before the new run fills
        ' it.
        AlternateCDs = New System.Collections.ArrayList

        FreedbInfos_als_Thread()

    End Sub

End Class
