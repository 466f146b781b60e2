Imports System.IO
Imports AudioCDArchiv7
Imports DevComponents.DotNetBar

' 001 started behind its licence check (ProgramStart): the main window, its areas, the language
' switch and the About dialog, through the program's own buttons.
Public Class StartTests

    Private Shared Function Haupt() As frmMain
        Return ProgramStart.Hauptfenster()
    End Function

    Private Shared Function Knopf(ByVal Name As String) As ButtonItem
        Return ProgramStart.Teil(Of ButtonItem)(Haupt(), Name)
    End Function

    ''' <summary>
    ''' An area counts as open only when three checks hold together: the program's active form name
    ''' equals the form name, the main window's Panel_LoadIndikator is hidden, and a visible MDI
    ''' child of that name exists. The test therefore waits past the load indicator rather than only
    ''' for the name to change.
    ''' </summary>
    Private Shared Function BereichOffen(ByVal Formular As String) As Boolean
        Return WP_Module1.ActiveFormName = Formular AndAlso
            Not ProgramStart.Teil(Of Control)(Haupt(), "Panel_LoadIndikator").Visible AndAlso
            Haupt().MdiChildren.Any(Function(c) c.Name = Formular AndAlso c.Visible)
    End Function

    ''' <summary>
    ''' A fresh start shows the main window as a visible MDI container with the CD area first, and
    ''' creates the archive database from nothing.
    ''' </summary>
    <Fact>
    Public Sub MainWindowOpensWithTheCDAreaOnAnEmptyArchive()
        Dim f = Haupt()
        Assert.Equal("frm_CDs", ProgramStart.ErsterBereich)
        Assert.True(ProgramStart.Im(Function() f.Visible AndAlso f.IsMdiContainer))
        ' The first run made the archive in the database folder from the schema.
        Dim Archiv As String = WP_Module1.GlobalSettings.Ordner_Datenbank & "Audio-CD-Archiv_v7.acadb"
        ' The database folder must lie under the test root ProgramStart.Wurzel, so the archive
        ' file checked next is the one this run made.
        Assert.StartsWith(ProgramStart.Wurzel, Archiv)
        Assert.True(File.Exists(Archiv))
        ' All three tables, CDS, Tracks and Settings, must exist in the opened database, checked
        ' through GBDB.TableExist.
        Assert.True(ProgramStart.Im(Function() GB_Helper.GBDB.TableExist("CDS") AndAlso GB_Helper.GBDB.TableExist("Tracks") AndAlso GB_Helper.GBDB.TableExist("Settings")))
        ' The default connection must use the Access server type.
        Assert.Equal(GB_Helper.ConSrv.Access, GB_Helper.AppConnDefault.ConnServerTyp)
    End Sub

    ''' <summary>
    ''' Each case pairs a ribbon gallery button with the form name it must bring up, so one case
    ''' fails per area that does not open.
    ''' </summary>
    <Theory>
    <InlineData("GalleryButton_Jukebox", "frm_Jukebox")>
    <InlineData("GalleryButton_Bibliothek", "frm_Bibliothek")>
    <InlineData("GalleryButton_WMP", "frm_WMP")>
    <InlineData("GalleryButton_iTunes", "frm_iTunes")>
    <InlineData("GalleryButton_Geraete", "frm_Geraete")>
    <InlineData("GalleryButton_CDs", "frm_CDs")>
    Public Sub EachAreaOpensFromItsRibbonButton(ByVal Button As String, ByVal Formular As String)
        Haupt()
        ProgramStart.Klicken(Haupt(), Button)
        ' The failure message names the form that is active instead, which shows which area the
        ' click reached.
        Assert.True(ProgramStart.Warte(Function() BereichOffen(Formular), 90), Formular & " did not open; open: " & WP_Module1.ActiveFormName)
        ' Only the area just opened is shown in the main window.
        Assert.True(ProgramStart.Im(Function() Haupt().MdiChildren.Where(Function(c) c.Visible And c.WindowState <> FormWindowState.Minimized).All(Function(c) c.Name = Formular)))
    End Sub

    ''' <summary>
    ''' Switching to English and back checks three things together: the captions follow LangString,
    ''' the two language buttons act as a pair with only one checked, and the PDF help button shows
    ''' only in German.
    ''' </summary>
    <Fact>
    Public Sub LanguageSwitchChangesTheCaptions()
        Haupt()
        ProgramStart.Klicken(Haupt(), "btn_Englisch")
        Assert.Equal("en", WP_Module1.LangString)
        Assert.Equal("Exit", ProgramStart.Im(Function() Knopf("btn_Beenden").Text))
        Assert.Equal("About...", ProgramStart.Im(Function() Knopf("btn_About").Text))
        Assert.Equal("General", ProgramStart.Im(Function() ProgramStart.Teil(Of BaseItem)(Haupt(), "RibbonTabItem1").Text))
        Assert.True(ProgramStart.Im(Function() Knopf("btn_Englisch").Checked And Not Knopf("btn_Deutsch").Checked))
        Assert.False(ProgramStart.Im(Function() Knopf("btn_PDFHilfe").Visible))

        ' Ending on German leaves the program in the language the earlier captions of the test
        ' expect.
        ProgramStart.Klicken(Haupt(), "btn_Deutsch")
        Assert.Equal("de", WP_Module1.LangString)
        Assert.Equal("Beenden", ProgramStart.Im(Function() Knopf("btn_Beenden").Text))
        Assert.Equal("Über...", ProgramStart.Im(Function() Knopf("btn_About").Text))
        Assert.Equal("Allgemein", ProgramStart.Im(Function() ProgramStart.Teil(Of BaseItem)(Haupt(), "RibbonTabItem1").Text))
        Assert.True(ProgramStart.Im(Function() Knopf("btn_Deutsch").Checked And Not Knopf("btn_Englisch").Checked))
        Assert.True(ProgramStart.Im(Function() Knopf("btn_PDFHilfe").Visible))
    End Sub

    <Fact>
    Public Sub AboutOpensAndCloses()
        Haupt()
        ' The dialog is modal: the click starts it on the window's thread, the test looks from here.
        ProgramStart.Klicken(Haupt(), "btn_About", Modal:=True)
        ' Klicken was given Modal:=True, so the test looks for the open frmAbout itself instead of
        ' relying on the click returning after it.
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frmAbout)() IsNot Nothing, 30))
        ' The caption is compared with GB_Helper.LangTxt(2988) rather than a literal, so the check
        ' holds in either language.
        Assert.Equal(GB_Helper.LangTxt(2988), ProgramStart.Im(Function() ProgramStart.OffenesFormular(Of frmAbout)().Text))
        ProgramStart.Im(Sub() ProgramStart.OffenesFormular(Of frmAbout)().Close())
        ' The test waits until no frmAbout is found, so no dialog stays open for the next test.
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frmAbout)() Is Nothing, 30))
    End Sub

End Class
