' Builds DotNetBar super tooltips for controls and runs the navigation area of the main ribbon
' form. Tooltips come in a small or a large style, chosen by the KleineTooltipps setting. The
' three ribbon-navigation check buttons all lead to SwitchRibbonNav, which hides or resizes the
' navigation gallery, saves the choice once LoadComplete is set and asks the active child form to
' re-check its ribbon widths. The bubble-bar hover handlers fill the info label and BubbleEnd
' clears it. setNavButtons gives the chosen area highlighted images on its bubble, gallery and
' menu buttons and stores it as the last used area.
Imports DevComponents.DotNetBar

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Variablen"

#End Region

#Region "SunTooltipp Funktionen"

    ''' <summary>
    ''' c is an Object, so image and AlternateShortCutText are resolved late at run time; when c
    ''' lacks them, the Try blocks fall back to the default icon or an empty footer. In small mode
    ''' the Header argument is discarded.
    ''' </summary>
    Private Sub CreateSuperTooltipp(ByVal c As Object, ByVal Text As String, Optional ByVal Header As String = "", Optional ByVal BodyImg As Image = Nothing)
        ' A new info object is built on every call and bound to c at the end, replacing any
        ' tooltip c had before.
        Dim SuperTooltip1Info1 As New SuperTooltipInfo

        With SuperTooltip1Info1

            If CUsettings.ToolTipps.KleineTooltipps = True Then
                'kleine Tooltipps
                Header = ""
                .BodyImage = Nothing    ' Bitmap

                ' Font, minimum size and maximum width are set on the shared SuperTooltip1
                ' component, so they apply to every tooltip it shows, not only to c.
                With SuperTooltip1
                    .DefaultFont = New System.Drawing.Font(WP_Module1.SysScreenFontName, 8.0!, System.Drawing.FontStyle.Regular)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 200
                End With

                ' A 90-character text becomes its first 75 characters plus " ...", 79 in all;
                ' texts of 75 characters or fewer stay unchanged.
                If Len(Text) > 75 Then Text = Microsoft.VisualBasic.Left(Text, 75) + " ..."

            Else
                'grosse Tooltipps
                With SuperTooltip1
                    .DefaultFont = New System.Drawing.Font(WP_Module1.SysScreenFontName, 9.0!, System.Drawing.FontStyle.Regular)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 400
                End With

                ' Without an explicit BodyImg, the control's own image is reused only if it is
                ' under 100 px wide: a 32 px button image is shown, a 128 px image is replaced by
                ' MainIcon_32. No image, or a control with no image member, also gives
                ' MainIcon_32.
                If BodyImg Is Nothing Then
                    'ToolTipp Body Bild
                    Try
                        If c.image IsNot Nothing Then       ' Button
                            If c.image.size.width < 100 Then
                                .BodyImage = c.image
                            Else
                                .BodyImage = My.Resources.MainIcon_32     ' Bitmap
                            End If
                        Else
                            .BodyImage = My.Resources.MainIcon_32     ' Bitmap
                        End If

                    Catch ex As Exception
                        .BodyImage = My.Resources.MainIcon_32     ' Bitmap
                    End Try
                Else
                    ' Optional BodyImg
                    Try
                        ' An explicitly passed image always wins over the control's image.
                        .BodyImage = BodyImg
                    Catch ex As Exception

                    End Try
                End If
            End If

            .BodyText = Text
            .Color = CUsettings.ToolTipps.Color


            ' tmp stays empty in small mode or when c has no AlternateShortCutText, and both cases
            ' give an empty footer.
            Dim tmp As String = ""

            If CUsettings.ToolTipps.KleineTooltipps = False Then

                Try
                    tmp = c.AlternateShortCutText
                Catch ex As Exception
                End Try
            End If


            ' A Nothing result compares equal to "" in VB, so it also leaves the footer empty;
            ' otherwise the localized shortcut is wrapped in brackets.
            If tmp <> "" Then
                .FooterText = "[" + ALRITRA.LocalizeShortcutText(tmp) + "]"
            Else
                .FooterText = ""
            End If


            ' In small mode Header was cleared above, so the header is always hidden there.
            If Header = "" Then
                .HeaderText = ""
                .HeaderVisible = False
            Else
                .HeaderText = Header
                .HeaderVisible = True
            End If

        End With


        ' Registers the finished info for c; until this call none of the settings above reach the
        ' control.
        SuperTooltip1.SetSuperTooltip(c, SuperTooltip1Info1)

    End Sub



#End Region

    ''' <summary>
    ''' Undoes what the BubbleButton MouseEnter handlers put into the info label once the bubble
    ''' effect ends.
    ''' </summary>
    Private Sub BubbleBar1_BubbleEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar1.BubbleEnd
        lbl_Info1.Text = ""
        lbl_Info1.Image = My.Resources.Blank_16
    End Sub

    ''' <summary>
    ''' The container item hosts the bubble bar when it asks for its control.
    ''' </summary>
    Private Sub ControlContainerItem2_ContainerLoadControl(ByVal sender As Object, ByVal e As System.EventArgs) Handles ControlContainerItem2.ContainerLoadControl
        Me.ControlContainerItem2.Control = BubbleBar1
    End Sub

    ''' <summary>
    ''' Same pattern for the info label, which shows the hovered bubble button's text and image.
    ''' </summary>
    Private Sub ControlContainerItem1_ContainerLoadControl(ByVal sender As Object, ByVal e As System.EventArgs) Handles ControlContainerItem1.ContainerLoadControl
        Me.ControlContainerItem1.Control = Me.lbl_Info1
    End Sub

    ''' <summary>
    ''' Each of the three handlers acts only when its button becomes checked, so a button being
    ''' unchecked does not trigger another switch.
    ''' </summary>
    Private Sub btn_SmallRibbonNav_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SmallRibbonNav.CheckedChanged
        If btn_SmallRibbonNav.Checked = True Then SwitchRibbonNav()
    End Sub

    Private Sub btn_KeineRibbonNav_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KeineRibbonNav.CheckedChanged
        If btn_KeineRibbonNav.Checked = True Then SwitchRibbonNav()
    End Sub

    Private Sub btn_BigRibbonNav_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_BigRibbonNav.CheckedChanged
        If btn_BigRibbonNav.Checked = True Then SwitchRibbonNav()
    End Sub

    ''' <summary>
    ''' Keine wins over the other two buttons. Otherwise Small gives default-style buttons in a
    ''' 120x74 gallery, and anything else gives image-and-text buttons in a 245x74 gallery.
    ''' </summary>
    Private Sub SwitchRibbonNav()

        If btn_KeineRibbonNav.Checked Then
            GalleryContainer2.Visible = False
            RibbonBar_Navigation.Text = ""
        Else
            GalleryContainer2.Visible = True
            RibbonBar_Navigation.Text = LangTxt(1235)

            If btn_SmallRibbonNav.Checked = True Then
                GalleryButton_Bibliothek.ButtonStyle = eButtonStyle.Default
                GalleryButton_CDs.ButtonStyle = eButtonStyle.Default
                GalleryButton_Geraete.ButtonStyle = eButtonStyle.Default
                GalleryButton_iTunes.ButtonStyle = eButtonStyle.Default
                GalleryButton_Jukebox.ButtonStyle = eButtonStyle.Default
                GalleryButton_WMP.ButtonStyle = eButtonStyle.Default

                GalleryContainer2.DefaultSize = New System.Drawing.Size(120, 74)
            Else
                GalleryButton_Bibliothek.ButtonStyle = eButtonStyle.ImageAndText
                GalleryButton_CDs.ButtonStyle = eButtonStyle.ImageAndText
                GalleryButton_Geraete.ButtonStyle = eButtonStyle.ImageAndText
                GalleryButton_iTunes.ButtonStyle = eButtonStyle.ImageAndText
                GalleryButton_Jukebox.ButtonStyle = eButtonStyle.ImageAndText
                GalleryButton_WMP.ButtonStyle = eButtonStyle.ImageAndText

                GalleryContainer2.DefaultSize = New System.Drawing.Size(245, 74)
            End If

        End If

        ' While the form is still loading, setting the check buttons from the saved settings does
        ' not write those settings back.
        If LoadComplete Then
            CUsettings.FMain.SmallRibbonNav = btn_SmallRibbonNav.Checked
            CUsettings.FMain.HideRibbonNav = btn_KeineRibbonNav.Checked
        End If

        RibbonBar_Navigation.Width = 2000

        ' The gallery recalculates its size with the new button style before the ribbon lays
        ' itself out again, so the ribbon uses the gallery's new size.
        GalleryContainer2.RecalcSize()
        RibbonControlMain.RecalcLayout()

        ' Only the child form whose Name matches ActiveFormName re-checks its ribbon widths; if no
        ' name matches, nothing happens.
        If LoadComplete Then
            Select Case ActiveFormName
                Case frm_Bibliothek.Name
                    frm_Bibliothek.checkRibbonsWidth()
                Case frm_CDs.Name
                    frm_CDs.checkRibbonsWidth()
                Case frm_Geraete.Name
                    frm_Geraete.checkRibbonsWidth()
                Case frm_iTunes.Name
                    frm_iTunes.checkRibbonsWidth()
                Case frm_Jukebox.Name
                    frm_Jukebox.checkRibbonsWidth()
                Case frm_WMP.Name
                    frm_WMP.checkRibbonsWidth()


            End Select

        End If

    End Sub

    ''' <summary>
    ''' Each MouseEnter handler shows its own localized text and the hovered button's image in the
    ''' info label; sender must be a BubbleButton for the cast to succeed.
    ''' </summary>
    Private Sub BubbleButton_CDs_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleButton_CDs.MouseEnter
        lbl_Info1.Text = LangTxt(1273)
        lbl_Info1.Image = CType(sender, BubbleButton).Image
    End Sub

    Private Sub BubbleButton_Bibliothek_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleButton_Bibliothek.MouseEnter
        lbl_Info1.Text = LangTxt(1274)
        lbl_Info1.Image = CType(sender, BubbleButton).Image
    End Sub

    Private Sub BubbleButton_Jukebox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleButton_Jukebox.MouseEnter
        lbl_Info1.Text = LangTxt(1275)
        lbl_Info1.Image = CType(sender, BubbleButton).Image
    End Sub

    Private Sub BubbleButton_WindowsMediaPlayer_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleButton_WMP.MouseEnter
        lbl_Info1.Text = LangTxt(1276)
        lbl_Info1.Image = CType(sender, BubbleButton).Image
    End Sub

    Private Sub BubbleButton_iTunes_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleButton_iTunes.MouseEnter
        lbl_Info1.Text = LangTxt(1277)
        lbl_Info1.Image = CType(sender, BubbleButton).Image
    End Sub

    Private Sub BubbleButton_Geraete_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleButton_Geraete.MouseEnter
        lbl_Info1.Text = LangTxt(1278)
        lbl_Info1.Image = CType(sender, BubbleButton).Image
    End Sub

    ''' <summary>
    ''' Each of the six areas is compared with ind on its own, so only the matching area gets the OK
    ''' images and TagString "1", and every other area is reset to normal images and "". Passing
    ''' zzz_Kein resets all six.
    ''' </summary>
    Private Sub setNavButtons(ByVal ind As Bereich)

        '*** Bibliothek
        If ind = Bereich.Bibliothek Then
            ' The highlighted area gets OK_High variants on its bubble images and menu button and
            ' the plain OK variant on its gallery button.
            Me.BubbleButton_Bibliothek.Image = My.Resources.Musik_Dateien_32_OK_High
            Me.BubbleButton_Bibliothek.ImageLarge = My.Resources.Musik_Dateien_48_OK_High
            Me.BubbleButton_Bibliothek.TagString = "1"
            Me.GalleryButton_Bibliothek.Image = My.Resources.Musik_Dateien_24_OK
            Me.MenuButton_Bibliothek.Image = My.Resources.Musik_Dateien_48_OK_High
        Else
            Me.BubbleButton_Bibliothek.Image = My.Resources.Musik_Dateien_32
            Me.BubbleButton_Bibliothek.ImageLarge = My.Resources.Musik_Dateien_48
            Me.BubbleButton_Bibliothek.TagString = ""
            Me.GalleryButton_Bibliothek.Image = My.Resources.Musik_Dateien_24
            Me.MenuButton_Bibliothek.Image = My.Resources.Musik_Dateien_48
        End If

        '*** CDs
        If ind = Bereich.CDs Then
            ' Example: setNavButtons(Bereich.CDs) highlights these CD buttons and puts back the
            ' normal images on the library, device, iTunes, jukebox and media-player buttons.
            Me.BubbleButton_CDs.Image = My.Resources.Musik_CDs_32_OK_High
            Me.BubbleButton_CDs.ImageLarge = My.Resources.Musik_CDs_48_OK_High
            Me.BubbleButton_CDs.TagString = "1"
            Me.GalleryButton_CDs.Image = My.Resources.Musik_CDs_24_OK
            Me.MenuButton_CDs.Image = My.Resources.Musik_CDs_48_OK_High
        Else
            Me.BubbleButton_CDs.Image = My.Resources.Musik_CDs_32
            Me.BubbleButton_CDs.ImageLarge = My.Resources.Musik_CDs_48
            Me.BubbleButton_CDs.TagString = ""
            Me.GalleryButton_CDs.Image = My.Resources.Musik_CDs_24
            Me.MenuButton_CDs.Image = My.Resources.Musik_CDs_48
        End If

        '*** Geraete
        If ind = Bereich.Geraete Then
            Me.BubbleButton_Geraete.Image = My.Resources.iPhone_als_Icon_32_OK_High
            Me.BubbleButton_Geraete.ImageLarge = My.Resources.iPhone_als_Icon_48_OK_High
            Me.BubbleButton_Geraete.TagString = "1"
            Me.GalleryButton_Geraete.Image = My.Resources.iPhone_als_Icon_24_OK
            Me.MenuButton_Geraete.Image = My.Resources.iPhone_als_Icon_48_OK_High
        Else
            Me.BubbleButton_Geraete.Image = My.Resources.iPhone_als_Icon_32
            Me.BubbleButton_Geraete.ImageLarge = My.Resources.iPhone_als_Icon_48
            Me.BubbleButton_Geraete.TagString = ""
            Me.GalleryButton_Geraete.Image = My.Resources.iPhone_als_Icon_24
            Me.MenuButton_Geraete.Image = My.Resources.iPhone_als_Icon_48
        End If

        '*** iTunes
        If ind = Bereich.iTunes Then
            ' The iTunes branch takes its large bubble image and its menu image from the
            ' iTunes_48_OK resource.
            Me.BubbleButton_iTunes.Image = My.Resources.iTunes_32_OK_High
            Me.BubbleButton_iTunes.ImageLarge = My.Resources.iTunes_48_OK
            Me.BubbleButton_iTunes.TagString = "1"
            Me.GalleryButton_iTunes.Image = My.Resources.iTunes_24_OK
            Me.MenuButton_iTunes.Image = My.Resources.iTunes_48_OK
        Else
            Me.BubbleButton_iTunes.Image = My.Resources.iTunes_32
            Me.BubbleButton_iTunes.ImageLarge = My.Resources.iTunes_48
            Me.BubbleButton_iTunes.TagString = ""
            Me.GalleryButton_iTunes.Image = My.Resources.iTunes_24
            Me.MenuButton_iTunes.Image = My.Resources.iTunes_48
        End If

        '*** Jukebox
        If ind = Bereich.Jukebox Then
            Me.BubbleButton_Jukebox.Image = My.Resources.Jukebox_32_OK_High
            Me.BubbleButton_Jukebox.ImageLarge = My.Resources.Jukebox_48_OK_High
            Me.BubbleButton_Jukebox.TagString = "1"
            Me.GalleryButton_Jukebox.Image = My.Resources.Jukebox_24_OK
            Me.MenuButton_Jukebox.Image = My.Resources.Jukebox_48_OK_High
        Else
            Me.BubbleButton_Jukebox.Image = My.Resources.Jukebox_32
            Me.BubbleButton_Jukebox.ImageLarge = My.Resources.Jukebox_48
            Me.BubbleButton_Jukebox.TagString = ""
            Me.GalleryButton_Jukebox.Image = My.Resources.Jukebox_24
            Me.MenuButton_Jukebox.Image = My.Resources.Jukebox_48
        End If

        '*** Windows Media Player
        If ind = Bereich.WMP Then
            Me.BubbleButton_WMP.Image = My.Resources.Windows_Media_Player_32_OK_High
            Me.BubbleButton_WMP.ImageLarge = My.Resources.Windows_Media_Player_48_OK_High
            Me.BubbleButton_WMP.TagString = "1"
            Me.GalleryButton_WMP.Image = My.Resources.Windows_Media_Player_24_OK
            Me.MenuButton_WMP.Image = My.Resources.Windows_Media_Player_48_OK_High
        Else
            Me.BubbleButton_WMP.Image = My.Resources.Windows_Media_Player_32
            Me.BubbleButton_WMP.ImageLarge = My.Resources.Windows_Media_Player_48
            Me.BubbleButton_WMP.TagString = ""
            Me.GalleryButton_WMP.Image = My.Resources.Windows_Media_Player_24
            Me.MenuButton_WMP.Image = My.Resources.Windows_Media_Player_48
        End If


        ' zzz_Kein is never stored, so the last real area stays saved, for example CDs after a CDs
        ' call followed by a zzz_Kein call.
        If ind <> Bereich.zzz_Kein Then CUsettings.FMain.zuletztBereich = ind

        ' The bubble bar lays itself out again so the swapped images and large images take effect.
        Me.BubbleBar1.RecalcLayout()

    End Sub

End Class
