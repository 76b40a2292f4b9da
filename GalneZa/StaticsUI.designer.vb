Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StaticsUI))
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nodes")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Members")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Loads")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Supports")
        Me.ImageList_NodeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.MainToolbar = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonMainMenu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton_AddMember = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SteelMemberToolStripMenuItemAddSteelMember = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddTrussJointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadDXFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButtonSupports = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItemSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFooting = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton_AddLoads = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem_AddForceOnMember = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_ContinuousTrapezoidalLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadCasesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadCombinationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton_RunAnalysis = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonView = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Report = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton_Edit = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CopyMoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelBrowser = New System.Windows.Forms.Panel()
        Me.TreeView_ProjectExplorer = New System.Windows.Forms.TreeView()
        Me.Panel_Properties = New System.Windows.Forms.Panel()
        Me.TabControl_Element = New System.Windows.Forms.TabControl()
        Me.TabPage_Properties = New System.Windows.Forms.TabPage()
        Me.TabPage_Statics = New System.Windows.Forms.TabPage()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerLeftSide = New System.Windows.Forms.SplitContainer()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel3DView = New System.Windows.Forms.Panel()
        Me.ImageListResults = New System.Windows.Forms.ImageList(Me.components)
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomHomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomExtendsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaptureViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainToolbar.SuspendLayout()
        Me.PanelBrowser.SuspendLayout()
        Me.Panel_Properties.SuspendLayout()
        Me.TabControl_Element.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.SplitContainerLeftSide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLeftSide.Panel1.SuspendLayout()
        Me.SplitContainerLeftSide.Panel2.SuspendLayout()
        Me.SplitContainerLeftSide.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList_NodeImages
        '
        Me.ImageList_NodeImages.ImageStream = CType(resources.GetObject("ImageList_NodeImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_NodeImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_NodeImages.Images.SetKeyName(0, "MembersMain_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(1, "SelfWeight_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(2, "Joint_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(3, "Node24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(4, "Members_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(5, "Footing24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(6, "Supports_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(7, "Loads_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(8, "Node24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(9, "ContinuousLoad_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(10, "ContinuousTrapezoidalLoad_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(11, "ForceOnMember_24.png")
        Me.ImageList_NodeImages.Images.SetKeyName(12, "NodalForce_24.png")
        '
        'MainToolbar
        '
        Me.MainToolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainToolbar.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.MainToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonMainMenu, Me.ToolStripDropDownButton_AddMember, Me.ToolStripDropDownButtonSupports, Me.ToolStripDropDownButton_AddLoads, Me.ToolStripButton_RunAnalysis, Me.ToolStripButtonView, Me.ToolStripButton_Report, Me.ToolStripButtonClose, Me.ToolStripDropDownButton_Edit})
        Me.MainToolbar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MainToolbar.Location = New System.Drawing.Point(0, 0)
        Me.MainToolbar.Name = "MainToolbar"
        Me.MainToolbar.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.MainToolbar.Size = New System.Drawing.Size(1419, 81)
        Me.MainToolbar.Stretch = True
        Me.MainToolbar.TabIndex = 4
        Me.MainToolbar.Text = "ToolStrip1"
        '
        'ToolStripButtonMainMenu
        '
        Me.ToolStripButtonMainMenu.Image = CType(resources.GetObject("ToolStripButtonMainMenu.Image"), System.Drawing.Image)
        Me.ToolStripButtonMainMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonMainMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMainMenu.Margin = New System.Windows.Forms.Padding(0, 2, 50, 2)
        Me.ToolStripButtonMainMenu.Name = "ToolStripButtonMainMenu"
        Me.ToolStripButtonMainMenu.Size = New System.Drawing.Size(105, 77)
        Me.ToolStripButtonMainMenu.Text = "Main Menu"
        Me.ToolStripButtonMainMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripDropDownButton_AddMember
        '
        Me.ToolStripDropDownButton_AddMember.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SteelMemberToolStripMenuItemAddSteelMember, Me.AddTrussJointToolStripMenuItem, Me.ReadDXFToolStripMenuItem})
        Me.ToolStripDropDownButton_AddMember.Image = CType(resources.GetObject("ToolStripDropDownButton_AddMember.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton_AddMember.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripDropDownButton_AddMember.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton_AddMember.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton_AddMember.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ToolStripDropDownButton_AddMember.Name = "ToolStripDropDownButton_AddMember"
        Me.ToolStripDropDownButton_AddMember.Size = New System.Drawing.Size(105, 79)
        Me.ToolStripDropDownButton_AddMember.Text = "Members"
        Me.ToolStripDropDownButton_AddMember.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SteelMemberToolStripMenuItemAddSteelMember
        '
        Me.SteelMemberToolStripMenuItemAddSteelMember.Image = CType(resources.GetObject("SteelMemberToolStripMenuItemAddSteelMember.Image"), System.Drawing.Image)
        Me.SteelMemberToolStripMenuItemAddSteelMember.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SteelMemberToolStripMenuItemAddSteelMember.Name = "SteelMemberToolStripMenuItemAddSteelMember"
        Me.SteelMemberToolStripMenuItemAddSteelMember.Size = New System.Drawing.Size(241, 54)
        Me.SteelMemberToolStripMenuItemAddSteelMember.Text = "Add Member"
        '
        'AddTrussJointToolStripMenuItem
        '
        Me.AddTrussJointToolStripMenuItem.Image = CType(resources.GetObject("AddTrussJointToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddTrussJointToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AddTrussJointToolStripMenuItem.Name = "AddTrussJointToolStripMenuItem"
        Me.AddTrussJointToolStripMenuItem.Size = New System.Drawing.Size(241, 54)
        Me.AddTrussJointToolStripMenuItem.Text = "Add Truss Joint"
        '
        'ReadDXFToolStripMenuItem
        '
        Me.ReadDXFToolStripMenuItem.Image = CType(resources.GetObject("ReadDXFToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReadDXFToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReadDXFToolStripMenuItem.Name = "ReadDXFToolStripMenuItem"
        Me.ReadDXFToolStripMenuItem.Size = New System.Drawing.Size(241, 54)
        Me.ReadDXFToolStripMenuItem.Text = "Read DXF"
        '
        'ToolStripDropDownButtonSupports
        '
        Me.ToolStripDropDownButtonSupports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemSupport, Me.ToolStripMenuItemFooting})
        Me.ToolStripDropDownButtonSupports.Image = CType(resources.GetObject("ToolStripDropDownButtonSupports.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonSupports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonSupports.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ToolStripDropDownButtonSupports.Name = "ToolStripDropDownButtonSupports"
        Me.ToolStripDropDownButtonSupports.Size = New System.Drawing.Size(103, 79)
        Me.ToolStripDropDownButtonSupports.Text = "Supports"
        Me.ToolStripDropDownButtonSupports.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripMenuItemSupport
        '
        Me.ToolStripMenuItemSupport.Image = CType(resources.GetObject("ToolStripMenuItemSupport.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemSupport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemSupport.Name = "ToolStripMenuItemSupport"
        Me.ToolStripMenuItemSupport.Size = New System.Drawing.Size(227, 54)
        Me.ToolStripMenuItemSupport.Text = "Add Support"
        '
        'ToolStripMenuItemFooting
        '
        Me.ToolStripMenuItemFooting.Image = CType(resources.GetObject("ToolStripMenuItemFooting.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemFooting.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemFooting.Name = "ToolStripMenuItemFooting"
        Me.ToolStripMenuItemFooting.Size = New System.Drawing.Size(227, 54)
        Me.ToolStripMenuItemFooting.Text = "Add Footing"
        '
        'ToolStripDropDownButton_AddLoads
        '
        Me.ToolStripDropDownButton_AddLoads.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_AddForceOnMember, Me.ToolStripMenuItem_ContinuousTrapezoidalLoad, Me.LoadCasesToolStripMenuItem, Me.LoadCombinationsToolStripMenuItem})
        Me.ToolStripDropDownButton_AddLoads.Image = CType(resources.GetObject("ToolStripDropDownButton_AddLoads.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton_AddLoads.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton_AddLoads.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripDropDownButton_AddLoads.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ToolStripDropDownButton_AddLoads.Name = "ToolStripDropDownButton_AddLoads"
        Me.ToolStripDropDownButton_AddLoads.Size = New System.Drawing.Size(77, 79)
        Me.ToolStripDropDownButton_AddLoads.Text = "Loads"
        Me.ToolStripDropDownButton_AddLoads.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripMenuItem_AddForceOnMember
        '
        Me.ToolStripMenuItem_AddForceOnMember.Image = CType(resources.GetObject("ToolStripMenuItem_AddForceOnMember.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem_AddForceOnMember.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem_AddForceOnMember.Name = "ToolStripMenuItem_AddForceOnMember"
        Me.ToolStripMenuItem_AddForceOnMember.Size = New System.Drawing.Size(345, 54)
        Me.ToolStripMenuItem_AddForceOnMember.Text = "Point Load"
        '
        'ToolStripMenuItem_ContinuousTrapezoidalLoad
        '
        Me.ToolStripMenuItem_ContinuousTrapezoidalLoad.Image = CType(resources.GetObject("ToolStripMenuItem_ContinuousTrapezoidalLoad.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem_ContinuousTrapezoidalLoad.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem_ContinuousTrapezoidalLoad.Name = "ToolStripMenuItem_ContinuousTrapezoidalLoad"
        Me.ToolStripMenuItem_ContinuousTrapezoidalLoad.Size = New System.Drawing.Size(345, 54)
        Me.ToolStripMenuItem_ContinuousTrapezoidalLoad.Text = "Continuous trapezoidal load"
        '
        'LoadCasesToolStripMenuItem
        '
        Me.LoadCasesToolStripMenuItem.Image = CType(resources.GetObject("LoadCasesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LoadCasesToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LoadCasesToolStripMenuItem.Name = "LoadCasesToolStripMenuItem"
        Me.LoadCasesToolStripMenuItem.Size = New System.Drawing.Size(345, 54)
        Me.LoadCasesToolStripMenuItem.Text = "Load Cases"
        '
        'LoadCombinationsToolStripMenuItem
        '
        Me.LoadCombinationsToolStripMenuItem.Image = CType(resources.GetObject("LoadCombinationsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LoadCombinationsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.LoadCombinationsToolStripMenuItem.Name = "LoadCombinationsToolStripMenuItem"
        Me.LoadCombinationsToolStripMenuItem.Size = New System.Drawing.Size(345, 54)
        Me.LoadCombinationsToolStripMenuItem.Text = "Load Combinations"
        '
        'ToolStripButton_RunAnalysis
        '
        Me.ToolStripButton_RunAnalysis.Image = CType(resources.GetObject("ToolStripButton_RunAnalysis.Image"), System.Drawing.Image)
        Me.ToolStripButton_RunAnalysis.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_RunAnalysis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_RunAnalysis.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ToolStripButton_RunAnalysis.Name = "ToolStripButton_RunAnalysis"
        Me.ToolStripButton_RunAnalysis.Size = New System.Drawing.Size(86, 79)
        Me.ToolStripButton_RunAnalysis.Text = "Calculate"
        Me.ToolStripButton_RunAnalysis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton_RunAnalysis.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButtonView
        '
        Me.ToolStripButtonView.Image = CType(resources.GetObject("ToolStripButtonView.Image"), System.Drawing.Image)
        Me.ToolStripButtonView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonView.Margin = New System.Windows.Forms.Padding(50, 1, 0, 2)
        Me.ToolStripButtonView.Name = "ToolStripButtonView"
        Me.ToolStripButtonView.Size = New System.Drawing.Size(61, 78)
        Me.ToolStripButtonView.Text = "Views"
        Me.ToolStripButtonView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_Report
        '
        Me.ToolStripButton_Report.Image = CType(resources.GetObject("ToolStripButton_Report.Image"), System.Drawing.Image)
        Me.ToolStripButton_Report.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_Report.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Report.Name = "ToolStripButton_Report"
        Me.ToolStripButton_Report.Size = New System.Drawing.Size(77, 78)
        Me.ToolStripButton_Report.Text = "Reports"
        Me.ToolStripButton_Report.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonClose.Image = CType(resources.GetObject("ToolStripButtonClose.Image"), System.Drawing.Image)
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Margin = New System.Windows.Forms.Padding(50, 1, 0, 2)
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(59, 78)
        Me.ToolStripButtonClose.Text = "Close"
        Me.ToolStripButtonClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripDropDownButton_Edit
        '
        Me.ToolStripDropDownButton_Edit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripDropDownButton_Edit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMoveToolStripMenuItem, Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem})
        Me.ToolStripDropDownButton_Edit.Image = CType(resources.GetObject("ToolStripDropDownButton_Edit.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton_Edit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton_Edit.Name = "ToolStripDropDownButton_Edit"
        Me.ToolStripDropDownButton_Edit.Size = New System.Drawing.Size(111, 78)
        Me.ToolStripDropDownButton_Edit.Text = "Edit/Undo"
        Me.ToolStripDropDownButton_Edit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CopyMoveToolStripMenuItem
        '
        Me.CopyMoveToolStripMenuItem.Image = CType(resources.GetObject("CopyMoveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyMoveToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyMoveToolStripMenuItem.Name = "CopyMoveToolStripMenuItem"
        Me.CopyMoveToolStripMenuItem.Size = New System.Drawing.Size(165, 54)
        Me.CopyMoveToolStripMenuItem.Text = "Copy"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(165, 54)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Image = CType(resources.GetObject("RedoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(165, 54)
        Me.RedoToolStripMenuItem.Text = "Redo"
        '
        'PanelBrowser
        '
        Me.PanelBrowser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBrowser.Controls.Add(Me.TreeView_ProjectExplorer)
        Me.PanelBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBrowser.Location = New System.Drawing.Point(0, 0)
        Me.PanelBrowser.Margin = New System.Windows.Forms.Padding(5)
        Me.PanelBrowser.Name = "PanelBrowser"
        Me.PanelBrowser.Size = New System.Drawing.Size(329, 320)
        Me.PanelBrowser.TabIndex = 14
        '
        'TreeView_ProjectExplorer
        '
        Me.TreeView_ProjectExplorer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView_ProjectExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView_ProjectExplorer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.TreeView_ProjectExplorer.ImageIndex = 0
        Me.TreeView_ProjectExplorer.ImageList = Me.ImageList_NodeImages
        Me.TreeView_ProjectExplorer.Location = New System.Drawing.Point(0, 0)
        Me.TreeView_ProjectExplorer.Margin = New System.Windows.Forms.Padding(5)
        Me.TreeView_ProjectExplorer.Name = "TreeView_ProjectExplorer"
        TreeNode14.ImageKey = "Node24.png"
        TreeNode14.Name = nodeNode
        TreeNode14.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        TreeNode14.SelectedImageKey = "Nodes-16.png"
        TreeNode14.Text = "Nodes"
        TreeNode15.ImageKey = "MembersMain_24.png"
        TreeNode15.Name = memberNode
        TreeNode15.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        TreeNode15.SelectedImageKey = "Members-16.png"
        TreeNode15.Text = "Members"
        TreeNode16.ImageKey = "ContinuousLoad_24.png"
        TreeNode16.Name = loadNode
        TreeNode16.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        TreeNode16.SelectedImageKey = "Loads-16.png"
        TreeNode16.Text = "Loads"
        TreeNode17.ImageKey = "Supports_24.png"
        TreeNode17.Name = supportNode
        TreeNode17.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        TreeNode17.SelectedImageKey = "Supports-16.png"
        TreeNode17.Text = "Supports"
        Me.TreeView_ProjectExplorer.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode14, TreeNode15, TreeNode16, TreeNode17})
        Me.TreeView_ProjectExplorer.SelectedImageIndex = 0
        Me.TreeView_ProjectExplorer.Size = New System.Drawing.Size(325, 316)
        Me.TreeView_ProjectExplorer.TabIndex = 13
        '
        'Panel_Properties
        '
        Me.Panel_Properties.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Properties.Controls.Add(Me.TabControl_Element)
        Me.Panel_Properties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Properties.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Properties.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel_Properties.Name = "Panel_Properties"
        Me.Panel_Properties.Size = New System.Drawing.Size(329, 610)
        Me.Panel_Properties.TabIndex = 15
        '
        'TabControl_Element
        '
        Me.TabControl_Element.Controls.Add(Me.TabPage_Properties)
        Me.TabControl_Element.Controls.Add(Me.TabPage_Statics)
        Me.TabControl_Element.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Element.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Element.Margin = New System.Windows.Forms.Padding(5)
        Me.TabControl_Element.Name = "TabControl_Element"
        Me.TabControl_Element.SelectedIndex = 0
        Me.TabControl_Element.Size = New System.Drawing.Size(325, 606)
        Me.TabControl_Element.TabIndex = 14
        '
        'TabPage_Properties
        '
        Me.TabPage_Properties.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage_Properties.Location = New System.Drawing.Point(4, 29)
        Me.TabPage_Properties.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage_Properties.Name = "TabPage_Properties"
        Me.TabPage_Properties.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage_Properties.Size = New System.Drawing.Size(317, 573)
        Me.TabPage_Properties.TabIndex = 0
        Me.TabPage_Properties.Text = "Properties"
        '
        'TabPage_Statics
        '
        Me.TabPage_Statics.Location = New System.Drawing.Point(4, 29)
        Me.TabPage_Statics.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPage_Statics.Name = "TabPage_Statics"
        Me.TabPage_Statics.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage_Statics.Size = New System.Drawing.Size(317, 548)
        Me.TabPage_Statics.TabIndex = 1
        Me.TabPage_Statics.Text = "Statics"
        Me.TabPage_Statics.UseVisualStyleBackColor = True
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 111)
        Me.SplitContainerMain.Margin = New System.Windows.Forms.Padding(5)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.SplitContainerLeftSide)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.Splitter1)
        Me.SplitContainerMain.Panel1MinSize = 332
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.Panel3DView)
        Me.SplitContainerMain.Size = New System.Drawing.Size(1419, 940)
        Me.SplitContainerMain.SplitterDistance = 332
        Me.SplitContainerMain.SplitterWidth = 6
        Me.SplitContainerMain.TabIndex = 11
        '
        'SplitContainerLeftSide
        '
        Me.SplitContainerLeftSide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerLeftSide.Location = New System.Drawing.Point(3, 0)
        Me.SplitContainerLeftSide.Name = "SplitContainerLeftSide"
        Me.SplitContainerLeftSide.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerLeftSide.Panel1
        '
        Me.SplitContainerLeftSide.Panel1.Controls.Add(Me.PanelBrowser)
        '
        'SplitContainerLeftSide.Panel2
        '
        Me.SplitContainerLeftSide.Panel2.Controls.Add(Me.Panel_Properties)
        Me.SplitContainerLeftSide.Size = New System.Drawing.Size(329, 940)
        Me.SplitContainerLeftSide.SplitterDistance = 320
        Me.SplitContainerLeftSide.SplitterWidth = 10
        Me.SplitContainerLeftSide.TabIndex = 17
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 940)
        Me.Splitter1.TabIndex = 16
        Me.Splitter1.TabStop = False
        '
        'Panel3DView
        '
        Me.Panel3DView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3DView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3DView.Location = New System.Drawing.Point(0, 0)
        Me.Panel3DView.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel3DView.Name = "Panel3DView"
        Me.Panel3DView.Size = New System.Drawing.Size(1081, 940)
        Me.Panel3DView.TabIndex = 0
        '
        'ImageListResults
        '
        Me.ImageListResults.ImageStream = CType(resources.GetObject("ImageListResults.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListResults.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListResults.Images.SetKeyName(0, "Views48.png")
        Me.ImageListResults.Images.SetKeyName(1, "ViewsResults48.png")
        '
        'ZoomInToolStripMenuItem
        '
        Me.ZoomInToolStripMenuItem.Image = CType(resources.GetObject("ZoomInToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomInToolStripMenuItem.Name = "ZoomInToolStripMenuItem"
        Me.ZoomInToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ZoomInToolStripMenuItem.Text = "Zoom In"
        '
        'ZoomOutToolStripMenuItem
        '
        Me.ZoomOutToolStripMenuItem.Image = CType(resources.GetObject("ZoomOutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomOutToolStripMenuItem.Name = "ZoomOutToolStripMenuItem"
        Me.ZoomOutToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ZoomOutToolStripMenuItem.Text = "Zoom Out"
        '
        'ZoomHomeToolStripMenuItem
        '
        Me.ZoomHomeToolStripMenuItem.Image = CType(resources.GetObject("ZoomHomeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomHomeToolStripMenuItem.Name = "ZoomHomeToolStripMenuItem"
        Me.ZoomHomeToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ZoomHomeToolStripMenuItem.Text = "Zoom Home"
        '
        'ZoomExtendsToolStripMenuItem
        '
        Me.ZoomExtendsToolStripMenuItem.Image = CType(resources.GetObject("ZoomExtendsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomExtendsToolStripMenuItem.Name = "ZoomExtendsToolStripMenuItem"
        Me.ZoomExtendsToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ZoomExtendsToolStripMenuItem.Text = "Zoom Extends"
        '
        'CreateViewToolStripMenuItem
        '
        Me.CreateViewToolStripMenuItem.Image = CType(resources.GetObject("CreateViewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CreateViewToolStripMenuItem.Name = "CreateViewToolStripMenuItem"
        Me.CreateViewToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.CreateViewToolStripMenuItem.Text = "Create View"
        '
        'DeleteViewToolStripMenuItem
        '
        Me.DeleteViewToolStripMenuItem.Image = CType(resources.GetObject("DeleteViewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteViewToolStripMenuItem.Name = "DeleteViewToolStripMenuItem"
        Me.DeleteViewToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.DeleteViewToolStripMenuItem.Text = "Delete View"
        '
        'CaptureViewToolStripMenuItem
        '
        Me.CaptureViewToolStripMenuItem.Image = CType(resources.GetObject("CaptureViewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CaptureViewToolStripMenuItem.Name = "CaptureViewToolStripMenuItem"
        Me.CaptureViewToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.CaptureViewToolStripMenuItem.Text = "Capture View"
        '
        'StaticsUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.MainToolbar)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "StaticsUI"
        Me.Size = New System.Drawing.Size(1419, 1052)
        Me.MainToolbar.ResumeLayout(False)
        Me.MainToolbar.PerformLayout()
        Me.PanelBrowser.ResumeLayout(False)
        Me.Panel_Properties.ResumeLayout(False)
        Me.TabControl_Element.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.SplitContainerLeftSide.Panel1.ResumeLayout(False)
        Me.SplitContainerLeftSide.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerLeftSide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLeftSide.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
