Imports System.IO
Imports System.Reflection

' 005's jobs through its main form Start, on copies of tests/data/Test.zentalio
' (contents: Willkommen; Bedienung > Erste Schritte, Druckvorschau, Suchen und Finden).
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' Part reads a property by name through reflection with public and non-public flags, so
    ''' designer controls that are not public can still be reached.
    ''' </summary>
    Private Shared Function Tree(f As Start) As TreeView
        Return Part(Of TreeView)(f, "TreeInhalt")
    End Function

    ''' <summary>
    ''' Tests check this text with Contains, because the shown page holds more than the phrase each
    ''' test looks for.
    ''' </summary>
    Private Shared Function Page(f As Start) As String
        Return Part(Of Control)(f, "TextControl1").Text
    End Function

    ''' <summary>
    ''' The item order is kept, so comparing the result with an array also checks the order of the
    ''' list.
    ''' </summary>
    Private Shared Function Texts(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' RaiseClick fires the toolbar item's Click handler, and DoEvents then runs the queued
    ''' messages before the test reads the form again.
    ''' </summary>
    Private Shared Sub ClickButton(f As Start, name As String)
        Part(Of DevComponents.DotNetBar.ButtonItem)(f, name).RaiseClick()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' OpenForms is copied to a list first, because closing a form removes it from the
        ' collection being walked.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        Application.DoEvents()
        Try
            ' Deleting the temp root removes every archive copy and process copy the tests made;
            ' if this fails with an IOException the folder is left, and the test still passes.
            Directory.Delete(Path.Combine(Path.GetTempPath(), "zentalio-tests"), True)
        Catch ex As IOException
        End Try
    End Sub

    ' --- one test per job ---

    <Fact>
    Public Sub OpeningTheArchive_FillsTheContentsTreeAndShowsTheStartPage()
        ' Each test gets its own fresh copy because the program writes into the archive.
        Dim f = Open(ArchiveCopy())
        Dim t = Tree(f)
        Assert.True(f.Visible)
        Assert.Equal("Testhilfe -  Hilfe", f.Text)
        ' Only the two root entries sit at the top level; the three pages under Bedienung are its
        ' children.
        Assert.Equal({"Willkommen", "Bedienung"}, t.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' "Suchen und Finden" names its parent "kap1": parents are found ignoring case.
        Assert.Equal({"Erste Schritte", "Druckvorschau", "Suchen und Finden"}, t.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' The start page is the first root node, selected while the form loads.
        Assert.Same(t.Nodes(0), t.SelectedNode)
        Assert.Contains("Willkommen in der Testhilfe.", Page(f))
    End Sub

    <Fact>
    Public Sub FileSwitch_OpensThatPage()
        ' Arguments after the archive are switches; "/file:" names the page without its extension,
        ' and the selected node's Tag holds the file name.
        Dim f = Open(ArchiveCopy(), "/file:Druckvorschau")
        Assert.Equal("Druckvorschau.doc", Tree(f).SelectedNode.Tag)
        Assert.Contains("Die Druckvorschau zeigt die Liste", Page(f))
    End Sub

    <Fact>
    Public Sub Index_FindsAKeywordAndOpensItsPage()
        Dim f = Open(ArchiveCopy())
        ClickButton(f, "btn_Nav_Index")
        Dim index = Part(Of ListView)(f, "ListViewIndex")
        Part(Of Control)(f, "txt_Index").Text = "Dru"
        ' Typing a prefix selects the first keyword that matches it, so "Dru" lands on "Drucken".
        Assert.Equal("Drucken", index.SelectedItems(0).Text)
        Click(index)
        ' The one target "Druckvorschau.doc;Druckvorschau" opens the file before the ";".
        Assert.Contains("Die Druckvorschau zeigt die Liste", Page(f))
    End Sub

    <Fact>
    Public Sub FullTextSearch_ListsThePagesHoldingTheWordAndOpensTheFirst()
        Dim f = Open(ArchiveCopy())
        ClickButton(f, "btn_Nav_Suchen")
        Part(Of Control)(f, "txt_Suche").Text = "Papierformat"
        Click(Part(Of Control)(f, "btn_Suchen"))
        ' Both hits are listed in contents order, and the first one is shown at once.
        Assert.Equal({"Druckvorschau", "Suchen und Finden"}, Texts(Part(Of ListView)(f, "ListViewSuche")))
        Assert.Contains("Die Druckvorschau zeigt die Liste", Page(f))
    End Sub

    <Fact>
    Public Sub BackAndForward_WalkTheHistory()
        Dim f = Open(ArchiveCopy())
        Dim t = Tree(f)
        ' Each SelectedNode assignment shows a page and adds it to the history, first "Erste
        ' Schritte" and then "Suchen und Finden".
        t.SelectedNode = t.Nodes(1).Nodes(0)
        t.SelectedNode = t.Nodes(1).Nodes(2)
        ' At the newest history entry there is nothing to go forward to.
        Assert.False(Part(Of DevComponents.DotNetBar.ButtonItem)(f, "btn_Vor").Enabled)
        ClickButton(f, "btn_Zuruck")
        Assert.Contains("Links sehen Sie das Inhaltsverzeichnis", Page(f))
        Assert.True(Part(Of DevComponents.DotNetBar.ButtonItem)(f, "btn_Vor").Enabled)
        ClickButton(f, "btn_Vor")
        Assert.Contains("Im Index finden Sie", Page(f))
        Assert.False(Part(Of DevComponents.DotNetBar.ButtonItem)(f, "btn_Vor").Enabled)
    End Sub

    <Fact>
    Public Sub Back_AfterASearch_ReturnsToThePageShownBeforeIt()
        Dim f = Open(ArchiveCopy())
        Tree(f).SelectedNode = Tree(f).Nodes(1).Nodes(0)
        ClickButton(f, "btn_Nav_Suchen")
        Part(Of Control)(f, "txt_Suche").Text = "Papierformat"
        Click(Part(Of Control)(f, "btn_Suchen"))
        ' The search shows its first hit; the pages it only searched through were never shown.
        ClickButton(f, "btn_Zuruck")
        Assert.Contains("Links sehen Sie das Inhaltsverzeichnis", Page(f))
    End Sub

    <Fact>
    Public Sub Favourite_IsKeptAcrossARestart()
        Dim archive = ArchiveCopy()
        Dim f = Open(archive)
        ' Nodes(1).Nodes(2) is "Suchen und Finden" under Bedienung.
        Tree(f).SelectedNode = Tree(f).Nodes(1).Nodes(2)
        ClickButton(f, "btn_FavAdd")
        ClickButton(f, "btn_FavAdd")   ' a page already kept is not added twice
        ' The form is closed before the reopen, so what it stores on closing is in place when it
        ' is read again.
        Close(f)

        f = Open(archive)
        ClickButton(f, "btn_Nav_Favoriten")
        Dim favs = Part(Of ListView)(f, "ListViewFavoriten")
        Assert.Equal({"Suchen und Finden"}, Texts(favs))
        ' Selecting the entry is enough to open its page; no click is sent.
        favs.Items(0).Selected = True
        Application.DoEvents()
        Assert.Contains("Im Index finden Sie", Page(f))
    End Sub

    <Fact>
    Public Sub LinkInAPage_OpensThePageItNames()
        Dim f = Open(ArchiveCopy())
        Dim tx = Part(Of RichTextBox)(f, "TextControl1")
        ' The point is taken two characters into the link text, so it lands inside the word and
        ' not on its edge.
        Dim p = tx.GetPositionFromCharIndex(tx.Text.IndexOf("Erste Schritte") + 2)
        ' OnMouseUp is protected, so reflection calls it as a left-button release; the extra pixel
        ' offsets keep the point inside the character's box.
        GetType(RichTextBox).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(tx, {New MouseEventArgs(MouseButtons.Left, 1, p.X + 1, p.Y + 2, 0)})
        Assert.Contains("Links sehen Sie das Inhaltsverzeichnis", Page(f))
    End Sub

    ' --- the rules those jobs rest on ---

    <Fact>
    Public Sub ArchiveArgument_IsTakenQuotedWithCapitalsInPathAndExtension()
        ' As 001 passes it: quoted; the extension test once compared 5 characters with ".zentalio".
        Dim archive = ArchiveCopy("Hilfe Test", "Test.ZENTALIO")
        ' The quotes are stripped, so HelpFile holds the bare path, as the next assert checks.
        Dim f = Open(Chr(34) & archive & Chr(34))
        Assert.Equal(archive, Module1Field("HelpFile").GetValue(Nothing))
        ' GetNodeCount(True) counts children too: 2 roots plus 3 pages gives 5.
        Assert.Equal(5, Tree(f).GetNodeCount(True))
    End Sub

    <Fact>
    Public Sub Switches_PageMatchedIgnoringCaseWithoutASecondDocAndIndexPane()
        ' "druckvorschau.DOC" still matches "Druckvorschau.doc", and "/index" opens with the index
        ' pane chosen.
        Dim f = Open(ArchiveCopy(), "/file:druckvorschau.DOC", "/index")
        Assert.True(Part(Of DevComponents.DotNetBar.ButtonItem)(f, "btn_Nav_Index").Checked)
        Assert.Equal("Druckvorschau.doc", Tree(f).SelectedNode.Tag)
        Assert.Contains("Die Druckvorschau zeigt die Liste", Page(f))
    End Sub

    <Fact>
    Public Sub ContentsTree_FontsIconsHeadingsAndRootsThatStayOpen()
        Dim f = Open(ArchiveCopy())
        Dim t = Tree(f)
        Dim kap = t.Nodes(1)
        Assert.True(kap.NodeFont.Bold)
        Assert.False(kap.Nodes(0).NodeFont.Bold Or kap.Nodes(0).NodeFont.Italic)
        Assert.True(kap.Nodes(2).NodeFont.Italic)
        ' The node's ImageKey must name an image that ImageList1 really holds.
        Assert.Equal("000001", kap.Nodes(0).ImageKey)
        Assert.True(Part(Of ImageList)(f, "ImageList1").Images.ContainsKey("000001"))
        ' A heading without a page opens its first page.
        t.SelectedNode = kap
        Assert.Same(kap.Nodes(0), t.SelectedNode)
        Assert.Contains("Links sehen Sie das Inhaltsverzeichnis", Page(f))
        ' Expanding and then collapsing a root leaves it open.
        kap.Expand()
        kap.Collapse()
        Assert.True(kap.IsExpanded)
    End Sub

    <Fact>
    Public Sub IndexKeywordWithSeveralPages_OffersThemAndOpensTheOneChosen()
        Dim f = Open(ArchiveCopy())
        ClickButton(f, "btn_Nav_Index")
        Dim index = Part(Of ListView)(f, "ListViewIndex")
        ' "Seiten" points to more than one page, so opening it brings up a choice dialog.
        index.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Seiten").Selected = True
        Dim offered As String() = Nothing
        ' The dialog is modal, so Click(index) blocks until it closes; the timer ticks inside that
        ' modal loop every 50 ms, waits until the dialog is visible, records the offered pages,
        ' picks one and presses OK.
        Dim pick As New Timer With {.Interval = 50}
        AddHandler pick.Tick, Sub()
                                  Dim dlg = Application.OpenForms.OfType(Of frmMehrAuswahl).FirstOrDefault()
                                  If dlg Is Nothing OrElse Not dlg.Visible Then Return
                                  ' The timer is stopped first so it acts on the dialog only once.
                                  pick.Stop()
                                  Dim list = Part(Of ListView)(dlg, "ListView1")
                                  offered = Texts(list)
                                  list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Suchen und Finden").Selected = True
                                  Click(Part(Of Control)(dlg, "btn_OK"))
                              End Sub
        pick.Start()
        Click(index)
        ' The pages are sorted before comparing, so the order the dialog offers them in does not
        ' matter.
        Assert.Equal({"Erste Schritte", "Suchen und Finden"}, offered.OrderBy(Function(s) s))
        Assert.Contains("Im Index finden Sie", Page(f))
    End Sub

    <Fact>
    Public Sub AnEarlierInstanceThatStaysOpen_DoesNotHoldTheStartForever()
        ' An earlier process of this name that does not end when asked to close (as another user's
        ' instance); it ends by itself after 60 s.
        Dim copy = Path.Combine(Path.GetTempPath(), "zentalio-tests", Guid.NewGuid().ToString("N"), Process.GetCurrentProcess.ProcessName)
        Directory.CreateDirectory(Path.GetDirectoryName(copy))
        File.Copy("/bin/sh", copy)
        ' trap '' TERM makes the shell ignore requests to end, and it sleeps 60 s before exiting
        ' on its own.
        Dim earlier = Process.Start(New ProcessStartInfo(copy, "-c ""trap '' TERM; sleep 60; exit 0""") With {.UseShellExecute = False})
        Try
            ' Open hands Earlier to PrevPrcs, where the start looks for a running instance.
            Zentalio.Earlier = earlier
            Dim f = Open(ArchiveCopy())
            Assert.True(f.Visible)
            ' Had the start waited for the earlier instance to end, the test would have taken the
            ' full 60 s and the process would have exited by now.
            Assert.False(earlier.HasExited, "The start waited until the earlier instance had ended.")
        Finally
            Zentalio.Earlier = Nothing
            ' Kill ends the leftover shell so it does not outlive the test run.
            If Not earlier.HasExited Then earlier.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub WindowPlace_IsKeptAcrossARestart()
        Dim archive = ArchiveCopy()
        Dim f = Open(archive)
        ' The new bounds are stored when the form closes and are restored on the next open.
        f.Bounds = New Rectangle(40, 30, 640, 480)
        Close(f)
        f = Open(archive)
        Assert.Equal(New Rectangle(40, 30, 640, 480), f.Bounds)
    End Sub

End Class
