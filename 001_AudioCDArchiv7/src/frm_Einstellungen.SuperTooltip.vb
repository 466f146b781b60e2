Imports DevComponents.DotNetBar

Partial Public Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The stored codes of CUsettings.VisualStyle, as Einstellungen_Laden and
    ''' Einstellungen_Speichern map them to and from the entries of cbo_VisualStyle: 0 is the
    ''' default (entry 0), the others follow the save mapping (entry 1 stores 1, 2 stores 6,
    ''' 3 stores 7, 4 stores 2, 5 stores 3, 6 stores 4, 7 stores 5).
    ''' </summary>
    Private Enum enumVisualStyle As Integer
        Windows7 = 0
        ACA2010 = 1
        Blue = 2
        DarkCherry = 3
        Silver = 4
        Black = 5
        VS2010 = 6
        Metro = 7
    End Enum

    ' The tooltip helper the other windows keep as a private copy (frm_WMP.GeraetUndPlayerEvents.vb), for the
    ' tooltips setLangTexte sets on this dialog's SuperTooltip1.
    Private Sub CreateSuperTooltipp(ByVal c As Object, ByVal Text As String, Optional ByVal Header As String = "", Optional ByVal BodyImg As Image = Nothing)
        Dim a As New SuperTooltipInfo

        With a
            If CUsettings.ToolTipps.KleineTooltipps = True Then
                'Kurze Tooltipps
                Header = ""
                .BodyImage = Nothing
                With Me.SuperTooltip1
                    SetTooltipFont(Me.SuperTooltip1, 8)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 200
                End With
                ' Small tooltips are cut to 75 characters plus " ...", e.g. a 100-character text
                ' ends up 79 long. Header and image are dropped in this mode.
                If Len(Text) > 75 Then Text = Microsoft.VisualBasic.Left(Text, 75) & " ..."
            Else
                With Me.SuperTooltip1
                    SetTooltipFont(Me.SuperTooltip1, 9)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 400
                End With
                If BodyImg Is Nothing Then
                    'bei webbrowser geht default image nicht -> (verteilungslink) geht nicht
                    Try
                        ' c is an Object, so image and AlternateShortCutText are resolved late. A
                        ' control without them throws, and the main icon is used instead.
                        If c.image Is Nothing = False Then
                            ' Images 100 pixels wide or more are replaced by the 32-pixel icon,
                            ' which keeps the tooltip small.
                            If c.image.size.width < 100 Then
                                .BodyImage = c.image
                            Else
                                .BodyImage = My.Resources.MainIcon_32
                            End If
                        Else
                            .BodyImage = My.Resources.MainIcon_32
                        End If
                    Catch ex As Exception
                        .BodyImage = My.Resources.MainIcon_32
                    End Try
                Else
                    Try
                        .BodyImage = BodyImg
                    Catch ex As Exception
                    End Try
                End If
            End If
            .BodyText = Text
            .Color = CUsettings.ToolTipps.Color

            Dim x As String = ""
            ' A shortcut footer is only shown with large tooltips.
            If CUsettings.ToolTipps.KleineTooltipps = False Then
                Try
                    x = c.AlternateShortCutText
                Catch ex As Exception
                End Try
            End If
            If x <> "" Then
                .FooterText = "[" & WP.LocalizeShortcutText(x) & "]"
            Else
                .FooterText = ""
            End If
            If Header = "" Then
                .HeaderText = ""
                .HeaderVisible = False
            Else
                .HeaderText = Header
                .HeaderVisible = True
            End If
        End With
        Me.SuperTooltip1.SetSuperTooltip(c, a)
    End Sub

    Private Sub SuperTooltip1_MarkupLinkClick(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.MarkupLinkClickEventArgs) Handles SuperTooltip1.MarkupLinkClick
        ' A link in a tooltip opens as in CustomMessagebox.Label1_MarkupLinkClick; an error is ignored.
        Try
            System.Diagnostics.Process.Start(e.HRef)
        Catch ex As Exception

        End Try
    End Sub

End Class
