Imports System.IO
Imports AudioCDArchiv7

''' <summary>
''' Jobs of the CD area's buttons that had no handler: a CD deleted completely or keeping its
''' music, from the area's ribbon and menu. CDs are archived by the program's own routine, results
''' are read back from the archive and the disk.
''' </summary>
Public Class CdAreaEventTests

    ''' <summary>The CD area lists its CDs again and the user selects the CD; the area once it is open.</summary>
    Private Shared Function CDAuswaehlen(ByVal CDID As String) As frm_CDs
        Dim Haupt = ProgramStart.Hauptfenster()
        If ProgramStart.Im(Function() WP_Module1.ActiveFormName) <> "frm_CDs" Then
            ProgramStart.Im(Sub() ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(Haupt, "GalleryButton_CDs").RaiseClick())
        End If
        Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = "frm_CDs" AndAlso Not ProgramStart.Teil(Of Control)(Haupt, "Panel_LoadIndikator").Visible, 90), "the CD area did not open")
        Dim Bereich = ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_CDs)())
        ProgramStart.Im(Sub()
                            Bereich.CDS_Auflisten(False)
                            Dim l = ProgramStart.Teil(Of ListView)(Bereich, "Lvw_CDs")
                            l.SelectedItems.Clear()
                            l.Items(CDID).Selected = True
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() WP_Module1.MarkierteCD.ACA_CDID = CDID AndAlso Not ProgramStart.Teil(Of Boolean)(Bereich, "isCDLaden"), 30), "the CD did not open")
        Return Bereich
    End Function

    ''' <summary>A CD of one title whose music file is in the library; returns (CDID, file).</summary>
    Private Shared Function CDMitMusik(ByVal Name As String) As String()
        Dim Datei As String = Mp3(Ordner(Name) & "/01.mp3", Name & " Band", "Eins", Name, 1)
        Bibliothekseintrag(Datei, Name & " Band", "Eins", Name, 1, "mf-" & Guid.NewGuid.ToString("N"))
        Return {ArchivCD(Name & " Band", Name, False, "", "Eins", Datei), Datei}
    End Function

    Private Shared Function Anzahl(ByVal Sql As String) As Integer
        Return CInt(Wert(Sql))
    End Function

    <Fact>
    Public Sub DeletingACDCompletelyRemovesItsRowsAndItsMusicFiles()
        Dim CD = CDMitMusik("Ganz weg")
        Dim Bereich = CDAuswaehlen(CD(0))
        ProgramStart.Klicken(Bereich, "btn_CDvollstLoeschen", Modal:=True)
        Assert.True(Antworten("cmd_Yes_Click"), "no question before deleting")
        Assert.True(ProgramStart.Warte(Function() Anzahl("SELECT COUNT(*) FROM CDS WHERE CDID='" & CD(0) & "'") = 0, 30), "the CD is still in the archive")
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Tracks WHERE CDID='" & CD(0) & "'"))
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Musik_Dateien WHERE Source='" & CD(1) & "'"))
        Assert.False(File.Exists(CD(1)), "the music file is still there")
        ' The list is shown again without the CD.
        Assert.True(ProgramStart.Warte(Function() Not ProgramStart.Teil(Of ListView)(Bereich, "Lvw_CDs").Items.ContainsKey(CD(0)), 30))
    End Sub

    <Fact>
    Public Sub DeletingACDKeepingItsMusicLeavesTheFilesInTheLibrary()
        Dim CD = CDMitMusik("Musik bleibt")
        Dim Andere = CDMitMusik("Bleibt ganz")
        Dim Bereich = CDAuswaehlen(CD(0))
        ' The list's context menu: "CD-Informationen löschen, Musikdateien erhalten".
        ProgramStart.Klicken(Bereich, "mnu_CDohneMusikLoeschen", Modal:=True)
        Assert.True(Antworten("cmd_Yes_Click"), "no question before deleting")
        Assert.True(ProgramStart.Warte(Function() Anzahl("SELECT COUNT(*) FROM CDS WHERE CDID='" & CD(0) & "'") = 0, 30), "the CD is still in the archive")
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Tracks WHERE CDID='" & CD(0) & "'"))
        Assert.True(File.Exists(CD(1)), "the music file was deleted")
        Assert.Equal(1, Anzahl("SELECT COUNT(*) FROM Musik_Dateien WHERE Source='" & CD(1) & "'"))
        ' Only the marked CD goes.
        Assert.Equal(1, Anzahl("SELECT COUNT(*) FROM CDS WHERE CDID='" & Andere(0) & "'"))
        Assert.True(File.Exists(Andere(1)))
    End Sub

End Class
