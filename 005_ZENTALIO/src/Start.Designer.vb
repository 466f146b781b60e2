<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Start
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Start))
        Me.Unzip1 = New CDUnZipSNET(Me.components)
        Me.TextControl1 = New TXTextControl.TextControl
        Me.NavigationPane1 = New DevComponents.DotNetBar.NavigationPane
        Me.NavigationPanePanel1 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.TreeInhalt = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btn_Nav_Inhalt = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel2 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.ListViewIndex = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_Index = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.btn_Nav_Index = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel3 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.ListViewSuche = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btn_Suchen = New DevComponents.DotNetBar.ButtonX
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txt_Suche = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_Nav_Suchen = New DevComponents.DotNetBar.ButtonItem
        Me.NavigationPanePanel4 = New DevComponents.DotNetBar.NavigationPanePanel
        Me.ListViewFavoriten = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar
        Me.btn_FavAdd = New DevComponents.DotNetBar.ButtonItem
        Me.btn_FavRemove = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Nav_Favoriten = New DevComponents.DotNetBar.ButtonItem
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar
        Me.btn_Home = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Zuruck = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Vor = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Refresh = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Drucken = New DevComponents.DotNetBar.ButtonItem
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.ProgressBarItem1 = New DevComponents.DotNetBar.ProgressBarItem
        Me.lbl_Info = New DevComponents.DotNetBar.LabelItem
        Me.SliderZoom = New DevComponents.DotNetBar.SliderItem
        Me.Unzip2 = New CDUnZipSNET(Me.components)
        Me.Zip1 = New CDZipSNET(Me.components)
        Me.TextControl2 = New TXTextControl.TextControl
        Me.NavigationPane1.SuspendLayout()
        Me.NavigationPanePanel1.SuspendLayout()
        Me.NavigationPanePanel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.NavigationPanePanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.NavigationPanePanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Unzip1
        '
        Me.Unzip1.ActionDZ = CDUnZipSNET.DUZACTION.NO_ACTION
        Me.Unzip1.AllQuiet = False
        Me.Unzip1.BackgroundProcessFlag = False
        Me.Unzip1.ConvertLFToCRLFFlag = False
        Me.Unzip1.DecryptCode = ""
        Me.Unzip1.DecryptFlag = False
        Me.Unzip1.Destination = ""
        Me.Unzip1.DiagnosticFlag = False
        Me.Unzip1.ErrorCode = CDUnZipSNET.UNZIPRESPONSE.DZRET_SUCCESS
        Me.Unzip1.ExtProgTitle = ""
        Me.Unzip1.Filespec = ""
        Me.Unzip1.FreshenFlag = False
        Me.Unzip1.MajorStatusFlag = False
        Me.Unzip1.MemoryBlock = CType(Nothing, Byte())
        Me.Unzip1.MemoryBlockSize = 0
        Me.Unzip1.MemoryBlockSizeH = 0
        Me.Unzip1.MessageCallbackFlag = False
        Me.Unzip1.MinorStatusFlag = False
        Me.Unzip1.NoDirectoryItemsFlag = False
        Me.Unzip1.NoDirectoryNamesFlag = False
        Me.Unzip1.OverwriteFlag = False
        Me.Unzip1.QuietFlag = False
        Me.Unzip1.RecurseFlag = False
        Me.Unzip1.RenameCallbackFlag = False
        Me.Unzip1.ReturnCount = 0
        Me.Unzip1.ReturnString = ""
        Me.Unzip1.StartingOffset = 0
        Me.Unzip1.StartingOffsetH = 0
        Me.Unzip1.TestFlag = False
        Me.Unzip1.UnZIPIndex = -1
        Me.Unzip1.UnZIPString = ""
        Me.Unzip1.UnZIPStringOffset = 0
        Me.Unzip1.UnZIPStringOffsetH = 0
        Me.Unzip1.UnZIPStringSize = 0
        Me.Unzip1.UnZIPStringSizeH = 0
        Me.Unzip1.UnzipSubOptions = CDUnZipSNET.UNZIPSUBOPTION.UZ_0
        Me.Unzip1.UnzipSubOptions2 = CDUnZipSNET.UNZIPSUBOPTION2.UZSFX_0
        Me.Unzip1.UpdateFlag = False
        Me.Unzip1.UseEncodedBinary = False
        Me.Unzip1.WaitSeconds = 0
        Me.Unzip1.zi_attr = 0
        Me.Unzip1.zi_cMethod = CType(0, Short)
        Me.Unzip1.zi_cOption = CType(0, Short)
        Me.Unzip1.zi_cPathType = CType(0, Short)
        Me.Unzip1.zi_crc_32 = 0
        Me.Unzip1.zi_cSize = 0
        Me.Unzip1.zi_cSizeHighPart = 0
        Me.Unzip1.zi_DateTime = ""
        Me.Unzip1.zi_DateTimeEx = ""
        Me.Unzip1.zi_EncryptInfo = CDUnZipSNET.ZIENCINFO.ZI_0
        Me.Unzip1.zi_ExtVersion = 0
        Me.Unzip1.zi_FileName = ""
        Me.Unzip1.zi_Index = 0
        Me.Unzip1.zi_oSize = 0
        Me.Unzip1.zi_oSizeHighPart = 0
        Me.Unzip1.zi_resv1 = 0
        Me.Unzip1.ZIPFile = ""
        '
        'TextControl1
        '
        Me.TextControl1.BackColor = System.Drawing.Color.White
        Me.TextControl1.BorderStyle = TXTextControl.BorderStyle.None
        Me.TextControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextControl1.EditMode = TXTextControl.EditMode.ReadOnly
        Me.TextControl1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextControl1.Location = New System.Drawing.Point(8, 4)
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.Size = New System.Drawing.Size(667, 516)
        Me.TextControl1.TabIndex = 0
        Me.TextControl1.Text = "TextControl1"
        '
        'NavigationPane1
        '
        Me.NavigationPane1.ConfigureAddRemoveVisible = False
        Me.NavigationPane1.ConfigureItemVisible = False
        Me.NavigationPane1.ConfigureNavOptionsVisible = False
        Me.NavigationPane1.ConfigureShowHideVisible = False
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel1)
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel2)
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel3)
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel4)
        Me.NavigationPane1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavigationPane1.ItemPaddingBottom = 2
        Me.NavigationPane1.ItemPaddingTop = 2
        Me.NavigationPane1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Nav_Inhalt, Me.btn_Nav_Index, Me.btn_Nav_Suchen, Me.btn_Nav_Favoriten})
        Me.NavigationPane1.Location = New System.Drawing.Point(0, 0)
        Me.NavigationPane1.Name = "NavigationPane1"
        Me.NavigationPane1.NavigationBarHeight = 172
        Me.NavigationPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.NavigationPane1.Size = New System.Drawing.Size(284, 589)
        Me.NavigationPane1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPane1.TabIndex = 3
        '
        '
        '
        Me.NavigationPane1.TitlePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPane1.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.NavigationPane1.TitlePanel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationPane1.TitlePanel.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPane1.TitlePanel.Name = "panelTitle"
        Me.NavigationPane1.TitlePanel.Size = New System.Drawing.Size(282, 24)
        '
        '
        '
        Me.NavigationPane1.TitlePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPane1.TitlePanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.NavigationPane1.TitlePanel.Style.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.NavigationPane1.TitlePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPane1.TitlePanel.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.NavigationPane1.TitlePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPane1.TitlePanel.Style.GradientAngle = 90
        Me.NavigationPane1.TitlePanel.Style.MarginLeft = 4
        Me.NavigationPane1.TitlePanel.TabIndex = 0
        Me.NavigationPane1.TitlePanel.Text = "Inhalt"
        '
        'NavigationPanePanel1
        '
        Me.NavigationPanePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPanePanel1.Controls.Add(Me.TreeInhalt)
        Me.NavigationPanePanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel1.Location = New System.Drawing.Point(1, 25)
        Me.NavigationPanePanel1.Name = "NavigationPanePanel1"
        Me.NavigationPanePanel1.ParentItem = Me.btn_Nav_Inhalt
        Me.NavigationPanePanel1.Size = New System.Drawing.Size(282, 391)
        '
        '
        '
        Me.NavigationPanePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.NavigationPanePanel1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.NavigationPanePanel1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel1.Style.GradientAngle = 90
        Me.NavigationPanePanel1.TabIndex = 2
        '
        'TreeInhalt
        '
        Me.TreeInhalt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeInhalt.HideSelection = False
        Me.TreeInhalt.ImageIndex = 0
        Me.TreeInhalt.ImageList = Me.ImageList1
        Me.TreeInhalt.Indent = 19
        Me.TreeInhalt.ItemHeight = 18
        Me.TreeInhalt.Location = New System.Drawing.Point(0, 0)
        Me.TreeInhalt.Name = "TreeInhalt"
        Me.TreeInhalt.SelectedImageIndex = 0
        Me.TreeInhalt.ShowLines = False
        Me.TreeInhalt.ShowNodeToolTips = True
        Me.TreeInhalt.ShowRootLines = False
        Me.TreeInhalt.Size = New System.Drawing.Size(282, 391)
        Me.TreeInhalt.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'btn_Nav_Inhalt
        '
        Me.btn_Nav_Inhalt.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Nav_Inhalt.Checked = True
        Me.btn_Nav_Inhalt.Image = My.Resources.Resources.Inhalt_24
        Me.btn_Nav_Inhalt.ImagePaddingHorizontal = 8
        Me.btn_Nav_Inhalt.Name = "btn_Nav_Inhalt"
        Me.btn_Nav_Inhalt.OptionGroup = "navBar"
        Me.btn_Nav_Inhalt.Text = "Inhalt"
        '
        'NavigationPanePanel2
        '
        Me.NavigationPanePanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPanePanel2.Controls.Add(Me.ListViewIndex)
        Me.NavigationPanePanel2.Controls.Add(Me.Panel4)
        Me.NavigationPanePanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel2.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel2.Name = "NavigationPanePanel2"
        Me.NavigationPanePanel2.ParentItem = Me.btn_Nav_Index
        Me.NavigationPanePanel2.Size = New System.Drawing.Size(282, 415)
        '
        '
        '
        Me.NavigationPanePanel2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.NavigationPanePanel2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.NavigationPanePanel2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel2.Style.GradientAngle = 90
        Me.NavigationPanePanel2.TabIndex = 3
        '
        'ListViewIndex
        '
        Me.ListViewIndex.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.ListViewIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewIndex.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewIndex.HideSelection = False
        Me.ListViewIndex.Location = New System.Drawing.Point(0, 56)
        Me.ListViewIndex.MultiSelect = False
        Me.ListViewIndex.Name = "ListViewIndex"
        Me.ListViewIndex.ShowGroups = False
        Me.ListViewIndex.Size = New System.Drawing.Size(282, 359)
        Me.ListViewIndex.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewIndex.TabIndex = 2
        Me.ListViewIndex.UseCompatibleStateImageBehavior = False
        Me.ListViewIndex.View = System.Windows.Forms.View.Details
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.txt_Index)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(8)
        Me.Panel4.Size = New System.Drawing.Size(282, 56)
        Me.Panel4.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(173, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Zu suchendes Schlüsselwort:"
        '
        'txt_Index
        '
        '
        '
        '
        Me.txt_Index.Border.Class = "TextBoxBorder"
        Me.txt_Index.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txt_Index.Location = New System.Drawing.Point(8, 27)
        Me.txt_Index.Name = "txt_Index"
        Me.txt_Index.Size = New System.Drawing.Size(266, 21)
        Me.txt_Index.TabIndex = 0
        Me.txt_Index.WatermarkFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Index.WatermarkText = "Schlüsselwort"
        '
        'btn_Nav_Index
        '
        Me.btn_Nav_Index.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Nav_Index.Image = My.Resources.Resources.Index_24
        Me.btn_Nav_Index.ImagePaddingHorizontal = 8
        Me.btn_Nav_Index.Name = "btn_Nav_Index"
        Me.btn_Nav_Index.OptionGroup = "navBar"
        Me.btn_Nav_Index.Text = "Index"
        '
        'NavigationPanePanel3
        '
        Me.NavigationPanePanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPanePanel3.Controls.Add(Me.ListViewSuche)
        Me.NavigationPanePanel3.Controls.Add(Me.Panel2)
        Me.NavigationPanePanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel3.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel3.Name = "NavigationPanePanel3"
        Me.NavigationPanePanel3.ParentItem = Me.btn_Nav_Suchen
        Me.NavigationPanePanel3.Size = New System.Drawing.Size(282, 415)
        '
        '
        '
        Me.NavigationPanePanel3.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel3.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.NavigationPanePanel3.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.NavigationPanePanel3.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel3.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel3.Style.GradientAngle = 90
        Me.NavigationPanePanel3.TabIndex = 4
        '
        'ListViewSuche
        '
        Me.ListViewSuche.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.ListViewSuche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewSuche.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewSuche.HideSelection = False
        Me.ListViewSuche.LargeImageList = Me.ImageList2
        Me.ListViewSuche.Location = New System.Drawing.Point(0, 92)
        Me.ListViewSuche.MultiSelect = False
        Me.ListViewSuche.Name = "ListViewSuche"
        Me.ListViewSuche.ShowGroups = False
        Me.ListViewSuche.Size = New System.Drawing.Size(282, 323)
        Me.ListViewSuche.SmallImageList = Me.ImageList2
        Me.ListViewSuche.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewSuche.TabIndex = 1
        Me.ListViewSuche.UseCompatibleStateImageBehavior = False
        Me.ListViewSuche.View = System.Windows.Forms.View.Details
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Favorit")
        Me.ImageList2.Images.SetKeyName(1, "Dokument")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btn_Suchen)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.txt_Suche)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel2.Size = New System.Drawing.Size(282, 92)
        Me.Panel2.TabIndex = 0
        '
        'btn_Suchen
        '
        Me.btn_Suchen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Suchen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Suchen.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn_Suchen.Enabled = False
        Me.btn_Suchen.Image = My.Resources.Resources.Lupe_auf_Blatt_16
        Me.btn_Suchen.Location = New System.Drawing.Point(189, 57)
        Me.btn_Suchen.Name = "btn_Suchen"
        Me.btn_Suchen.Padding = New System.Windows.Forms.Padding(8)
        Me.btn_Suchen.Size = New System.Drawing.Size(88, 30)
        Me.btn_Suchen.TabIndex = 2
        Me.btn_Suchen.Text = "&Suchen"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(5, 45)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(272, 12)
        Me.Panel3.TabIndex = 3
        '
        'txt_Suche
        '
        '
        '
        '
        Me.txt_Suche.Border.Class = "TextBoxBorder"
        Me.txt_Suche.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_Suche.Location = New System.Drawing.Point(5, 24)
        Me.txt_Suche.Name = "txt_Suche"
        Me.txt_Suche.Size = New System.Drawing.Size(272, 21)
        Me.txt_Suche.TabIndex = 1
        Me.txt_Suche.WatermarkFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Suche.WatermarkText = "Suchbegriff"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.Label1.Size = New System.Drawing.Size(85, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Suchen nach:"
        '
        'btn_Nav_Suchen
        '
        Me.btn_Nav_Suchen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Nav_Suchen.Image = My.Resources.Resources.Suchen_24
        Me.btn_Nav_Suchen.ImagePaddingHorizontal = 8
        Me.btn_Nav_Suchen.Name = "btn_Nav_Suchen"
        Me.btn_Nav_Suchen.OptionGroup = "navBar"
        Me.btn_Nav_Suchen.Text = "Suchen"
        '
        'NavigationPanePanel4
        '
        Me.NavigationPanePanel4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPanePanel4.Controls.Add(Me.ListViewFavoriten)
        Me.NavigationPanePanel4.Controls.Add(Me.RibbonBar2)
        Me.NavigationPanePanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel4.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel4.Name = "NavigationPanePanel4"
        Me.NavigationPanePanel4.ParentItem = Me.btn_Nav_Favoriten
        Me.NavigationPanePanel4.Size = New System.Drawing.Size(282, 415)
        '
        '
        '
        Me.NavigationPanePanel4.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel4.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.NavigationPanePanel4.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.NavigationPanePanel4.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel4.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.NavigationPanePanel4.Style.GradientAngle = 90
        Me.NavigationPanePanel4.TabIndex = 5
        '
        'ListViewFavoriten
        '
        Me.ListViewFavoriten.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListViewFavoriten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewFavoriten.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewFavoriten.HideSelection = False
        Me.ListViewFavoriten.LargeImageList = Me.ImageList2
        Me.ListViewFavoriten.Location = New System.Drawing.Point(0, 28)
        Me.ListViewFavoriten.MultiSelect = False
        Me.ListViewFavoriten.Name = "ListViewFavoriten"
        Me.ListViewFavoriten.ShowGroups = False
        Me.ListViewFavoriten.Size = New System.Drawing.Size(282, 387)
        Me.ListViewFavoriten.SmallImageList = Me.ImageList2
        Me.ListViewFavoriten.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewFavoriten.TabIndex = 0
        Me.ListViewFavoriten.UseCompatibleStateImageBehavior = False
        Me.ListViewFavoriten.View = System.Windows.Forms.View.Details
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = True
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_FavAdd, Me.btn_FavRemove})
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(282, 28)
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar2.TabIndex = 1
        Me.RibbonBar2.Text = "Zu Favoriten hinzufügen"
        Me.RibbonBar2.TitleVisible = False
        '
        'btn_FavAdd
        '
        Me.btn_FavAdd.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_FavAdd.Image = My.Resources.Resources.FavAdd_16
        Me.btn_FavAdd.ImagePaddingHorizontal = 8
        Me.btn_FavAdd.Name = "btn_FavAdd"
        Me.btn_FavAdd.Text = "Zu Favoriten hinzufügen"
        '
        'btn_FavRemove
        '
        Me.btn_FavRemove.BeginGroup = True
        Me.btn_FavRemove.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_FavRemove.Enabled = False
        Me.btn_FavRemove.Image = My.Resources.Resources.FavRemove_16
        Me.btn_FavRemove.ImagePaddingHorizontal = 8
        Me.btn_FavRemove.Name = "btn_FavRemove"
        Me.btn_FavRemove.Text = "Entfernen"
        '
        'btn_Nav_Favoriten
        '
        Me.btn_Nav_Favoriten.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Nav_Favoriten.Image = My.Resources.Resources.Favoriten_24
        Me.btn_Nav_Favoriten.ImagePaddingHorizontal = 8
        Me.btn_Nav_Favoriten.Name = "btn_Nav_Favoriten"
        Me.btn_Nav_Favoriten.OptionGroup = "navBar"
        Me.btn_Nav_Favoriten.Text = "Favoriten"
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.ExpandableControl = Me.NavigationPane1
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(284, 0)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(6, 589)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 4
        Me.ExpandableSplitter1.TabStop = False
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Home, Me.btn_Zuruck, Me.btn_Vor, Me.btn_Refresh, Me.btn_Drucken})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(290, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(676, 44)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar1.TabIndex = 5
        Me.RibbonBar1.Text = "RibbonBar1"
        Me.RibbonBar1.TitleVisible = False
        '
        'btn_Home
        '
        Me.btn_Home.Image = My.Resources.Resources.Home_32
        Me.btn_Home.ImagePaddingHorizontal = 8
        Me.btn_Home.Name = "btn_Home"
        Me.btn_Home.Text = "Startseite"
        '
        'btn_Zuruck
        '
        Me.btn_Zuruck.BeginGroup = True
        Me.btn_Zuruck.Enabled = False
        Me.btn_Zuruck.Image = My.Resources.Resources.Zuruck_32
        Me.btn_Zuruck.ImagePaddingHorizontal = 8
        Me.btn_Zuruck.Name = "btn_Zuruck"
        Me.btn_Zuruck.Text = "Zurück"
        '
        'btn_Vor
        '
        Me.btn_Vor.Enabled = False
        Me.btn_Vor.Image = My.Resources.Resources.Vorwarts_32
        Me.btn_Vor.ImagePaddingHorizontal = 8
        Me.btn_Vor.Name = "btn_Vor"
        Me.btn_Vor.Text = "Vor"
        '
        'btn_Refresh
        '
        Me.btn_Refresh.BeginGroup = True
        Me.btn_Refresh.Image = My.Resources.Resources.Refresh_32
        Me.btn_Refresh.ImagePaddingHorizontal = 8
        Me.btn_Refresh.Name = "btn_Refresh"
        Me.btn_Refresh.Text = "Refresh"
        '
        'btn_Drucken
        '
        Me.btn_Drucken.BeginGroup = True
        Me.btn_Drucken.Image = My.Resources.Resources.Drucken_32
        Me.btn_Drucken.ImagePaddingHorizontal = 8
        Me.btn_Drucken.Name = "btn_Drucken"
        Me.btn_Drucken.Text = "Drucken"
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.TextControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(290, 44)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(8, 4, 1, 4)
        Me.Panel1.Size = New System.Drawing.Size(676, 524)
        Me.Panel1.TabIndex = 6
        '
        'Bar1
        '
        Me.Bar1.AccessibleDescription = "DotNetBar Bar (Bar1)"
        Me.Bar1.AccessibleName = "DotNetBar Bar"
        Me.Bar1.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar1.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.ResizeHandle
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ProgressBarItem1, Me.lbl_Info, Me.SliderZoom})
        Me.Bar1.Location = New System.Drawing.Point(290, 568)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(676, 21)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Bar1.TabIndex = 7
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'ProgressBarItem1
        '
        Me.ProgressBarItem1.ChunkGradientAngle = 0.0!
        Me.ProgressBarItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ProgressBarItem1.Name = "ProgressBarItem1"
        Me.ProgressBarItem1.RecentlyUsed = False
        Me.ProgressBarItem1.Visible = False
        '
        'lbl_Info
        '
        Me.lbl_Info.Name = "lbl_Info"
        '
        'SliderZoom
        '
        Me.SliderZoom.BeginGroup = True
        Me.SliderZoom.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.SliderZoom.Maximum = 150
        Me.SliderZoom.Minimum = 100
        Me.SliderZoom.Name = "SliderZoom"
        Me.SliderZoom.Text = "100%"
        Me.SliderZoom.Value = 100
        '
        'Unzip2
        '
        Me.Unzip2.ActionDZ = CDUnZipSNET.DUZACTION.NO_ACTION
        Me.Unzip2.AllQuiet = False
        Me.Unzip2.BackgroundProcessFlag = False
        Me.Unzip2.ConvertLFToCRLFFlag = False
        Me.Unzip2.DecryptCode = ""
        Me.Unzip2.DecryptFlag = False
        Me.Unzip2.Destination = ""
        Me.Unzip2.DiagnosticFlag = False
        Me.Unzip2.ErrorCode = CDUnZipSNET.UNZIPRESPONSE.DZRET_SUCCESS
        Me.Unzip2.ExtProgTitle = ""
        Me.Unzip2.Filespec = ""
        Me.Unzip2.FreshenFlag = False
        Me.Unzip2.MajorStatusFlag = False
        Me.Unzip2.MemoryBlock = CType(Nothing, Byte())
        Me.Unzip2.MemoryBlockSize = 0
        Me.Unzip2.MemoryBlockSizeH = 0
        Me.Unzip2.MessageCallbackFlag = False
        Me.Unzip2.MinorStatusFlag = False
        Me.Unzip2.NoDirectoryItemsFlag = False
        Me.Unzip2.NoDirectoryNamesFlag = False
        Me.Unzip2.OverwriteFlag = False
        Me.Unzip2.QuietFlag = False
        Me.Unzip2.RecurseFlag = False
        Me.Unzip2.RenameCallbackFlag = False
        Me.Unzip2.ReturnCount = 0
        Me.Unzip2.ReturnString = ""
        Me.Unzip2.StartingOffset = 0
        Me.Unzip2.StartingOffsetH = 0
        Me.Unzip2.TestFlag = False
        Me.Unzip2.UnZIPIndex = -1
        Me.Unzip2.UnZIPString = ""
        Me.Unzip2.UnZIPStringOffset = 0
        Me.Unzip2.UnZIPStringOffsetH = 0
        Me.Unzip2.UnZIPStringSize = 0
        Me.Unzip2.UnZIPStringSizeH = 0
        Me.Unzip2.UnzipSubOptions = CDUnZipSNET.UNZIPSUBOPTION.UZ_0
        Me.Unzip2.UnzipSubOptions2 = CDUnZipSNET.UNZIPSUBOPTION2.UZSFX_0
        Me.Unzip2.UpdateFlag = False
        Me.Unzip2.UseEncodedBinary = False
        Me.Unzip2.WaitSeconds = 0
        Me.Unzip2.zi_attr = 0
        Me.Unzip2.zi_cMethod = CType(0, Short)
        Me.Unzip2.zi_cOption = CType(0, Short)
        Me.Unzip2.zi_cPathType = CType(0, Short)
        Me.Unzip2.zi_crc_32 = 0
        Me.Unzip2.zi_cSize = 0
        Me.Unzip2.zi_cSizeHighPart = 0
        Me.Unzip2.zi_DateTime = ""
        Me.Unzip2.zi_DateTimeEx = ""
        Me.Unzip2.zi_EncryptInfo = CDUnZipSNET.ZIENCINFO.ZI_0
        Me.Unzip2.zi_ExtVersion = 0
        Me.Unzip2.zi_FileName = ""
        Me.Unzip2.zi_Index = 0
        Me.Unzip2.zi_oSize = 0
        Me.Unzip2.zi_oSizeHighPart = 0
        Me.Unzip2.zi_resv1 = 0
        Me.Unzip2.ZIPFile = ""
        '
        'Zip1
        '
        Me.Zip1.ActionDZ = CDZipSNET.DZACTION.NO_ACTION
        Me.Zip1.AddCommentFlag = False
        Me.Zip1.AfterDateFlag = False
        Me.Zip1.AllQuiet = False
        Me.Zip1.BackgroundProcessFlag = True
        Me.Zip1.Comment = ""
        Me.Zip1.CompressionFactor = 5
        Me.Zip1.ConvertLFToCRLFFlag = False
        Me.Zip1.Date = ""
        Me.Zip1.DeleteOriginalFlag = False
        Me.Zip1.DiagnosticFlag = False
        Me.Zip1.DontCompressTheseSuffixesFlag = False
        Me.Zip1.DosifyFlag = False
        Me.Zip1.EncryptCode = ""
        Me.Zip1.EncryptFlag = False
        Me.Zip1.ErrorCode = CDZipSNET.ZIPRESPONSE.ZRET_0
        Me.Zip1.ExcludeFollowing = ""
        Me.Zip1.ExcludeFollowingFlag = False
        Me.Zip1.ExtProgTitle = ""
        Me.Zip1.FileSizeArray = CType(Nothing, Integer())
        Me.Zip1.FixFlag = False
        Me.Zip1.FixHarderFlag = False
        Me.Zip1.GrowExistingFlag = False
        Me.Zip1.IncludeFollowing = ""
        Me.Zip1.IncludeOnlyFollowingFlag = False
        Me.Zip1.IncludeSysandHiddenFlag = False
        Me.Zip1.IncludeVolumeFlag = False
        Me.Zip1.ItemList = ""
        Me.Zip1.LargeZIPFilesFlag = False
        Me.Zip1.MajorStatusFlag = False
        Me.Zip1.MemoryBlock = CType(Nothing, Byte())
        Me.Zip1.MemoryBlockSize = 0
        Me.Zip1.MemoryBlockSizeH = 0
        Me.Zip1.MessageCallbackFlag = False
        Me.Zip1.MinorStatusFlag = False
        Me.Zip1.MultiVolumeControl = CDZipSNET.MULTIVOLCONTROL.[Nothing]
        Me.Zip1.NoDirectoryEntriesFlag = False
        Me.Zip1.NoDirectoryNamesFlag = False
        Me.Zip1.OldAsLatestFlag = False
        Me.Zip1.PathForTempFlag = False
        Me.Zip1.QuietFlag = False
        Me.Zip1.RecurseFlag = False
        Me.Zip1.RenameCallbackFlag = False
        Me.Zip1.SEInfo = CDZipSNET.SEI.ZSE_0
        Me.Zip1.StoreSuffixes = ""
        Me.Zip1.TempPath = ""
        Me.Zip1.UseEncodedBinary = False
        Me.Zip1.WaitSeconds = 0
        Me.Zip1.ZIPFile = ""
        Me.Zip1.ZIPString = ""
        Me.Zip1.ZipSubOptions = CDZipSNET.ZIPSUBOPTION.ZP_0
        Me.Zip1.ZipSubOptions2 = CDZipSNET.ZIPSUBOPTION2.ZPSFX_0
        '
        'TextControl2
        '
        Me.TextControl2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextControl2.Location = New System.Drawing.Point(764, 0)
        Me.TextControl2.Name = "TextControl2"
        Me.TextControl2.Size = New System.Drawing.Size(200, 200)
        Me.TextControl2.TabIndex = 8
        Me.TextControl2.Text = "TextControl2"
        '
        'Start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CaptionFont = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(966, 589)
        Me.Controls.Add(Me.TextControl2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.RibbonBar1)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.NavigationPane1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Start"
        Me.Text = "DordaVia - Hilfe"
        Me.NavigationPane1.ResumeLayout(False)
        Me.NavigationPanePanel1.ResumeLayout(False)
        Me.NavigationPanePanel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.NavigationPanePanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.NavigationPanePanel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Unzip1 As CDUnZipSNET
    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents NavigationPane1 As DevComponents.DotNetBar.NavigationPane
    Friend WithEvents NavigationPanePanel1 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents btn_Nav_Inhalt As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents NavigationPanePanel2 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents btn_Nav_Index As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents NavigationPanePanel3 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents btn_Nav_Suchen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_Zuruck As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Vor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Refresh As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Drucken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents NavigationPanePanel4 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents btn_Nav_Favoriten As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Home As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents ProgressBarItem1 As DevComponents.DotNetBar.ProgressBarItem
    Friend WithEvents SliderZoom As DevComponents.DotNetBar.SliderItem
    Friend WithEvents TreeInhalt As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Unzip2 As CDUnZipSNET
    Friend WithEvents ListViewFavoriten As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_FavAdd As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FavRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Zip1 As CDZipSNET
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btn_Suchen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txt_Suche As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ListViewSuche As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TextControl2 As TXTextControl.TextControl
    Friend WithEvents ListViewIndex As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txt_Index As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Info As DevComponents.DotNetBar.LabelItem

End Class
