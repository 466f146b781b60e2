' Stand-in for the style objects of DevComponents DotNetBar: ElementStyle, ItemStyle/ColorEx (PanelEx styles),
' the ribbon's system texts and the colour scheme the "...SchemePart" settings refer to. They hold their values;
' the controls of this stand-in read the colours they paint with from them.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>Colours of the Office 2007 blue scheme that the eColorSchemePart values name.</summary>
    Friend Module SchemeColors
        ''' <summary>
        ''' Each scheme part maps to one fixed colour in this stub, and any part not listed gives
        ''' Color.Empty, so callers fall back to their defaults. In DotNetBar, a scheme part takes
        ''' its colour from the control's current ColorScheme, which follows the chosen style.
        ''' </summary>
        Friend Function Resolve(part As eColorSchemePart) As Color
            Select Case part
                Case eColorSchemePart.BarBackground, eColorSchemePart.PanelBackground : Return Color.FromArgb(227, 239, 255)
                Case eColorSchemePart.BarBackground2, eColorSchemePart.PanelBackground2 : Return Color.FromArgb(175, 210, 255)
                Case eColorSchemePart.BarDockedBorder, eColorSchemePart.PanelBorder : Return Color.FromArgb(101, 147, 207)
                Case eColorSchemePart.BarDockedText, eColorSchemePart.BarText, eColorSchemePart.ItemText, eColorSchemePart.PanelText : Return Color.FromArgb(21, 66, 139)
                Case eColorSchemePart.ItemBackground : Return Color.FromArgb(255, 244, 204)
                Case eColorSchemePart.ItemCheckedBackground, eColorSchemePart.ItemPressedBackground, eColorSchemePart.ButtonPressedBackground : Return Color.FromArgb(255, 213, 140)
                Case eColorSchemePart.ItemCheckedBackground2, eColorSchemePart.ItemPressedBackground2 : Return Color.FromArgb(255, 173, 85)
                Case eColorSchemePart.ButtonPressedBorder : Return Color.FromArgb(194, 118, 43)
            End Select
            Return Color.Empty
        End Function

        ''' <summary>Fills a rectangle with one colour or a gradient of two (colour 2 empty = plain).</summary>
        Friend Sub Fill(g As Graphics, r As Rectangle, c1 As Color, c2 As Color, angle As Integer)
            If r.Width <= 0 OrElse r.Height <= 0 OrElse c1.IsEmpty Then Return
            If c2.IsEmpty OrElse c2 = c1 Then
                Using b As New SolidBrush(c1)
                    g.FillRectangle(b, r)
                End Using
            Else
                Using b As New Drawing2D.LinearGradientBrush(r, c1, c2, CSng(angle))
                    g.FillRectangle(b, r)
                End Using
            End If
        End Sub
    End Module

    ''' <summary>A colour given directly or through a part of the colour scheme.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ColorEx
        Public Property Color As Color = Color.Empty
        Public Property ColorSchemePart As eColorSchemePart = eColorSchemePart.None
        Public Property Alpha As Integer = 255
        ''' <summary>The colour to paint with: the direct colour, else the scheme part's colour.</summary>
        Public Function GetColor() As Color
            If Not Color.IsEmpty Then Return Color
            Return SchemeColors.Resolve(ColorSchemePart)
        End Function
    End Class

    ''' <summary>Style of PanelEx-based panels (Style, TitleStyle): colours, border, alignment.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ItemStyle
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property LineAlignment As StringAlignment = StringAlignment.Center
        Public Property BackColor1 As New ColorEx
        Public Property BackColor2 As New ColorEx
        Public Property BorderColor As New ColorEx
        Public Property ForeColor As New ColorEx
        Public Property Border As eBorderType = eBorderType.None
        Public Property BorderSide As eBorderSide = eBorderSide.All
        Public Property BorderWidth As Integer = 1
        Public Property GradientAngle As Integer = 90
        Public Property MarginLeft As Integer
        Public Property MarginRight As Integer
        Public Property Font As Font
        Public Property WordWrap As Boolean
        Public Property BackgroundImage As Image

        ''' <summary>Paints background, border and (when given) text of an area with this style.</summary>
        Friend Sub Paint(g As Graphics, r As Rectangle, text As String, defaultFont As Font, defaultFore As Color)
            SchemeColors.Fill(g, r, BackColor1.GetColor(), BackColor2.GetColor(), GradientAngle)
            If BackgroundImage IsNot Nothing Then g.DrawImage(BackgroundImage, r)
            If Border <> eBorderType.None Then
                Dim bc As Color = BorderColor.GetColor()
                If bc.IsEmpty Then bc = SystemColors.ControlDark
                Using p As New Pen(bc, Math.Max(1, BorderWidth))
                    If (BorderSide And eBorderSide.Left) <> 0 Then g.DrawLine(p, r.Left, r.Top, r.Left, r.Bottom - 1)
                    If (BorderSide And eBorderSide.Right) <> 0 Then g.DrawLine(p, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
                    If (BorderSide And eBorderSide.Top) <> 0 Then g.DrawLine(p, r.Left, r.Top, r.Right - 1, r.Top)
                    If (BorderSide And eBorderSide.Bottom) <> 0 Then g.DrawLine(p, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
                End Using
            End If
            If Not String.IsNullOrEmpty(text) Then
                Dim fc As Color = ForeColor.GetColor()
                If fc.IsEmpty Then fc = defaultFore
                Dim tr As Rectangle = Rectangle.FromLTRB(r.Left + 2 + MarginLeft, r.Top, r.Right - 2 - MarginRight, r.Bottom)
                Using sf As New StringFormat()
                    sf.Alignment = Alignment
                    sf.LineAlignment = LineAlignment
                    sf.Trimming = StringTrimming.EllipsisCharacter
                    If Not WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                    Using b As New SolidBrush(fc)
                        g.DrawString(text, If(Font, defaultFont), b, tr, sf)
                    End Using
                End Using
            End If
        End Sub
    End Class

    ''' <summary>Visual style of an element (background, borders, padding, text) as a component that
    ''' can be shared (AdvTree.Styles, NodeStyle, cell styles) or owned by a control (BackgroundStyle...).</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ElementStyle
        Inherits Component

        Public Property Name As String = ""
        Public Property [Class] As String = ""
        Public Property CornerType As eCornerType = eCornerType.Square
        Public Property CornerDiameter As Integer = 4
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorGradientAngle As Integer
        Public Property BackgroundImage As Image
        Public Property BackgroundImagePosition As eStyleBackgroundImage = eStyleBackgroundImage.Stretch
        Public Property Border As eStyleBorderType = eStyleBorderType.None
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property BorderWidth As Integer = 1
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property BorderTopColor As Color = Color.Empty
        Public Property BorderTopColorSchemePart As eColorSchemePart
        Public Property BorderBottomColor As Color = Color.Empty
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property PaddingBottom As Integer
        Public Property Font As Font
        Public Property TextColor As Color = Color.Empty
        Public Property TextColorSchemePart As eColorSchemePart
        Public Property TextAlignment As eStyleTextAlignment = eStyleTextAlignment.Near
        Public Property TextLineAlignment As eStyleTextAlignment = eStyleTextAlignment.Center
        Public Property TextTrimming As eStyleTextTrimming = eStyleTextTrimming.None
        Public Property WordWrap As Boolean

        Friend Function GetBackColor() As Color
            If Not BackColor.IsEmpty Then Return BackColor
            Return SchemeColors.Resolve(BackColorSchemePart)
        End Function
        Friend Function GetBackColor2() As Color
            If Not BackColor2.IsEmpty Then Return BackColor2
            Return SchemeColors.Resolve(BackColor2SchemePart)
        End Function
        Friend Function GetTextColor(fallback As Color) As Color
            If Not TextColor.IsEmpty Then Return TextColor
            Dim c As Color = SchemeColors.Resolve(TextColorSchemePart)
            Return If(c.IsEmpty, fallback, c)
        End Function

        ''' <summary>Paints the background, background image and borders of this style into r.</summary>
        Friend Sub PaintBackground(g As Graphics, r As Rectangle)
            SchemeColors.Fill(g, r, GetBackColor(), GetBackColor2(), BackColorGradientAngle)
            If BackgroundImage IsNot Nothing Then
                Dim img As Image = BackgroundImage
                Select Case BackgroundImagePosition
                    Case eStyleBackgroundImage.Stretch : g.DrawImage(img, r)
                    Case eStyleBackgroundImage.Center : g.DrawImage(img, r.Left + (r.Width - img.Width) \ 2, r.Top + (r.Height - img.Height) \ 2, img.Width, img.Height)
                    Case eStyleBackgroundImage.TopRight : g.DrawImage(img, r.Right - img.Width, r.Top, img.Width, img.Height)
                    Case eStyleBackgroundImage.BottomRight : g.DrawImage(img, r.Right - img.Width, r.Bottom - img.Height, img.Width, img.Height)
                    Case Else
                        Using b As New TextureBrush(img)
                            g.FillRectangle(b, r)
                        End Using
                End Select
            End If
            Dim bc As Color = If(BorderColor.IsEmpty, SchemeColors.Resolve(BorderColorSchemePart), BorderColor)
            If bc.IsEmpty Then bc = SystemColors.ControlDark
            If Border <> eStyleBorderType.None Then
                Using p As New Pen(bc, Math.Max(1, BorderWidth))
                    g.DrawRectangle(p, r.Left, r.Top, r.Width - 1, r.Height - 1)
                End Using
            Else
                DrawSide(g, bc, BorderLeft, BorderLeftWidth, r.Left, r.Top, r.Left, r.Bottom - 1)
                DrawSide(g, If(BorderTopColor.IsEmpty, bc, BorderTopColor), BorderTop, BorderTopWidth, r.Left, r.Top, r.Right - 1, r.Top)
                DrawSide(g, bc, BorderRight, BorderRightWidth, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
                DrawSide(g, If(BorderBottomColor.IsEmpty, bc, BorderBottomColor), BorderBottom, BorderBottomWidth, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
            End If
        End Sub

        Private Shared Sub DrawSide(g As Graphics, c As Color, t As eStyleBorderType, w As Integer, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
            If t = eStyleBorderType.None OrElse w <= 0 Then Return
            Using p As New Pen(c, w)
                g.DrawLine(p, x1, y1, x2, y2)
            End Using
        End Sub

        Friend Function ToStringAlignment(a As eStyleTextAlignment) As StringAlignment
            Return If(a = eStyleTextAlignment.Center, StringAlignment.Center, If(a = eStyleTextAlignment.Far, StringAlignment.Far, StringAlignment.Near))
        End Function
    End Class

    ''' <summary>Texts the ribbon shows for its own commands (quick access toolbar, minimise...).</summary>
    Public Class RibbonLocalization
        Public Property MaximizeRibbonText As String = "Maximize the Ribbon"
        Public Property MinimizeRibbonText As String = "Minimize the Ribbon"
        Public Property QatAddItemText As String = "Add to Quick Access Toolbar"
        Public Property QatCustomizeMenuLabel As String = "Customize Quick Access Toolbar"
        Public Property QatCustomizeText As String = "Customize Quick Access Toolbar..."
        Public Property QatDialogAddButton As String = "Add >>"
        Public Property QatDialogCancelButton As String = "Cancel"
        Public Property QatDialogCaption As String = "Customize Quick Access Toolbar"
        Public Property QatDialogCategoriesLabel As String = "Choose commands from:"
        Public Property QatDialogOkButton As String = "OK"
        Public Property QatDialogPlacementCheckbox As String = "Place Quick Access Toolbar below the Ribbon"
        Public Property QatDialogRemoveButton As String = "Remove"
        Public Property QatPlaceAboveRibbonText As String = "Place Quick Access Toolbar above the Ribbon"
        Public Property QatPlaceBelowRibbonText As String = "Place Quick Access Toolbar below the Ribbon"
        Public Property QatRemoveItemText As String = "Remove from Quick Access Toolbar"
    End Class

    ''' <summary>Border colours of the bubble bar's selected and hot tabs.</summary>
    Public Class BubbleButtonDisplayInfo
        Public Property BorderColor As Color = Color.Empty
        Public Property BackColor As Color = Color.Empty
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Metro.ColorTables
    ''' <summary>The two base colours a Metro colour table is made from.</summary>
    Public Class MetroColorGeneratorParameters
        Public Sub New(canvasColor As Color, baseColor As Color)
            Me.CanvasColor = canvasColor
            Me.BaseColor = baseColor
        End Sub
        Public ReadOnly Property CanvasColor As Color
        Public ReadOnly Property BaseColor As Color
    End Class
End Namespace

Namespace DevComponents.Editors
    ''' <summary>Settings of a button inside an input control (clear, custom, drop-down, free-text).</summary>
    Public Class InputButtonSettings
        Private m_Visible As Boolean, m_Enabled As Boolean = True, m_Text As String = "", m_Image As Image
        Friend Event Changed As EventHandler
        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return m_Enabled
            End Get
            Set(value As Boolean)
                m_Enabled = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property Text As String
            Get
                Return m_Text
            End Get
            Set(value As String)
                m_Text = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property Image As Image
            Get
                Return m_Image
            End Get
            Set(value As Image)
                m_Image = value : RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        ''' <summary>
        ''' Unlike the other settings here, setting Shortcut raises no Changed event in this stub.
        ''' </summary>
        Public Property Shortcut As DevComponents.DotNetBar.eShortcut
    End Class
End Namespace
