Imports System.IO
Imports AudioCDArchiv7

' Where the program files a music file: the folder and name templates filled from the file's tags, with
' the characters a path can't hold made safe and a name that is taken numbered (GBFF's path and name
' rules as ACADatenbank uses them).
Public Class FileNamesTests

    <Fact>
    Public Sub AMusicFileIsFiledByItsTagsWithSafeNamesAndNoOverwrite()
        ProgramStart.Hauptfenster()
        Dim Ordner = Path.Combine(Path.GetTempPath(), "aca7-names-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Ordner)
        Dim Datei = Path.Combine(Ordner, "in.mp3")
        Dim ff = Process.Start(New ProcessStartInfo("ffmpeg", "-v quiet -f lavfi -i sine=d=1 -metadata artist=""AC/DC"" -metadata album=""Live: 1992"" -metadata title=""Who Made Who?"" -metadata track=7 """ & Datei & """") With {.UseShellExecute = False})
        ff.WaitForExit()
        Dim Musik = Ordner.Replace("/", "\") & "\Musik\"
        Dim Erwartet = Musik & "AC_DC\Live_ 1992\07 - Who Made Who_"
        ProgramStart.Im(Sub()
                            WP_Module1.CUsettings.StandardMusikpfad = Musik
                            WP_Module1.CUsettings.MusikOrdnername = "<Artist>\<Album>"
                            WP_Module1.CUsettings.MusikDateiname = "<Track> - <Title>"
                        End Sub)
        Dim Erster = ProgramStart.Im(Function() CStr(GB_Helper.DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei(Datei)))
        Assert.Equal(Erwartet & ".mp3", Erster)
        Directory.CreateDirectory(Path.GetDirectoryName(Erster.Replace("\", "/")))
        File.WriteAllText(Erster.Replace("\", "/"), "")
        Assert.Equal(Erwartet & " (1).mp3", ProgramStart.Im(Function() CStr(GB_Helper.DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei(Datei))))
    End Sub
End Class
