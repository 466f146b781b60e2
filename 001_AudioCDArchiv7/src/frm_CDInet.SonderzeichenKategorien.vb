' Converts control characters and some punctuation in text to "<#n>" markers and back, formats
' millisecond durations as minutes:seconds, builds the category combo tree from the Kategorien
' table, and drives the CD detail panel from the list view selection. Category names read from the
' database pass through Restore_Sonderzeichen before they are shown. A selection change in
' ListView1 only starts tmr_LvwCDchange. The tick handler then stops playback and either opens the
' selected CD from its cached search XML or resets the panel through ClearCDInfo. The refresh
' button rebuilds the combo by calling the loader again.
Partial Public Class frm_CDInet
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Sonderzeichen maskieren"

    ''' <summary>
    ''' Returns Text with the listed character codes written as "&lt;#code&gt;" markers, which
    ''' Restore_Sonderzeichen turns back into characters. When NurFehlerAbfangen is True, only
    ''' Chr(0) and the apostrophe are masked; for example "a'b" becomes "a&lt;#39&gt;b". Spaces are
    ''' kept unless LeerzeichenErhalten is False. A MaxTextLaenge of 0 or less means the text is not
    ''' shortened.
    ''' </summary>
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        Dim OutText As String = Text
        Dim CharNr As Double
        Dim P1, P2 As Integer

        If NurFehlerAbfangen = False Then
            CharNr = 0.0
            ' Walks every code from 0 to 255 and replaces each listed character throughout the
            ' text in one Replace call. Characters not named in a Case stay as they are, including
            ' "<", "#" and ">".
            Do While CharNr <= 255.0
                Select Case CharNr
                    ' Code 171 is handled only when WP41Importer is set. It becomes the two
                    ' markers "<#13><#10>", which Restore_Sonderzeichen turns into a carriage
                    ' return and line feed.
                    Case 171
                        If WP41Importer = True Then
                            OutText = Replace(OutText, Chr(CharNr), "<#13><#10>")
                        End If
                    Case 0.0, 1.0, 2.0, 3.0, 4.0, 5.0, 6.0, 7.0, 8.0, 9.0, 10.0, 11.0, 12.0, 13.0, 14.0, 15.0, 16.0, 17.0, 18.0, 19.0, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39
                        If InStr(OutText, Chr(CharNr)) > 0 Then
                            OutText = Replace(OutText, Chr(CharNr), "<#" & Format(CharNr, "") & ">")
                        End If
                End Select

                CharNr += 1
            Loop
        Else
            If InStr(OutText, Chr(0)) > 0 Then OutText = Replace(OutText, Chr(0), "<#0>") 'null
            If InStr(OutText, "'") > 0 Then OutText = Replace(OutText, "'", "<#39>") 'für SQL-Process wichtig bzw. ist bereits bei Eingabe rausgefiltert worden...
        End If

        'Leerzeichen ersetzen
        If LeerzeichenErhalten = False Then
            OutText = Replace(OutText, " ", "<#32>")
        End If

        'MaxTextLaenge bei Bedarf auf kleinere Text-Länge kürzen
        If MaxTextLaenge > 0 Then
            ' Shortening can cut through a marker. If the last "<#" has no ">" after it, the text
            ' is cut just before that "<". For example, "ab<#3" becomes "ab", so no half marker is
            ' left for Restore_Sonderzeichen.
            OutText = TextMaxLaengeCodes(OutText, MaxTextLaenge)
            P1 = InStrRev(OutText, "<#")
            If P1 > 0 Then
                P2 = InStr(P1, OutText, ">")
                If P2 = 0 Then OutText = Strings.Left(OutText, P1 - 1)
            End If
        End If

        Return OutText

    End Function 'Remove_Sonderzeichen

    ''' <summary>
    ''' Finds the first "&lt;#", takes the number up to the next "&gt;", and replaces every copy of
    ''' that marker with Chr of the number. For example, "&lt;#39&gt;" becomes an apostrophe. The
    ''' loop stops when no "&lt;#" is left, or when a "&lt;#" has no "&gt;" after it; in that case
    ''' the rest of the text is returned unchanged.
    ''' </summary>
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim P1, P2, iChar As Integer
        Dim tmpText, strChar As String

        Restore_Sonderzeichen = Text
        tmpText = Text

        P2 = InStr(1, tmpText, "<#")
        Do While P2 > 0
            P2 = InStr(1, tmpText, "<#")
            If P2 > 0 Then
                P1 = InStr(P2 + 1, tmpText, ">")
                If P1 > 0 Then
                    strChar = Mid(tmpText, P2, P1 - P2 + 1)
                    ' These two steps strip the trailing ">" and then the leading "<#", leaving
                    ' only the digits between them.
                    strChar = Strings.Left(strChar, Len(strChar) - 1)
                    strChar = Strings.Right(strChar, Len(strChar) - 2)
                    iChar = Val(strChar)
                    ' Replace handles all occurrences of this marker at once, so each distinct
                    ' code needs only one pass of the loop.
                    tmpText = Replace(tmpText, "<#" & strChar & ">", Chr(iChar))
                Else
                    Exit Do
                End If
            End If
        Loop

        Restore_Sonderzeichen = tmpText

    End Function 'Restore_Sonderzeichen

#End Region

    ''' <summary>
    ''' Assigning MS / 1000 to an Integer rounds to whole seconds, and Int splits the result into
    ''' minutes and seconds. For example, 125600 ms gives 126 s, which is 2 minutes and 6 seconds,
    ''' shown as "2:06".
    ''' </summary>
    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String
        Dim Minuten As Integer
        Dim Sekunden As Integer
        Dim Time As String = ""

        Sekunden = MS / 1000
        Minuten = Int(Sekunden / 60)
        Sekunden = Sekunden - (Minuten * 60)

        While Sekunden >= 60
            Minuten += 1
            Sekunden -= 60
        End While

        If Sekunden < 0 Then Sekunden = 0
        ' Minutes always have at least one digit with no upper limit; seconds are padded to two
        ' digits.
        Time = Format(Minuten, "###########0") & ":" & Format(Sekunden, "00")

        Return Time
    End Function

    ''' <summary>
    ''' Rebuilds cbo_Kategorie. It adds a fixed "no category" node named KATEOHNE, then places each
    ''' category row under the node whose Name matches its ParentID, and finally restores the
    ''' selection taken from frm_CDs.Tree_Kategorien.
    ''' </summary>
    Private Sub Kategorien_in_Combo_Laden()
        Dim OldKateNode, KateNodeName, ParentNodes As String
        Dim NextNodeSuchen As Boolean
        Dim NodeCon() As DevComponents.AdvTree.Node
        Dim firstNode As DevComponents.AdvTree.Node
        Dim KateCombo As DevComponents.DotNetBar.Controls.ComboTree
        Dim Conn As System.Data.OleDb.OleDbConnection
        Dim Cmd As System.Data.OleDb.OleDbCommand
        Dim Rs As System.Data.OleDb.OleDbDataReader
        Dim ArrayList_NodeAdded As ArrayList
        Dim AddedBefore As Integer

        KateCombo = cbo_Kategorie
        KateCombo.Nodes.Clear()

        'Root-Kategorie
        firstNode = New DevComponents.AdvTree.Node
        With firstNode
            .Text = GB_Helper.LangTxt(1473) '"<OHNE KATEGORIE>"
            .Name = "KATEOHNE"
            Try
                .Image = My.Resources.Kategorie_16
            Catch ex As Exception
            End Try
        End With
        ' The root node is added before the database is read. It is therefore the default
        ' selection even if the query fails.
        KateCombo.Nodes.Add(firstNode)

        Conn = New System.Data.OleDb.OleDbConnection(oConnConStr)
        Cmd = New System.Data.OleDb.OleDbCommand
        Cmd.Connection = Conn
        Rs = Nothing
        Try
        Conn.Open()

        NextNodeSuchen = False
        ArrayList_NodeAdded = New ArrayList
' Rows whose parent is not in the tree yet set NextNodeSuchen. The whole query is then read again,
' and passes repeat while rows lack a parent and the last pass added at least one node.
' ArrayList_NodeAdded keeps nodes added in earlier passes from being added a second time.
next_node:
        NextNodeSuchen = False
        AddedBefore = ArrayList_NodeAdded.Count
        Cmd.CommandText = "SELECT KateID, ParentID, KateName FROM Kategorien ORDER BY KateName ASC"
        ' Each pass opens a new reader on the same command. The earlier reader is closed before
        ' the GoTo, because a connection can have only one open reader here.
        Rs = Cmd.ExecuteReader()
        Do While Rs.Read()
            KateNodeName = Rs.GetString(Rs.GetOrdinal("KateID"))
            ParentNodes = Rs.GetString(Rs.GetOrdinal("ParentID"))
            OldKateNode = Restore_Sonderzeichen(Rs.GetString(Rs.GetOrdinal("KateName")))

            Dim NewNode As New DevComponents.AdvTree.Node
            With NewNode
                .Text = OldKateNode
                .Name = KateNodeName
                .Image = My.Resources.Kategorie_16
            End With

            ' An empty ParentID is treated like KATEROOT, so the category becomes a top-level node
            ' next to the "no category" node.
            If ParentNodes = "" Then ParentNodes = "KATEROOT"
            If ParentNodes = "KATEROOT" Then
                If ArrayList_NodeAdded.Contains(NewNode.Name) = False Then
                    Try
                        KateCombo.Nodes.Add(NewNode)
                        ArrayList_NodeAdded.Add(NewNode.Name)
                    Catch ex As Exception
                    End Try
                End If
            Else
                NodeCon = Nothing
                Try
                    ' Find with True searches the whole tree by node Name. The first match,
                    ' NodeCon(0), becomes the parent.
                    NodeCon = KateCombo.Nodes.Find(ParentNodes, True)
                Catch ex As Exception
                End Try
                If NodeCon Is Nothing Then
                    NextNodeSuchen = True
                Else
                    Dim Count As Integer = 0
                    Try
                        Count = NodeCon.Length
                    Catch ex As Exception
                    End Try
                    If Count = 0 Then
                        NextNodeSuchen = True
                    Else
                        If ArrayList_NodeAdded.Contains(NewNode.Name) = False Then
                            Try
                                ' Sorts the parent's existing children before the new node is
                                ' added after them.
                                NodeCon(0).Nodes.Sort()
                            Catch ex As Exception
                            End Try
                            Try
                                NodeCon(0).Nodes.Add(NewNode)
                            Catch ex As Exception
                            End Try
                            Try
                                ArrayList_NodeAdded.Add(NewNode.Name)
                            Catch ex As Exception
                            End Try
                        End If

                    End If
                End If
            End If
        Loop
        Rs.Close()

        If NextNodeSuchen AndAlso ArrayList_NodeAdded.Count > AddedBefore Then GoTo next_node

        Finally
        'Verbindung wieder frei geben
        If Rs IsNot Nothing AndAlso Not Rs.IsClosed Then Rs.Close()
        Conn.Close()
        Conn.Dispose()
        End Try

        Try
            ' The root node is selected first, so it stays selected whenever the lookup below
            ' fails or does not give exactly one node.
            KateCombo.SelectedNode = firstNode
        Catch ex As Exception
        End Try
        Dim SelectID As String = ""
        Try
            'Vorhandene Selektion aus Kategorien-Treeview aus dem Frm_CDs_Allgemein oeffnen
            SelectID = frm_CDs.Tree_Kategorien.SelectedNode.Name
        Catch ex As Exception
        End Try
        NodeCon = Nothing
        Try
            NodeCon = KateCombo.Nodes.Find(SelectID, True) 'Vorhandene Selektion aus Kategorien-Treeview aufrufen
        Catch ex As Exception
        End Try
        If NodeCon Is Nothing = False AndAlso NodeCon.Length > 0 AndAlso NodeCon.Length = 1 Then
            Try
                KateCombo.SelectedNode = NodeCon(0)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' Only starts the timer. Several quick selection changes therefore lead to a single
        ' update, done when the timer ticks.
        tmr_LvwCDchange.Enabled = True
    End Sub

    Private Sub tmr_LvwCDchange_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_LvwCDchange.Tick
        Dim sKey As String
        ' Stops the timer at once, so each armed selection change is handled only once.
        tmr_LvwCDchange.Enabled = False

        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor show before the slower work below starts.
        My.Application.DoEvents()

        'Player aus
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
            Try
                AudioDjStudio1.StopSound(0)
            Catch ex As Exception
            End Try
            Try
                AudioDjStudio1.CloseSound(0)
            Catch ex As Exception
            End Try
            Me.Panel_CDPlayer.Visible = False
        End If

        If ListView1.SelectedItems.Count = 1 Then
            sKey = ListView1.SelectedItems(0).Name
            ' The list item's Name is the key of a cached search result file. The info panel is
            ' shown even when no file exists for that key.
            If IO.File.Exists(CacheOrdner & "Search\CDsearch_" & sKey & ".xml") Then
                EinzelCD_Oeffnen(sKey)
            End If
            Me.Panel_CDInfo.Visible = True
            Me.btn_CDuebernehmen.Enabled = True
        Else
            Me.btn_CDuebernehmen.Enabled = False
            ClearCDInfo()
            Me.Panel_CDInfo.Visible = False
        End If

        ' Runs for both branches, so the highlight is redrawn after each selection change.
        ALRITRA.LvwHighlight(Me.ListView1)
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clears every CD field and rebuilds Grid1 as an empty track table with one fixed header row
    ''' and nine columns, the first of them fixed.
    ''' </summary>
    Private Sub ClearCDInfo()
        Me.TabControl1.SelectedTab = Me.TabItem_Allgemein
        Me.ReflectionImage1.Image = My.Resources.Blank_16
        Me.ReflectionImage1.Tag = ""
        Me.txt_Bezeichnung.Text = ""
        Me.txt_Artist.Text = ""
        Me.txt_Album.Text = ""
        Me.txt_Notiz.Text = ""
        Me.cbo_Bewertung.SelectedIndex = 0

        Me.txt_Nummer1.Text = ""
        Me.num_Nummer2.ValueObject = Nothing
        Me.cbo_Genre.Text = ""
        Me.num_Jahr.ValueObject = Nothing
        Me.chk_MaxiCD.Checked = False
        Me.chk_Sampler.Checked = False
        Me.chk_inBesitz.Checked = False
        Me.chk_Wunschliste.Checked = False
        Me.txt_EAN.Text = ""
        Me.txt_AufbewOrt.Text = ""
        Me.txt_Herausgeber.Text = ""
        Me.txt_Studio.Text = ""
        Me.txt_Komponist.Text = ""
        Me.txt_Dirigent.Text = ""
        Me.txt_Orchester.Text = ""
        Me.txt_Choere.Text = ""
        Me.txt_Solisten.Text = ""
        Me.txt_Kaufdatum.Text = ""
        Me.txt_Bezugsquelle.Text = ""
        Me.num_Kaufpreis.ValueObject = Nothing
        Me.txt_Releasedate.Text = ""

        Dim iC As Integer
        With Me.Grid1
            .BeginUpdate()
            With .Rows
                .Fixed = 1 '1 fixe Zeile
                .Count = 1
                .MinSize = 20
                .MaxSize = 20
            End With
            With .Cols
                .Fixed = 1 '1 fixe Spalte
                .Count = 9
                .MaxSize = 350
                .MinSize = 20
            End With
            ' Clear with All runs after the row and column counts are set and before the header
            ' text is written. Any content and styles from the previous CD are therefore dropped
            ' first.
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)

            .SetData(0, 0, GB_Helper.LangTxt(1575))
            .SetData(0, 1, "", True)
            .SetData(0, 2, GB_Helper.LangTxt(1634)) 'Artist
            .SetData(0, 3, GB_Helper.LangTxt(1417)) 'Bezeichnung
            .SetData(0, 4, GB_Helper.LangTxt(1501)) 'Min
            .SetData(0, 5, GB_Helper.LangTxt(1502)) 'Sec
            .SetData(0, 6, GB_Helper.LangTxt(1635)) 'ms
            .SetData(0, 7, GB_Helper.LangTxt(1459)) 'Länge
            .SetData(0, 8, GB_Helper.LangTxt(1636)) 'Nr

            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            ' Names the columns "NAME_0" to "NAME_8", so they can be addressed by name as well as
            ' by index.
            For iC = 0 To (.Cols.Count - 1)
                .Cols(iC).Name = "NAME_" & Format(iC, "#0")
            Next

            .EndUpdate()
        End With

    End Sub

    Private Sub btn_Refresh_KateCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Refresh_KateCombo.Click
        ' Runs the full rebuild again, so categories changed in the database since the last load
        ' appear in the combo.
        Kategorien_in_Combo_Laden()
    End Sub

End Class
