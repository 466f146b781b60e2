Imports System.IO
Imports NuMediaSoft.NMSDVDNet

Partial Public Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

    ' Writing an MP3 or data disc, the counterpart of tmr_BrennenStarten_Tick for audio CDs: the
    ' compilation of the data pages (Arr_BrennListe, folder in field 3, name on the disc in field
    ' 7) becomes the file layout of DataImage, which OnWriteStatusHandler then follows.

    Private Sub tmr_DataBrennen_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_DataBrennen.Tick
        tmr_DataBrennen.Enabled = False
        btn_NochnVersuchBrennen.Visible = False
        btn_ListeBearbeiten.Visible = False

        FileLayout.ResetLayout()
        For i As Integer = 0 To Arr_BrennListe.Count - 1
            Dim f() As String = Split(CStr(Arr_BrennListe.Item(i)), "¦")
            If UBound(f) < 7 Then Continue For
            If Not File.Exists(f(2)) Then Continue For
            Dim Name As String = f(7)
            If Name = "" Then Name = GBFF.FilenameOnly(f(2), False)
            Dim Ordner As String = Trim(f(3))
            Dim ImagePfad As String = If(Ordner = "", "\" & Name, "\" & Ordner & "\" & Name)
            FileLayout.AddFile(ImagePfad, f(2))
        Next
        ' ISO volume labels hold at most 32 characters.
        Dim Bezeichnung As String = Trim(txt_DiskBezeichnung.Text)
        If Bezeichnung = "" Then Bezeichnung = "MP3Disk"
        DataImage.VolumeLabel = Strings.Left(Bezeichnung, 32)

        If CheckWriteDataDisc() = False Then
            btn_NochnVersuchBrennen.Visible = True
            btn_ListeBearbeiten.Visible = True
            Exit Sub
        End If

        If DataImage.WriteDisc(Device) = False Then
            btn_NochnVersuchBrennen.Visible = True
            btn_ListeBearbeiten.Visible = True
            MsgBox("Disc Write could not be started.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            Exit Sub
        End If
        lbl_Status.Text = GB_Helper.LangTxt(2086)
    End Sub

    ''' <summary>
    ''' The disc check of CheckWriteDisc for a data disc: a blank, open disc (a written erasable
    ''' one leads to the erase question), with room for the data image (2048 bytes a block).
    ''' </summary>
    Private Function CheckWriteDataDisc() As Boolean
        Device.Refresh(False)
        Dim discInfo As IDiscInfo = Device.GetDiscInfo
        If (discInfo.GetMediaType = IDiscInfo.eMediaType.eMedia_NO_DISC) Or (Not (discInfo.IsOpen)) Or (discInfo.GetDiscStatus <> IDiscInfo.eDiscStatus.eDisc_EMPTY) Then
            If (discInfo.GetDiscStatus <> IDiscInfo.eDiscStatus.eDisc_EMPTY) And istDiskLoeschbar() Then
                tmr_LoschenFragen.Enabled = True
            Else
                GBFunc.GBmsg(LangTxt(2083), LangTxt(2084), GB_Functions.MsgboxImage.Critical,
                             GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            End If
            Return False
        End If
        Dim Frei As Double = CDbl(Device.GetFreeSpaceBlocks(False)) * 2048
        Dim Bedarf As Double = CDbl(DataImage.GetImageSizeBytes)
        If Frei < Bedarf Then
            MsgBox("Free Space on the loaded disc is " & FormatSpeicherplatz(Frei) & vbCrLf &
                   "This data image requires " & FormatSpeicherplatz(Bedarf) & " of Free Space!",
                   MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name())
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' After a burn could not start, goes back to the compilation of the data disc.
    ''' </summary>
    Private Sub btn_ListeBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeBearbeiten.Click
        Me.ControlBox = True
        Wizard1.SelectedPage = WizardPage6
    End Sub

End Class
