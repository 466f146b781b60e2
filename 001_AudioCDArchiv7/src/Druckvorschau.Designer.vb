Partial Class Druckvorschau
    Inherits DevComponents.DotNetBar.Office2007Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Druckvorschau))
        Me.VP = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.C1PrintDocument1 = New C1.C1Preview.C1PrintDocument()
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.RibbonBar4 = New DevComponents.DotNetBar.RibbonBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbo_Duplex = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbo_Papierquelle = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cbo_Papierformat = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.LvwDrucker = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList24 = New System.Windows.Forms.ImageList(Me.components)
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_JetztDrucken = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.Num_Copies = New System.Windows.Forms.NumericUpDown()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_Hochformat = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Querformat = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.Statusbar1 = New DevComponents.DotNetBar.Bar()
        Me.lbl_DokumentInfo = New DevComponents.DotNetBar.LabelItem()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.RibbonBar9 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_Hilfe1 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar8 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_Export = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar6 = New DevComponents.DotNetBar.RibbonBar()
        Me.rb_VonBisSeiten = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.rb_AlleSeiten = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbo_BisSeite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cbo_VonSeite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.PanelEx2 = New DevComponents.DotNetBar.PanelEx()
        Me.RibbonBar7 = New DevComponents.DotNetBar.RibbonBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbo_Preview_Zoom = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cbo_Preview_Seite = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_Zurueck = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Vor = New DevComponents.DotNetBar.ButtonItem()
        Me.ControlContainerItem2 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.RibbonBar5 = New DevComponents.DotNetBar.RibbonBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GB_Runder_Progresswait1 = New CircleProgresswait.GB_Runder_Progresswait()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.tmr_ReadSettingsFromDoc = New System.Windows.Forms.Timer(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.PanelInfoDoc = New System.Windows.Forms.Panel()
        Me.btn_GenerierenAbbrechen = New DevComponents.DotNetBar.ButtonX()
        Me.ProgressBar1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager()
        CType(Me.VP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VP.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VP.SuspendLayout()
        Me.RibbonBar4.SuspendLayout()
        Me.RibbonBar3.SuspendLayout()
        Me.RibbonBar1.SuspendLayout()
        CType(Me.Num_Copies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Statusbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelEx1.SuspendLayout()
        Me.RibbonBar6.SuspendLayout()
        Me.PanelEx2.SuspendLayout()
        Me.RibbonBar7.SuspendLayout()
        Me.RibbonBar5.SuspendLayout()
        Me.PanelInfoDoc.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VP
        '
        Me.VP.AvailablePreviewActions = C1.Win.C1Preview.C1PreviewActionFlags.None
        Me.VP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VP.Location = New System.Drawing.Point(280, 115)
        Me.VP.Name = "VP"
        Me.VP.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VP.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.VP.PreviewOutlineView.Name = "OutlineView"
        Me.VP.PreviewOutlineView.Size = New System.Drawing.Size(165, 533)
        Me.VP.PreviewOutlineView.TabIndex = 0
        '
        'VP.PreviewPane
        '
        Me.VP.PreviewPane.Document = Me.C1PrintDocument1
        Me.VP.PreviewPane.IntegrateExternalTools = True
        Me.VP.PreviewPane.MaxZoomFactor = 2R
        Me.VP.PreviewPane.PageLayout = C1.Win.C1Preview.PageLayoutEnum.SeriesColumns
        Me.VP.PreviewPane.PrintOptions.AutoPaperSource = True
        Me.VP.PreviewPane.TabIndex = 0
        '
        'VP.PreviewTextSearchPanel
        '
        Me.VP.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.VP.PreviewTextSearchPanel.Location = New System.Drawing.Point(530, 0)
        Me.VP.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(200, 277)
        Me.VP.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.VP.PreviewTextSearchPanel.Size = New System.Drawing.Size(200, 523)
        Me.VP.PreviewTextSearchPanel.TabIndex = 0
        Me.VP.PreviewTextSearchPanel.Visible = False
        '
        'VP.PreviewThumbnailView
        '
        Me.VP.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VP.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.VP.PreviewThumbnailView.Name = "ThumbnailView"
        Me.VP.PreviewThumbnailView.Size = New System.Drawing.Size(165, 531)
        Me.VP.PreviewThumbnailView.TabIndex = 0
        Me.VP.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.VP.Size = New System.Drawing.Size(633, 559)
        Me.VP.StatusBarVisible = False
        Me.VP.TabIndex = 0
        Me.VP.Text = "C1PrintPreviewControl1"
        Me.VP.ToolBars.File.Open.Image = CType(resources.GetObject("VP.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.VP.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.File.Open.Name = "btnFileOpen"
        Me.VP.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.VP.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.VP.ToolBars.File.Open.ToolTipText = "Open File"
        Me.VP.ToolBars.File.Open.Visible = False
        Me.VP.ToolBars.File.PageSetup.Image = CType(resources.GetObject("VP.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.VP.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.VP.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.VP.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.VP.ToolBars.File.PageSetup.Visible = False
        Me.VP.ToolBars.File.Print.Image = CType(resources.GetObject("VP.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.VP.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.File.Print.Name = "btnPrint"
        Me.VP.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.VP.ToolBars.File.Print.ToolTipText = "Print"
        Me.VP.ToolBars.File.Print.Visible = False
        Me.VP.ToolBars.File.Reflow.Image = CType(resources.GetObject("VP.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.VP.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.File.Reflow.Name = "btnReflow"
        Me.VP.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.VP.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.VP.ToolBars.File.Reflow.Visible = False
        Me.VP.ToolBars.File.Save.Image = CType(resources.GetObject("VP.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.VP.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.File.Save.Name = "btnFileSave"
        Me.VP.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.VP.ToolBars.File.Save.ToolTipText = "Save File"
        Me.VP.ToolBars.File.Save.Visible = False
        Me.VP.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("VP.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.VP.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.VP.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.VP.ToolBars.Navigation.GoFirst.Visible = False
        Me.VP.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("VP.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.VP.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.VP.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.VP.ToolBars.Navigation.GoLast.Visible = False
        Me.VP.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("VP.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.VP.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.VP.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.VP.ToolBars.Navigation.GoNext.Visible = False
        Me.VP.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("VP.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.VP.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.VP.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.VP.ToolBars.Navigation.GoPrev.Visible = False
        Me.VP.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("VP.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.VP.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.VP.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.VP.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.VP.ToolBars.Navigation.HistoryNext.Visible = False
        Me.VP.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("VP.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.VP.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.VP.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.VP.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.VP.ToolBars.Navigation.HistoryPrev.Visible = False
        Me.VP.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.VP.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(26, 22)
        Me.VP.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.VP.ToolBars.Navigation.LblOfPages.Text = "of 0"
        Me.VP.ToolBars.Navigation.LblOfPages.Visible = False
        Me.VP.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.VP.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(31, 22)
        Me.VP.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.VP.ToolBars.Navigation.LblPage.Text = "Page"
        Me.VP.ToolBars.Navigation.LblPage.Visible = False
        Me.VP.ToolBars.Navigation.PageNo.Name = "txtPageNo"
        Me.VP.ToolBars.Navigation.PageNo.Size = New System.Drawing.Size(34, 25)
        Me.VP.ToolBars.Navigation.PageNo.Tag = "C1PreviewActionEnum.GoPageNumber"
        Me.VP.ToolBars.Navigation.PageNo.Text = "1"
        Me.VP.ToolBars.Navigation.PageNo.Visible = False
        Me.VP.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.VP.ToolBars.Page.Continuous.Checked = True
        Me.VP.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VP.ToolBars.Page.Continuous.Image = CType(resources.GetObject("VP.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.VP.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.VP.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        Me.VP.ToolBars.Page.Continuous.Visible = False
        Me.VP.ToolBars.Page.Facing.Image = CType(resources.GetObject("VP.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.VP.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.VP.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        Me.VP.ToolBars.Page.Facing.Visible = False
        Me.VP.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("VP.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.VP.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.VP.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        Me.VP.ToolBars.Page.FacingContinuous.Visible = False
        Me.VP.ToolBars.Page.Single.Image = CType(resources.GetObject("VP.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.VP.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.VP.ToolBars.Page.Single.ToolTipText = "Single Page View"
        Me.VP.ToolBars.Page.Single.Visible = False
        Me.VP.ToolBars.Text.Find.Image = CType(resources.GetObject("VP.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Text.Find.Name = "btnFind"
        Me.VP.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 20)
        Me.VP.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.VP.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.VP.ToolBars.Text.Find.Visible = False
        Me.VP.ToolBars.Text.Hand.Checked = True
        Me.VP.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VP.ToolBars.Text.Hand.Image = CType(resources.GetObject("VP.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.VP.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.VP.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.VP.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.VP.ToolBars.Text.Hand.Visible = False
        Me.VP.ToolBars.Text.SelectText.Image = CType(resources.GetObject("VP.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.VP.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 20)
        Me.VP.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.VP.ToolBars.Text.SelectText.ToolTipText = "Text Select Tool"
        Me.VP.ToolBars.Text.SelectText.Visible = False
        Me.VP.ToolBars.Zoom.DropZoomFactor.Name = "dropZoomFactor"
        Me.VP.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 22)
        Me.VP.ToolBars.Zoom.DropZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.VP.ToolBars.Zoom.DropZoomFactor.Visible = False
        Me.VP.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.VP.ToolBars.Zoom.ZoomFactor.Name = "txtZoomFactor"
        Me.VP.ToolBars.Zoom.ZoomFactor.Size = New System.Drawing.Size(34, 25)
        Me.VP.ToolBars.Zoom.ZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.VP.ToolBars.Zoom.ZoomFactor.Text = "100%"
        Me.VP.ToolBars.Zoom.ZoomFactor.Visible = False
        Me.VP.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("VP.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.VP.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 20)
        Me.VP.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.VP.ToolBars.Zoom.ZoomIn.ToolTipText = "Zoom In"
        Me.VP.ToolBars.Zoom.ZoomIn.Visible = False
        Me.VP.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("VP.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.VP.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 20)
        Me.VP.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.VP.ToolBars.Zoom.ZoomOut.ToolTipText = "Zoom Out"
        Me.VP.ToolBars.Zoom.ZoomOut.Visible = False
        Me.VP.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VP.ToolBars.Zoom.ZoomInTool, Me.VP.ToolBars.Zoom.ZoomOutTool})
        Me.VP.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("VP.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.VP.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.VP.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.VP.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 20)
        Me.VP.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.VP.ToolBars.Zoom.ZoomTool.ToolTipText = "Zoom In Tool"
        Me.VP.ToolBars.Zoom.ZoomTool.Visible = False
        '
        'C1PrintDocument1
        '
        Me.C1PrintDocument1.FontHandling = C1.C1Preview.FontHandling.Default
        Me.C1PrintDocument1.PageLayouts.Default.PageSettings = New C1.C1Preview.C1PageSettings(False, System.Drawing.Printing.PaperKind.A4, False, "25.4mm", "25.4mm", "25.4mm", "25.4mm")
        '
        'tmr_Load
        '
        '
        'RibbonBar4
        '
        Me.RibbonBar4.AutoOverflowEnabled = False
        Me.RibbonBar4.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar4.BackgroundStyle.Class = ""
        Me.RibbonBar4.ContainerControlProcessDialogKey = True
        Me.RibbonBar4.Controls.Add(Me.Label7)
        Me.RibbonBar4.Controls.Add(Me.cbo_Duplex)
        Me.RibbonBar4.Controls.Add(Me.Label3)
        Me.RibbonBar4.Controls.Add(Me.cbo_Papierquelle)
        Me.RibbonBar4.Controls.Add(Me.cbo_Papierformat)
        Me.RibbonBar4.Controls.Add(Me.Label1)
        Me.RibbonBar4.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar4.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar4.Location = New System.Drawing.Point(0, 115)
        Me.RibbonBar4.MaximumSize = New System.Drawing.Size(280, 142)
        Me.RibbonBar4.MinimumSize = New System.Drawing.Size(280, 142)
        Me.RibbonBar4.Name = "RibbonBar4"
        Me.RibbonBar4.Size = New System.Drawing.Size(280, 142)
        Me.RibbonBar4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar4.TabIndex = 3
        Me.RibbonBar4.Text = "Papier"
        Me.RibbonBar4.TitleStyle.Class = ""
        Me.RibbonBar4.TitleStyleMouseOver.Class = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(8, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(154, 15)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Beidseitig drucken (Duplex):"
        '
        'cbo_Duplex
        '
        Me.cbo_Duplex.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Duplex.DropDownHeight = 320
        Me.cbo_Duplex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Duplex.DropDownWidth = 250
        Me.cbo_Duplex.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Duplex, True)
        Me.cbo_Duplex.IntegralHeight = False
        Me.cbo_Duplex.ItemHeight = 17
        Me.cbo_Duplex.Location = New System.Drawing.Point(12, 96)
        Me.cbo_Duplex.Name = "cbo_Duplex"
        Me.cbo_Duplex.Size = New System.Drawing.Size(260, 23)
        Me.cbo_Duplex.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_Duplex.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Papierquelle:"
        '
        'cbo_Papierquelle
        '
        Me.cbo_Papierquelle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Papierquelle.DropDownHeight = 320
        Me.cbo_Papierquelle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Papierquelle.DropDownWidth = 250
        Me.cbo_Papierquelle.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Papierquelle, True)
        Me.cbo_Papierquelle.IntegralHeight = False
        Me.cbo_Papierquelle.ItemHeight = 17
        Me.cbo_Papierquelle.Location = New System.Drawing.Point(100, 42)
        Me.cbo_Papierquelle.Name = "cbo_Papierquelle"
        Me.cbo_Papierquelle.Size = New System.Drawing.Size(172, 23)
        Me.cbo_Papierquelle.Sorted = True
        Me.cbo_Papierquelle.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_Papierquelle.TabIndex = 2
        '
        'cbo_Papierformat
        '
        Me.cbo_Papierformat.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Papierformat.DropDownHeight = 320
        Me.cbo_Papierformat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Papierformat.DropDownWidth = 250
        Me.cbo_Papierformat.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Papierformat, True)
        Me.cbo_Papierformat.IntegralHeight = False
        Me.cbo_Papierformat.ItemHeight = 17
        Me.cbo_Papierformat.Location = New System.Drawing.Point(100, 9)
        Me.cbo_Papierformat.Name = "cbo_Papierformat"
        Me.cbo_Papierformat.Size = New System.Drawing.Size(172, 23)
        Me.cbo_Papierformat.Sorted = True
        Me.cbo_Papierformat.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_Papierformat.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Papierformat:"
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = False
        Me.RibbonBar3.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar3.BackgroundStyle.Class = ""
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Controls.Add(Me.LvwDrucker)
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar3.MaximumSize = New System.Drawing.Size(280, 115)
        Me.RibbonBar3.MinimumSize = New System.Drawing.Size(280, 115)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(280, 115)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar3.TabIndex = 2
        Me.RibbonBar3.Text = "Drucker"
        Me.RibbonBar3.TitleStyle.Class = ""
        Me.RibbonBar3.TitleStyleMouseOver.Class = ""
        '
        'LvwDrucker
        '
        Me.LvwDrucker.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LvwDrucker.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.LvwDrucker.FullRowSelect = True
        Me.LvwDrucker.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LvwDrucker.HideSelection = False
        Me.LvwDrucker.Location = New System.Drawing.Point(4, 5)
        Me.LvwDrucker.MultiSelect = False
        Me.LvwDrucker.Name = "LvwDrucker"
        Me.LvwDrucker.ShowItemToolTips = True
        Me.LvwDrucker.Size = New System.Drawing.Size(272, 88)
        Me.LvwDrucker.SmallImageList = Me.ImageList24
        Me.LvwDrucker.TabIndex = 0
        Me.LvwDrucker.UseCompatibleStateImageBehavior = False
        Me.LvwDrucker.View = System.Windows.Forms.View.Details
        '
        'ImageList24
        '
        Me.ImageList24.ImageStream = CType(resources.GetObject("ImageList24.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList24.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList24.Images.SetKeyName(0, "Drucker")
        Me.ImageList24.Images.SetKeyName(1, "Drucker_Standard")
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = False
        Me.RibbonBar2.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar2.BackgroundStyle.Class = ""
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Abbrechen, Me.btn_JetztDrucken})
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(0, 517)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(280, 108)
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar2.TabIndex = 1
        Me.RibbonBar2.Text = "Drucken"
        Me.RibbonBar2.TitleStyle.Class = ""
        Me.RibbonBar2.TitleStyleMouseOver.Class = ""
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Abbrechen.Image = Global.AudioCDArchiv7.My.Resources.Resources.Abbrechen_32
        Me.btn_Abbrechen.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'btn_JetztDrucken
        '
        Me.btn_JetztDrucken.BeginGroup = True
        Me.btn_JetztDrucken.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_JetztDrucken.FontBold = True
        Me.btn_JetztDrucken.HotFontBold = True
        Me.btn_JetztDrucken.Image = Global.AudioCDArchiv7.My.Resources.Resources.Drucker_48
        Me.btn_JetztDrucken.Name = "btn_JetztDrucken"
        Me.btn_JetztDrucken.Text = "<font size='14'><b>Drucken</b></font>"
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = False
        Me.RibbonBar1.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar1.BackgroundStyle.Class = ""
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Controls.Add(Me.Num_Copies)
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3, Me.ItemContainer2})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(0, 257)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(280, 99)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar1.TabIndex = 0
        Me.RibbonBar1.Text = "Orientierung"
        Me.RibbonBar1.TitleStyle.Class = ""
        Me.RibbonBar1.TitleStyleMouseOver.Class = ""
        '
        'Num_Copies
        '
        Me.Highlighter1.SetHighlightOnFocus(Me.Num_Copies, True)
        Me.Num_Copies.Location = New System.Drawing.Point(135, 20)
        Me.Num_Copies.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.Num_Copies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Num_Copies.Name = "Num_Copies"
        Me.Num_Copies.Size = New System.Drawing.Size(136, 23)
        Me.Num_Copies.TabIndex = 4
        Me.Num_Copies.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Num_Copies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.Class = ""
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1})
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.Class = ""
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.MinimumSize = New System.Drawing.Size(130, 0)
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Hochformat, Me.btn_Querformat})
        '
        'btn_Hochformat
        '
        Me.btn_Hochformat.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Hochformat.Checked = True
        Me.btn_Hochformat.Image = Global.AudioCDArchiv7.My.Resources.Resources.Hochformat_24
        Me.btn_Hochformat.Name = "btn_Hochformat"
        Me.btn_Hochformat.OptionGroup = "Orientierung"
        Me.btn_Hochformat.Text = "Hochformat"
        '
        'btn_Querformat
        '
        Me.btn_Querformat.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Querformat.Image = Global.AudioCDArchiv7.My.Resources.Resources.Querformat_24
        Me.btn_Querformat.Name = "btn_Querformat"
        Me.btn_Querformat.OptionGroup = "Orientierung"
        Me.btn_Querformat.Text = "Querformat"
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.Class = ""
        Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer2.MinimumSize = New System.Drawing.Size(140, 0)
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.ControlContainerItem1})
        '
        'LabelItem1
        '
        Me.LabelItem1.ForeColor = System.Drawing.Color.Black
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "  Anzahl Exemplare:"
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Control = Me.Num_Copies
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'Statusbar1
        '
        Me.Statusbar1.AccessibleDescription = "DotNetBar Bar (Statusbar1)"
        Me.Statusbar1.AccessibleName = "DotNetBar Bar"
        Me.Statusbar1.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.Statusbar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Statusbar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Statusbar1.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.ResizeHandle
        Me.Statusbar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_DokumentInfo})
        Me.Statusbar1.Location = New System.Drawing.Point(0, 674)
        Me.Statusbar1.Name = "Statusbar1"
        Me.Statusbar1.Size = New System.Drawing.Size(913, 21)
        Me.Statusbar1.Stretch = True
        Me.Statusbar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Statusbar1.TabIndex = 8
        Me.Statusbar1.TabStop = False
        Me.Statusbar1.Text = "Bar1"
        '
        'lbl_DokumentInfo
        '
        Me.lbl_DokumentInfo.Image = Global.AudioCDArchiv7.My.Resources.Resources.Drucker_16
        Me.lbl_DokumentInfo.Name = "lbl_DokumentInfo"
        Me.lbl_DokumentInfo.Text = "Laden..."
        '
        'PanelEx1
        '
        Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.PanelEx1.Controls.Add(Me.RibbonBar9)
        Me.PanelEx1.Controls.Add(Me.RibbonBar2)
        Me.PanelEx1.Controls.Add(Me.RibbonBar8)
        Me.PanelEx1.Controls.Add(Me.RibbonBar6)
        Me.PanelEx1.Controls.Add(Me.RibbonBar1)
        Me.PanelEx1.Controls.Add(Me.RibbonBar4)
        Me.PanelEx1.Controls.Add(Me.RibbonBar3)
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.MaximumSize = New System.Drawing.Size(280, 0)
        Me.PanelEx1.MinimumSize = New System.Drawing.Size(280, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(280, 674)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 11
        '
        'RibbonBar9
        '
        Me.RibbonBar9.AutoOverflowEnabled = False
        Me.RibbonBar9.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar9.BackgroundStyle.Class = ""
        Me.RibbonBar9.ContainerControlProcessDialogKey = True
        Me.RibbonBar9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonBar9.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Hilfe1})
        Me.RibbonBar9.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar9.Location = New System.Drawing.Point(0, 625)
        Me.RibbonBar9.Name = "RibbonBar9"
        Me.RibbonBar9.Size = New System.Drawing.Size(280, 49)
        Me.RibbonBar9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar9.TabIndex = 6
        Me.RibbonBar9.TitleStyle.Class = ""
        Me.RibbonBar9.TitleStyleMouseOver.Class = ""
        '
        'btn_Hilfe1
        '
        Me.btn_Hilfe1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Hilfe1.Image = Global.AudioCDArchiv7.My.Resources.Resources.Hilfe_24
        Me.btn_Hilfe1.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Hilfe1.Name = "btn_Hilfe1"
        Me.btn_Hilfe1.Text = "Hilfe zu..."
        '
        'RibbonBar8
        '
        Me.RibbonBar8.AutoOverflowEnabled = False
        Me.RibbonBar8.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar8.BackgroundStyle.Class = ""
        Me.RibbonBar8.ContainerControlProcessDialogKey = True
        Me.RibbonBar8.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar8.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Export})
        Me.RibbonBar8.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar8.Location = New System.Drawing.Point(0, 448)
        Me.RibbonBar8.Name = "RibbonBar8"
        Me.RibbonBar8.Size = New System.Drawing.Size(280, 69)
        Me.RibbonBar8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar8.TabIndex = 5
        Me.RibbonBar8.Text = "Als Datei speichern"
        Me.RibbonBar8.TitleStyle.Class = ""
        Me.RibbonBar8.TitleStyleMouseOver.Class = ""
        '
        'btn_Export
        '
        Me.btn_Export.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Export.Image = Global.AudioCDArchiv7.My.Resources.Resources.Diskette_32
        Me.btn_Export.Name = "btn_Export"
        Me.btn_Export.Text = "Dokument als Datei speichern..."
        '
        'RibbonBar6
        '
        Me.RibbonBar6.AutoOverflowEnabled = False
        Me.RibbonBar6.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar6.BackgroundStyle.Class = ""
        Me.RibbonBar6.ContainerControlProcessDialogKey = True
        Me.RibbonBar6.Controls.Add(Me.rb_VonBisSeiten)
        Me.RibbonBar6.Controls.Add(Me.rb_AlleSeiten)
        Me.RibbonBar6.Controls.Add(Me.Label2)
        Me.RibbonBar6.Controls.Add(Me.cbo_BisSeite)
        Me.RibbonBar6.Controls.Add(Me.cbo_VonSeite)
        Me.RibbonBar6.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar6.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar6.Location = New System.Drawing.Point(0, 356)
        Me.RibbonBar6.Name = "RibbonBar6"
        Me.RibbonBar6.Size = New System.Drawing.Size(280, 92)
        Me.RibbonBar6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar6.TabIndex = 4
        Me.RibbonBar6.Text = "Seiten"
        Me.RibbonBar6.TitleStyle.Class = ""
        Me.RibbonBar6.TitleStyleMouseOver.Class = ""
        '
        'rb_VonBisSeiten
        '
        Me.rb_VonBisSeiten.BackgroundStyle.Class = ""
        Me.rb_VonBisSeiten.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rb_VonBisSeiten.Location = New System.Drawing.Point(8, 42)
        Me.rb_VonBisSeiten.Name = "rb_VonBisSeiten"
        Me.rb_VonBisSeiten.Size = New System.Drawing.Size(88, 27)
        Me.rb_VonBisSeiten.TabIndex = 6
        Me.rb_VonBisSeiten.Text = "Seiten von"
        Me.rb_VonBisSeiten.TextColor = System.Drawing.Color.Black
        '
        'rb_AlleSeiten
        '
        Me.rb_AlleSeiten.BackgroundStyle.Class = ""
        Me.rb_AlleSeiten.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.rb_AlleSeiten.Checked = True
        Me.rb_AlleSeiten.CheckState = System.Windows.Forms.CheckState.Checked
        Me.rb_AlleSeiten.CheckValue = "Y"
        Me.rb_AlleSeiten.Location = New System.Drawing.Point(8, 9)
        Me.rb_AlleSeiten.Name = "rb_AlleSeiten"
        Me.rb_AlleSeiten.Size = New System.Drawing.Size(148, 27)
        Me.rb_AlleSeiten.TabIndex = 5
        Me.rb_AlleSeiten.Text = "Alle Seiten drucken"
        Me.rb_AlleSeiten.TextColor = System.Drawing.Color.Black
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(172, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "bis"
        '
        'cbo_BisSeite
        '
        Me.cbo_BisSeite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_BisSeite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_BisSeite.Enabled = False
        Me.cbo_BisSeite.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_BisSeite, True)
        Me.cbo_BisSeite.ItemHeight = 17
        Me.cbo_BisSeite.Location = New System.Drawing.Point(200, 42)
        Me.cbo_BisSeite.Name = "cbo_BisSeite"
        Me.cbo_BisSeite.Size = New System.Drawing.Size(64, 23)
        Me.cbo_BisSeite.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_BisSeite.TabIndex = 6
        '
        'cbo_VonSeite
        '
        Me.cbo_VonSeite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_VonSeite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_VonSeite.Enabled = False
        Me.cbo_VonSeite.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_VonSeite, True)
        Me.cbo_VonSeite.ItemHeight = 17
        Me.cbo_VonSeite.Location = New System.Drawing.Point(100, 42)
        Me.cbo_VonSeite.Name = "cbo_VonSeite"
        Me.cbo_VonSeite.Size = New System.Drawing.Size(64, 23)
        Me.cbo_VonSeite.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_VonSeite.TabIndex = 5
        '
        'PanelEx2
        '
        Me.PanelEx2.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.PanelEx2.Controls.Add(Me.RibbonBar7)
        Me.PanelEx2.Controls.Add(Me.RibbonBar5)
        Me.PanelEx2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx2.Location = New System.Drawing.Point(280, 0)
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Size = New System.Drawing.Size(633, 115)
        Me.PanelEx2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx2.Style.GradientAngle = 90
        Me.PanelEx2.TabIndex = 12
        Me.PanelEx2.Text = "PanelEx2"
        '
        'RibbonBar7
        '
        Me.RibbonBar7.AutoOverflowEnabled = False
        Me.RibbonBar7.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar7.BackgroundStyle.Class = ""
        Me.RibbonBar7.ContainerControlProcessDialogKey = True
        Me.RibbonBar7.Controls.Add(Me.Label6)
        Me.RibbonBar7.Controls.Add(Me.cbo_Preview_Zoom)
        Me.RibbonBar7.Controls.Add(Me.cbo_Preview_Seite)
        Me.RibbonBar7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonBar7.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer6, Me.ControlContainerItem2})
        Me.RibbonBar7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar7.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar7.Location = New System.Drawing.Point(276, 0)
        Me.RibbonBar7.Name = "RibbonBar7"
        Me.RibbonBar7.Size = New System.Drawing.Size(357, 115)
        Me.RibbonBar7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar7.TabIndex = 1
        Me.RibbonBar7.Text = "Vorschau"
        Me.RibbonBar7.TitleStyle.Class = ""
        Me.RibbonBar7.TitleStyleMouseOver.Class = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(172, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(133, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Vorschaugröße (Zoom):"
        '
        'cbo_Preview_Zoom
        '
        Me.cbo_Preview_Zoom.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Preview_Zoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Preview_Zoom.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Preview_Zoom, True)
        Me.cbo_Preview_Zoom.ItemHeight = 17
        Me.cbo_Preview_Zoom.Location = New System.Drawing.Point(172, 37)
        Me.cbo_Preview_Zoom.Name = "cbo_Preview_Zoom"
        Me.cbo_Preview_Zoom.Size = New System.Drawing.Size(172, 23)
        Me.cbo_Preview_Zoom.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_Preview_Zoom.TabIndex = 1
        '
        'cbo_Preview_Seite
        '
        Me.cbo_Preview_Seite.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Preview_Seite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Preview_Seite.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Preview_Seite, True)
        Me.cbo_Preview_Seite.ItemHeight = 17
        Me.cbo_Preview_Seite.Location = New System.Drawing.Point(4, 58)
        Me.cbo_Preview_Seite.Name = "cbo_Preview_Seite"
        Me.cbo_Preview_Seite.Size = New System.Drawing.Size(121, 23)
        Me.cbo_Preview_Seite.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.cbo_Preview_Seite.TabIndex = 13
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.Class = ""
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Zurueck, Me.btn_Vor})
        '
        'btn_Zurueck
        '
        Me.btn_Zurueck.Image = Global.AudioCDArchiv7.My.Resources.Resources.Pfeil_Blau_Links_48
        Me.btn_Zurueck.Name = "btn_Zurueck"
        Me.btn_Zurueck.Text = "ButtonItem1"
        '
        'btn_Vor
        '
        Me.btn_Vor.Image = Global.AudioCDArchiv7.My.Resources.Resources.Pfeil_Blau_Rechts_48
        Me.btn_Vor.Name = "btn_Vor"
        Me.btn_Vor.Text = "ButtonItem2"
        '
        'ControlContainerItem2
        '
        Me.ControlContainerItem2.AllowItemResize = False
        Me.ControlContainerItem2.Control = Me.cbo_Preview_Seite
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        '
        'RibbonBar5
        '
        Me.RibbonBar5.AutoOverflowEnabled = False
        Me.RibbonBar5.BackgroundMouseOverStyle.Class = ""
        Me.RibbonBar5.BackgroundStyle.Class = ""
        Me.RibbonBar5.ContainerControlProcessDialogKey = True
        Me.RibbonBar5.Controls.Add(Me.Label5)
        Me.RibbonBar5.Controls.Add(Me.Label4)
        Me.RibbonBar5.Controls.Add(Me.GB_Runder_Progresswait1)
        Me.RibbonBar5.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar5.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar5.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar5.Name = "RibbonBar5"
        Me.RibbonBar5.Size = New System.Drawing.Size(276, 115)
        Me.RibbonBar5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar5.TabIndex = 0
        Me.RibbonBar5.Text = "Druckertreiber auslesen"
        Me.RibbonBar5.TitleStyle.Class = ""
        Me.RibbonBar5.TitleStyleMouseOver.Class = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(52, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(220, 37)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Label5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(268, 46)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Wenn Sie diesen Drucker zum erstenmal anwählen, kann es einige Zeit dauern, bis d" & _
    "er Druckertreiber ausgelesen wurde..."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB_Runder_Progresswait1
        '
        Me.GB_Runder_Progresswait1.BackColor = System.Drawing.Color.Transparent
        Me.GB_Runder_Progresswait1.BackgroundImage = CType(resources.GetObject("GB_Runder_Progresswait1.BackgroundImage"), System.Drawing.Image)
        Me.GB_Runder_Progresswait1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GB_Runder_Progresswait1.ChangeIntervallms = 150
        Me.GB_Runder_Progresswait1.HintergrundFarbe = System.Drawing.Color.Transparent
        Me.GB_Runder_Progresswait1.isRunning = False
        Me.GB_Runder_Progresswait1.Location = New System.Drawing.Point(8, 5)
        Me.GB_Runder_Progresswait1.MaximumSize = New System.Drawing.Size(37, 37)
        Me.GB_Runder_Progresswait1.MinimumSize = New System.Drawing.Size(37, 37)
        Me.GB_Runder_Progresswait1.Name = "GB_Runder_Progresswait1"
        Me.GB_Runder_Progresswait1.PictureIndex = 0
        Me.GB_Runder_Progresswait1.Size = New System.Drawing.Size(37, 37)
        Me.GB_Runder_Progresswait1.StoppShowEmty = True
        Me.GB_Runder_Progresswait1.StoppShowFull = True
        Me.GB_Runder_Progresswait1.TabIndex = 0
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(100, 36)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(52, 21)
        Me.ComboBox1.TabIndex = 2
        '
        'TextControl1
        '
        Me.TextControl1.EditMode = TXTextControl.EditMode.ReadOnly
        Me.TextControl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextControl1.Location = New System.Drawing.Point(856, 315)
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.PageMargins.Bottom = 79R
        Me.TextControl1.PageMargins.Left = 79R
        Me.TextControl1.PageMargins.Right = 79R
        Me.TextControl1.PageMargins.Top = 79R
        Me.TextControl1.Size = New System.Drawing.Size(212, 212)
        Me.TextControl1.TabIndex = 13
        Me.TextControl1.Text = "TextControl1"
        Me.TextControl1.ViewMode = TXTextControl.ViewMode.HeaderAndFooter
        Me.TextControl1.Visible = False
        '
        'tmr_ReadSettingsFromDoc
        '
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(250, 24)
        '
        'PanelInfoDoc
        '
        Me.PanelInfoDoc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelInfoDoc.BackgroundImage = Global.AudioCDArchiv7.My.Resources.Resources.Glas_Back
        Me.PanelInfoDoc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelInfoDoc.Controls.Add(Me.btn_GenerierenAbbrechen)
        Me.PanelInfoDoc.Controls.Add(Me.ProgressBar1)
        Me.PanelInfoDoc.Controls.Add(Me.LabelX2)
        Me.PanelInfoDoc.Controls.Add(Me.LabelX1)
        Me.PanelInfoDoc.Controls.Add(Me.PictureBox1)
        Me.PanelInfoDoc.Location = New System.Drawing.Point(304, 171)
        Me.PanelInfoDoc.Name = "PanelInfoDoc"
        Me.PanelInfoDoc.Size = New System.Drawing.Size(424, 212)
        Me.PanelInfoDoc.TabIndex = 15
        Me.PanelInfoDoc.Visible = False
        '
        'btn_GenerierenAbbrechen
        '
        Me.btn_GenerierenAbbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_GenerierenAbbrechen.AntiAlias = True
        Me.btn_GenerierenAbbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_GenerierenAbbrechen.FocusCuesEnabled = False
        Me.btn_GenerierenAbbrechen.Image = Global.AudioCDArchiv7.My.Resources.Resources.Abbrechen_32
        Me.btn_GenerierenAbbrechen.Location = New System.Drawing.Point(146, 143)
        Me.btn_GenerierenAbbrechen.Name = "btn_GenerierenAbbrechen"
        Me.btn_GenerierenAbbrechen.Size = New System.Drawing.Size(172, 46)
        Me.btn_GenerierenAbbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btn_GenerierenAbbrechen.TabIndex = 4
        Me.btn_GenerierenAbbrechen.Text = "Abbrechen"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackgroundStyle.Class = ""
        Me.ProgressBar1.FocusCuesEnabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(60, 106)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(344, 28)
        Me.ProgressBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Text = "ProgressBarX1"
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        Me.LabelX2.BackgroundStyle.Class = ""
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(64, 55)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(280, 42)
        Me.LabelX2.TabIndex = 2
        Me.LabelX2.Text = "Das Dokument wird erstellt, haben Sie einen Moment Geduld..."
        Me.LabelX2.WordWrap = True
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        Me.LabelX1.BackgroundStyle.Class = ""
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(56, 16)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(352, 32)
        Me.LabelX1.TabIndex = 1
        Me.LabelX1.Text = "Dokument wird erstellt..."
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.AudioCDArchiv7.My.Resources.Resources.Sanduhr_Bronze_32
        Me.PictureBox1.Location = New System.Drawing.Point(12, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        '
        'Druckvorschau
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(913, 695)
        Me.Controls.Add(Me.PanelInfoDoc)
        Me.Controls.Add(Me.TextControl1)
        Me.Controls.Add(Me.VP)
        Me.Controls.Add(Me.PanelEx2)
        Me.Controls.Add(Me.PanelEx1)
        Me.Controls.Add(Me.Statusbar1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(929, 733)
        Me.Name = "Druckvorschau"
        Me.Text = "Druckvorschau"
        CType(Me.VP.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VP.ResumeLayout(False)
        Me.VP.PerformLayout()
        Me.RibbonBar4.ResumeLayout(False)
        Me.RibbonBar4.PerformLayout()
        Me.RibbonBar3.ResumeLayout(False)
        Me.RibbonBar1.ResumeLayout(False)
        CType(Me.Num_Copies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Statusbar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelEx1.ResumeLayout(False)
        Me.RibbonBar6.ResumeLayout(False)
        Me.RibbonBar6.PerformLayout()
        Me.PanelEx2.ResumeLayout(False)
        Me.RibbonBar7.ResumeLayout(False)
        Me.RibbonBar7.PerformLayout()
        Me.RibbonBar5.ResumeLayout(False)
        Me.PanelInfoDoc.ResumeLayout(False)
        Me.PanelInfoDoc.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
