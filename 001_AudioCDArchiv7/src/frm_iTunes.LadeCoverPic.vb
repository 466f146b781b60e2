' Shows the cover of the track being played and remembers it for later calls. It keeps three
' parallel lists shared across calls: Bib_CoverIDs, Bib_CoverImg as Base64 JPEG, and Bib_CoverBG
' as an HTML colour string. These must always be appended together so that one index addresses all
' three. A cover is taken from a cached JPEG per file ID, which is created on demand. When a new
' cover is loaded, the covers of the other tracks on the same CD are loaded as well. The average
' colour of the cover then tints the player panel and spectrum, and the cover buttons are enabled
' according to whether a real cover exists and whether the file type can hold one.
#Region "Imports"

Imports System.IO
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Text
Imports AudioDjStudio
Imports AskBox
Imports SharePodLib
Imports iTunesLib
Imports Microsoft.WindowsAPICodePack.Taskbar

#End Region

Partial Public Class frm_iTunes
Inherits System.Windows.Forms.Form

#Region "Declarations"


    ''' <summary>
    ''' CoverPos stays -1 until the file ID is found in Bib_CoverIDs; a hit skips the disk cache and
    ''' the database entirely.
    ''' </summary>
    Private Sub LadeCoverPic(ByVal Filename As String, ByVal iTunesFileId As String)
        Dim CoverNichtDa As Boolean = False

        If System.IO.File.Exists(Filename) Then


            Dim FileID As String = GB_Helper.DB.GetFileIDFromFilename(Filename, False)
            Dim CoverPos As Integer = Bib_CoverIDs.IndexOf(FileID)

            If CoverPos <= -1 Then
                ' The cache file is named after the file ID, so every track sharing that ID shares
                ' one cached image.
                Dim szImagefile As String = CacheOrdner & "Coverfiles\" & FileID & ".jpg"
                If Not System.IO.File.Exists(szImagefile) Then
                    ' The cache image is built only when missing; if building fails, the existence
                    ' check below skips loading and the placeholder branch further down takes
                    ' over.
                    WP.Erstell_150erCoverCacheBild(Filename, szImagefile, False, False)
                End If

                If System.IO.File.Exists(szImagefile) Then
                    ' Reading all bytes into a MemoryStream first means no file handle on the
                    ' cache JPEG is held while the image is in use.
                    Dim coverPic As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(szImagefile))).Clone
                    ' Quality 50 samples a 50 x 50 grid (2500 pixels), and False keeps the average
                    ' colour undarkened.
                    Dim bgColor As Color = GetDurchschnittsfarbe(coverPic, 50, False)

                    Bib_CoverIDs.Add(FileID)
                    Bib_CoverImg.Add(ImageToBase64String(coverPic.Clone, System.Drawing.Imaging.ImageFormat.Jpeg))
                    Bib_CoverBG.Add(ColorTranslator.ToHtml(bgColor).ToString)

                    coverPic.Dispose()

                    '----------------------------------
                    'Alle Files mit dem gleichen Cover dazuladen
                    Dim cn1Con As New System.Data.OleDb.OleDbConnection(oConnConStr)
                    Dim cn1Cmd As New System.Data.OleDb.OleDbCommand
                    cn1Cmd.Connection = cn1Con
                    Dim TR As OleDbDataReader = Nothing
                    cn1Con.Open()

                    'CDID holen
                    cn1Cmd.CommandText = "SELECT Tracks.CDID FROM Tracks, CDS WHERE Tracks.FileID=? AND Tracks.CDID=CDS.CDID AND CDS.istMP3Disk=0"
                    ' OleDb binds "?" placeholders by position, not by name, so parameters must be
                    ' added in the order of the placeholders; If() turns a Nothing ID into an
                    ' empty string.
                    cn1Cmd.Parameters.AddWithValue("@FileID", If(FileID, ""))
                    TR = cn1Cmd.ExecuteReader
                    Dim CDID As String = ""
                    ' With no matching row (unknown file or a CD flagged as MP3 disk), Read
                    ' returns False, GetString throws, the empty Catch swallows it, and CDID stays
                    ' empty, so the preload is skipped.
                    TR.Read()
                    Try
                        CDID = TR.GetString(0)
                    Catch ex As Exception
                    End Try
                    TR.Close()

                    If Not (CDID = "") Then

                        'Files in CD holen
                        Dim TFAL As New ArrayList
                        cn1Cmd.Parameters.Clear()
                        ' Rows with an empty path or ID are excluded, so every entry below splits
                        ' into a path and an ID.
                        cn1Cmd.CommandText = "SELECT TMMFile, FileID FROM Tracks WHERE CDID=? AND FileID<>'' AND TMMFile<>''"
                        cn1Cmd.Parameters.AddWithValue("@CDID", CDID)
                        TR = cn1Cmd.ExecuteReader
                        While TR.Read
                            ' Path and ID are joined with "|" and split apart again in the loop
                            ' below, after the reader is closed.
                            TFAL.Add(TR.GetString(TR.GetOrdinal("TMMFile")) & "|" & TR.GetString(TR.GetOrdinal("FileID")))
                        End While
                        TR.Close()
                        ' The connection is closed on both branches of the CDID check, here before
                        ' the slow image work starts.
                        cn1Con.Close()
                        cn1Con.Dispose()

                        Dim i As Integer
                        For i = 0 To TFAL.Count - 1
                            Dim TMP() As String = Split(TFAL(i), "|")
                            Dim CoverPosTMP As Integer = Bib_CoverIDs.IndexOf(TMP(1))
                            ' Tracks already in the lists are skipped; this includes the current
                            ' track, which was added above.
                            If CoverPosTMP < 0 Then
                                Dim jpgFilename As String = CacheOrdner & "Coverfiles\" & TMP(1) & ".jpg"
                                If Not System.IO.File.Exists(jpgFilename) Then
                                    ' The stored TMMFile path goes through Restore_Sonderzeichen
                                    ' before it is used as the source file.
                                    WP.Erstell_150erCoverCacheBild(Restore_Sonderzeichen(TMP(0)), jpgFilename, False, False)
                                End If
                                If System.IO.File.Exists(jpgFilename) Then
                                    Dim coverP As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(jpgFilename.Clone)))
                                    Dim bgC As Color = GetDurchschnittsfarbe(coverP, 50, False)

                                    Bib_CoverIDs.Add(TMP(1))
                                    Bib_CoverImg.Add(ImageToBase64String(coverP.Clone, System.Drawing.Imaging.ImageFormat.Jpeg))
                                    Bib_CoverBG.Add(ColorTranslator.ToHtml(bgC).ToString)
                                    coverP.Dispose()
                                End If
                            End If
                        Next
                    Else
                        cn1Con.Close()
                        cn1Con.Dispose()
                    End If

                End If
            End If

            ' After a fresh load, the index is looked up again; it is found only if the current
            ' track's cover was actually added above.
            If CoverPos = -1 Then
                CoverPos = Bib_CoverIDs.IndexOf(FileID)
            End If
            If CoverPos > -1 Then
                img_Info1_MedImage.Image = ImageFromBase64String(Bib_CoverImg(CoverPos)).Clone
                Dim Farbe As Color = ColorTranslator.FromHtml(Bib_CoverBG(CoverPos))
                Me.Panel_Player.BackColor = Farbe
                Try
                    Me.AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = Farbe
                Catch : End Try
                pic_Spectrum.BackColor = Farbe
                Dim Kein As Boolean = False
                ' A placeholder is recognised only when both the AliceBlue colour and the no-cover
                ' image string match; a real cover whose average happens to be AliceBlue still
                ' counts as a cover.
                If Bib_CoverBG(CoverPos) = ColorTranslator.ToHtml(Color.AliceBlue) Then
                    If Bib_CoverImg(CoverPos) = imgKeinCoverString Then
                        Kein = True
                    End If
                End If
                ' With a real cover, printing, saving and deleting are offered, while the ways of
                ' acquiring a new cover are switched off.
                If Not Kein Then
                    btn_Cover_Drucken.Enabled = True
                    btn_Cover_Speichern.Enabled = True
                    btn_Cover_Loeschen.Enabled = True
                    btn_Cover_InetSuche.Enabled = False
                    btn_Cover_AusDatei.Enabled = False
                    btn_Cover_Scannen.Enabled = False
                Else
                    CoverNichtDa = True
                End If

            Else

                ' No cover could be made, so a placeholder entry is stored; the next call for this
                ' ID finds it, skips the cache work, and reaches CoverNichtDa through the Kein
                ' check instead.
                Me.Panel_Player.BackColor = Color.AliceBlue
                Try
                    Me.AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = Color.AliceBlue
                Catch : End Try

                pic_Spectrum.BackColor = Color.AliceBlue
                Bib_CoverIDs.Add(FileID)
                Bib_CoverBG.Add(ColorTranslator.ToHtml(Color.AliceBlue).ToString)
                Bib_CoverImg.Add(imgKeinCoverString)
                CoverNichtDa = True

            End If
        Else
            ' A missing audio file only resets the colours; nothing is added to the lists, so a
            ' later call retries.
            Me.Panel_Player.BackColor = Color.AliceBlue
            Try
                Me.AudioDjStudio1.DisplaySpectrum.ColorBackground(0) = Color.AliceBlue
            Catch : End Try
            pic_Spectrum.BackColor = Color.AliceBlue
            CoverNichtDa = True
        End If

        If CoverNichtDa Then
            btn_Cover_Drucken.Enabled = False
            btn_Cover_Speichern.Enabled = False
            btn_Cover_Loeschen.Enabled = False

            'File taggen fähig?
            Dim cntFileBleibt As Boolean = False
            ' The extension is the text after the last dot, e.g. "Song.Live.M4A" gives "m4a"; a
            ' name without a dot yields the whole name, which matches no case.
            Dim TMP() As String = Split(Filename, ".")
            Dim Extension As String = LCase(Trim(TMP(UBound(TMP))))
            Select Case Extension
                ' Only these types enable the cover acquisition buttons and the BubbleBar.
                Case "mp3", "wma", "mp4", "m4a"
                    cntFileBleibt = True
            End Select
            btn_Cover_InetSuche.Enabled = cntFileBleibt
            btn_Cover_AusDatei.Enabled = cntFileBleibt
            btn_Cover_Scannen.Enabled = cntFileBleibt
            BubbleBar3.Enabled = cntFileBleibt

            If ExpandablePanel_ID3Tag.Expanded Then
                ' The tag cover image is shown only when the expanded tag panel is at least 575
                ' pixels high.
                img_Tag_Cover.Visible = (cntFileBleibt And ExpandablePanel_ID3Tag.Height >= 575)
                lbl_Info_KeinBildMoeglich.Visible = Not cntFileBleibt
                lbl_CVTT.Visible = cntFileBleibt
            End If
        Else
            BubbleBar3.Enabled = True
            If ExpandablePanel_ID3Tag.Expanded Then
                img_Tag_Cover.Visible = (ExpandablePanel_ID3Tag.Height >= 575)
                lbl_Info_KeinBildMoeglich.Visible = False
                lbl_CVTT.Visible = True
            End If
        End If



        If ExpandablePanel_ID3Tag.Expanded Then
            ' The tag panel gets its own clone, so it does not share an Image object with the info
            ' picture.
            img_Tag_Cover.Image = img_Info1_MedImage.Image.Clone
        End If

    End Sub


    ''' <summary>
    ''' Forwards the click with its original sender and arguments to the equalizer handler on
    ''' frmMain.
    ''' </summary>
    Private Sub btn_EQ1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_EQ1.Click
        frmMain.Equalizer_Button_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Keeps only the characters of Text that occur in AllowChars, in their original order, e.g.
    ''' ("a1-b2", "0123456789") gives "12"; an empty Text gives "".
    ''' </summary>
    Private Function AllowedChars(ByVal Text As String, ByVal AllowChars As String) As String
        Dim I As Integer
        Dim Str As String = Text
        Dim ReTrunStr As String = ""
        For I = 1 To Len(Str)
            If InStr(1, AllowChars, Mid(Str, I, 1)) > 0 Then
                ReTrunStr = ReTrunStr & Mid(Str, I, 1)
            End If
        Next I
        Return (ReTrunStr)
    End Function


    ''' <summary>
    ''' Samples a Quality x Quality grid at X = iX*i-1, e.g. a 150 pixel wide image with Quality 50
    ''' gives iX = 3 and X = 2, 5, ... 149. An image narrower than Quality gives iX = 0 and X = -1,
    ''' so GetPixel throws and White is returned.
    ''' </summary>
    Private Function GetDurchschnittsfarbe(ByVal img As Bitmap, Optional ByVal Quality As Integer = 10, Optional ByVal Abdunkeln As Boolean = True) As Color
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        Dim ColLs As New ArrayList
        Dim iX As Integer = Math.Floor(img.Width / Quality)
        Dim iY As Integer = Math.Floor(img.Height / Quality)
        Dim DefaultColor As Color = Color.White
        Dim BGCol As Color = Nothing

        Try

            Dim X As Integer
            Dim Y As Integer
            Dim i, ii As Integer
            For i = 1 To Quality
                X = iX * i - 1
                For ii = 1 To Quality
                    Y = iY * ii - 1
                    ColLs.Add(img.GetPixel(X, Y))
                Next
            Next

            Dim MyColor As Color
            For Each obj As Color In ColLs
                MyColor = CType(obj, Color)
                R += MyColor.R
                B += MyColor.B
                G += MyColor.G
            Next

            ' Each channel sum is divided by the sample count, and the Double result is converted
            ' to Integer for FromArgb.
            BGCol = Color.FromArgb(R / ColLs.Count, G / ColLs.Count, B / ColLs.Count)

            If Abdunkeln Then
                ' Darkening scales each channel to 90 percent, e.g. 200 becomes 180, and forces
                ' full opacity.
                BGCol = Color.FromArgb(255, BGCol.R * 0.9, BGCol.G * 0.9, BGCol.B * 0.9)
            End If

            DefaultColor = BGCol

        Catch ex As Exception
            ' Any failure, including an out-of-range pixel, yields White rather than a partial
            ' average.
            Return DefaultColor
        End Try

        Return DefaultColor

    End Function


    ''' <summary>
    ''' The image is re-encoded in the given format, so a JPEG passed through here is compressed
    ''' again; the result is what Bib_CoverImg stores.
    ''' </summary>
    Private Function ImageToBase64String(ByVal image As Image, ByVal format As System.Drawing.Imaging.ImageFormat) As String

        ' Convert Image to byte[]
        Dim ms As New MemoryStream()
        image.Save(ms, format)
        Dim imageBytes As Byte() = ms.ToArray()

        ' Convert byte[] to Base64 String
        Dim base64String As String = Convert.ToBase64String(imageBytes)
        ms.Close()
        Return base64String

    End Function


    ''' <summary>
    ''' Reverses ImageToBase64String for entries in Bib_CoverImg; a string that is not valid Base64
    ''' throws before any stream is created.
    ''' </summary>
    Private Function ImageFromBase64String(ByVal base64 As String) As Image

        ' Convert Base64 String to byte[]
        Dim imageBytes As Byte() = Convert.FromBase64String(base64)
        Dim ms As New MemoryStream(imageBytes)

        ' Convert byte[] to Image; a copy, as the image read from the stream needs the stream open
        Dim streamImage As Image = System.Drawing.Image.FromStream(ms)
        Dim image As Image = New Bitmap(streamImage)
        streamImage.Dispose()
        ms.Close()
        Return image

    End Function

#End Region

End Class
