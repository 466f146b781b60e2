Imports System.IO
Imports AudioCDArchiv7
Imports C1.Win.C1FlexGrid
Imports DevComponents.AdvTree

''' <summary>
''' The devices area as a user works it: an iPod stand-in (a folder below the test run's
''' devices folder) is plugged in while the area is open, is found, its title comes into the
''' library and is listed; library titles are assigned to it and synchronised onto it; a title on
''' it gets colour marks.
''' </summary>
Public Class DevicesTests

    Private Shared Root As String

    Public Sub New()
        ProgramStart.Hauptfenster()
        If Root IsNot Nothing Then Return
        Root = Ordner("devices")
        Environment.SetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES", Root & "/devices")
        ProgramStart.Im(Sub()
                            WP_Module1.CUsettings.StandardMusikpfad = Root & "\Musik\"
                            WP_Module1.CUsettings.MusikOrdnername = "<Artist> - <Album>"
                            WP_Module1.CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"
                            WP_Module1.CUsettings.NoCompleteSound = True
                        End Sub)
    End Sub

    ''' <summary>The devices area (the program's default instance belongs to the window's thread).</summary>
    Private Shared Function Geraete() As frm_Geraete
        Return ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_Geraete)())
    End Function

    ''' <summary>Opens an area through the main window and waits until it has loaded.</summary>
    Private Shared Sub Oeffne(ByVal Bereich As String, ByVal Oeffnen As Action)
        ProgramStart.Im(Oeffnen)
        ' The devices area builds its tree only after its loading indicator is gone (tmr_Load starts tmr_StartLoad, which
        ' starts tmr_BuildTree; tmr_FullRefresh follows a first read of an iPod): until then the tree is the last visit's.
        Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = Bereich AndAlso
                                                  Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible AndAlso
                                                  Not (Bereich = "frm_Geraete" AndAlso (ProgramStart.Teil(Of Boolean)(ProgramStart.Standardinstanz(Of frm_Geraete)(), "isBuildTree") OrElse
                                                       {"tmr_StartLoad", "tmr_BuildTree", "tmr_FullRefresh"}.Any(Function(t) ProgramStart.Teil(Of System.Windows.Forms.Timer)(ProgramStart.Standardinstanz(Of frm_Geraete)(), t).Enabled))), 90), "The area did not open: " & WP_Module1.ActiveFormName)
    End Sub

    ''' <summary>The node of a connected iPod in the device tree, found by its name (Nothing while it is not listed there).</summary>
    Private Shared Function Angeschlossen(ByVal Name As String) As Node
        Dim Gruppe As Node = Baum().FindNodeByName("ANGESCHLOSSEN")
        If Gruppe Is Nothing Then Return Nothing
        For Each n As Node In Gruppe.Nodes
            If n.Text.Contains("<b>" & Name & "</b>") Then Return n
        Next
        Return Nothing
    End Function

    ''' <summary>Plugs in an iPod holding one title and waits until the open area lists it as connected; selects it.</summary>
    Private Shared Function iPodAnschliessen(ByVal Name As String, ByVal Titel As String) As Node
        ' The device is made aside and plugged in whole.
        Dim Aussen As String = Ordner("unplugged") & "/" & Name
        Mp3(Aussen & "\iPod_Control\Music\F01\pod.mp3", "Pod Artist", Titel, "Pod Album", 1)
        Return Einstecken(Aussen, Name)
    End Function

    ''' <summary>Plugs in the iPod made aside in Aussen and waits until the open area lists it as connected; selects it.</summary>
    Private Shared Function Einstecken(ByVal Aussen As String, ByVal Name As String) As Node
        Directory.CreateDirectory(Root & "/devices/iPod")
        Directory.Move(Aussen, Root & "/devices/iPod/" & Name)
        Dim Knoten As Node = Nothing
        Assert.True(ProgramStart.Warte(Function()
                                           Knoten = Angeschlossen(Name)
                                           Return Knoten IsNot Nothing AndAlso Not ProgramStart.Teil(Of Boolean)(Geraete(), "isBuildTree")
                                       End Function, 90), "The iPod was not found while the area was open.")
        ProgramStart.Im(Sub() Baum().SelectedNode = Knoten)
        Return Knoten
    End Function

    ''' <summary>Pulls the iPod out as soon as the program has found it to synchronise or erase it, at the program's next pause.</summary>
    Private Shared Sub AbziehenWennGefunden(ByVal Name As String)
        ProgramStart.Im(Sub()
                            Dim Uhr As New System.Windows.Forms.Timer With {.Interval = 1}
                            AddHandler Uhr.Tick, Sub()
                                                     If Not WP_Module1.istiPodSync Then Return
                                                     Uhr.Dispose()
                                                     Directory.Move(Root & "/devices/iPod/" & Name, Ordner("unplugged") & "/" & Name)
                                                 End Sub
                            Uhr.Start()
                        End Sub)
    End Sub

    Private Shared Function Baum() As AdvTree
        Return ProgramStart.Teil(Of AdvTree)(Geraete(), "Tree1")
    End Function

    Private Shared Function Grid1() As C1FlexGrid
        Return ProgramStart.Teil(Of C1FlexGrid)(Geraete(), "Grid1")
    End Function

    <Fact>
    Public Sub AnIPodPluggedInWhileTheAreaIsOpenIsFoundImportedFromAndSynchronised()
        Dim Kennung As String = Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim Quelle As String = Ordner("library")
        Dim IdA As String = "mf-a" & Kennung, IdB As String = "mf-b" & Kennung
        Bibliothekseintrag(Mp3(Quelle & "/a.mp3", "Sync Artist", "Sync One", "Sync Album", 1), "Sync Artist", "Sync One", "Sync Album", 1, IdA)
        Bibliothekseintrag(Mp3(Quelle & "/b.mp3", "Sync Artist", "Sync Two", "Sync Album", 2), "Sync Artist", "Sync Two", "Sync Album", 2, IdB)
        Oeffne("frm_Geraete", Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Geraete())

        ' Found while the area is open; its title is imported into the music folder and listed.
        Dim Knoten As Node = iPodAnschliessen("Sync Pod", "From The Pod " & Kennung)
        Dim Importiert = Zeilen("SELECT Source FROM Musik_Dateien WHERE Title='From The Pod " & Kennung & "'")
        Assert.Single(Importiert)
        Assert.StartsWith(Root & "/Musik/", CStr(Importiert(0)("Source")).Replace("\", "/"))
        Assert.True(ProgramStart.Warte(Function() Grid1().Rows.Count = 2, 30), "Rows listed: " & ProgramStart.Im(Function() Grid1().Rows.Count))
        Dim PlayerID As String = Split(Knoten.Name, "◊")(1)

        ' In the library the two titles are marked and sent to the iPod through "copy to device".
        Oeffne("frm_Bibliothek", Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Bibliothek())
        Dim Bib As frm_Bibliothek = ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_Bibliothek)())
        ' Its menu of devices (built once the area has loaded) holds the iPod's entry (below the iPod, beside its playlists).
        Dim Ziel As DevComponents.DotNetBar.BaseItem = Nothing
        Dim Suche As Func(Of DevComponents.DotNetBar.BaseItem, DevComponents.DotNetBar.BaseItem) = Nothing
        Suche = Function(b) If(CStr(b.Tag) = PlayerID & "◌" AndAlso b.SubItems.Count = 0, b, b.SubItems.Cast(Of DevComponents.DotNetBar.BaseItem).Select(Suche).FirstOrDefault(Function(x) x IsNot Nothing))
        Assert.True(ProgramStart.Warte(Function()
                                           Ziel = Suche(ProgramStart.Teil(Of DevComponents.DotNetBar.BaseItem)(Bib, "btn_Kopieren_Geraet"))
                                           Return Ziel IsNot Nothing
                                       End Function, 60), "The iPod is not in the library's device menu.")
        ProgramStart.Im(Sub()
                            ProgramStart.Teil(Of Object)(Bib, "txt_BenutzerSuche").Text = "Sync Artist"
                            Rufe(Bib, "txt_BenutzerSuche_ButtonCustomClick")
                            Dim G As C1FlexGrid = ProgramStart.Teil(Of C1FlexGrid)(Bib, "Grid1")
                            Assert.Equal(3, G.Rows.Count)
                            G.Rows(1).Selected = True
                            G.Rows(2).Selected = True
                            Ziel.RaiseClick()
                        End Sub)
        Assert.Equal(3, Zeilen("SELECT ID FROM Player_Tracks WHERE PlayerID='" & PlayerID & "'").Count)

        ' Back in the devices area the iPod is synchronised: both titles are copied onto it once.
        Oeffne("frm_Geraete", Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Geraete())
        Assert.True(ProgramStart.Warte(Function() Angeschlossen("Sync Pod") IsNot Nothing AndAlso Not ProgramStart.Teil(Of Boolean)(Geraete(), "isBuildTree"), 90))
        ProgramStart.Im(Sub() Baum().SelectedNode = Angeschlossen("Sync Pod"))
        ProgramStart.Klicken(Geraete(), "btn_Synchronisieren", Modal:=True)
        Dim AufDemPod = Function() SharePodLib.IPod.GetAllConnectedIPods().First(Function(p) p.FileSystem.Name = "Sync Pod").Tracks.Select(Function(t) t.Title).OrderBy(Function(t) t).ToList()
        Assert.True(ProgramStart.Warte(Function() Not WP_Module1.istiPodSync AndAlso AufDemPod().Count = 3, 120), "On the iPod: " & String.Join(", ", AufDemPod()))
        Assert.Equal({"From The Pod " & Kennung, "Sync One", "Sync Two"}, AufDemPod())
        Assert.True(ProgramStart.Warte(Function() Not ProgramStart.Teil(Of Control)(Geraete(), "Panel_iPodSync").Visible, 30), "The sync did not end.")
    End Sub

    <Fact>
    Public Sub SyncAndEraseEndWhenTheIPodIsPulledOutBeforeITunesListsIt()
        Oeffne("frm_Geraete", Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Geraete())
        For Each Knopf As String In {"btn_Synchronisieren", "btn_iPod_DelAll"}
            Dim Name As String = "Gone Pod " & Guid.NewGuid.ToString("N").Substring(0, 6)
            iPodAnschliessen(Name, "Gone " & Name)
            AbziehenWennGefunden(Name)
            ProgramStart.Klicken(Geraete(), Knopf, Modal:=True)
            ' Erasing asks first; the answer is yes.
            If Knopf = "btn_iPod_DelAll" Then
                Assert.True(ProgramStart.Warte(Function()
                                                   Dim mb = ProgramStart.OffenesFormular(Of CustomMessagebox)()
                                                   If mb IsNot Nothing Then Rufe(mb, "cmd_Yes_Click")
                                                   Return mb IsNot Nothing
                                               End Function, 30), "No question before erasing.")
            End If
            Assert.True(ProgramStart.Warte(Function() Not Directory.Exists(Root & "/devices/iPod/" & Name), 60), Knopf & ": the iPod was not found.")
            Assert.True(ProgramStart.Warte(Function() Not WP_Module1.istiPodSync AndAlso Not ProgramStart.Teil(Of Control)(Geraete(), "Panel_iPodSync").Visible, 60), Knopf & ": it did not end.")
        Next
    End Sub

    <Fact>
    Public Sub AColourMarkIsSetOnATitleOfTheDeviceAndTakenOffWhenAllMarkedTitlesHaveIt()
        Dim Kennung As String = Guid.NewGuid.ToString("N").Substring(0, 6)
        Oeffne("frm_Geraete", Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Geraete())
        iPodAnschliessen("Mark Pod " & Kennung, "Marked " & Kennung)
        Assert.True(ProgramStart.Warte(Function() Grid1().Rows.Count = 2, 30), "Rows listed: " & ProgramStart.Im(Function() Grid1().Rows.Count))
        Dim Farbe = Function() CInt(Wert("SELECT Farbe FROM Musik_Dateien WHERE Title='Marked " & Kennung & "'"))
        ' Yellow (bit 2) and orange (bit 16) from the title menu and the ribbon; yellow again takes it off.
        For Each Knopf As String In {"btn_Markierung_2", "btn_Markierung_05", "btn_Markierung_2"}
            ProgramStart.Im(Sub()
                                Grid1().Rows(1).Selected = True
                                ProgramStart.Teil(Of DevComponents.DotNetBar.BaseItem)(Geraete(), Knopf).RaiseClick()
                            End Sub)
        Next
        Assert.Equal(16, Farbe())
        ProgramStart.Im(Sub()
                            Dim Spalte As Integer = Geraete().getColNoFromName("TITEL")
                            Assert.Equal("16", CStr(Grid1().GetUserData(1, Spalte)))
                            Assert.NotNull(Grid1().GetCellImage(1, Spalte))
                        End Sub)
    End Sub

    <Fact>
    Public Sub TheTagCorrectionSuggestsNoArtistWhenTheMarkedTitlesOfTheDeviceHaveTwoArtists()
        Dim Kennung As String = Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim Name As String = "Korr Pod " & Kennung
        Oeffne("frm_Geraete", Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Geraete())
        ' An iPod with three titles on three albums: the first two by one artist, the last by another.
        Dim Aussen As String = Ordner("unplugged") & "/" & Name
        Mp3(Aussen & "\iPod_Control\Music\F01\a.mp3", "Korr Same " & Kennung, "Korr T1", "Korr A " & Kennung, 1)
        Mp3(Aussen & "\iPod_Control\Music\F01\b.mp3", "Korr Same " & Kennung, "Korr T2", "Korr B " & Kennung, 2)
        Mp3(Aussen & "\iPod_Control\Music\F01\c.mp3", "Korr Zed " & Kennung, "Korr T3", "Korr C " & Kennung, 3)
        Einstecken(Aussen, Name)
        Assert.True(ProgramStart.Warte(Function() Grid1().Rows.Count = 4, 30), "Rows listed: " & ProgramStart.Im(Function() Grid1().Rows.Count))
        ' All three titles are marked and the tag correction menu is opened.
        Dim Korrektur As DevComponents.DotNetBar.ButtonItem = ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(Geraete(), "btn_TagKorrektur")
        Dim Interpret As DevComponents.DotNetBar.BaseItem = ProgramStart.Teil(Of DevComponents.DotNetBar.BaseItem)(Geraete(), "btn_Korrekt_Artist")
        Dim Vorschlag As Boolean = ProgramStart.Im(Function()
                                                       For r As Integer = 1 To 3
                                                           Grid1().Rows(r).Selected = True
                                                       Next
                                                       Korrektur.Popup(0, 0)
                                                       Korrektur.ClosePopup()
                                                       Return Interpret.Enabled
                                                   End Function)
        Assert.False(Vorschlag, "An artist was suggested: " & ProgramStart.Im(Function() Interpret.Text))
    End Sub

End Class
