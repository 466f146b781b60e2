Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    <DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()

        '
        'Tree_Kategorien
        '
        Me.Tree_Kategorien.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree_Kategorien.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree_Kategorien.CellEdit = True
        Me.Tree_Kategorien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tree_Kategorien.DragDropEnabled = False
        Me.Tree_Kategorien.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.Tree_Kategorien.ExpandWidth = 16
        Me.Tree_Kategorien.HotTracking = True
        Me.Tree_Kategorien.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree_Kategorien.Location = New System.Drawing.Point(0, 26)
        Me.Tree_Kategorien.MinimumSize = New System.Drawing.Size(190, 100)
        Me.Tree_Kategorien.Name = "Tree_Kategorien"
        Me.Tree_Kategorien.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.Tree_Kategorien.NodesConnector = Me.NodeConnector1
        Me.Tree_Kategorien.NodeStyle = Me.ElementStyle1
        Me.Tree_Kategorien.PathSeparator = ";"
        Me.Tree_Kategorien.Size = New System.Drawing.Size(200, 717)
        Me.Tree_Kategorien.Styles.Add(Me.ElementStyle1)
        Me.Tree_Kategorien.TabIndex = 3
        Me.Tree_Kategorien.Text = "AdvTree1"
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        Me.Node1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node2})
        Me.Node1.Text = "Node1"
        '
        'Node2
        '
        Me.Node2.Expanded = True
        Me.Node2.Name = "Node2"
        Me.Node2.Text = "Node2"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'Bar_Kate
        '
        Me.Bar_Kate.AntiAlias = True
        Me.Bar_Kate.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.Bar_Kate.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar_Kate.DockSide = DevComponents.DotNetBar.eDockSide.Left
        Me.Bar_Kate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Bar_Kate.Location = New System.Drawing.Point(0, 743)
        Me.Bar_Kate.MaximumSize = New System.Drawing.Size(8000, 26)
        Me.Bar_Kate.MinimumSize = New System.Drawing.Size(80, 26)
        Me.Bar_Kate.Name = "Bar_Kate"
        Me.Bar_Kate.Size = New System.Drawing.Size(200, 26)
        Me.Bar_Kate.Stretch = True
        Me.Bar_Kate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar_Kate.TabIndex = 1
        Me.Bar_Kate.TabStop = False
        Me.Bar_Kate.Text = "Bar1"
        '
        'SplitterV1
        '
        Me.SplitterV1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SplitterV1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.SplitterV1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.SplitterV1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.SplitterV1.Expandable = False
        Me.SplitterV1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.SplitterV1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.SplitterV1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.SplitterV1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.SplitterV1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.SplitterV1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.SplitterV1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SplitterV1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.SplitterV1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.SplitterV1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.SplitterV1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.SplitterV1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.SplitterV1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.SplitterV1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.SplitterV1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.SplitterV1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.SplitterV1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.SplitterV1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.SplitterV1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SplitterV1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.SplitterV1.Location = New System.Drawing.Point(200, 0)
        Me.SplitterV1.Name = "SplitterV1"
        Me.SplitterV1.Size = New System.Drawing.Size(6, 769)
        Me.SplitterV1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.SplitterV1.TabIndex = 8
        Me.SplitterV1.TabStop = False
        '
        'Panel_CDs
        '
        Me.Panel_CDs.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_CDs.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Panel_CDs.Controls.Add(Me.Lvw_CDs)
        Me.Panel_CDs.Controls.Add(Me.Panel_Schnellzugriff)
        Me.Panel_CDs.Controls.Add(Me.RibbonBar_Schnellsuche)
        Me.Panel_CDs.Controls.Add(Me.RibbonBar_CDs)
        Me.Panel_CDs.Controls.Add(Me.Bar_CDs)
        Me.Panel_CDs.DisabledBackColor = System.Drawing.Color.Empty
        Me.Panel_CDs.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_CDs.ExpandButtonVisible = False
        Me.Panel_CDs.HideControlsWhenCollapsed = True
        Me.Panel_CDs.Location = New System.Drawing.Point(206, 0)
        Me.Panel_CDs.MaximumSize = New System.Drawing.Size(800, 6000)
        Me.Panel_CDs.MinimumSize = New System.Drawing.Size(200, 100)
        Me.Panel_CDs.Name = "Panel_CDs"
        Me.Panel_CDs.Size = New System.Drawing.Size(346, 769)
        Me.Panel_CDs.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_CDs.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_CDs.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_CDs.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Panel_CDs.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Panel_CDs.Style.GradientAngle = 90
        Me.Panel_CDs.TabIndex = 9
        Me.Panel_CDs.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_CDs.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_CDs.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Panel_CDs.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_CDs.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_CDs.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_CDs.TitleStyle.GradientAngle = 90
        Me.Panel_CDs.TitleText = "CD's"
        '
        'Panel_Schnellzugriff
        '
        Me.Panel_Schnellzugriff.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_Z)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_Y)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_X)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_W)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_V)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_U)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_T)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_S)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_R)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_Q)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_P)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_O)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_N)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_M)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_L)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_K)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_J)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_I)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_H)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_G)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_F)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_E)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_D)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_C)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_B)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_A)
        Me.Panel_Schnellzugriff.Controls.Add(Me.SZ_0)
        Me.Panel_Schnellzugriff.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel_Schnellzugriff.Location = New System.Drawing.Point(324, 81)
        Me.Panel_Schnellzugriff.Name = "Panel_Schnellzugriff"
        Me.Panel_Schnellzugriff.Size = New System.Drawing.Size(22, 662)
        Me.Panel_Schnellzugriff.TabIndex = 5
        '
        'SZ_Z
        '
        Me.SZ_Z.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_Z.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_Z.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_Z.FocusCuesEnabled = False
        Me.SZ_Z.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_Z.Location = New System.Drawing.Point(0, 468)
        Me.SZ_Z.Name = "SZ_Z"
        Me.SZ_Z.Size = New System.Drawing.Size(22, 18)
        Me.SZ_Z.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_Z.TabIndex = 27
        Me.SZ_Z.Text = "Z"
        '
        'SZ_Y
        '
        Me.SZ_Y.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_Y.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_Y.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_Y.FocusCuesEnabled = False
        Me.SZ_Y.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_Y.Location = New System.Drawing.Point(0, 450)
        Me.SZ_Y.Name = "SZ_Y"
        Me.SZ_Y.Size = New System.Drawing.Size(22, 18)
        Me.SZ_Y.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_Y.TabIndex = 26
        Me.SZ_Y.Text = "Y"
        '
        'SZ_X
        '
        Me.SZ_X.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_X.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_X.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_X.FocusCuesEnabled = False
        Me.SZ_X.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_X.Location = New System.Drawing.Point(0, 432)
        Me.SZ_X.Name = "SZ_X"
        Me.SZ_X.Size = New System.Drawing.Size(22, 18)
        Me.SZ_X.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_X.TabIndex = 25
        Me.SZ_X.Text = "X"
        '
        'SZ_W
        '
        Me.SZ_W.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_W.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_W.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_W.FocusCuesEnabled = False
        Me.SZ_W.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_W.Location = New System.Drawing.Point(0, 414)
        Me.SZ_W.Name = "SZ_W"
        Me.SZ_W.Size = New System.Drawing.Size(22, 18)
        Me.SZ_W.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_W.TabIndex = 24
        Me.SZ_W.Text = "W"
        '
        'SZ_V
        '
        Me.SZ_V.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_V.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_V.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_V.FocusCuesEnabled = False
        Me.SZ_V.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_V.Location = New System.Drawing.Point(0, 396)
        Me.SZ_V.Name = "SZ_V"
        Me.SZ_V.Size = New System.Drawing.Size(22, 18)
        Me.SZ_V.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_V.TabIndex = 23
        Me.SZ_V.Text = "V"
        '
        'SZ_U
        '
        Me.SZ_U.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_U.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_U.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_U.FocusCuesEnabled = False
        Me.SZ_U.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_U.Location = New System.Drawing.Point(0, 378)
        Me.SZ_U.Name = "SZ_U"
        Me.SZ_U.Size = New System.Drawing.Size(22, 18)
        Me.SZ_U.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_U.TabIndex = 22
        Me.SZ_U.Text = "U"
        '
        'SZ_T
        '
        Me.SZ_T.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_T.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_T.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_T.FocusCuesEnabled = False
        Me.SZ_T.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_T.Location = New System.Drawing.Point(0, 360)
        Me.SZ_T.Name = "SZ_T"
        Me.SZ_T.Size = New System.Drawing.Size(22, 18)
        Me.SZ_T.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_T.TabIndex = 21
        Me.SZ_T.Text = "T"
        '
        'SZ_S
        '
        Me.SZ_S.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_S.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_S.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_S.FocusCuesEnabled = False
        Me.SZ_S.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_S.Location = New System.Drawing.Point(0, 342)
        Me.SZ_S.Name = "SZ_S"
        Me.SZ_S.Size = New System.Drawing.Size(22, 18)
        Me.SZ_S.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_S.TabIndex = 20
        Me.SZ_S.Text = "S"
        '
        'SZ_R
        '
        Me.SZ_R.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_R.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_R.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_R.FocusCuesEnabled = False
        Me.SZ_R.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_R.Location = New System.Drawing.Point(0, 324)
        Me.SZ_R.Name = "SZ_R"
        Me.SZ_R.Size = New System.Drawing.Size(22, 18)
        Me.SZ_R.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_R.TabIndex = 19
        Me.SZ_R.Text = "R"
        '
        'SZ_Q
        '
        Me.SZ_Q.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_Q.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_Q.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_Q.FocusCuesEnabled = False
        Me.SZ_Q.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_Q.Location = New System.Drawing.Point(0, 306)
        Me.SZ_Q.Name = "SZ_Q"
        Me.SZ_Q.Size = New System.Drawing.Size(22, 18)
        Me.SZ_Q.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_Q.TabIndex = 18
        Me.SZ_Q.Text = "Q"
        '
        'SZ_P
        '
        Me.SZ_P.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_P.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_P.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_P.FocusCuesEnabled = False
        Me.SZ_P.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_P.Location = New System.Drawing.Point(0, 288)
        Me.SZ_P.Name = "SZ_P"
        Me.SZ_P.Size = New System.Drawing.Size(22, 18)
        Me.SZ_P.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_P.TabIndex = 17
        Me.SZ_P.Text = "P"
        '
        'SZ_O
        '
        Me.SZ_O.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_O.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_O.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_O.FocusCuesEnabled = False
        Me.SZ_O.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_O.Location = New System.Drawing.Point(0, 270)
        Me.SZ_O.Name = "SZ_O"
        Me.SZ_O.Size = New System.Drawing.Size(22, 18)
        Me.SZ_O.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_O.TabIndex = 16
        Me.SZ_O.Text = "O"
        '
        'SZ_N
        '
        Me.SZ_N.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_N.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_N.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_N.FocusCuesEnabled = False
        Me.SZ_N.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_N.Location = New System.Drawing.Point(0, 252)
        Me.SZ_N.Name = "SZ_N"
        Me.SZ_N.Size = New System.Drawing.Size(22, 18)
        Me.SZ_N.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_N.TabIndex = 15
        Me.SZ_N.Text = "N"
        '
        'SZ_M
        '
        Me.SZ_M.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_M.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_M.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_M.FocusCuesEnabled = False
        Me.SZ_M.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_M.Location = New System.Drawing.Point(0, 234)
        Me.SZ_M.Name = "SZ_M"
        Me.SZ_M.Size = New System.Drawing.Size(22, 18)
        Me.SZ_M.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_M.TabIndex = 14
        Me.SZ_M.Text = "M"
        '
        'SZ_L
        '
        Me.SZ_L.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_L.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_L.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_L.FocusCuesEnabled = False
        Me.SZ_L.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_L.Location = New System.Drawing.Point(0, 216)
        Me.SZ_L.Name = "SZ_L"
        Me.SZ_L.Size = New System.Drawing.Size(22, 18)
        Me.SZ_L.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_L.TabIndex = 13
        Me.SZ_L.Text = "L"
        '
        'SZ_K
        '
        Me.SZ_K.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_K.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_K.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_K.FocusCuesEnabled = False
        Me.SZ_K.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_K.Location = New System.Drawing.Point(0, 198)
        Me.SZ_K.Name = "SZ_K"
        Me.SZ_K.Size = New System.Drawing.Size(22, 18)
        Me.SZ_K.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_K.TabIndex = 12
        Me.SZ_K.Text = "K"
        '
        'SZ_J
        '
        Me.SZ_J.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_J.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_J.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_J.FocusCuesEnabled = False
        Me.SZ_J.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_J.Location = New System.Drawing.Point(0, 180)
        Me.SZ_J.Name = "SZ_J"
        Me.SZ_J.Size = New System.Drawing.Size(22, 18)
        Me.SZ_J.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_J.TabIndex = 11
        Me.SZ_J.Text = "J"
        '
        'SZ_I
        '
        Me.SZ_I.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_I.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_I.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_I.FocusCuesEnabled = False
        Me.SZ_I.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_I.Location = New System.Drawing.Point(0, 162)
        Me.SZ_I.Name = "SZ_I"
        Me.SZ_I.Size = New System.Drawing.Size(22, 18)
        Me.SZ_I.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_I.TabIndex = 10
        Me.SZ_I.Text = "I"
        '
        'SZ_H
        '
        Me.SZ_H.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_H.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_H.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_H.FocusCuesEnabled = False
        Me.SZ_H.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_H.Location = New System.Drawing.Point(0, 144)
        Me.SZ_H.Name = "SZ_H"
        Me.SZ_H.Size = New System.Drawing.Size(22, 18)
        Me.SZ_H.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_H.TabIndex = 9
        Me.SZ_H.Text = "H"
        '
        'SZ_G
        '
        Me.SZ_G.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_G.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_G.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_G.FocusCuesEnabled = False
        Me.SZ_G.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_G.Location = New System.Drawing.Point(0, 126)
        Me.SZ_G.Name = "SZ_G"
        Me.SZ_G.Size = New System.Drawing.Size(22, 18)
        Me.SZ_G.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_G.TabIndex = 8
        Me.SZ_G.Text = "G"
        '
        'SZ_F
        '
        Me.SZ_F.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_F.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_F.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_F.FocusCuesEnabled = False
        Me.SZ_F.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_F.Location = New System.Drawing.Point(0, 108)
        Me.SZ_F.Name = "SZ_F"
        Me.SZ_F.Size = New System.Drawing.Size(22, 18)
        Me.SZ_F.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_F.TabIndex = 7
        Me.SZ_F.Text = "F"
        '
        'SZ_E
        '
        Me.SZ_E.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_E.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_E.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_E.FocusCuesEnabled = False
        Me.SZ_E.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_E.Location = New System.Drawing.Point(0, 90)
        Me.SZ_E.Name = "SZ_E"
        Me.SZ_E.Size = New System.Drawing.Size(22, 18)
        Me.SZ_E.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_E.TabIndex = 6
        Me.SZ_E.Text = "E"
        '
        'SZ_D
        '
        Me.SZ_D.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_D.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_D.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_D.FocusCuesEnabled = False
        Me.SZ_D.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_D.Location = New System.Drawing.Point(0, 72)
        Me.SZ_D.Name = "SZ_D"
        Me.SZ_D.Size = New System.Drawing.Size(22, 18)
        Me.SZ_D.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_D.TabIndex = 5
        Me.SZ_D.Text = "D"
        '
        'SZ_C
        '
        Me.SZ_C.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_C.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_C.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_C.FocusCuesEnabled = False
        Me.SZ_C.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_C.Location = New System.Drawing.Point(0, 54)
        Me.SZ_C.Name = "SZ_C"
        Me.SZ_C.Size = New System.Drawing.Size(22, 18)
        Me.SZ_C.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_C.TabIndex = 4
        Me.SZ_C.Text = "C"
        '
        'SZ_B
        '
        Me.SZ_B.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_B.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_B.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_B.FocusCuesEnabled = False
        Me.SZ_B.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_B.Location = New System.Drawing.Point(0, 36)
        Me.SZ_B.Name = "SZ_B"
        Me.SZ_B.Size = New System.Drawing.Size(22, 18)
        Me.SZ_B.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_B.TabIndex = 3
        Me.SZ_B.Text = "B"
        '
        'SZ_A
        '
        Me.SZ_A.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_A.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_A.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_A.FocusCuesEnabled = False
        Me.SZ_A.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_A.Location = New System.Drawing.Point(0, 18)
        Me.SZ_A.Name = "SZ_A"
        Me.SZ_A.Size = New System.Drawing.Size(22, 18)
        Me.SZ_A.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_A.TabIndex = 2
        Me.SZ_A.Text = "A"
        '
        'SZ_0
        '
        Me.SZ_0.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SZ_0.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.SZ_0.Dock = System.Windows.Forms.DockStyle.Top
        Me.SZ_0.FocusCuesEnabled = False
        Me.SZ_0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SZ_0.Location = New System.Drawing.Point(0, 0)
        Me.SZ_0.Name = "SZ_0"
        Me.SZ_0.Size = New System.Drawing.Size(22, 18)
        Me.SZ_0.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.SZ_0.TabIndex = 1
        Me.SZ_0.Text = "0...9"
        '
        'RibbonBar_Schnellsuche
        '
        Me.RibbonBar_Schnellsuche.AutoOverflowEnabled = False
        Me.RibbonBar_Schnellsuche.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Schnellsuche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Schnellsuche.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Schnellsuche.Controls.Add(Me.txt_Schnellsuche)
        Me.RibbonBar_Schnellsuche.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar_Schnellsuche.DragDropSupport = True
        Me.RibbonBar_Schnellsuche.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.RibbonBar_Schnellsuche.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem_Schnellsuche})
        Me.RibbonBar_Schnellsuche.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Schnellsuche.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Schnellsuche.Location = New System.Drawing.Point(0, 52)
        Me.RibbonBar_Schnellsuche.Name = "RibbonBar_Schnellsuche"
        Me.RibbonBar_Schnellsuche.Size = New System.Drawing.Size(346, 29)
        Me.RibbonBar_Schnellsuche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar_Schnellsuche.TabIndex = 4
        Me.RibbonBar_Schnellsuche.Text = "RibbonBar2"
        Me.RibbonBar_Schnellsuche.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Schnellsuche.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Schnellsuche.TitleVisible = False
        Me.RibbonBar_Schnellsuche.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Bottom
        Me.RibbonBar_Schnellsuche.Visible = False
        '
        'txt_Schnellsuche
        '
        Me.txt_Schnellsuche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt_Schnellsuche.Border.Class = "TextBoxBorder"
        Me.txt_Schnellsuche.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Schnellsuche.ButtonCustom.Image = Global.AudioCDArchiv7.My.Resources.Resources.Kreuz_Rot_1
        Me.txt_Schnellsuche.ButtonCustom.Visible = True
        Me.txt_Schnellsuche.ButtonCustom2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Lupe_Blau_16
        Me.txt_Schnellsuche.ButtonCustom2.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Schnellsuche, True)
        Me.txt_Schnellsuche.Location = New System.Drawing.Point(9, 4)
        Me.txt_Schnellsuche.Name = "txt_Schnellsuche"
        Me.txt_Schnellsuche.Size = New System.Drawing.Size(327, 23)
        Me.txt_Schnellsuche.TabIndex = 0
        Me.txt_Schnellsuche.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Schnellsuche.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Schnellsuche.WatermarkText = "Suchbegriff..."
        '
        'ControlContainerItem_Schnellsuche
        '
        Me.ControlContainerItem_Schnellsuche.AllowItemResize = False
        Me.ControlContainerItem_Schnellsuche.Control = Me.txt_Schnellsuche
        Me.ControlContainerItem_Schnellsuche.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem_Schnellsuche.Name = "ControlContainerItem_Schnellsuche"
        Me.ControlContainerItem_Schnellsuche.Stretch = True
        '
        'RibbonBar_CDs
        '
        Me.RibbonBar_CDs.AutoOverflowEnabled = False
        Me.RibbonBar_CDs.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_CDs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_CDs.ContainerControlProcessDialogKey = True
        Me.RibbonBar_CDs.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar_CDs.DragDropSupport = True
        Me.RibbonBar_CDs.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RefreshCDList, Me.btn_Sort, Me.btn_Druck, Me.btn_Ansicht, Me.btn_Schnellsuche})
        Me.RibbonBar_CDs.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_CDs.Location = New System.Drawing.Point(0, 26)
        Me.RibbonBar_CDs.Name = "RibbonBar_CDs"
        Me.RibbonBar_CDs.Size = New System.Drawing.Size(346, 26)
        Me.RibbonBar_CDs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar_CDs.TabIndex = 3
        Me.RibbonBar_CDs.Text = "RibbonBar2"
        Me.RibbonBar_CDs.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_CDs.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_CDs.TitleVisible = False
        '
        'btn_RefreshCDList
        '
        Me.btn_RefreshCDList.Image = Global.AudioCDArchiv7.My.Resources.Resources.Refresh_Blau_16
        Me.btn_RefreshCDList.Name = "btn_RefreshCDList"
        Me.btn_RefreshCDList.SubItemsExpandWidth = 14
        Me.btn_RefreshCDList.Text = "ButtonItem5"
        '
        'btn_Sort
        '
        Me.btn_Sort.AutoExpandOnClick = True
        Me.btn_Sort.BeginGroup = True
        Me.btn_Sort.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Sort.Image = Global.AudioCDArchiv7.My.Resources.Resources.Dreieck_Runter_16
        Me.btn_Sort.Name = "btn_Sort"
        Me.btn_Sort.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SortASC, Me.btn_SortDESC, Me.btn_Sort_Bezeichnung, Me.btn_Sort_Album, Me.btn_Sort_Interpret, Me.btn_Sort_Genre, Me.btn_Sort_Orchester, Me.btn_Sort_Dirigent, Me.btn_Sort_Komponist, Me.btn_Sort_CDNo1, Me.btn_Sort_CDNo2, Me.btn_Sort_Wertung, Me.btn_Sort_AufBewOrt, Me.btn_Sort_Herausgeber, Me.btn_Sort_Studio, Me.btn_Sort_Kaufpreis, Me.btn_Sort_EAN, Me.btn_Sort_AnzSongs, Me.btn_Sort_Dauer, Me.btn_Sort_ArchDatum})
        Me.btn_Sort.SubItemsExpandWidth = 14
        Me.btn_Sort.Text = "Sortierung"
        '
        'btn_SortASC
        '
        Me.btn_SortASC.Checked = True
        Me.btn_SortASC.Image = Global.AudioCDArchiv7.My.Resources.Resources.Dreieck_Runter_16
        Me.btn_SortASC.Name = "btn_SortASC"
        Me.btn_SortASC.OptionGroup = "SortDir"
        Me.btn_SortASC.Text = "Aufsteigend"
        '
        'btn_SortDESC
        '
        Me.btn_SortDESC.Image = Global.AudioCDArchiv7.My.Resources.Resources.Dreieck_Hoch_16
        Me.btn_SortDESC.Name = "btn_SortDESC"
        Me.btn_SortDESC.OptionGroup = "SortDir"
        Me.btn_SortDESC.Text = "Absteigend"
        '
        'btn_Sort_Bezeichnung
        '
        Me.btn_Sort_Bezeichnung.BeginGroup = True
        Me.btn_Sort_Bezeichnung.Checked = True
        Me.btn_Sort_Bezeichnung.Name = "btn_Sort_Bezeichnung"
        Me.btn_Sort_Bezeichnung.OptionGroup = "SortSpalte"
        Me.btn_Sort_Bezeichnung.Text = "Bezeichnung"
        '
        'btn_Sort_Album
        '
        Me.btn_Sort_Album.Name = "btn_Sort_Album"
        Me.btn_Sort_Album.OptionGroup = "SortSpalte"
        Me.btn_Sort_Album.Text = "Album"
        '
        'btn_Sort_Interpret
        '
        Me.btn_Sort_Interpret.Name = "btn_Sort_Interpret"
        Me.btn_Sort_Interpret.OptionGroup = "SortSpalte"
        Me.btn_Sort_Interpret.Text = "Album-Interpret"
        '
        'btn_Sort_Genre
        '
        Me.btn_Sort_Genre.Name = "btn_Sort_Genre"
        Me.btn_Sort_Genre.OptionGroup = "SortSpalte"
        Me.btn_Sort_Genre.Text = "Genre"
        '
        'btn_Sort_Orchester
        '
        Me.btn_Sort_Orchester.Name = "btn_Sort_Orchester"
        Me.btn_Sort_Orchester.OptionGroup = "SortSpalte"
        Me.btn_Sort_Orchester.Text = "Orchester"
        '
        'btn_Sort_Dirigent
        '
        Me.btn_Sort_Dirigent.Name = "btn_Sort_Dirigent"
        Me.btn_Sort_Dirigent.OptionGroup = "SortSpalte"
        Me.btn_Sort_Dirigent.Text = "Dirigent"
        '
        'btn_Sort_Komponist
        '
        Me.btn_Sort_Komponist.Name = "btn_Sort_Komponist"
        Me.btn_Sort_Komponist.OptionGroup = "SortSpalte"
        Me.btn_Sort_Komponist.Text = "Komponist"
        '
        'btn_Sort_CDNo1
        '
        Me.btn_Sort_CDNo1.BeginGroup = True
        Me.btn_Sort_CDNo1.Name = "btn_Sort_CDNo1"
        Me.btn_Sort_CDNo1.OptionGroup = "SortSpalte"
        Me.btn_Sort_CDNo1.Text = "Ident-Nummer"
        '
        'btn_Sort_CDNo2
        '
        Me.btn_Sort_CDNo2.Name = "btn_Sort_CDNo2"
        Me.btn_Sort_CDNo2.OptionGroup = "SortSpalte"
        Me.btn_Sort_CDNo2.Text = "CD-Nummer"
        '
        'btn_Sort_Wertung
        '
        Me.btn_Sort_Wertung.Name = "btn_Sort_Wertung"
        Me.btn_Sort_Wertung.OptionGroup = "SortSpalte"
        Me.btn_Sort_Wertung.Text = "Wertung"
        '
        'btn_Sort_AufBewOrt
        '
        Me.btn_Sort_AufBewOrt.Name = "btn_Sort_AufBewOrt"
        Me.btn_Sort_AufBewOrt.OptionGroup = "SortSpalte"
        Me.btn_Sort_AufBewOrt.Text = "Aufbewahrungsort"
        '
        'btn_Sort_Herausgeber
        '
        Me.btn_Sort_Herausgeber.BeginGroup = True
        Me.btn_Sort_Herausgeber.Name = "btn_Sort_Herausgeber"
        Me.btn_Sort_Herausgeber.OptionGroup = "SortSpalte"
        Me.btn_Sort_Herausgeber.Text = "Herausgeber"
        '
        'btn_Sort_Studio
        '
        Me.btn_Sort_Studio.Name = "btn_Sort_Studio"
        Me.btn_Sort_Studio.OptionGroup = "SortSpalte"
        Me.btn_Sort_Studio.Text = "Studio"
        '
        'btn_Sort_Kaufpreis
        '
        Me.btn_Sort_Kaufpreis.Name = "btn_Sort_Kaufpreis"
        Me.btn_Sort_Kaufpreis.OptionGroup = "SortSpalte"
        Me.btn_Sort_Kaufpreis.Text = "Kaufpreis"
        '
        'btn_Sort_EAN
        '
        Me.btn_Sort_EAN.Name = "btn_Sort_EAN"
        Me.btn_Sort_EAN.OptionGroup = "SortSpalte"
        Me.btn_Sort_EAN.Text = "EAN"
        '
        'btn_Sort_AnzSongs
        '
        Me.btn_Sort_AnzSongs.BeginGroup = True
        Me.btn_Sort_AnzSongs.Name = "btn_Sort_AnzSongs"
        Me.btn_Sort_AnzSongs.OptionGroup = "SortSpalte"
        Me.btn_Sort_AnzSongs.Text = "Anzahl Songs"
        '
        'btn_Sort_Dauer
        '
        Me.btn_Sort_Dauer.Name = "btn_Sort_Dauer"
        Me.btn_Sort_Dauer.OptionGroup = "SortSpalte"
        Me.btn_Sort_Dauer.Text = "Gesamt-Spiellänge"
        '
        'btn_Sort_ArchDatum
        '
        Me.btn_Sort_ArchDatum.Name = "btn_Sort_ArchDatum"
        Me.btn_Sort_ArchDatum.OptionGroup = "SortSpalte"
        Me.btn_Sort_ArchDatum.Text = "Archivierungsdatum"
        '
        'btn_Druck
        '
        Me.btn_Druck.AutoExpandOnClick = True
        Me.btn_Druck.BeginGroup = True
        Me.btn_Druck.Image = Global.AudioCDArchiv7.My.Resources.Resources.DruckerExceldoc_40x16
        Me.btn_Druck.Name = "btn_Druck"
        Me.btn_Druck.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Drucken_AufgelisteteTitel, Me.btn_Drucken_MarkierteTitel, Me.btn_Coverbild_Drucken3, Me.btn_Export_CDs_ohne_Titel2, Me.btn_Export_CDs_mit_Titel2, Me.btn_Export_SimpleList})
        Me.btn_Druck.SubItemsExpandWidth = 14
        Me.btn_Druck.Text = "Drucken"
        '
        'btn_Drucken_AufgelisteteTitel
        '
        Me.btn_Drucken_AufgelisteteTitel.Image = Global.AudioCDArchiv7.My.Resources.Resources.DruckerWord_40x16
        Me.btn_Drucken_AufgelisteteTitel.Name = "btn_Drucken_AufgelisteteTitel"
        Me.btn_Drucken_AufgelisteteTitel.Text = "Aufgelistete Titel..."
        '
        'btn_Drucken_MarkierteTitel
        '
        Me.btn_Drucken_MarkierteTitel.Image = Global.AudioCDArchiv7.My.Resources.Resources.DruckerWord_40x16
        Me.btn_Drucken_MarkierteTitel.Name = "btn_Drucken_MarkierteTitel"
        Me.btn_Drucken_MarkierteTitel.Text = "Markierte Titel..."

    End Sub

End Class
