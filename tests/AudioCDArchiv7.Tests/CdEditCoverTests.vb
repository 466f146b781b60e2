Imports System.IO
Imports AudioCDArchiv7

''' <summary>
''' Edits and covers of the marked CD in the CD area, through the program's own code: the
''' CD is marked in the list, its fields are typed into and its cover is taken from a file and
''' deleted as the area's buttons do; the results are read back from the archive and the cover folders.
''' </summary>
Public Class CdEditCoverTests

    ''' <summary>Lists the archive's CDs anew, marks one and waits until the area shows it.</summary>
    Private Shared Function MarkiereCD(ByVal CDID As String) As frm_CDs
        Dim CDs As frm_CDs = ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_CDs)())
        ProgramStart.Im(Sub()
                            CDs.CDS_Auflisten(True)
                            Dim Liste As ListView = ProgramStart.Teil(Of ListView)(CDs, "Lvw_CDs")
                            Liste.SelectedItems.Clear()
                            Liste.Items(CDID).Selected = True
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() WP_Module1.MarkierteCD.ACA_CDID = CDID AndAlso Not ProgramStart.Teil(Of Boolean)(CDs, "isCDLaden"), 60), "The CD was not opened.")
        Return CDs
    End Function

    Private Shared Function CoverDatei(ByVal Groesse As String, ByVal CDID As String) As String
        Return WP_Module1.GlobalSettings.Ordner_Datenbank & "Cover\" & Groesse & "\" & CDID & ".jpg"
    End Function

    <Fact>
    Public Sub AlbumUndArtistInEinerSpeicherpause_BeideKommenInsArchiv()
        Dim CDID As String = ArchivCD("Alter Artist", "Altes Album", False, "", "Titel 1", "")
        Dim CDs As frm_CDs = MarkiereCD(CDID)
        ProgramStart.Im(Sub()
                            ProgramStart.Teil(Of Control)(CDs, "txt_Info1_Album").Text = "Neues Album"
                            ProgramStart.Teil(Of Control)(CDs, "txt_Info1_Artist").Text = "Neuer Artist"
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() CStr(Wert("SELECT DArtist FROM CDS WHERE CDID='" & CDID & "'")) = "Neuer Artist", 20), "The artist was not saved.")
        Assert.Equal("Neues Album", CStr(Wert("SELECT DAlbum FROM CDS WHERE CDID='" & CDID & "'")))
    End Sub

    ''' <summary>A red PNG with a gamma chunk (gAMA), as common tools write them.</summary>
    Private Shared Function PngMitGamma(ByVal Datei As String) As String
        Dim Png() As Byte
        Using b As New Bitmap(400, 300), ms As New MemoryStream
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.Red)
            End Using
            b.Save(ms, Imaging.ImageFormat.Png)
            Png = ms.ToArray()
        End Using
        ' Chunk: length, type "gAMA", gamma 1/2.2 (45455), CRC over type and data; it follows IHDR (8 + 25 bytes).
        Dim Chunk() As Byte = {0, 0, 0, 4, AscW("g"c), AscW("A"c), AscW("M"c), AscW("A"c), 0, 0, &HB1, &H8F, 0, 0, 0, 0}
        Dim Crc As UInteger = &HFFFFFFFFUI
        For i As Integer = 4 To 11
            Crc = Crc Xor Chunk(i)
            For k As Integer = 1 To 8
                Crc = If((Crc And 1UI) = 1UI, (Crc >> 1) Xor &HEDB88320UI, Crc >> 1)
            Next
        Next
        Crc = Not Crc
        For i As Integer = 0 To 3
            Chunk(12 + i) = CByte((Crc >> (24 - 8 * i)) And &HFFUI)
        Next
        File.WriteAllBytes(Datei, Png.Take(33).Concat(Chunk).Concat(Png.Skip(33)).ToArray())
        Using Bild As Image = Image.FromFile(Datei)
            Assert.Contains(769, Bild.PropertyIdList)
        End Using
        Return Datei
    End Function

    <Fact>
    Public Sub CoverAusPngMitGamma_WirdGeschriebenGezeigtUndGeloescht()
        Dim Png As String = PngMitGamma(Ordner("cover-png") & "/Cover.png")
        Dim CDID As String = ArchivCD("Cover Artist", "Cover Album", False, "", "Titel 1", "")
        Dim CDs As frm_CDs = MarkiereCD(CDID)
        ' The area's big cover shows the red picture.
        Dim Gross As PictureBox = ProgramStart.Im(Function() ProgramStart.Teil(Of PictureBox)(CDs, "img_Cover_BigCover"))
        Dim HatCover As Func(Of Boolean) = Function()
                                               Dim p As Color = CType(Gross.Image, Bitmap).GetPixel(10, 10)
                                               Return p.R > 200 AndAlso p.G < 50 AndAlso p.B < 50
                                           End Function
        ProgramStart.Im(Sub() CDs.CustomCoverBild(Png))
        For Each Groesse As String In {"Large", "Medium", "Small"}
            Assert.True(File.Exists(CoverDatei(Groesse, CDID)), Groesse)
        Next
        Using Bild As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(CoverDatei("Large", CDID))))
            Assert.Equal({300, 225}, {Bild.Width, Bild.Height})
        End Using
        Assert.True(ProgramStart.Warte(HatCover, 20), "The cover is not shown.")

        ' Deleted through the ribbon's "Cover" menu as a user clicks it, and confirmed.
        ProgramStart.Klicken(CDs, "btn_Coverbild_Loeschen", Modal:=True, Sekunden:=20)
        Assert.True(Antworten("cmd_Yes_Click"), "No question before deleting.")
        Assert.True(ProgramStart.Warte(Function() Not File.Exists(CoverDatei("Large", CDID)), 20), "The cover was not deleted.")
        Assert.False(File.Exists(CoverDatei("Medium", CDID)))
        Assert.False(File.Exists(CoverDatei("Small", CDID)))
        Assert.False(ProgramStart.Im(HatCover), "The deleted cover is still shown.")
    End Sub

End Class
