Partial Class DesignModule
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DesignModule))
        Me.ToolStripDesingModuleButtoms = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonMainMenu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonLoads = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_LoadCases = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_LoadCombinations = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Report = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.Panel_Results = New System.Windows.Forms.Panel()
        Me.Panel_Input = New System.Windows.Forms.Panel()
        Me.PanelPictureTrussJointY = New System.Windows.Forms.Panel()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PanelPictureTrussJointKT = New System.Windows.Forms.Panel()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PanelPictureTrussJointN = New System.Windows.Forms.Panel()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxTrussJointN = New System.Windows.Forms.PictureBox()
        Me.PanelPictureTrussJointNgap = New System.Windows.Forms.Panel()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Panel_Leftside = New System.Windows.Forms.Panel()
        Me.PanelPictureTrussJointKTgap = New System.Windows.Forms.Panel()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PanelPictureTrussJointKgap = New System.Windows.Forms.Panel()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PanelPictureTrussJointK = New System.Windows.Forms.Panel()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PanelPictureTrussJointX = New System.Windows.Forms.Panel()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PanelPictureTrussJointT = New System.Windows.Forms.Panel()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.ToolStripDesingModuleButtoms.SuspendLayout()
        Me.PanelPictureTrussJointY.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPictureTrussJointKT.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPictureTrussJointN.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxTrussJointN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPictureTrussJointNgap.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Leftside.SuspendLayout()
        Me.PanelPictureTrussJointKTgap.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPictureTrussJointKgap.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPictureTrussJointK.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPictureTrussJointX.SuspendLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPictureTrussJointT.SuspendLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStripDesingModuleButtoms
        '
        Me.ToolStripDesingModuleButtoms.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripDesingModuleButtoms.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStripDesingModuleButtoms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonMainMenu, Me.ToolStripButtonLoads, Me.ToolStripButton_LoadCases, Me.ToolStripButton_LoadCombinations, Me.ToolStripButton_Report, Me.ToolStripButtonClose})
        Me.ToolStripDesingModuleButtoms.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripDesingModuleButtoms.Name = "ToolStripDesingModuleButtoms"
        Me.ToolStripDesingModuleButtoms.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStripDesingModuleButtoms.Size = New System.Drawing.Size(1980, 85)
        Me.ToolStripDesingModuleButtoms.TabIndex = 1
        Me.ToolStripDesingModuleButtoms.Text = "ToolStrip1"
        '
        'ToolStripButtonMainMenu
        '
        Me.ToolStripButtonMainMenu.Image = CType(resources.GetObject("ToolStripButtonMainMenu.Image"), System.Drawing.Image)
        Me.ToolStripButtonMainMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonMainMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMainMenu.Margin = New System.Windows.Forms.Padding(0, 1, 50, 2)
        Me.ToolStripButtonMainMenu.Name = "ToolStripButtonMainMenu"
        Me.ToolStripButtonMainMenu.Size = New System.Drawing.Size(124, 82)
        Me.ToolStripButtonMainMenu.Text = "Main Menu"
        Me.ToolStripButtonMainMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButtonLoads
        '
        Me.ToolStripButtonLoads.Image = CType(resources.GetObject("ToolStripButtonLoads.Image"), System.Drawing.Image)
        Me.ToolStripButtonLoads.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonLoads.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLoads.Name = "ToolStripButtonLoads"
        Me.ToolStripButtonLoads.Size = New System.Drawing.Size(71, 82)
        Me.ToolStripButtonLoads.Text = "Loads"
        Me.ToolStripButtonLoads.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_LoadCases
        '
        Me.ToolStripButton_LoadCases.Image = CType(resources.GetObject("ToolStripButton_LoadCases.Image"), System.Drawing.Image)
        Me.ToolStripButton_LoadCases.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_LoadCases.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_LoadCases.Name = "ToolStripButton_LoadCases"
        Me.ToolStripButton_LoadCases.Size = New System.Drawing.Size(121, 82)
        Me.ToolStripButton_LoadCases.Text = "Load Cases"
        Me.ToolStripButton_LoadCases.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton_LoadCases.ToolTipText = "show & modify load cases"
        '
        'ToolStripButton_LoadCombinations
        '
        Me.ToolStripButton_LoadCombinations.Image = CType(resources.GetObject("ToolStripButton_LoadCombinations.Image"), System.Drawing.Image)
        Me.ToolStripButton_LoadCombinations.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_LoadCombinations.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_LoadCombinations.Name = "ToolStripButton_LoadCombinations"
        Me.ToolStripButton_LoadCombinations.Size = New System.Drawing.Size(196, 82)
        Me.ToolStripButton_LoadCombinations.Text = "Load Combinations"
        Me.ToolStripButton_LoadCombinations.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton_LoadCombinations.ToolTipText = "Show and modify load combinations"
        '
        'ToolStripButton_Report
        '
        Me.ToolStripButton_Report.Image = CType(resources.GetObject("ToolStripButton_Report.Image"), System.Drawing.Image)
        Me.ToolStripButton_Report.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_Report.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Report.Name = "ToolStripButton_Report"
        Me.ToolStripButton_Report.Size = New System.Drawing.Size(78, 82)
        Me.ToolStripButton_Report.Text = "Report"
        Me.ToolStripButton_Report.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton_Report.ToolTipText = "Show full report"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonClose.Image = CType(resources.GetObject("ToolStripButtonClose.Image"), System.Drawing.Image)
        Me.ToolStripButtonClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(67, 82)
        Me.ToolStripButtonClose.Text = "Close"
        Me.ToolStripButtonClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonClose.ToolTipText = "Close"
        '
        'Panel_Results
        '
        Me.Panel_Results.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel_Results.AutoScroll = True
        Me.Panel_Results.AutoScrollMinSize = New System.Drawing.Size(12, 12)
        Me.Panel_Results.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel_Results.BackColor = System.Drawing.SystemColors.Window
        Me.Panel_Results.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Results.Location = New System.Drawing.Point(1082, 133)
        Me.Panel_Results.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel_Results.Name = "Panel_Results"
        Me.Panel_Results.Size = New System.Drawing.Size(890, 1005)
        Me.Panel_Results.TabIndex = 3
        '
        'Panel_Input
        '
        Me.Panel_Input.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel_Input.AutoScroll = True
        Me.Panel_Input.Location = New System.Drawing.Point(0, 342)
        Me.Panel_Input.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel_Input.MinimumSize = New System.Drawing.Size(1063, 665)
        Me.Panel_Input.Name = "Panel_Input"
        Me.Panel_Input.Size = New System.Drawing.Size(1063, 665)
        Me.Panel_Input.TabIndex = 2
        '
        'PanelPictureTrussJointY
        '
        Me.PanelPictureTrussJointY.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label171)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label172)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label173)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label96)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label110)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label111)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label114)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label115)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label116)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label117)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label118)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label119)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label120)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label121)
        Me.PanelPictureTrussJointY.Controls.Add(Me.Label123)
        Me.PanelPictureTrussJointY.Controls.Add(Me.PictureBox13)
        Me.PanelPictureTrussJointY.Controls.Add(Me.PictureBox14)
        Me.PanelPictureTrussJointY.Location = New System.Drawing.Point(293, 9)
        Me.PanelPictureTrussJointY.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointY.Name = "PanelPictureTrussJointY"
        Me.PanelPictureTrussJointY.Size = New System.Drawing.Size(40, 344)
        Me.PanelPictureTrussJointY.TabIndex = 5
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.BackColor = System.Drawing.Color.Transparent
        Me.Label171.Location = New System.Drawing.Point(680, 28)
        Me.Label171.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(19, 25)
        Me.Label171.TabIndex = 31
        Me.Label171.Text = "-"
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.BackColor = System.Drawing.Color.Transparent
        Me.Label172.Location = New System.Drawing.Point(748, 30)
        Me.Label172.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(24, 25)
        Me.Label172.TabIndex = 30
        Me.Label172.Text = "+"
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.BackColor = System.Drawing.Color.Transparent
        Me.Label173.Location = New System.Drawing.Point(570, 29)
        Me.Label173.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(60, 25)
        Me.Label173.TabIndex = 29
        Me.Label173.Text = "Mi.op"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.BackColor = System.Drawing.Color.Transparent
        Me.Label96.Location = New System.Drawing.Point(627, 188)
        Me.Label96.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(22, 25)
        Me.Label96.TabIndex = 24
        Me.Label96.Text = "z"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.BackColor = System.Drawing.Color.Transparent
        Me.Label110.Location = New System.Drawing.Point(62, 30)
        Me.Label110.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(40, 25)
        Me.Label110.TabIndex = 19
        Me.Label110.Text = "M1"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.BackColor = System.Drawing.Color.Transparent
        Me.Label111.Location = New System.Drawing.Point(145, 42)
        Me.Label111.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(37, 25)
        Me.Label111.TabIndex = 18
        Me.Label111.Text = "N1"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.BackColor = System.Drawing.Color.Transparent
        Me.Label114.Location = New System.Drawing.Point(92, 118)
        Me.Label114.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(34, 25)
        Me.Label114.TabIndex = 14
        Me.Label114.Text = "θ1"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.BackColor = System.Drawing.Color.Transparent
        Me.Label115.Location = New System.Drawing.Point(717, 98)
        Me.Label115.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(22, 25)
        Me.Label115.TabIndex = 13
        Me.Label115.Text = "z"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.BackColor = System.Drawing.Color.Transparent
        Me.Label116.Location = New System.Drawing.Point(532, 96)
        Me.Label116.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(22, 25)
        Me.Label116.TabIndex = 12
        Me.Label116.Text = "y"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.BackColor = System.Drawing.Color.Transparent
        Me.Label117.Location = New System.Drawing.Point(810, 192)
        Me.Label117.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(22, 25)
        Me.Label117.TabIndex = 11
        Me.Label117.Text = "y"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.BackColor = System.Drawing.Color.Transparent
        Me.Label118.Location = New System.Drawing.Point(713, 273)
        Me.Label118.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(23, 25)
        Me.Label118.TabIndex = 10
        Me.Label118.Text = "0"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.BackColor = System.Drawing.Color.Transparent
        Me.Label119.Location = New System.Drawing.Point(528, 273)
        Me.Label119.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(34, 25)
        Me.Label119.TabIndex = 9
        Me.Label119.Text = "90"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.BackColor = System.Drawing.Color.Transparent
        Me.Label120.Location = New System.Drawing.Point(323, 190)
        Me.Label120.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(23, 25)
        Me.Label120.TabIndex = 8
        Me.Label120.Text = "0"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.Label121.Location = New System.Drawing.Point(112, 190)
        Me.Label121.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(23, 25)
        Me.Label121.TabIndex = 7
        Me.Label121.Text = "a"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.BackColor = System.Drawing.Color.Transparent
        Me.Label123.Location = New System.Drawing.Point(172, 113)
        Me.Label123.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(23, 25)
        Me.Label123.TabIndex = 3
        Me.Label123.Text = "1"
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox13.TabIndex = 1
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox14.TabIndex = 0
        Me.PictureBox14.TabStop = False
        '
        'PanelPictureTrussJointKT
        '
        Me.PanelPictureTrussJointKT.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointKT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label152)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label151)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label150)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label22)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label11)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label9)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label8)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label7)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label149)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label148)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label20)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label21)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label17)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label16)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label15)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label14)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label13)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label12)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label10)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label6)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label5)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label4)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label3)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.Label2)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.PictureBox3)
        Me.PanelPictureTrussJointKT.Controls.Add(Me.PictureBox2)
        Me.PanelPictureTrussJointKT.Location = New System.Drawing.Point(391, 9)
        Me.PanelPictureTrussJointKT.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointKT.Name = "PanelPictureTrussJointKT"
        Me.PanelPictureTrussJointKT.Size = New System.Drawing.Size(39, 344)
        Me.PanelPictureTrussJointKT.TabIndex = 3
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.BackColor = System.Drawing.Color.Transparent
        Me.Label152.Location = New System.Drawing.Point(680, 28)
        Me.Label152.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(19, 25)
        Me.Label152.TabIndex = 28
        Me.Label152.Text = "-"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.BackColor = System.Drawing.Color.Transparent
        Me.Label151.Location = New System.Drawing.Point(748, 30)
        Me.Label151.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(24, 25)
        Me.Label151.TabIndex = 27
        Me.Label151.Text = "+"
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.BackColor = System.Drawing.Color.Transparent
        Me.Label150.Location = New System.Drawing.Point(570, 29)
        Me.Label150.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(60, 25)
        Me.Label150.TabIndex = 26
        Me.Label150.Text = "Mi.op"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(627, 188)
        Me.Label22.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(22, 25)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "z"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(717, 98)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(22, 25)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "z"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(810, 192)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(22, 25)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "y"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(713, 273)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 25)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(528, 273)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 25)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "90"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.BackColor = System.Drawing.Color.Transparent
        Me.Label149.Location = New System.Drawing.Point(246, 18)
        Me.Label149.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(40, 25)
        Me.Label149.TabIndex = 25
        Me.Label149.Text = "M3"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.BackColor = System.Drawing.Color.Transparent
        Me.Label148.Location = New System.Drawing.Point(229, 48)
        Me.Label148.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(37, 25)
        Me.Label148.TabIndex = 23
        Me.Label148.Text = "N2"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(370, 41)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(40, 25)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "M2"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(277, 37)
        Me.Label21.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(37, 25)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "N2"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(31, 33)
        Me.Label17.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 25)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "M1"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(123, 41)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 25)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "N1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(161, 175)
        Me.Label15.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 25)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "q"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(277, 175)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(34, 25)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "θ3"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(345, 122)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 25)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "θ2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(66, 116)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 25)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "θ1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(532, 96)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(22, 25)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "y"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(323, 190)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 25)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(94, 188)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 25)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "a"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(205, 113)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 25)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "3"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(277, 100)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 25)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(143, 113)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 25)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "1"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox3.TabIndex = 1
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'PanelPictureTrussJointN
        '
        Me.PanelPictureTrussJointN.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label165)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label166)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label167)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label18)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label19)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label46)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label56)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label58)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label59)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label60)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label62)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label63)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label64)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label65)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label66)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label67)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label68)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label69)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label70)
        Me.PanelPictureTrussJointN.Controls.Add(Me.Label72)
        Me.PanelPictureTrussJointN.Controls.Add(Me.PictureBox8)
        Me.PanelPictureTrussJointN.Controls.Add(Me.PictureBoxTrussJointN)
        Me.PanelPictureTrussJointN.Location = New System.Drawing.Point(226, 9)
        Me.PanelPictureTrussJointN.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointN.Name = "PanelPictureTrussJointN"
        Me.PanelPictureTrussJointN.Size = New System.Drawing.Size(27, 344)
        Me.PanelPictureTrussJointN.TabIndex = 6
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.BackColor = System.Drawing.Color.Transparent
        Me.Label165.Location = New System.Drawing.Point(680, 28)
        Me.Label165.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(19, 25)
        Me.Label165.TabIndex = 31
        Me.Label165.Text = "-"
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.BackColor = System.Drawing.Color.Transparent
        Me.Label166.Location = New System.Drawing.Point(748, 30)
        Me.Label166.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(24, 25)
        Me.Label166.TabIndex = 30
        Me.Label166.Text = "+"
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.BackColor = System.Drawing.Color.Transparent
        Me.Label167.Location = New System.Drawing.Point(570, 29)
        Me.Label167.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(60, 25)
        Me.Label167.TabIndex = 29
        Me.Label167.Text = "Mi.op"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(627, 188)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(22, 25)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "z"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(246, 20)
        Me.Label19.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 25)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "M3"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(235, 50)
        Me.Label46.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(37, 25)
        Me.Label46.TabIndex = 22
        Me.Label46.Text = "N3"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Location = New System.Drawing.Point(31, 33)
        Me.Label56.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(40, 25)
        Me.Label56.TabIndex = 19
        Me.Label56.Text = "M1"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Location = New System.Drawing.Point(123, 41)
        Me.Label58.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(37, 25)
        Me.Label58.TabIndex = 18
        Me.Label58.Text = "N1"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Location = New System.Drawing.Point(161, 175)
        Me.Label59.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(23, 25)
        Me.Label59.TabIndex = 17
        Me.Label59.Text = "q"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Location = New System.Drawing.Point(277, 175)
        Me.Label60.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(34, 25)
        Me.Label60.TabIndex = 16
        Me.Label60.Text = "θ3"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Location = New System.Drawing.Point(66, 116)
        Me.Label62.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(34, 25)
        Me.Label62.TabIndex = 14
        Me.Label62.Text = "θ1"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Location = New System.Drawing.Point(717, 98)
        Me.Label63.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(22, 25)
        Me.Label63.TabIndex = 13
        Me.Label63.Text = "z"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Location = New System.Drawing.Point(532, 96)
        Me.Label64.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(22, 25)
        Me.Label64.TabIndex = 12
        Me.Label64.Text = "y"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Location = New System.Drawing.Point(810, 192)
        Me.Label65.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(22, 25)
        Me.Label65.TabIndex = 11
        Me.Label65.Text = "y"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Location = New System.Drawing.Point(713, 273)
        Me.Label66.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(23, 25)
        Me.Label66.TabIndex = 10
        Me.Label66.Text = "0"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Location = New System.Drawing.Point(528, 273)
        Me.Label67.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(34, 25)
        Me.Label67.TabIndex = 9
        Me.Label67.Text = "90"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Location = New System.Drawing.Point(323, 190)
        Me.Label68.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(23, 25)
        Me.Label68.TabIndex = 8
        Me.Label68.Text = "0"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Location = New System.Drawing.Point(94, 188)
        Me.Label69.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(23, 25)
        Me.Label69.TabIndex = 7
        Me.Label69.Text = "a"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Location = New System.Drawing.Point(205, 113)
        Me.Label70.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(23, 25)
        Me.Label70.TabIndex = 5
        Me.Label70.Text = "3"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Location = New System.Drawing.Point(143, 113)
        Me.Label72.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(23, 25)
        Me.Label72.TabIndex = 3
        Me.Label72.Text = "1"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox8.TabIndex = 1
        Me.PictureBox8.TabStop = False
        '
        'PictureBoxTrussJointN
        '
        Me.PictureBoxTrussJointN.Image = CType(resources.GetObject("PictureBoxTrussJointN.Image"), System.Drawing.Image)
        Me.PictureBoxTrussJointN.Location = New System.Drawing.Point(7, 6)
        Me.PictureBoxTrussJointN.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBoxTrussJointN.Name = "PictureBoxTrussJointN"
        Me.PictureBoxTrussJointN.Size = New System.Drawing.Size(440, 329)
        Me.PictureBoxTrussJointN.TabIndex = 0
        Me.PictureBoxTrussJointN.TabStop = False
        '
        'PanelPictureTrussJointNgap
        '
        Me.PanelPictureTrussJointNgap.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointNgap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label153)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label154)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label155)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label61)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label71)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label1)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label26)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label27)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label41)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label45)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label47)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label48)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label49)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label50)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label51)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label52)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label53)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label54)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label55)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.Label57)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.PictureBox6)
        Me.PanelPictureTrussJointNgap.Controls.Add(Me.PictureBox7)
        Me.PanelPictureTrussJointNgap.Location = New System.Drawing.Point(185, 9)
        Me.PanelPictureTrussJointNgap.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointNgap.Name = "PanelPictureTrussJointNgap"
        Me.PanelPictureTrussJointNgap.Size = New System.Drawing.Size(33, 344)
        Me.PanelPictureTrussJointNgap.TabIndex = 5
        Me.PanelPictureTrussJointNgap.Visible = False
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.BackColor = System.Drawing.Color.Transparent
        Me.Label153.Location = New System.Drawing.Point(680, 28)
        Me.Label153.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(19, 25)
        Me.Label153.TabIndex = 31
        Me.Label153.Text = "-"
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.BackColor = System.Drawing.Color.Transparent
        Me.Label154.Location = New System.Drawing.Point(748, 30)
        Me.Label154.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(24, 25)
        Me.Label154.TabIndex = 30
        Me.Label154.Text = "+"
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.BackColor = System.Drawing.Color.Transparent
        Me.Label155.Location = New System.Drawing.Point(570, 29)
        Me.Label155.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(60, 25)
        Me.Label155.TabIndex = 29
        Me.Label155.Text = "Mi.op"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Location = New System.Drawing.Point(244, 24)
        Me.Label61.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(40, 25)
        Me.Label61.TabIndex = 26
        Me.Label61.Text = "M3"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Location = New System.Drawing.Point(231, 50)
        Me.Label71.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(37, 25)
        Me.Label71.TabIndex = 25
        Me.Label71.Text = "N3"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(627, 188)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 25)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "z"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(7, 9)
        Me.Label26.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(40, 25)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "M1"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(84, 39)
        Me.Label27.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 25)
        Me.Label27.TabIndex = 18
        Me.Label27.Text = "N1"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Location = New System.Drawing.Point(132, 181)
        Me.Label41.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(23, 25)
        Me.Label41.TabIndex = 17
        Me.Label41.Text = "g"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Location = New System.Drawing.Point(277, 175)
        Me.Label45.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(34, 25)
        Me.Label45.TabIndex = 16
        Me.Label45.Text = "θ3"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Location = New System.Drawing.Point(24, 116)
        Me.Label47.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(34, 25)
        Me.Label47.TabIndex = 14
        Me.Label47.Text = "θ1"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Location = New System.Drawing.Point(717, 98)
        Me.Label48.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(22, 25)
        Me.Label48.TabIndex = 13
        Me.Label48.Text = "z"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Location = New System.Drawing.Point(532, 96)
        Me.Label49.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(22, 25)
        Me.Label49.TabIndex = 12
        Me.Label49.Text = "y"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Location = New System.Drawing.Point(810, 192)
        Me.Label50.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(22, 25)
        Me.Label50.TabIndex = 11
        Me.Label50.Text = "y"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Location = New System.Drawing.Point(713, 273)
        Me.Label51.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(23, 25)
        Me.Label51.TabIndex = 10
        Me.Label51.Text = "0"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Location = New System.Drawing.Point(528, 273)
        Me.Label52.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(34, 25)
        Me.Label52.TabIndex = 9
        Me.Label52.Text = "90"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Location = New System.Drawing.Point(323, 190)
        Me.Label53.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(23, 25)
        Me.Label53.TabIndex = 8
        Me.Label53.Text = "0"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Location = New System.Drawing.Point(73, 201)
        Me.Label54.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(23, 25)
        Me.Label54.TabIndex = 7
        Me.Label54.Text = "a"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Location = New System.Drawing.Point(205, 113)
        Me.Label55.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(23, 25)
        Me.Label55.TabIndex = 5
        Me.Label55.Text = "3"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Location = New System.Drawing.Point(108, 114)
        Me.Label57.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(23, 25)
        Me.Label57.TabIndex = 3
        Me.Label57.Text = "1"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox6.TabIndex = 1
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox7.TabIndex = 0
        Me.PictureBox7.TabStop = False
        '
        'Panel_Leftside
        '
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointKT)
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointY)
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointKTgap)
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointKgap)
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointN)
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointNgap)
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointK)
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointX)
        Me.Panel_Leftside.Controls.Add(Me.PanelPictureTrussJointT)
        Me.Panel_Leftside.Controls.Add(Me.Panel_Input)
        Me.Panel_Leftside.Location = New System.Drawing.Point(7, 133)
        Me.Panel_Leftside.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel_Leftside.Name = "Panel_Leftside"
        Me.Panel_Leftside.Size = New System.Drawing.Size(1069, 1004)
        Me.Panel_Leftside.TabIndex = 4
        '
        'PanelPictureTrussJointKTgap
        '
        Me.PanelPictureTrussJointKTgap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelPictureTrussJointKTgap.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointKTgap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label174)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label175)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label176)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.PictureBox4)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label139)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label126)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label23)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label24)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label25)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label28)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label29)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label30)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label31)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label32)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label33)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label34)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label35)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label36)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label37)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label38)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label39)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label40)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label42)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label43)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label44)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.PictureBox5)
        Me.PanelPictureTrussJointKTgap.Location = New System.Drawing.Point(338, 9)
        Me.PanelPictureTrussJointKTgap.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointKTgap.Name = "PanelPictureTrussJointKTgap"
        Me.PanelPictureTrussJointKTgap.Size = New System.Drawing.Size(46, 352)
        Me.PanelPictureTrussJointKTgap.TabIndex = 4
        Me.PanelPictureTrussJointKTgap.Visible = False
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.BackColor = System.Drawing.Color.Transparent
        Me.Label174.Location = New System.Drawing.Point(679, 29)
        Me.Label174.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(19, 25)
        Me.Label174.TabIndex = 31
        Me.Label174.Text = "-"
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.BackColor = System.Drawing.Color.Transparent
        Me.Label175.Location = New System.Drawing.Point(747, 31)
        Me.Label175.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(24, 25)
        Me.Label175.TabIndex = 30
        Me.Label175.Text = "+"
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.BackColor = System.Drawing.Color.Transparent
        Me.Label176.Location = New System.Drawing.Point(569, 30)
        Me.Label176.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(60, 25)
        Me.Label176.TabIndex = 29
        Me.Label176.Text = "Mi.op"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox4.TabIndex = 1
        Me.PictureBox4.TabStop = False
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.BackColor = System.Drawing.Color.Transparent
        Me.Label139.Location = New System.Drawing.Point(246, 20)
        Me.Label139.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(40, 25)
        Me.Label139.TabIndex = 25
        Me.Label139.Text = "M3"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.BackColor = System.Drawing.Color.Transparent
        Me.Label126.Location = New System.Drawing.Point(237, 52)
        Me.Label126.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(37, 25)
        Me.Label126.TabIndex = 23
        Me.Label126.Text = "N3"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(627, 188)
        Me.Label23.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(22, 25)
        Me.Label23.TabIndex = 24
        Me.Label23.Text = "z"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(400, 24)
        Me.Label24.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 25)
        Me.Label24.TabIndex = 23
        Me.Label24.Text = "M2"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(315, 39)
        Me.Label25.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 25)
        Me.Label25.TabIndex = 22
        Me.Label25.Text = "N2"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(7, 9)
        Me.Label28.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(40, 25)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "M1"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(84, 39)
        Me.Label29.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(37, 25)
        Me.Label29.TabIndex = 18
        Me.Label29.Text = "N1"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(132, 181)
        Me.Label30.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(23, 25)
        Me.Label30.TabIndex = 17
        Me.Label30.Text = "g"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(277, 175)
        Me.Label31.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(34, 25)
        Me.Label31.TabIndex = 16
        Me.Label31.Text = "θ3"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(383, 116)
        Me.Label32.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(34, 25)
        Me.Label32.TabIndex = 15
        Me.Label32.Text = "θ2"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(24, 116)
        Me.Label33.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(34, 25)
        Me.Label33.TabIndex = 14
        Me.Label33.Text = "θ1"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(717, 98)
        Me.Label34.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(22, 25)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "z"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(532, 96)
        Me.Label35.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(22, 25)
        Me.Label35.TabIndex = 12
        Me.Label35.Text = "y"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(810, 192)
        Me.Label36.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(22, 25)
        Me.Label36.TabIndex = 11
        Me.Label36.Text = "y"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(713, 273)
        Me.Label37.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(23, 25)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "0"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Location = New System.Drawing.Point(528, 273)
        Me.Label38.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(34, 25)
        Me.Label38.TabIndex = 9
        Me.Label38.Text = "90"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(323, 190)
        Me.Label39.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(23, 25)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "0"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(73, 201)
        Me.Label40.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(23, 25)
        Me.Label40.TabIndex = 7
        Me.Label40.Text = "a"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Location = New System.Drawing.Point(205, 113)
        Me.Label42.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(23, 25)
        Me.Label42.TabIndex = 5
        Me.Label42.Text = "3"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(306, 111)
        Me.Label43.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(23, 25)
        Me.Label43.TabIndex = 4
        Me.Label43.Text = "2"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(108, 114)
        Me.Label44.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(23, 25)
        Me.Label44.TabIndex = 3
        Me.Label44.Text = "1"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'PanelPictureTrussJointKgap
        '
        Me.PanelPictureTrussJointKgap.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointKgap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label168)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label169)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label170)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label73)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label74)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label75)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label76)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label77)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label78)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label80)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label81)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label82)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label83)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label84)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label85)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label86)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label87)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label88)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label90)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.Label91)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.PictureBox9)
        Me.PanelPictureTrussJointKgap.Controls.Add(Me.PictureBox10)
        Me.PanelPictureTrussJointKgap.Location = New System.Drawing.Point(259, 9)
        Me.PanelPictureTrussJointKgap.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointKgap.Name = "PanelPictureTrussJointKgap"
        Me.PanelPictureTrussJointKgap.Size = New System.Drawing.Size(30, 344)
        Me.PanelPictureTrussJointKgap.TabIndex = 5
        Me.PanelPictureTrussJointKgap.Visible = False
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.BackColor = System.Drawing.Color.Transparent
        Me.Label168.Location = New System.Drawing.Point(680, 28)
        Me.Label168.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(19, 25)
        Me.Label168.TabIndex = 31
        Me.Label168.Text = "-"
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.BackColor = System.Drawing.Color.Transparent
        Me.Label169.Location = New System.Drawing.Point(748, 30)
        Me.Label169.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(24, 25)
        Me.Label169.TabIndex = 30
        Me.Label169.Text = "+"
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.BackColor = System.Drawing.Color.Transparent
        Me.Label170.Location = New System.Drawing.Point(570, 29)
        Me.Label170.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(60, 25)
        Me.Label170.TabIndex = 29
        Me.Label170.Text = "Mi.op"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Location = New System.Drawing.Point(627, 188)
        Me.Label73.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(22, 25)
        Me.Label73.TabIndex = 24
        Me.Label73.Text = "z"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Location = New System.Drawing.Point(369, 22)
        Me.Label74.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(40, 25)
        Me.Label74.TabIndex = 23
        Me.Label74.Text = "M2"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.BackColor = System.Drawing.Color.Transparent
        Me.Label75.Location = New System.Drawing.Point(315, 39)
        Me.Label75.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(37, 25)
        Me.Label75.TabIndex = 22
        Me.Label75.Text = "N2"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Location = New System.Drawing.Point(39, 11)
        Me.Label76.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(40, 25)
        Me.Label76.TabIndex = 19
        Me.Label76.Text = "M1"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Location = New System.Drawing.Point(84, 39)
        Me.Label77.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(37, 25)
        Me.Label77.TabIndex = 18
        Me.Label77.Text = "N1"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.Location = New System.Drawing.Point(156, 181)
        Me.Label78.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(23, 25)
        Me.Label78.TabIndex = 17
        Me.Label78.Text = "g"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.Location = New System.Drawing.Point(345, 118)
        Me.Label80.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(34, 25)
        Me.Label80.TabIndex = 15
        Me.Label80.Text = "θ2"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Location = New System.Drawing.Point(57, 116)
        Me.Label81.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(34, 25)
        Me.Label81.TabIndex = 14
        Me.Label81.Text = "θ1"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.BackColor = System.Drawing.Color.Transparent
        Me.Label82.Location = New System.Drawing.Point(717, 98)
        Me.Label82.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(22, 25)
        Me.Label82.TabIndex = 13
        Me.Label82.Text = "z"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.Location = New System.Drawing.Point(532, 96)
        Me.Label83.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(22, 25)
        Me.Label83.TabIndex = 12
        Me.Label83.Text = "y"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Location = New System.Drawing.Point(810, 192)
        Me.Label84.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(22, 25)
        Me.Label84.TabIndex = 11
        Me.Label84.Text = "y"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.BackColor = System.Drawing.Color.Transparent
        Me.Label85.Location = New System.Drawing.Point(713, 273)
        Me.Label85.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(23, 25)
        Me.Label85.TabIndex = 10
        Me.Label85.Text = "0"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.Color.Transparent
        Me.Label86.Location = New System.Drawing.Point(528, 273)
        Me.Label86.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(34, 25)
        Me.Label86.TabIndex = 9
        Me.Label86.Text = "90"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Location = New System.Drawing.Point(323, 190)
        Me.Label87.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(23, 25)
        Me.Label87.TabIndex = 8
        Me.Label87.Text = "0"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.BackColor = System.Drawing.Color.Transparent
        Me.Label88.Location = New System.Drawing.Point(84, 196)
        Me.Label88.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(23, 25)
        Me.Label88.TabIndex = 7
        Me.Label88.Text = "a"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Location = New System.Drawing.Point(279, 111)
        Me.Label90.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(23, 25)
        Me.Label90.TabIndex = 4
        Me.Label90.Text = "2"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Location = New System.Drawing.Point(138, 111)
        Me.Label91.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(23, 25)
        Me.Label91.TabIndex = 3
        Me.Label91.Text = "1"
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox9.TabIndex = 1
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox10.TabIndex = 0
        Me.PictureBox10.TabStop = False
        '
        'PanelPictureTrussJointK
        '
        Me.PanelPictureTrussJointK.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label162)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label163)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label164)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label79)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label89)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label92)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label93)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label94)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label95)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label97)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label98)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label99)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label100)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label101)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label102)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label103)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label104)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label105)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label107)
        Me.PanelPictureTrussJointK.Controls.Add(Me.Label108)
        Me.PanelPictureTrussJointK.Controls.Add(Me.PictureBox11)
        Me.PanelPictureTrussJointK.Controls.Add(Me.PictureBox12)
        Me.PanelPictureTrussJointK.Location = New System.Drawing.Point(138, 9)
        Me.PanelPictureTrussJointK.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointK.Name = "PanelPictureTrussJointK"
        Me.PanelPictureTrussJointK.Size = New System.Drawing.Size(35, 344)
        Me.PanelPictureTrussJointK.TabIndex = 4
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.BackColor = System.Drawing.Color.Transparent
        Me.Label162.Location = New System.Drawing.Point(680, 28)
        Me.Label162.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(19, 25)
        Me.Label162.TabIndex = 31
        Me.Label162.Text = "-"
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.BackColor = System.Drawing.Color.Transparent
        Me.Label163.Location = New System.Drawing.Point(748, 30)
        Me.Label163.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(24, 25)
        Me.Label163.TabIndex = 30
        Me.Label163.Text = "+"
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.BackColor = System.Drawing.Color.Transparent
        Me.Label164.Location = New System.Drawing.Point(570, 29)
        Me.Label164.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(60, 25)
        Me.Label164.TabIndex = 29
        Me.Label164.Text = "Mi.op"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Location = New System.Drawing.Point(627, 188)
        Me.Label79.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(22, 25)
        Me.Label79.TabIndex = 24
        Me.Label79.Text = "z"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.BackColor = System.Drawing.Color.Transparent
        Me.Label89.Location = New System.Drawing.Point(347, 41)
        Me.Label89.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(40, 25)
        Me.Label89.TabIndex = 23
        Me.Label89.Text = "M2"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Location = New System.Drawing.Point(255, 39)
        Me.Label92.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(37, 25)
        Me.Label92.TabIndex = 22
        Me.Label92.Text = "N2"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Location = New System.Drawing.Point(57, 33)
        Me.Label93.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(40, 25)
        Me.Label93.TabIndex = 19
        Me.Label93.Text = "M1"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Location = New System.Drawing.Point(143, 42)
        Me.Label94.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(37, 25)
        Me.Label94.TabIndex = 18
        Me.Label94.Text = "N1"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.BackColor = System.Drawing.Color.Transparent
        Me.Label95.Location = New System.Drawing.Point(158, 205)
        Me.Label95.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(23, 25)
        Me.Label95.TabIndex = 17
        Me.Label95.Text = "q"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Location = New System.Drawing.Point(326, 122)
        Me.Label97.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(34, 25)
        Me.Label97.TabIndex = 15
        Me.Label97.Text = "θ2"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.BackColor = System.Drawing.Color.Transparent
        Me.Label98.Location = New System.Drawing.Point(81, 118)
        Me.Label98.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(34, 25)
        Me.Label98.TabIndex = 14
        Me.Label98.Text = "θ1"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.Location = New System.Drawing.Point(717, 98)
        Me.Label99.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(22, 25)
        Me.Label99.TabIndex = 13
        Me.Label99.Text = "z"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.BackColor = System.Drawing.Color.Transparent
        Me.Label100.Location = New System.Drawing.Point(532, 96)
        Me.Label100.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(22, 25)
        Me.Label100.TabIndex = 12
        Me.Label100.Text = "y"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.BackColor = System.Drawing.Color.Transparent
        Me.Label101.Location = New System.Drawing.Point(810, 192)
        Me.Label101.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(22, 25)
        Me.Label101.TabIndex = 11
        Me.Label101.Text = "y"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.BackColor = System.Drawing.Color.Transparent
        Me.Label102.Location = New System.Drawing.Point(713, 273)
        Me.Label102.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(23, 25)
        Me.Label102.TabIndex = 10
        Me.Label102.Text = "0"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.BackColor = System.Drawing.Color.Transparent
        Me.Label103.Location = New System.Drawing.Point(528, 273)
        Me.Label103.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(34, 25)
        Me.Label103.TabIndex = 9
        Me.Label103.Text = "90"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Location = New System.Drawing.Point(323, 190)
        Me.Label104.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(23, 25)
        Me.Label104.TabIndex = 8
        Me.Label104.Text = "0"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.BackColor = System.Drawing.Color.Transparent
        Me.Label105.Location = New System.Drawing.Point(112, 190)
        Me.Label105.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(23, 25)
        Me.Label105.TabIndex = 7
        Me.Label105.Text = "a"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.BackColor = System.Drawing.Color.Transparent
        Me.Label107.Location = New System.Drawing.Point(253, 107)
        Me.Label107.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(23, 25)
        Me.Label107.TabIndex = 4
        Me.Label107.Text = "2"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.BackColor = System.Drawing.Color.Transparent
        Me.Label108.Location = New System.Drawing.Point(169, 113)
        Me.Label108.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(23, 25)
        Me.Label108.TabIndex = 3
        Me.Label108.Text = "1"
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox11.TabIndex = 1
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox12.TabIndex = 0
        Me.PictureBox12.TabStop = False
        '
        'PanelPictureTrussJointX
        '
        Me.PanelPictureTrussJointX.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label159)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label160)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label161)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label138)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label136)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label122)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label113)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label124)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label127)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label137)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label140)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label141)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label142)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label143)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label144)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label145)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label146)
        Me.PanelPictureTrussJointX.Controls.Add(Me.Label147)
        Me.PanelPictureTrussJointX.Controls.Add(Me.PictureBox17)
        Me.PanelPictureTrussJointX.Controls.Add(Me.PictureBox18)
        Me.PanelPictureTrussJointX.Location = New System.Drawing.Point(56, 9)
        Me.PanelPictureTrussJointX.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointX.Name = "PanelPictureTrussJointX"
        Me.PanelPictureTrussJointX.Size = New System.Drawing.Size(70, 344)
        Me.PanelPictureTrussJointX.TabIndex = 4
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.BackColor = System.Drawing.Color.Transparent
        Me.Label159.Location = New System.Drawing.Point(680, 28)
        Me.Label159.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(19, 25)
        Me.Label159.TabIndex = 31
        Me.Label159.Text = "-"
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.BackColor = System.Drawing.Color.Transparent
        Me.Label160.Location = New System.Drawing.Point(748, 30)
        Me.Label160.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(24, 25)
        Me.Label160.TabIndex = 30
        Me.Label160.Text = "+"
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.BackColor = System.Drawing.Color.Transparent
        Me.Label161.Location = New System.Drawing.Point(570, 29)
        Me.Label161.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(60, 25)
        Me.Label161.TabIndex = 29
        Me.Label161.Text = "Mi.op"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.BackColor = System.Drawing.Color.Transparent
        Me.Label138.Location = New System.Drawing.Point(264, 260)
        Me.Label138.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(37, 25)
        Me.Label138.TabIndex = 27
        Me.Label138.Text = "N4"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.BackColor = System.Drawing.Color.Transparent
        Me.Label136.Location = New System.Drawing.Point(286, 295)
        Me.Label136.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(40, 25)
        Me.Label136.TabIndex = 26
        Me.Label136.Text = "M4"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.BackColor = System.Drawing.Color.Transparent
        Me.Label122.Location = New System.Drawing.Point(127, 273)
        Me.Label122.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(34, 25)
        Me.Label122.TabIndex = 25
        Me.Label122.Text = "θ4"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Location = New System.Drawing.Point(627, 188)
        Me.Label113.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(22, 25)
        Me.Label113.TabIndex = 24
        Me.Label113.Text = "z"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.BackColor = System.Drawing.Color.Transparent
        Me.Label124.Location = New System.Drawing.Point(246, 24)
        Me.Label124.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(40, 25)
        Me.Label124.TabIndex = 22
        Me.Label124.Text = "M3"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.BackColor = System.Drawing.Color.Transparent
        Me.Label127.Location = New System.Drawing.Point(233, 50)
        Me.Label127.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(37, 25)
        Me.Label127.TabIndex = 18
        Me.Label127.Text = "N3"
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.BackColor = System.Drawing.Color.Transparent
        Me.Label137.Location = New System.Drawing.Point(277, 175)
        Me.Label137.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(34, 25)
        Me.Label137.TabIndex = 16
        Me.Label137.Text = "θ3"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.BackColor = System.Drawing.Color.Transparent
        Me.Label140.Location = New System.Drawing.Point(717, 98)
        Me.Label140.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(22, 25)
        Me.Label140.TabIndex = 13
        Me.Label140.Text = "z"
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.BackColor = System.Drawing.Color.Transparent
        Me.Label141.Location = New System.Drawing.Point(532, 96)
        Me.Label141.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(22, 25)
        Me.Label141.TabIndex = 12
        Me.Label141.Text = "y"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.BackColor = System.Drawing.Color.Transparent
        Me.Label142.Location = New System.Drawing.Point(810, 192)
        Me.Label142.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(22, 25)
        Me.Label142.TabIndex = 11
        Me.Label142.Text = "y"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.BackColor = System.Drawing.Color.Transparent
        Me.Label143.Location = New System.Drawing.Point(713, 273)
        Me.Label143.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(23, 25)
        Me.Label143.TabIndex = 10
        Me.Label143.Text = "0"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.BackColor = System.Drawing.Color.Transparent
        Me.Label144.Location = New System.Drawing.Point(528, 273)
        Me.Label144.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(34, 25)
        Me.Label144.TabIndex = 9
        Me.Label144.Text = "90"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.BackColor = System.Drawing.Color.Transparent
        Me.Label145.Location = New System.Drawing.Point(323, 190)
        Me.Label145.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(23, 25)
        Me.Label145.TabIndex = 8
        Me.Label145.Text = "0"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.BackColor = System.Drawing.Color.Transparent
        Me.Label146.Location = New System.Drawing.Point(128, 188)
        Me.Label146.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(23, 25)
        Me.Label146.TabIndex = 7
        Me.Label146.Text = "a"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.BackColor = System.Drawing.Color.Transparent
        Me.Label147.Location = New System.Drawing.Point(205, 113)
        Me.Label147.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(23, 25)
        Me.Label147.TabIndex = 5
        Me.Label147.Text = "3"
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox17.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox17.TabIndex = 1
        Me.PictureBox17.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox18.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox18.TabIndex = 0
        Me.PictureBox18.TabStop = False
        '
        'PanelPictureTrussJointT
        '
        Me.PanelPictureTrussJointT.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label156)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label157)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label158)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label106)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label109)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label112)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label125)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label128)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label129)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label130)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label131)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label132)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label133)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label134)
        Me.PanelPictureTrussJointT.Controls.Add(Me.Label135)
        Me.PanelPictureTrussJointT.Controls.Add(Me.PictureBox15)
        Me.PanelPictureTrussJointT.Controls.Add(Me.PictureBox16)
        Me.PanelPictureTrussJointT.Location = New System.Drawing.Point(6, 9)
        Me.PanelPictureTrussJointT.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointT.Name = "PanelPictureTrussJointT"
        Me.PanelPictureTrussJointT.Size = New System.Drawing.Size(41, 344)
        Me.PanelPictureTrussJointT.TabIndex = 4
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.BackColor = System.Drawing.Color.Transparent
        Me.Label156.Location = New System.Drawing.Point(680, 27)
        Me.Label156.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(19, 25)
        Me.Label156.TabIndex = 31
        Me.Label156.Text = "-"
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.BackColor = System.Drawing.Color.Transparent
        Me.Label157.Location = New System.Drawing.Point(748, 29)
        Me.Label157.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(24, 25)
        Me.Label157.TabIndex = 30
        Me.Label157.Text = "+"
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.BackColor = System.Drawing.Color.Transparent
        Me.Label158.Location = New System.Drawing.Point(570, 28)
        Me.Label158.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(60, 25)
        Me.Label158.TabIndex = 29
        Me.Label158.Text = "Mi.op"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.BackColor = System.Drawing.Color.Transparent
        Me.Label106.Location = New System.Drawing.Point(627, 188)
        Me.Label106.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(22, 25)
        Me.Label106.TabIndex = 24
        Me.Label106.Text = "z"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.BackColor = System.Drawing.Color.Transparent
        Me.Label109.Location = New System.Drawing.Point(246, 22)
        Me.Label109.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(40, 25)
        Me.Label109.TabIndex = 23
        Me.Label109.Text = "M3"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.BackColor = System.Drawing.Color.Transparent
        Me.Label112.Location = New System.Drawing.Point(231, 52)
        Me.Label112.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(37, 25)
        Me.Label112.TabIndex = 22
        Me.Label112.Text = "N3"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.BackColor = System.Drawing.Color.Transparent
        Me.Label125.Location = New System.Drawing.Point(277, 175)
        Me.Label125.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(34, 25)
        Me.Label125.TabIndex = 16
        Me.Label125.Text = "θ3"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.BackColor = System.Drawing.Color.Transparent
        Me.Label128.Location = New System.Drawing.Point(717, 98)
        Me.Label128.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(22, 25)
        Me.Label128.TabIndex = 13
        Me.Label128.Text = "z"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.BackColor = System.Drawing.Color.Transparent
        Me.Label129.Location = New System.Drawing.Point(532, 96)
        Me.Label129.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(22, 25)
        Me.Label129.TabIndex = 12
        Me.Label129.Text = "y"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.BackColor = System.Drawing.Color.Transparent
        Me.Label130.Location = New System.Drawing.Point(810, 192)
        Me.Label130.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(22, 25)
        Me.Label130.TabIndex = 11
        Me.Label130.Text = "y"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.BackColor = System.Drawing.Color.Transparent
        Me.Label131.Location = New System.Drawing.Point(713, 273)
        Me.Label131.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(23, 25)
        Me.Label131.TabIndex = 10
        Me.Label131.Text = "0"
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.BackColor = System.Drawing.Color.Transparent
        Me.Label132.Location = New System.Drawing.Point(528, 273)
        Me.Label132.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(34, 25)
        Me.Label132.TabIndex = 9
        Me.Label132.Text = "90"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.BackColor = System.Drawing.Color.Transparent
        Me.Label133.Location = New System.Drawing.Point(323, 190)
        Me.Label133.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(23, 25)
        Me.Label133.TabIndex = 8
        Me.Label133.Text = "0"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.BackColor = System.Drawing.Color.Transparent
        Me.Label134.Location = New System.Drawing.Point(130, 188)
        Me.Label134.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(23, 25)
        Me.Label134.TabIndex = 7
        Me.Label134.Text = "a"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.BackColor = System.Drawing.Color.Transparent
        Me.Label135.Location = New System.Drawing.Point(207, 113)
        Me.Label135.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(23, 25)
        Me.Label135.TabIndex = 5
        Me.Label135.Text = "3"
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(458, 6)
        Me.PictureBox15.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox15.TabIndex = 1
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(7, 6)
        Me.PictureBox16.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(440, 329)
        Me.PictureBox16.TabIndex = 0
        Me.PictureBox16.TabStop = False
        '
        'DesignModule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel_Leftside)
        Me.Controls.Add(Me.Panel_Results)
        Me.Controls.Add(Me.ToolStripDesingModuleButtoms)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "DesignModule"
        Me.Size = New System.Drawing.Size(1980, 1143)
        Me.ToolStripDesingModuleButtoms.ResumeLayout(False)
        Me.ToolStripDesingModuleButtoms.PerformLayout()
        Me.PanelPictureTrussJointY.ResumeLayout(False)
        Me.PanelPictureTrussJointY.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPictureTrussJointKT.ResumeLayout(False)
        Me.PanelPictureTrussJointKT.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPictureTrussJointN.ResumeLayout(False)
        Me.PanelPictureTrussJointN.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxTrussJointN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPictureTrussJointNgap.ResumeLayout(False)
        Me.PanelPictureTrussJointNgap.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Leftside.ResumeLayout(False)
        Me.PanelPictureTrussJointKTgap.ResumeLayout(False)
        Me.PanelPictureTrussJointKTgap.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPictureTrussJointKgap.ResumeLayout(False)
        Me.PanelPictureTrussJointKgap.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPictureTrussJointK.ResumeLayout(False)
        Me.PanelPictureTrussJointK.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPictureTrussJointX.ResumeLayout(False)
        Me.PanelPictureTrussJointX.PerformLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPictureTrussJointT.ResumeLayout(False)
        Me.PanelPictureTrussJointT.PerformLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStripDesingModuleButtoms As System.Windows.Forms.ToolStrip
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxTrussJointN As System.Windows.Forms.PictureBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_Leftside As System.Windows.Forms.Panel
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
End Class
