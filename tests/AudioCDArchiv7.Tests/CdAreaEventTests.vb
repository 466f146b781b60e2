Imports System.IO
Imports System.Reflection
Imports AudioCDArchiv7

''' <summary>
''' Jobs of the CD area's buttons that had no handler (PLAN.md job 15 and the CD deletion): a CD
''' deleted completely or keeping its music, from the area's ribbon and menu; an older archive
''' imported through frm_Import. CDs are archived by the program's own routine, results are read
''' back from the archive and the disk.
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

    ''' <summary>Answers the program's open question box (CustomMessagebox) with Yes, as a user clicks it.</summary>
    Private Shared Function Bestaetigen() As Boolean
        Return ProgramStart.Warte(Function()
                                      Dim mb = ProgramStart.OffenesFormular(Of CustomMessagebox)()
                                      If mb Is Nothing Then Return False
                                      Rufe(mb, "cmd_Yes_Click")
                                      Return True
                                  End Function, 30)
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
        Assert.True(Bestaetigen(), "no question before deleting")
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
        Assert.True(Bestaetigen(), "no question before deleting")
        Assert.True(ProgramStart.Warte(Function() Anzahl("SELECT COUNT(*) FROM CDS WHERE CDID='" & CD(0) & "'") = 0, 30), "the CD is still in the archive")
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM Tracks WHERE CDID='" & CD(0) & "'"))
        Assert.True(File.Exists(CD(1)), "the music file was deleted")
        Assert.Equal(1, Anzahl("SELECT COUNT(*) FROM Musik_Dateien WHERE Source='" & CD(1) & "'"))
        ' Only the marked CD goes.
        Assert.Equal(1, Anzahl("SELECT COUNT(*) FROM CDS WHERE CDID='" & Andere(0) & "'"))
        Assert.True(File.Exists(Andere(1)))
    End Sub

    <Fact>
    Public Sub Job15_AnOlderArchiveImportedThroughTheWizardReplacesTheArchive()
        Dim Haupt = ProgramStart.Hauptfenster()
        Dim Alt As String = ArchivCD("Alte Band", "Altes Album", False, "", "Erster", "", "Zweiter", "")
        ' The older archive: the archive as it is now, compacted into a file of its own by the Jet
        ' engine the program's DB optimisation uses, and marked as version 6.0.650.
        Dim Datei As String = Ordner("import") & "/Audio-CD-Archiv6.acadb"
        ProgramStart.Im(Sub()
                            Dim Jet As Object = Activator.CreateInstance(Assembly.Load("ComObjects").GetType("JRO.JetEngineClass"))
                            Jet.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & GlobalSettings.Ordner_Datenbank & "Audio-CD-Archiv_v7.acadb", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Datei)
                            Dim v As Object = Activator.CreateInstance(GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbConnection"), "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Datei)
                            v.Open()
                            Activator.CreateInstance(GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbCommand"), "DELETE FROM Settings WHERE Entry='Setting.ProductVersion'", v).ExecuteNonQuery()
                            Activator.CreateInstance(GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbCommand"), "INSERT INTO Settings (Entry, sVal) VALUES ('Setting.ProductVersion', '6.0.650')", v).ExecuteNonQuery()
                            v.Close()
                        End Sub)
        Dim Neu As String = ArchivCD("Neue Band", "Neues Album", False, "", "Eins", "")

        ' The areas are closed first, as the import itself does (frmMain.CloseAllInnerForms): under
        ' Mono an area that closes while the wizard's modal loop runs can end that loop.
        ProgramStart.Im(Sub() Haupt.CloseAllInnerForms())
        Threading.Thread.Sleep(2000)
        ' "Import" in the main window; Audio-CD-Archiv 6 directly, its database file, Next.
        ProgramStart.Anstossen(Sub() Rufe(Haupt, "btn_Import_Click"))
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Import)() IsNot Nothing, 30), "the import wizard did not open")
        Dim f = ProgramStart.Im(Function() ProgramStart.OffenesFormular(Of frm_Import)())
        Dim Assistent = ProgramStart.Im(Function() ProgramStart.Teil(Of DevComponents.DotNetBar.Wizard)(f, "Wizard1"))
        ProgramStart.Im(Sub()
                            ProgramStart.Teil(Of Object)(f, "chk_6direkt").Checked = True
                            Assistent.NavigateNext()
                            ProgramStart.Teil(Of Object)(f, "txt_ACA6DB").Text = Datei
                        End Sub)
        Dim Fertig As Object = ProgramStart.Im(Function() ProgramStart.Teil(Of Object)(f, "WizardPage8_fertig"))
        ProgramStart.Anstossen(Sub() Assistent.NavigateNext())
        Try
            ' Watched without calls into the window's thread: under Mono such a call, run inside the
            ' import's own message pumping, ends the wizard's modal loop.
            Dim Bis As Date = Now.AddSeconds(120)
            Do While Assistent.SelectedPage IsNot Fertig AndAlso Now < Bis
                Threading.Thread.Sleep(500)
            Loop
            Assert.True(Assistent.SelectedPage Is Fertig, "the import did not finish")
        Finally
            ProgramStart.Im(Sub() If ProgramStart.OffenesFormular(Of frm_Import)() IsNot Nothing Then f.Close())
        End Try

        ' The archive now holds what the older one held.
        Assert.Equal("Altes Album", CStr(Wert("SELECT DAlbum FROM CDS WHERE CDID='" & Alt & "'")))
        Assert.Equal(2, Anzahl("SELECT COUNT(*) FROM Tracks WHERE CDID='" & Alt & "'"))
        Assert.Equal(0, Anzahl("SELECT COUNT(*) FROM CDS WHERE CDID='" & Neu & "'"))
    End Sub

End Class
