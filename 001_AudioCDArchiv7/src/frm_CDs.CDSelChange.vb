' Handles the CD list's view options and reacts to selection changes in that list. The view option
' buttons and the cover size slider save a setting and then rebuild the list through
' CDS_auflisten. A timer tick stops playback, saves and clears the current note, resets the shared
' MarkierteCD record, and opens one CD or a multi-selection. It then enables the action buttons
' from the counts that MarkierteCD holds afterwards. getCacheImg serves cover images from three
' parallel in-memory lists and fills them from the cover folders on first request.
#Region " Imports "

Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Resources
Imports System.Threading
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree

Imports System.Runtime.InteropServices.Marshal


Imports System.Runtime.InteropServices.ComTypes
Imports System.Threading.Thread
Imports VB = Microsoft.VisualBasic

Imports System.Net.NetworkInformation
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports TagLib.Id3v2
Imports TagLib

#End Region

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region "cover und Serienansicht ein-/ausschalten"

    ''' <summary>
    ''' Does nothing until LoadComplete is set. When the slider value differs from the stored size,
    ''' it saves the new size, replaces the three ListInfo lists with empty ones and raises the
    ''' preload cancel flag before relisting. An unchanged value exits without rebuilding.
    ''' </summary>
    Private Sub Slider_Coversize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider_Coversize.ValueChanged
        If LoadComplete = False Then Exit Sub

        Select Case CUsettings.CDs.Ansicht.CoverSize <> Slider_Coversize.Value
            Case True

                CUsettings.CDs.Ansicht.CoverSize = Slider_Coversize.Value
                ListInfo = New ArrayList
                ListInfoIDs = New ArrayList
                ListInfoImages = New ArrayList
                Jetzt_PreLoadCDS_Abbrechen = True
                CDS_auflisten(False)
            Case False
                Exit Sub
        End Select

    End Sub

    Private Sub btn_RefreshCDList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RefreshCDList.Click
        CDS_auflisten(False)
    End Sub

    ''' <summary>
    ''' The three CD number buttons differ only in the stored mode (0, 1 or 2). Each saves the
    ''' settings, resets the CD cache and relists, so the new numbering is shown at once.
    ''' </summary>
    Private Sub btn_CDno_Keine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDno_Keine.Click
        CUsettings.CDs.Ansicht.CDNummer = 0
        WP.Save_CU_Settings("", False)
        Cache_von_CD_Zuruecksetzen("", False, False, True)
        CDS_auflisten(False)
    End Sub

    Private Sub btn_CDno_Ident_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDno_Ident.Click
        CUsettings.CDs.Ansicht.CDNummer = 1
        WP.Save_CU_Settings("", False)
        Cache_von_CD_Zuruecksetzen("", False, False, True)
        CDS_auflisten(False)
    End Sub

    Private Sub btn_CDno_CDNr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDno_CDNr.Click
        CUsettings.CDs.Ansicht.CDNummer = 2
        WP.Save_CU_Settings("", False)
        Cache_von_CD_Zuruecksetzen("", False, False, True)
        CDS_auflisten(False)
    End Sub

    Private Sub btn_GroupCDs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GroupCDs.Click
        ' The checked state is toggled here by hand, and the setting stores its inverse: checked
        ' means grouped, so NichtGruppieren becomes False.
        btn_GroupCDs.Checked = Not btn_GroupCDs.Checked
        CUsettings.CDs.Ansicht.NichtGruppieren = Not btn_GroupCDs.Checked
        WP.Save_CU_Settings("", False)
        CDS_auflisten(False)
    End Sub

#End Region

    Private Sub tmr_CDSelChange_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_CDSelChange.Tick
        ' The timer is switched off first, so a burst of selection changes leads to one pass per
        ' tick.
        tmr_CDSelChange.Enabled = False
        If Lvw_CDs.SelectedItems.Count = 1 Then
            ' Reselecting the CD that is already open ends the pass here, before playback, the
            ' note or the buttons are touched.
            If Lvw_CDs.SelectedItems(0).Name = Zuvor_geoeffnete_CDID Then
                Exit Sub
            End If
        End If

        btn_Hoerprobe.Enabled = False
        btn_ErneutFreedb.Text = LangTxt(1324)
        btn_ErneutFreedb.Enabled = False

        With AudioDjStudio1
            ' Only player 0's status is checked, but both players 0 and 1 are stopped and then
            ' closed. The sleep waits for the configured fade-out time on the UI thread in
            ' between. Each call is wrapped on its own, so one failing call does not skip the
            ' others.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.PLAYER_STOPPED Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try
                Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try
                    .CloseSound(0)
                Catch ex As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception
                End Try
            End If
        End With

        btn_Coverbild_AusDatei.Enabled = False
        btn_Coverbild_Drucken.Enabled = False
        btn_Coverbild_InetSuche.Enabled = False
        btn_Coverbild_Loeschen.Enabled = False
        btn_Coverbild_Scannen.Enabled = False
        btn_Coverbild_Speichern.Enabled = False

        btn_CoverEdit.Enabled = False

        If TXNotiz Is Nothing = False Then
            ' The note is saved only when it has an owner in Tag and is marked as changed.
            ' Clearing Tag afterwards keeps a later pass from saving the emptied control.
            If TXNotiz.Tag <> "" AndAlso NeedDNoteSave Then WP.TextControl_SaveCurrentNotiz()

            TXNotiz.Tag = ""
            Try
                TXNotiz.ResetContents()
            Catch ex As Exception
            End Try
        End If

        ' MarkierteCD is reset so that the button states set after the Select reflect only the
        ' current selection. With nothing selected, Count stays 0 and every copy, delete and play
        ' button is disabled.
        MarkierteCD.ACA_CDID = ""
        MarkierteCD.Count = 0
        MarkierteCD.istAusgewaehlteCD = False
        MarkierteCD.istMP3CD = False
        MarkierteCD.istVonHand = False

        MarkierteCD.ASIN = ""
        MarkierteCD.EAN = ""
        MarkierteCD.LargeImageURL = ""

        MarkierteCD.TitelScanCount = 0

        Select Case Lvw_CDs.SelectedItems.Count
            Case 0 'Keine Auswahl
                ' Clearing the remembered ID lets the same CD be opened again when it is selected
                ' later.
                Zuvor_geoeffnete_CDID = ""

                TabItem_KeineCD.Visible = True
                TabControl1.SelectedTab = TabItem_KeineCD
                TabControl1.TabsVisible = False

                btn_CoverEdit.Enabled = False

                lbl_CDListInfo.Text = Format(Lvw_CDs.Items.Count, "") & " " & LangTxt(1395)

                btn_Drucken_MarkierteTitel.Enabled = False

                btn_CDKaufen.Enabled = False

                CreateSuperTooltipp(Me.btn_PlayInJukebox, LangTxt(847), LangTxt(864), Nothing)

            Case 1
                TabControl1.TabsVisible = True
                TabItem_KeineCD.Visible = False
                TabItem_MehrereCDs.Visible = False

                CreateSuperTooltipp(Me.btn_PlayInJukebox, LangTxt(847), LangTxt(864), Nothing)

                ' Polls every 200 ms on the UI thread until CDsZaehlen_Laeuft is False. The form
                ' stays unresponsive while it waits, and the flag has to be cleared elsewhere for
                ' this loop to end.
                While CDsZaehlen_Laeuft
                    Thread.Sleep(200)
                End While

                ' The enabled states computed after the Select read MarkierteCD.Count and
                ' TitelScanCount as they stand after this call.
                EinzelCD_Oeffnen()

                btn_CoverEdit.Enabled = True

                lbl_CDListInfo.Text = Format(Lvw_CDs.Items.Count, "") & " " & LangTxt(1395)

                btn_Drucken_MarkierteTitel.Enabled = True

                btn_CDKaufen.Enabled = isConnected_To_Internet

            Case Else 'Mehrfachauswahl
                ' The long format pattern prints the count with at least one digit and no
                ' grouping, so three selected CDs show as bold 3 followed by the localized text.
                LabelX2.Text = "<b>" & Format(Lvw_CDs.SelectedItems.Count, "#################0") & "</b> " & LangTxt(1497)

                Zuvor_geoeffnete_CDID = ""
                TabItem_MehrereCDs.Visible = True

                TabControl1.SelectedTab = TabItem_MehrereCDs
                TabControl1.TabsVisible = False

                MehrfachCD_oeffnen()

                btn_CoverEdit.Enabled = False

                lbl_CDListInfo.Text = Format(Lvw_CDs.Items.Count, "") & " " & LangTxt(1395) & ", <b>" & Format(Lvw_CDs.SelectedItems.Count, "") & "</b> " & LangTxt(1498)

                btn_Drucken_MarkierteTitel.Enabled = True

                btn_CDKaufen.Enabled = False

                CreateSuperTooltipp(Me.btn_PlayInJukebox, LangTxt(847), LangTxt(864), Nothing)

        End Select

        lbl_CDListInfo.Refresh()

        ' A TitelScanCount of 0 disables both file-deleting buttons, while complete deletion only
        ' needs Count above 0.
        btn_Loeschen_Musikdateien.Enabled = MarkierteCD.TitelScanCount > 0
        btn_CDLoeschen_OhneMusik.Enabled = MarkierteCD.TitelScanCount > 0
        btn_CDvollstLoeschen.Enabled = MarkierteCD.Count > 0

        btn_PlayInJukebox.Enabled = MarkierteCD.Count > 0

        btn_Kopieren_CD.Enabled = MarkierteCD.Count > 0
        btn_Kopieren_Export.Enabled = MarkierteCD.Count > 0
        btn_Kopieren_Geraet.Enabled = MarkierteCD.Count > 0

        ' iTunes and WMP export each need a marked CD, the availability flag and the matching
        ' deactivate setting left False. All three parts are always evaluated because And does not
        ' short-circuit.
        btn_Kopieren_iTunes.Enabled = MarkierteCD.Count > 0 And avail_iTunes And CUsettings.deaktivieren_iTunes = False
        btn_Kopieren_WMP.Enabled = MarkierteCD.Count > 0 And avail_WMP And CUsettings.deaktivieren_WMP = False

        CheckTitelAktionen()

        lbl_CDListInfo.RecalcSize()
        lbl_CDListInfo.Refresh()

        Bar_CDs.Refresh()

    End Sub

    ''' <summary>
    ''' Reads Lvw_CDs.SelectedItems(0) without a check, so it needs at least one selected item. The
    ''' timer calls it only when two or more are selected.
    ''' </summary>
    Sub MehrfachCD_oeffnen()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the database work starts.
        My.Application.DoEvents()

        MarkierteCD.Count = Lvw_CDs.SelectedItems.Count

        Dim ID As String = Lvw_CDs.SelectedItems(0).Name

        ' Joins the selected item names with pipes in selection order. For example, items A, B and
        ' C give "A|B|C". An item that throws while being read is skipped silently.
        For i = 1 To Lvw_CDs.SelectedItems.Count - 1

            Try
                ID &= "|" & Lvw_CDs.SelectedItems.Item(i).Name
            Catch ex As Exception
            End Try

        Next

        MarkierteCD.ACA_CDID = ID
        MarkierteCD.istAusgewaehlteCD = False

        MarkierteCD.istMP3CD = False
        MarkierteCD.istVonHand = False

        ' The combined pipe-separated ID is what the database lookup receives for the
        ' multi-selection.
        DB.getMehfachCDInfo(ID)

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' CacheImgIDs, CacheImg150 and CacheImg300 are parallel lists that share one index per CDID.
    ''' The first request for an ID reads both sizes from disk, stores them as Base64 strings and
    ''' appends all three entries together. Later requests decode from the cache. The returned image
    ''' is a clone the caller owns.
    ''' </summary>
    Function getCacheImg(ByVal CDID As String, ByVal PicS As CacheImageSize) As System.Drawing.Image
        Dim StdImage As System.Drawing.Image = My.Resources.Kein_Cover_110.Clone
        Dim imgIDX As Integer = CacheImgIDs.IndexOf(CDID)

        If imgIDX < 0 Then
            Dim i150 As String = ""
            Dim i300 As String = ""

            Dim hasMedium As Boolean = IO.File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & CDID & ".jpg")
            Dim hasLarge As Boolean = IO.File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CDID & ".jpg")

            If hasMedium = False Then
                ' When only the large cover exists, a medium file is created from it with the
                ' arguments 150, 150 and 92. hasMedium then takes the result of that call.
                If hasLarge = True Then
                    'Cover erzeugen
                    hasMedium = WP.StandardBildResize_b(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CDID & ".jpg", GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & CDID & ".jpg", 150, 150, 92)

                End If
            End If

            If hasMedium = False Then
                ' A missing cover is cached as the encoded placeholder. Later requests therefore
                ' return the placeholder without checking the disk again until the lists are
                ' cleared.
                i150 = ImageToBase64String(My.Resources.Kein_Cover_110, Imaging.ImageFormat.Png)

                If PicS = CacheImageSize.Medium Then StdImage = My.Resources.Kein_Cover_110.Clone
            Else

                ' Reading the bytes into a MemoryStream keeps GDI+ from holding the cover file
                ' open, as Image.FromFile would.
                Dim img150 As System.Drawing.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & CDID & ".jpg"))).Clone

                i150 = ImageToBase64String(img150.Clone, Imaging.ImageFormat.Jpeg)


                If PicS = CacheImageSize.Medium Then
                    StdImage = img150.Clone()
                End If

                ' Only clones leave this block, so the loaded image can be disposed here.
                img150.Dispose()

            End If

            If hasLarge = False Then
                i300 = ImageToBase64String(My.Resources.Kein_Cover_110, Imaging.ImageFormat.Png)
                If PicS = CacheImageSize.Large Then StdImage = My.Resources.Kein_Cover_110.Clone
            Else
                Dim img300 As System.Drawing.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CDID & ".jpg"))).Clone
                i300 = ImageToBase64String(img300.Clone, Drawing.Imaging.ImageFormat.Jpeg)

                If PicS = CacheImageSize.Large Then
                    StdImage = img300.Clone()
                End If

                img300.Dispose()

            End If

            ' All three lists must grow together, or later indexes would point at another CD's
            ' images.
            CacheImgIDs.Add(CDID)
            CacheImg150.Add(i150)
            CacheImg300.Add(i300)

        Else
            ' Any size other than Large reads the 150 entry. A cached string that fails to decode
            ' falls back to the placeholder.
            If PicS = CacheImageSize.Large Then
                Try
                    StdImage = ImageFromBase64String(CStr(CacheImg300.Item(imgIDX))).Clone
                Catch ex As Exception
                    StdImage = My.Resources.Kein_Cover_110.Clone
                End Try
            Else
                Try
                    StdImage = ImageFromBase64String(CStr(CacheImg150.Item(imgIDX))).Clone
                Catch ex As Exception
                    StdImage = My.Resources.Kein_Cover_110.Clone
                End Try
            End If
        End If

        Return StdImage

    End Function

End Class
