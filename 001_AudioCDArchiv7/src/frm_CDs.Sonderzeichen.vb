' Part of the CD form: encodes characters in a string as "<#n>" tokens holding their decimal
' character code, and decodes them again, and also handles the category tree and its panel.
' Remove_Sonderzeichen and Restore_Sonderzeichen are inverses for the codes they cover.
' Kate_checkSelection drives button states, the CD panel title and the CD listing from the current
' tree selection. KategorienArrayNeuAufbauen refills the shared category ID and name lists from
' the tree's root node.
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    Private Sub btn_EQ1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EQ1.Click
        ' Forwards the click, with its original sender, to the main form's equalizer handler.
        frmMain.Equalizer_Button_Click(sender, e)
    End Sub


    Private Sub Panel_Kategorien_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles Panel_Kategorien.ExpandedChanged
        ' The splitter is widened and enabled only while the panel is open. The tree layout is
        ' recalculated and its size handler is called with Nothing arguments, so it refits to the
        ' restored width.
        If Panel_Kategorien.Expanded = True Then
            SplitterV1.Width = 6
            SplitterV1.Enabled = True
            Tree_Kategorien.RecalcLayout()
            Tree_Kategorien_SizeChanged(Nothing, Nothing)
        Else
            SplitterV1.Width = 1
            SplitterV1.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Each listed code becomes "&lt;#" plus the code plus "&gt;", so Chr(34) turns into
    ''' "&lt;#34&gt;". NurFehlerAbfangen = True escapes only Chr(0) and Chr(39). LeerzeichenErhalten
    ''' = False also encodes spaces as "&lt;#32&gt;". A MaxTextLaenge of 0 (the default) means no
    ''' shortening.
    ''' </summary>
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional LeerzeichenErhalten As Boolean = True, Optional MaxTextLaenge As Integer = Nothing, Optional NurFehlerAbfangen As Boolean = False) As String
        Dim sInternText As String
        Dim a As Double
        Dim SO_Pos As Integer
        Dim SO_Pos2 As Integer

        sInternText = Text

        If NurFehlerAbfangen = False Then 'nur nicht zulässige Zeichen abfangen
            For a = 0 To 255
                Select Case a
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, _
                            157, 44, 39
                        If InStr(sInternText, Chr(a)) > 0 Then
                            sInternText = Replace(sInternText, Chr(a), "<#" & Format(a, "") & ">")
                        End If
                    Case 171
                        ' Code 171 is only rewritten when WP41Importer is set. It becomes two
                        ' tokens, which Restore_Sonderzeichen decodes as Chr(13) and Chr(10).
                        If WP41Importer = True Then
                            sInternText = Replace(sInternText, Chr(a), "<#13><#10>")
                        End If
                    Case Else

                End Select
            Next
        Else
            If InStr(sInternText, Chr(0)) > 0 Then
                sInternText = Replace(sInternText, Chr(0), "<#0>")
            End If
            If InStr(sInternText, Chr(39)) > 0 Then
                sInternText = Replace(sInternText, Chr(39), "<#39>")
            End If
        End If

        If LeerzeichenErhalten = False Then
            sInternText = Replace(sInternText, " ", "<#32>")
        End If

        If MaxTextLaenge > 0 Then
            sInternText = TextMaxLaengeCodes(sInternText, MaxTextLaenge)
            ' Shortening can split a token. If the last "<#" has no ">" after it, the text is cut
            ' before it, so "ab<#3" becomes "ab".
            SO_Pos = InStrRev(sInternText, "<#")
            If SO_Pos > 0 Then
                SO_Pos2 = InStr(SO_Pos, sInternText, ">")
                If SO_Pos2 = 0 Then
                    sInternText = Strings.Left(sInternText, SO_Pos - 1)
                End If
            End If
        End If

        Return sInternText
    End Function

    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim sInternText As String
        Dim sInternText2 As String
        Dim Aktintger As Integer
        Dim SO_Pos As Integer
        Dim SO_Pos2 As Integer

        Restore_Sonderzeichen = Text

        sInternText = Text

        SO_Pos = InStr(1, sInternText, "<#")
        ' Each pass decodes the first "<#...>" token and replaces every identical token at once,
        ' so "<#39>" becomes Chr(39) everywhere. A non-numeric body goes through Val as 0. The
        ' loop stops once no "<#" is left or the first one has no closing ">".
        While SO_Pos > 0
            SO_Pos = InStr(1, sInternText, "<#")
            If SO_Pos > 0 Then
                SO_Pos2 = InStr(SO_Pos + 1, sInternText, ">")
                If SO_Pos2 > 0 Then
                    sInternText2 = Mid(sInternText, SO_Pos, SO_Pos2 - SO_Pos + 1)
                    sInternText2 = Strings.Left(sInternText2, Len(sInternText2) - 1)
                    sInternText2 = Strings.Right(sInternText2, Len(sInternText2) - 2)
                    Aktintger = Val(sInternText2)

                    sInternText = Replace(sInternText, "<#" & sInternText2 & ">", Chr(Aktintger))
                Else
                    Exit While
                End If
            End If
        End While

        Restore_Sonderzeichen = sInternText
    End Function

    Private Sub Kate_checkSelection()
        ' Blocks this thread in 200 ms steps until the CD count run has finished.
        While CDsZaehlen_Laeuft
            System.Threading.Thread.Sleep(200)
        End While
        Select Case Tree_Kategorien.SelectedNodes.Count
            Case 0
                Panel_CDs.TitleText = LangTxt(1395)
                btn_Kate_Loeschen.Enabled = False
                btn_Kate_Umbenennen.Enabled = False
            Case 1
                Dim IstRicht As Boolean = False
                If Tree_Kategorien.SelectedNode IsNot Nothing Then
                    ' Delete and rename are enabled only for a single node whose name is longer
                    ' than two characters and starts with "k-".
                    If Len(Tree_Kategorien.SelectedNode.Name) > 2 Then
                        If Strings.Left(Tree_Kategorien.SelectedNode.Name, 2) = "k-" Then
                            IstRicht = True
                        End If
                    End If
                End If
                btn_Kate_Loeschen.Enabled = IstRicht
                btn_Kate_Umbenennen.Enabled = IstRicht


                CUsettings.CDs.SelKateID = Tree_Kategorien.SelectedNode.Name
                Panel_CDs.TitleText = Tree_Kategorien.SelectedNode.Text
                ' The CDs are listed only after loading has completed and while listing is not
                ' suppressed.
                If LoadComplete = True And PreventCDSlisten = False Then
                    CDS_Auflisten(False)
                End If


            Case Else
                Panel_CDs.TitleText = LangTxt(1395)
                btn_Kate_Loeschen.Enabled = False
                btn_Kate_Umbenennen.Enabled = False
        End Select

        tmr_CDSelChange.Enabled = True
    End Sub

    Private Sub KategorienArrayNeuAufbauen()
        Dim Kateroot As DevComponents.AdvTree.Node

        Kateroot = Tree_Kategorien.FindNodeByName("KATEROOT")
        ' Both lists are replaced before the recursive walk from KATEROOT fills them, so entries
        ' from earlier runs do not remain.
        ArrKateID = New ArrayList
        ArrKateName = New ArrayList

        Tree_Kategorien.PathSeparator = "►"

        recursiveKategorien(Kateroot)
    End Sub
End Class
