Imports System.Reflection
Imports AudioCDArchiv7

''' <summary>
''' An older archive (Audio-CD-Archiv 6) imported through frm_Import takes the
''' place of the archive. The older archive is made from the archive by the program's own code.
''' </summary>
Public Class ImportTests

    <Fact>
    Public Sub AnOlderArchiveImportedThroughTheWizardReplacesTheArchive()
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

        ' "Import" in the main window; Audio-CD-Archiv 6 directly, its database file, Next.
        ProgramStart.Anstossen(Sub() Rufe(Haupt, "btn_Import_Click"))
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Import)() IsNot Nothing, 30), "the import wizard did not open")
        Dim f = ProgramStart.Im(Function() ProgramStart.OffenesFormular(Of frm_Import)())
        Dim Assistent = ProgramStart.Im(Function() ProgramStart.Teil(Of DevComponents.DotNetBar.Wizard)(f, "Wizard1"))
        ProgramStart.Im(Sub()
                            ProgramStart.Teil(Of Object)(f, "chk_6direkt").Checked = True
                            Assistent.NavigateNext()
                            ProgramStart.Teil(Of Object)(f, "txt_ACA6DB").Text = Datei
                            Assistent.NavigateNext()
                        End Sub)
        Dim Fertig As Object = ProgramStart.Im(Function() ProgramStart.Teil(Of Object)(f, "WizardPage8_fertig"))
        Assert.True(ProgramStart.Warte(Function() Assistent.SelectedPage Is Fertig, 120), "the import did not finish")
        ProgramStart.Im(Sub() f.Close())

        ' The archive now holds what the older one held.
        Assert.Equal("Altes Album", CStr(Wert("SELECT DAlbum FROM CDS WHERE CDID='" & Alt & "'")))
        Assert.Equal(2, CInt(Wert("SELECT COUNT(*) FROM Tracks WHERE CDID='" & Alt & "'")))
        Assert.Equal(0, CInt(Wert("SELECT COUNT(*) FROM CDS WHERE CDID='" & Neu & "'")))
    End Sub

End Class
