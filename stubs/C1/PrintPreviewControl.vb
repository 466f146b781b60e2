' Stand-in for the ComponentOne print preview control (C1.Win.C1Preview.C1PrintPreviewControl):
' a tool bar and a pane that shows the pages of a C1PrintDocument, zoomed and scrolled.
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.C1Preview

Namespace C1.Win.C1Preview

    <Flags> Public Enum C1PreviewActionFlags
        None = 0
        All = -1
    End Enum
    Public Enum PageLayoutEnum
        SinglePage
        TwoUp
        FourUp
        SeriesColumns
        SeriesRows
    End Enum
    Public Enum ZoomModeEnum
        Custom
        ActualSize
        PageWidth
        WholePage
    End Enum

    Public Class PrintOptions
        Public Property AutoPaperSource As Boolean
    End Class

    ''' <summary>Shows a document's pages one below the other on a grey background.</summary>
    Public Class C1PreviewPane
        Inherits ScrollableControl
        Implements System.ComponentModel.ISupportInitialize
        Private _doc As C1PrintDocument
        Private _zoomMode As ZoomModeEnum = ZoomModeEnum.WholePage
        Private _zoom As Double = 1
        Private ReadOnly _cache As New Dictionary(Of Integer, Bitmap)
        Private _cacheScale As Double
        Private Const Gap As Integer = 10

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.FromArgb(171, 171, 171)
            AutoScroll = True
        End Sub
        Public Property IntegrateExternalTools As Boolean
        Public Property MaxZoomFactor As Double = 10
        Public Property MinZoomFactor As Double = 0.05
        ''' <summary>
        ''' PageLayout is only stored. PageRects always stacks every page in one centred column,
        ''' whereas the C1 pane arranges pages by this value (two-up, four-up and so on).
        ''' </summary>
        Public Property PageLayout As PageLayoutEnum = PageLayoutEnum.SeriesColumns
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public Property Document As C1PrintDocument
            Get
                Return _doc
            End Get
            Set(value As C1PrintDocument)
                If _doc IsNot Nothing Then RemoveHandler _doc.PagesChanged, AddressOf OnPagesChanged
                _doc = value
                If _doc IsNot Nothing Then AddHandler _doc.PagesChanged, AddressOf OnPagesChanged
                OnPagesChanged(Me, EventArgs.Empty)
            End Set
        End Property
        ''' <summary>The document's page settings as printer page settings (paper name and size).</summary>
        Public ReadOnly Property PageSettings As Printing.PageSettings
            Get
                Dim ps As New Printing.PageSettings
                Dim cps = If(_doc Is Nothing, New C1PageSettings, _doc.PageLayout.PageSettings)
                Dim mm = cps.PaperSizeMm()
                Dim w = If(cps.Landscape, mm.Height, mm.Width), h = If(cps.Landscape, mm.Width, mm.Height)
                ps.PaperSize = New Printing.PaperSize(cps.PaperKind.ToString(), CInt(w / 0.254), CInt(h / 0.254))
                ps.Landscape = cps.Landscape
                Return ps
            End Get
        End Property
        Public Property ZoomMode As ZoomModeEnum
            Get
                Return _zoomMode
            End Get
            Set(value As ZoomModeEnum)
                _zoomMode = value : Relayout()
            End Set
        End Property
        ''' <summary>1 shows a page at its real size on a 96 dpi screen.</summary>
        Public Property ZoomFactor As Double
            Get
                Return EffectiveZoom()
            End Get
            Set(value As Double)
                _zoom = Math.Max(MinZoomFactor, Math.Min(MaxZoomFactor, value))
                Relayout()
            End Set
        End Property
        Public Property StartPageIdx As Integer
            Get
                Return CurrentPage()
            End Get
            Set(value As Integer)
                GoToPage(value)
            End Set
        End Property
        Public ReadOnly Property PageCount As Integer
            Get
                Return If(_doc Is Nothing, 0, _doc.Pages.Count)
            End Get
        End Property

        Private Sub OnPagesChanged(sender As Object, e As EventArgs)
            Relayout()
        End Sub
        Private Function EffectiveZoom() As Double
            If _doc Is Nothing OrElse _doc.Pages.Count = 0 OrElse _zoomMode = ZoomModeEnum.Custom Then Return _zoom
            If _zoomMode = ZoomModeEnum.ActualSize Then Return 1
            Dim p = _doc.Pages(0).SizeMm
            Dim wPx = p.Width / 25.4 * 96, hPx = p.Height / 25.4 * 96
            Dim availW = Math.Max(50, ClientSize.Width - 2 * Gap - SystemInformation.VerticalScrollBarWidth)
            Dim availH = Math.Max(50, ClientSize.Height - 2 * Gap)
            Dim z = If(_zoomMode = ZoomModeEnum.PageWidth, availW / wPx, Math.Min(availW / wPx, availH / hPx))
            Return Math.Max(MinZoomFactor, Math.Min(MaxZoomFactor, z))
        End Function
        Private Function PageRects() As List(Of Rectangle)
            Dim list As New List(Of Rectangle)
            If _doc Is Nothing Then Return list
            Dim z = EffectiveZoom(), y = Gap
            Dim maxW = 0
            For Each p In _doc.Pages
                Dim w = CInt(p.SizeMm.Width / 25.4 * 96 * z), h = CInt(p.SizeMm.Height / 25.4 * 96 * z)
                list.Add(New Rectangle(0, y, w, h))
                maxW = Math.Max(maxW, w)
                y += h + Gap
            Next
            Dim total = Math.Max(ClientSize.Width, maxW + 2 * Gap)
            For i = 0 To list.Count - 1
                list(i) = New Rectangle((total - list(i).Width) \ 2, list(i).Y, list(i).Width, list(i).Height)
            Next
            Return list
        End Function
        Private Sub Relayout()
            For Each b In _cache.Values
                b.Dispose()
            Next
            _cache.Clear()
            Dim rects = PageRects()
            If rects.Count = 0 Then
                AutoScrollMinSize = Size.Empty
            Else
                AutoScrollMinSize = New Size(rects.Max(Function(r) r.Right) + Gap, rects(rects.Count - 1).Bottom + Gap)
            End If
            Invalidate()
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If _zoomMode <> ZoomModeEnum.Custom Then Relayout()
        End Sub
        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub
        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Invalidate()
        End Sub
        Private Function CurrentPage() As Integer
            Dim rects = PageRects()
            Dim top = -AutoScrollPosition.Y
            For i = 0 To rects.Count - 1
                If rects(i).Bottom > top Then Return i
            Next
            Return 0
        End Function
        Friend Sub GoToPage(index As Integer)
            Dim rects = PageRects()
            If rects.Count = 0 Then Return
            index = Math.Max(0, Math.Min(index, rects.Count - 1))
            AutoScrollPosition = New Point(-AutoScrollPosition.X, rects(index).Y - Gap)
            Invalidate()
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _doc Is Nothing Then Return
            Dim rects = PageRects()
            Dim z = EffectiveZoom()
            If z <> _cacheScale Then
                For Each b In _cache.Values
                    b.Dispose()
                Next
                _cache.Clear() : _cacheScale = z
            End If
            Dim off = AutoScrollPosition
            For i = 0 To rects.Count - 1
                Dim r = rects(i) : r.Offset(off)
                If r.Bottom < 0 OrElse r.Top > ClientSize.Height Then Continue For
                Dim bmp As Bitmap = Nothing
                If Not _cache.TryGetValue(i, bmp) Then
                    bmp = _doc.Pages(i).ToBitmap(CSng(96 * z))
                    _cache(i) = bmp
                End If
                e.Graphics.FillRectangle(Brushes.DimGray, r.X + 3, r.Y + 3, r.Width, r.Height)
                e.Graphics.DrawImage(bmp, r.X, r.Y, r.Width, r.Height)
                e.Graphics.DrawRectangle(Pens.Black, r.X, r.Y, r.Width - 1, r.Height - 1)
            Next
        End Sub
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' In this stub this is an empty TreeView that nothing fills. The C1 outline view lists the
    ''' document's outline entries.
    ''' </summary>
    Public Class C1PreviewOutlineView
        Inherits TreeView
    End Class
    ''' <summary>
    ''' In this stub this is an empty panel that draws no page thumbnails, unlike the C1 thumbnail
    ''' view. UseImageAsThumbnail is stored and never read.
    ''' </summary>
    Public Class C1PreviewThumbnailView
        Inherits Panel
        Public Property UseImageAsThumbnail As Boolean
    End Class
    ''' <summary>
    ''' In this stub this is an empty panel with no search box or results. The C1 panel searches the
    ''' document's text.
    ''' </summary>
    Public Class C1PreviewTextSearchPanel
        Inherits Panel
    End Class

#Region "Tool bars"
    ''' <summary>
    ''' Only Print gets a handler, in C1PrintPreviewControl. Open, Save, Page Setup and Reflow do
    ''' nothing when clicked, whereas the C1 tool bar opens, saves, sets up and reflows the
    ''' document.
    ''' </summary>
    Public Class FileToolBar
        Inherits ToolStrip
        Public ReadOnly Property Open As New ToolStripButton("Open")
        Public ReadOnly Property PageSetup As New ToolStripButton("Page Setup")
        Public ReadOnly Property Print As New ToolStripButton("Print")
        Public ReadOnly Property Reflow As New ToolStripButton("Reflow")
        Public ReadOnly Property Save As New ToolStripButton("Save")
        Public Sub New()
            MyBase.New()
            Items.AddRange(New ToolStripItem() {Open, Save, Print, PageSetup, Reflow})
        End Sub
    End Class
    Public Class NavigationToolBar
        Inherits ToolStrip
        Public ReadOnly Property GoFirst As New ToolStripButton("|<")
        Public ReadOnly Property GoPrev As New ToolStripButton("<")
        Public ReadOnly Property GoNext As New ToolStripButton(">")
        Public ReadOnly Property GoLast As New ToolStripButton(">|")
        ''' <summary>
        ''' Back and Forward have no handlers here, so there is no view history to step through,
        ''' unlike the C1 navigation bar.
        ''' </summary>
        Public ReadOnly Property HistoryPrev As New ToolStripButton("Back")
        Public ReadOnly Property HistoryNext As New ToolStripButton("Forward")
        Public ReadOnly Property LblPage As New ToolStripLabel("Page")
        Public ReadOnly Property PageNo As New ToolStripTextBox With {.Text = "1"}
        Public ReadOnly Property LblOfPages As New ToolStripLabel("of 0")
        Public Property ToolTipPageNo As ToolTip
        Public Sub New()
            MyBase.New()
            Items.AddRange(New ToolStripItem() {GoFirst, GoPrev, LblPage, PageNo, LblOfPages, GoNext, GoLast, HistoryPrev, HistoryNext})
        End Sub
    End Class
    ''' <summary>
    ''' None of these buttons is wired, so the pane keeps its single stacked column whichever one is
    ''' clicked. The C1 page bar switches the pane's layout.
    ''' </summary>
    Public Class PageToolBar
        Inherits ToolStrip
        Public ReadOnly Property [Single] As New ToolStripButton("Single")
        Public ReadOnly Property Continuous As New ToolStripButton("Continuous")
        Public ReadOnly Property Facing As New ToolStripButton("Facing")
        Public ReadOnly Property FacingContinuous As New ToolStripButton("Facing continuous")
        Public Sub New()
            MyBase.New()
            Items.AddRange(New ToolStripItem() {[Single], Continuous, Facing, FacingContinuous})
        End Sub
    End Class
    ''' <summary>
    ''' Hand, Select and Find have no handlers here, so text can be neither selected nor searched,
    ''' unlike the C1 text bar.
    ''' </summary>
    Public Class TextToolBar
        Inherits ToolStrip
        Public ReadOnly Property Hand As New ToolStripButton("Hand")
        Public ReadOnly Property SelectText As New ToolStripButton("Select")
        Public ReadOnly Property Find As New ToolStripButton("Find")
        Public Sub New()
            MyBase.New()
            Items.AddRange(New ToolStripItem() {Hand, SelectText, Find})
        End Sub
    End Class
    Public Class ZoomToolBar
        Inherits ToolStrip
        Public ReadOnly Property ZoomOut As New ToolStripButton("-")
        Public ReadOnly Property ZoomIn As New ToolStripButton("+")
        ''' <summary>
        ''' Typing a value into this box or using the drop-down and zoom tool items changes nothing.
        ''' Only ZoomIn and ZoomOut are handled here, while the C1 zoom bar applies each of these
        ''' tools.
        ''' </summary>
        Public ReadOnly Property ZoomFactor As New ToolStripTextBox With {.Text = "100%"}
        Public ReadOnly Property DropZoomFactor As New ToolStripDropDownButton()
        Public ReadOnly Property ZoomTool As New ToolStripSplitButton("Zoom")
        Public ReadOnly Property ZoomInTool As New ToolStripMenuItem("Zoom in")
        Public ReadOnly Property ZoomOutTool As New ToolStripMenuItem("Zoom out")
        Public Property ToolTipZoomFactor As ToolTip
        Public Sub New()
            MyBase.New()
            Items.AddRange(New ToolStripItem() {ZoomOut, ZoomFactor, DropZoomFactor, ZoomIn, ZoomTool})
        End Sub
    End Class
    Public Class C1PreviewToolBars
        Public ReadOnly Property File As New FileToolBar
        Public ReadOnly Property Navigation As New NavigationToolBar
        Public ReadOnly Property Page As New PageToolBar
        Public ReadOnly Property Text As New TextToolBar
        Public ReadOnly Property Zoom As New ZoomToolBar
    End Class
#End Region

    ''' <summary>The preview: tool bars above a pane that shows the document.</summary>
    Public Class C1PrintPreviewControl
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize
        Private ReadOnly _bars As New C1PreviewToolBars
        Private ReadOnly _pane As New C1PreviewPane
        Private ReadOnly _strip As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .WrapContents = True}
        Private ReadOnly _status As New StatusStrip
        Private ReadOnly _statusLabel As New ToolStripStatusLabel

        Public Sub New()
            _pane.Dock = DockStyle.Fill
            _status.Items.Add(_statusLabel)
            For Each tb As ToolStrip In {_bars.File, _bars.Navigation, _bars.Page, _bars.Zoom, _bars.Text}
                tb.GripStyle = ToolStripGripStyle.Hidden
                tb.Dock = DockStyle.None
                _strip.Controls.Add(tb)
            Next
            Controls.Add(_pane)
            Controls.Add(_strip)
            Controls.Add(_status)
            With _bars.Navigation
                AddHandler .GoFirst.Click, Sub() _pane.GoToPage(0)
                AddHandler .GoPrev.Click, Sub() _pane.GoToPage(_pane.StartPageIdx - 1)
                AddHandler .GoNext.Click, Sub() _pane.GoToPage(_pane.StartPageIdx + 1)
                AddHandler .GoLast.Click, Sub() _pane.GoToPage(_pane.PageCount - 1)
                AddHandler .PageNo.KeyDown, Sub(s, e)
                                                Dim n As Integer
                                                If e.KeyCode = Keys.Enter AndAlso Integer.TryParse(.PageNo.Text, n) Then _pane.GoToPage(n - 1)
                                            End Sub
            End With
            With _bars.Zoom
                AddHandler .ZoomIn.Click, Sub()
                                              _pane.ZoomFactor = _pane.ZoomFactor * 1.25
                                              _pane.ZoomMode = ZoomModeEnum.Custom
                                          End Sub
                AddHandler .ZoomOut.Click, Sub()
                                               _pane.ZoomFactor = _pane.ZoomFactor / 1.25
                                               _pane.ZoomMode = ZoomModeEnum.Custom
                                           End Sub
            End With
            AddHandler _bars.File.Print.Click, Sub()
                                                   If _pane.Document Is Nothing Then Return
                                                   Using dlg As New PrintDialog
                                                       If dlg.ShowDialog(Me) = DialogResult.OK Then _pane.Document.Print(dlg.PrinterSettings, OutputRange.All, False)
                                                   End Using
                                               End Sub
            AddHandler _pane.Paint, Sub() UpdatePageInfo()
        End Sub
        Private Sub UpdatePageInfo()
            Dim info = "of " & _pane.PageCount
            If _bars.Navigation.LblOfPages.Text <> info Then _bars.Navigation.LblOfPages.Text = info
            Dim cur = (_pane.StartPageIdx + 1).ToString()
            If Not _bars.Navigation.PageNo.Focused AndAlso _bars.Navigation.PageNo.Text <> cur Then _bars.Navigation.PageNo.Text = cur
            Dim z = CInt(_pane.ZoomFactor * 100) & "%"
            If _bars.Zoom.ZoomFactor.Text <> z Then _bars.Zoom.ZoomFactor.Text = z
            _statusLabel.Text = "Page " & cur & " " & info
        End Sub

        Public ReadOnly Property ToolBars As C1PreviewToolBars
            Get
                Return _bars
            End Get
        End Property
        Public ReadOnly Property PreviewPane As C1PreviewPane
            Get
                Return _pane
            End Get
        End Property
        ''' <summary>
        ''' These three views are never added to Controls, so the stub shows no outline, thumbnail
        ''' or search panels beside the pane. The C1 control shows them in its navigation panel.
        ''' </summary>
        Public ReadOnly Property PreviewOutlineView As New C1PreviewOutlineView
        Public ReadOnly Property PreviewThumbnailView As New C1PreviewThumbnailView
        Public ReadOnly Property PreviewTextSearchPanel As New C1PreviewTextSearchPanel
        ''' <summary>
        ''' AvailablePreviewActions is stored but never read. The C1 control enables and shows its
        ''' tools according to these flags.
        ''' </summary>
        Public Property AvailablePreviewActions As C1PreviewActionFlags = C1PreviewActionFlags.All
        Public Property Document As C1PrintDocument
            Get
                Return _pane.Document
            End Get
            Set(value As C1PrintDocument)
                _pane.Document = value
            End Set
        End Property
        Public Property StatusBarVisible As Boolean
            Get
                Return _status.Visible
            End Get
            Set(value As Boolean)
                _status.Visible = value
            End Set
        End Property
        Public Property ToolBarsVisible As Boolean
            Get
                Return _strip.Visible
            End Get
            Set(value As Boolean)
                _strip.Visible = value
            End Set
        End Property
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            ' Tool bars whose buttons the form hid all are not shown.
            For Each tb As ToolStrip In _strip.Controls
                Dim anyShown = False
                For Each it As ToolStripItem In tb.Items
                    If it.Available Then anyShown = True
                Next
                tb.Visible = anyShown
            Next
            _strip.Visible = _strip.Controls.Cast(Of Control).Any(Function(c) c.Visible)
        End Sub
    End Class

End Namespace
