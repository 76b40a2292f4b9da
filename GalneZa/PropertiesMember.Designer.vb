<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertiesMember
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertiesMember))
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.Label_Member = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_LocationRotation = New System.Windows.Forms.GroupBox()
        Me.ComboBox_EndNode = New System.Windows.Forms.ComboBox()
        Me.Label_Unitm = New System.Windows.Forms.Label()
        Me.TextBox_Lenght = New System.Windows.Forms.TextBox()
        Me.Label_Length = New System.Windows.Forms.Label()
        Me.Label_Unitdeg = New System.Windows.Forms.Label()
        Me.TextBox_Rotation = New System.Windows.Forms.TextBox()
        Me.Label_Rotation = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label_EndNode = New System.Windows.Forms.Label()
        Me.ComboBox_StartNode = New System.Windows.Forms.ComboBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label_StartNode = New System.Windows.Forms.Label()
        Me.GroupBox_SectionMaterial = New System.Windows.Forms.GroupBox()
        Me.Label_Material = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Button_SelectMaterial = New System.Windows.Forms.Button()
        Me.TextBox_Material = New System.Windows.Forms.TextBox()
        Me.Button_SelectSection = New System.Windows.Forms.Button()
        Me.TextBox_Section = New System.Windows.Forms.TextBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label_Section = New System.Windows.Forms.Label()
        Me.GroupBox_RotationsTranslations = New System.Windows.Forms.GroupBox()
        Me.Label_End = New System.Windows.Forms.Label()
        Me.Label_Start = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_RZe = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RYe = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RXe = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UZe = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UYe = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UXe = New System.Windows.Forms.CheckBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_RZs = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RYs = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RXs = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UZs = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UYs = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UXs = New System.Windows.Forms.CheckBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_SelfWeight = New System.Windows.Forms.CheckBox()
        Me.TextBox_Load = New System.Windows.Forms.TextBox()
        Me.Label_UnitkN_Per_m = New System.Windows.Forms.Label()
        Me.LabelUnitkN = New System.Windows.Forms.Label()
        Me.TextBox_TotalLoad = New System.Windows.Forms.TextBox()
        Me.GroupBox_SelfWeight = New System.Windows.Forms.GroupBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LocationRotation.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SectionMaterial.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_RotationsTranslations.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SelfWeight.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxName
        '
        Me.TextBoxName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxName.Location = New System.Drawing.Point(103, 7)
        Me.TextBoxName.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(292, 29)
        Me.TextBoxName.TabIndex = 58
        '
        'Label_Member
        '
        Me.Label_Member.AutoSize = True
        Me.Label_Member.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Member.Location = New System.Drawing.Point(9, 13)
        Me.Label_Member.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Member.Name = "Label_Member"
        Me.Label_Member.Size = New System.Drawing.Size(90, 25)
        Me.Label_Member.TabIndex = 55
        Me.Label_Member.Text = "Member:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(492, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 56
        Me.PictureBox1.TabStop = False
        '
        'GroupBox_LocationRotation
        '
        Me.GroupBox_LocationRotation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LocationRotation.Controls.Add(Me.ComboBox_EndNode)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label_Unitm)
        Me.GroupBox_LocationRotation.Controls.Add(Me.TextBox_Lenght)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label_Length)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label_Unitdeg)
        Me.GroupBox_LocationRotation.Controls.Add(Me.TextBox_Rotation)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label_Rotation)
        Me.GroupBox_LocationRotation.Controls.Add(Me.PictureBox2)
        Me.GroupBox_LocationRotation.Controls.Add(Me.PictureBox4)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label_EndNode)
        Me.GroupBox_LocationRotation.Controls.Add(Me.ComboBox_StartNode)
        Me.GroupBox_LocationRotation.Controls.Add(Me.PictureBox3)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label_StartNode)
        Me.GroupBox_LocationRotation.Location = New System.Drawing.Point(9, 61)
        Me.GroupBox_LocationRotation.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LocationRotation.Name = "GroupBox_LocationRotation"
        Me.GroupBox_LocationRotation.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LocationRotation.Size = New System.Drawing.Size(554, 194)
        Me.GroupBox_LocationRotation.TabIndex = 57
        Me.GroupBox_LocationRotation.TabStop = False
        Me.GroupBox_LocationRotation.Text = "Location, Rotation"
        '
        'ComboBox_EndNode
        '
        Me.ComboBox_EndNode.FormattingEnabled = True
        Me.ComboBox_EndNode.Location = New System.Drawing.Point(187, 83)
        Me.ComboBox_EndNode.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_EndNode.Name = "ComboBox_EndNode"
        Me.ComboBox_EndNode.Size = New System.Drawing.Size(198, 32)
        Me.ComboBox_EndNode.TabIndex = 75
        '
        'Label_Unitm
        '
        Me.Label_Unitm.AutoSize = True
        Me.Label_Unitm.Location = New System.Drawing.Point(504, 90)
        Me.Label_Unitm.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Unitm.Name = "Label_Unitm"
        Me.Label_Unitm.Size = New System.Drawing.Size(40, 25)
        Me.Label_Unitm.TabIndex = 74
        Me.Label_Unitm.Text = "[m]"
        '
        'TextBox_Lenght
        '
        Me.TextBox_Lenght.Enabled = False
        Me.TextBox_Lenght.Location = New System.Drawing.Point(405, 83)
        Me.TextBox_Lenght.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Lenght.Name = "TextBox_Lenght"
        Me.TextBox_Lenght.Size = New System.Drawing.Size(85, 29)
        Me.TextBox_Lenght.TabIndex = 73
        '
        'Label_Length
        '
        Me.Label_Length.AutoSize = True
        Me.Label_Length.Location = New System.Drawing.Point(403, 41)
        Me.Label_Length.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Length.Name = "Label_Length"
        Me.Label_Length.Size = New System.Drawing.Size(72, 25)
        Me.Label_Length.TabIndex = 72
        Me.Label_Length.Text = "Length"
        '
        'Label_Unitdeg
        '
        Me.Label_Unitdeg.AutoSize = True
        Me.Label_Unitdeg.Location = New System.Drawing.Point(359, 135)
        Me.Label_Unitdeg.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Unitdeg.Name = "Label_Unitdeg"
        Me.Label_Unitdeg.Size = New System.Drawing.Size(20, 25)
        Me.Label_Unitdeg.TabIndex = 66
        Me.Label_Unitdeg.Text = "°"
        '
        'TextBox_Rotation
        '
        Me.TextBox_Rotation.Location = New System.Drawing.Point(187, 131)
        Me.TextBox_Rotation.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Rotation.Name = "TextBox_Rotation"
        Me.TextBox_Rotation.Size = New System.Drawing.Size(156, 29)
        Me.TextBox_Rotation.TabIndex = 65
        '
        'Label_Rotation
        '
        Me.Label_Rotation.AutoSize = True
        Me.Label_Rotation.Location = New System.Drawing.Point(51, 137)
        Me.Label_Rotation.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Rotation.Name = "Label_Rotation"
        Me.Label_Rotation.Size = New System.Drawing.Size(83, 25)
        Me.Label_Rotation.TabIndex = 64
        Me.Label_Rotation.Text = "Rotation"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(11, 133)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox2.TabIndex = 63
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(11, 85)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox4.TabIndex = 61
        Me.PictureBox4.TabStop = False
        '
        'Label_EndNode
        '
        Me.Label_EndNode.AutoSize = True
        Me.Label_EndNode.Location = New System.Drawing.Point(51, 90)
        Me.Label_EndNode.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_EndNode.Name = "Label_EndNode"
        Me.Label_EndNode.Size = New System.Drawing.Size(99, 25)
        Me.Label_EndNode.TabIndex = 60
        Me.Label_EndNode.Text = "End Node"
        '
        'ComboBox_StartNode
        '
        Me.ComboBox_StartNode.FormattingEnabled = True
        Me.ComboBox_StartNode.Location = New System.Drawing.Point(187, 33)
        Me.ComboBox_StartNode.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_StartNode.Name = "ComboBox_StartNode"
        Me.ComboBox_StartNode.Size = New System.Drawing.Size(198, 32)
        Me.ComboBox_StartNode.TabIndex = 59
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox3.TabIndex = 58
        Me.PictureBox3.TabStop = False
        '
        'Label_StartNode
        '
        Me.Label_StartNode.AutoSize = True
        Me.Label_StartNode.Location = New System.Drawing.Point(51, 41)
        Me.Label_StartNode.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_StartNode.Name = "Label_StartNode"
        Me.Label_StartNode.Size = New System.Drawing.Size(105, 25)
        Me.Label_StartNode.TabIndex = 57
        Me.Label_StartNode.Text = "Start Node"
        '
        'GroupBox_SectionMaterial
        '
        Me.GroupBox_SectionMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_SectionMaterial.Controls.Add(Me.Label_Material)
        Me.GroupBox_SectionMaterial.Controls.Add(Me.PictureBox6)
        Me.GroupBox_SectionMaterial.Controls.Add(Me.Button_SelectMaterial)
        Me.GroupBox_SectionMaterial.Controls.Add(Me.TextBox_Material)
        Me.GroupBox_SectionMaterial.Controls.Add(Me.Button_SelectSection)
        Me.GroupBox_SectionMaterial.Controls.Add(Me.TextBox_Section)
        Me.GroupBox_SectionMaterial.Controls.Add(Me.PictureBox7)
        Me.GroupBox_SectionMaterial.Controls.Add(Me.Label_Section)
        Me.GroupBox_SectionMaterial.Location = New System.Drawing.Point(9, 266)
        Me.GroupBox_SectionMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SectionMaterial.Name = "GroupBox_SectionMaterial"
        Me.GroupBox_SectionMaterial.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SectionMaterial.Size = New System.Drawing.Size(554, 138)
        Me.GroupBox_SectionMaterial.TabIndex = 59
        Me.GroupBox_SectionMaterial.TabStop = False
        Me.GroupBox_SectionMaterial.Text = "Section, Material"
        '
        'Label_Material
        '
        Me.Label_Material.AutoSize = True
        Me.Label_Material.Location = New System.Drawing.Point(51, 89)
        Me.Label_Material.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Material.Name = "Label_Material"
        Me.Label_Material.Size = New System.Drawing.Size(81, 25)
        Me.Label_Material.TabIndex = 72
        Me.Label_Material.Text = "Material"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(11, 78)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 71
        Me.PictureBox6.TabStop = False
        '
        'Button_SelectMaterial
        '
        Me.Button_SelectMaterial.Location = New System.Drawing.Point(405, 78)
        Me.Button_SelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SelectMaterial.Name = "Button_SelectMaterial"
        Me.Button_SelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.Button_SelectMaterial.TabIndex = 70
        Me.Button_SelectMaterial.Text = "Select..."
        Me.Button_SelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBox_Material
        '
        Me.TextBox_Material.Enabled = False
        Me.TextBox_Material.Location = New System.Drawing.Point(141, 81)
        Me.TextBox_Material.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Material.Name = "TextBox_Material"
        Me.TextBox_Material.Size = New System.Drawing.Size(244, 29)
        Me.TextBox_Material.TabIndex = 69
        '
        'Button_SelectSection
        '
        Me.Button_SelectSection.Location = New System.Drawing.Point(405, 24)
        Me.Button_SelectSection.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SelectSection.Name = "Button_SelectSection"
        Me.Button_SelectSection.Size = New System.Drawing.Size(138, 42)
        Me.Button_SelectSection.TabIndex = 68
        Me.Button_SelectSection.Text = "Select..."
        Me.Button_SelectSection.UseVisualStyleBackColor = True
        '
        'TextBox_Section
        '
        Me.TextBox_Section.Enabled = False
        Me.TextBox_Section.Location = New System.Drawing.Point(141, 35)
        Me.TextBox_Section.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Section.Name = "TextBox_Section"
        Me.TextBox_Section.Size = New System.Drawing.Size(244, 29)
        Me.TextBox_Section.TabIndex = 67
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox7.TabIndex = 58
        Me.PictureBox7.TabStop = False
        '
        'Label_Section
        '
        Me.Label_Section.AutoSize = True
        Me.Label_Section.Location = New System.Drawing.Point(51, 41)
        Me.Label_Section.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Section.Name = "Label_Section"
        Me.Label_Section.Size = New System.Drawing.Size(78, 25)
        Me.Label_Section.TabIndex = 57
        Me.Label_Section.Text = "Section"
        '
        'GroupBox_RotationsTranslations
        '
        Me.GroupBox_RotationsTranslations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.Label_End)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.Label_Start)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.PictureBox12)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.PictureBox10)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RZe)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RYe)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RXe)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UZe)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UYe)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UXe)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.PictureBox11)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.PictureBox8)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RZs)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RYs)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RXs)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UZs)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UYs)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UXs)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.PictureBox9)
        Me.GroupBox_RotationsTranslations.Location = New System.Drawing.Point(9, 515)
        Me.GroupBox_RotationsTranslations.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_RotationsTranslations.Name = "GroupBox_RotationsTranslations"
        Me.GroupBox_RotationsTranslations.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_RotationsTranslations.Size = New System.Drawing.Size(554, 166)
        Me.GroupBox_RotationsTranslations.TabIndex = 61
        Me.GroupBox_RotationsTranslations.TabStop = False
        Me.GroupBox_RotationsTranslations.Text = "Free Rotations, Translations"
        '
        'Label_End
        '
        Me.Label_End.AutoSize = True
        Me.Label_End.Location = New System.Drawing.Point(290, 68)
        Me.Label_End.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_End.Name = "Label_End"
        Me.Label_End.Size = New System.Drawing.Size(47, 25)
        Me.Label_End.TabIndex = 70
        Me.Label_End.Text = "End"
        '
        'Label_Start
        '
        Me.Label_Start.AutoSize = True
        Me.Label_Start.Location = New System.Drawing.Point(213, 126)
        Me.Label_Start.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Start.Name = "Label_Start"
        Me.Label_Start.Size = New System.Drawing.Size(53, 25)
        Me.Label_Start.TabIndex = 69
        Me.Label_Start.Text = "Start"
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(238, 78)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox12.TabIndex = 68
        Me.PictureBox12.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(429, 35)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox10.TabIndex = 61
        Me.PictureBox10.TabStop = False
        '
        'CheckBox_RZe
        '
        Me.CheckBox_RZe.AutoSize = True
        Me.CheckBox_RZe.Location = New System.Drawing.Point(464, 120)
        Me.CheckBox_RZe.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RZe.Name = "CheckBox_RZe"
        Me.CheckBox_RZe.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_RZe.TabIndex = 67
        Me.CheckBox_RZe.Text = "Rz"
        Me.CheckBox_RZe.UseVisualStyleBackColor = True
        '
        'CheckBox_RYe
        '
        Me.CheckBox_RYe.AutoSize = True
        Me.CheckBox_RYe.Location = New System.Drawing.Point(464, 78)
        Me.CheckBox_RYe.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RYe.Name = "CheckBox_RYe"
        Me.CheckBox_RYe.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_RYe.TabIndex = 66
        Me.CheckBox_RYe.Text = "Ry"
        Me.CheckBox_RYe.UseVisualStyleBackColor = True
        '
        'CheckBox_RXe
        '
        Me.CheckBox_RXe.AutoSize = True
        Me.CheckBox_RXe.Location = New System.Drawing.Point(464, 35)
        Me.CheckBox_RXe.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RXe.Name = "CheckBox_RXe"
        Me.CheckBox_RXe.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_RXe.TabIndex = 65
        Me.CheckBox_RXe.Text = "Rx"
        Me.CheckBox_RXe.UseVisualStyleBackColor = True
        '
        'CheckBox_UZe
        '
        Me.CheckBox_UZe.AutoSize = True
        Me.CheckBox_UZe.Location = New System.Drawing.Point(363, 120)
        Me.CheckBox_UZe.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UZe.Name = "CheckBox_UZe"
        Me.CheckBox_UZe.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_UZe.TabIndex = 64
        Me.CheckBox_UZe.Text = "Tz"
        Me.CheckBox_UZe.UseVisualStyleBackColor = True
        '
        'CheckBox_UYe
        '
        Me.CheckBox_UYe.AutoSize = True
        Me.CheckBox_UYe.Location = New System.Drawing.Point(363, 78)
        Me.CheckBox_UYe.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UYe.Name = "CheckBox_UYe"
        Me.CheckBox_UYe.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_UYe.TabIndex = 63
        Me.CheckBox_UYe.Text = "Ty"
        Me.CheckBox_UYe.UseVisualStyleBackColor = True
        '
        'CheckBox_UXe
        '
        Me.CheckBox_UXe.AutoSize = True
        Me.CheckBox_UXe.Location = New System.Drawing.Point(363, 35)
        Me.CheckBox_UXe.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UXe.Name = "CheckBox_UXe"
        Me.CheckBox_UXe.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_UXe.TabIndex = 62
        Me.CheckBox_UXe.Text = "Tx"
        Me.CheckBox_UXe.UseVisualStyleBackColor = True
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(326, 35)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox11.TabIndex = 60
        Me.PictureBox11.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(106, 35)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox8.TabIndex = 53
        Me.PictureBox8.TabStop = False
        '
        'CheckBox_RZs
        '
        Me.CheckBox_RZs.AutoSize = True
        Me.CheckBox_RZs.Location = New System.Drawing.Point(138, 120)
        Me.CheckBox_RZs.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RZs.Name = "CheckBox_RZs"
        Me.CheckBox_RZs.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_RZs.TabIndex = 59
        Me.CheckBox_RZs.Text = "Rz"
        Me.CheckBox_RZs.UseVisualStyleBackColor = True
        '
        'CheckBox_RYs
        '
        Me.CheckBox_RYs.AutoSize = True
        Me.CheckBox_RYs.Location = New System.Drawing.Point(138, 78)
        Me.CheckBox_RYs.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RYs.Name = "CheckBox_RYs"
        Me.CheckBox_RYs.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_RYs.TabIndex = 58
        Me.CheckBox_RYs.Text = "Ry"
        Me.CheckBox_RYs.UseVisualStyleBackColor = True
        '
        'CheckBox_RXs
        '
        Me.CheckBox_RXs.AutoSize = True
        Me.CheckBox_RXs.Location = New System.Drawing.Point(138, 35)
        Me.CheckBox_RXs.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RXs.Name = "CheckBox_RXs"
        Me.CheckBox_RXs.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_RXs.TabIndex = 57
        Me.CheckBox_RXs.Text = "Rx"
        Me.CheckBox_RXs.UseVisualStyleBackColor = True
        '
        'CheckBox_UZs
        '
        Me.CheckBox_UZs.AutoSize = True
        Me.CheckBox_UZs.Location = New System.Drawing.Point(39, 120)
        Me.CheckBox_UZs.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UZs.Name = "CheckBox_UZs"
        Me.CheckBox_UZs.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_UZs.TabIndex = 56
        Me.CheckBox_UZs.Text = "Tz"
        Me.CheckBox_UZs.UseVisualStyleBackColor = True
        '
        'CheckBox_UYs
        '
        Me.CheckBox_UYs.AutoSize = True
        Me.CheckBox_UYs.Location = New System.Drawing.Point(39, 78)
        Me.CheckBox_UYs.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UYs.Name = "CheckBox_UYs"
        Me.CheckBox_UYs.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_UYs.TabIndex = 55
        Me.CheckBox_UYs.Text = "Ty"
        Me.CheckBox_UYs.UseVisualStyleBackColor = True
        '
        'CheckBox_UXs
        '
        Me.CheckBox_UXs.AutoSize = True
        Me.CheckBox_UXs.Location = New System.Drawing.Point(39, 35)
        Me.CheckBox_UXs.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UXs.Name = "CheckBox_UXs"
        Me.CheckBox_UXs.Size = New System.Drawing.Size(61, 29)
        Me.CheckBox_UXs.TabIndex = 54
        Me.CheckBox_UXs.Text = "Tx"
        Me.CheckBox_UXs.UseVisualStyleBackColor = True
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(6, 35)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox9.TabIndex = 52
        Me.PictureBox9.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 58
        Me.PictureBox5.TabStop = False
        '
        'CheckBox_SelfWeight
        '
        Me.CheckBox_SelfWeight.AutoSize = True
        Me.CheckBox_SelfWeight.Location = New System.Drawing.Point(51, 35)
        Me.CheckBox_SelfWeight.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_SelfWeight.Name = "CheckBox_SelfWeight"
        Me.CheckBox_SelfWeight.Size = New System.Drawing.Size(105, 29)
        Me.CheckBox_SelfWeight.TabIndex = 69
        Me.CheckBox_SelfWeight.Text = "Weight "
        Me.CheckBox_SelfWeight.UseVisualStyleBackColor = True
        '
        'TextBox_Load
        '
        Me.TextBox_Load.Enabled = False
        Me.TextBox_Load.Location = New System.Drawing.Point(160, 30)
        Me.TextBox_Load.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Load.Name = "TextBox_Load"
        Me.TextBox_Load.Size = New System.Drawing.Size(132, 29)
        Me.TextBox_Load.TabIndex = 70
        '
        'Label_UnitkN_Per_m
        '
        Me.Label_UnitkN_Per_m.AutoSize = True
        Me.Label_UnitkN_Per_m.Location = New System.Drawing.Point(297, 37)
        Me.Label_UnitkN_Per_m.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_UnitkN_Per_m.Name = "Label_UnitkN_Per_m"
        Me.Label_UnitkN_Per_m.Size = New System.Drawing.Size(75, 25)
        Me.Label_UnitkN_Per_m.TabIndex = 71
        Me.Label_UnitkN_Per_m.Text = "kN/m ="
        '
        'LabelUnitkN
        '
        Me.LabelUnitkN.AutoSize = True
        Me.LabelUnitkN.Location = New System.Drawing.Point(504, 37)
        Me.LabelUnitkN.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelUnitkN.Name = "LabelUnitkN"
        Me.LabelUnitkN.Size = New System.Drawing.Size(36, 25)
        Me.LabelUnitkN.TabIndex = 72
        Me.LabelUnitkN.Text = "kN"
        '
        'TextBox_TotalLoad
        '
        Me.TextBox_TotalLoad.Enabled = False
        Me.TextBox_TotalLoad.Location = New System.Drawing.Point(378, 30)
        Me.TextBox_TotalLoad.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_TotalLoad.Name = "TextBox_TotalLoad"
        Me.TextBox_TotalLoad.Size = New System.Drawing.Size(112, 29)
        Me.TextBox_TotalLoad.TabIndex = 73
        '
        'GroupBox_SelfWeight
        '
        Me.GroupBox_SelfWeight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_SelfWeight.Controls.Add(Me.TextBox_TotalLoad)
        Me.GroupBox_SelfWeight.Controls.Add(Me.LabelUnitkN)
        Me.GroupBox_SelfWeight.Controls.Add(Me.Label_UnitkN_Per_m)
        Me.GroupBox_SelfWeight.Controls.Add(Me.TextBox_Load)
        Me.GroupBox_SelfWeight.Controls.Add(Me.CheckBox_SelfWeight)
        Me.GroupBox_SelfWeight.Controls.Add(Me.PictureBox5)
        Me.GroupBox_SelfWeight.Location = New System.Drawing.Point(9, 415)
        Me.GroupBox_SelfWeight.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SelfWeight.Name = "GroupBox_SelfWeight"
        Me.GroupBox_SelfWeight.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SelfWeight.Size = New System.Drawing.Size(554, 89)
        Me.GroupBox_SelfWeight.TabIndex = 60
        Me.GroupBox_SelfWeight.TabStop = False
        Me.GroupBox_SelfWeight.Text = "Self Weight"
        '
        'PropertiesMember
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_RotationsTranslations)
        Me.Controls.Add(Me.GroupBox_SelfWeight)
        Me.Controls.Add(Me.GroupBox_SectionMaterial)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.Label_Member)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox_LocationRotation)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "PropertiesMember"
        Me.Size = New System.Drawing.Size(572, 687)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LocationRotation.ResumeLayout(False)
        Me.GroupBox_LocationRotation.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SectionMaterial.ResumeLayout(False)
        Me.GroupBox_SectionMaterial.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_RotationsTranslations.ResumeLayout(False)
        Me.GroupBox_RotationsTranslations.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SelfWeight.ResumeLayout(False)
        Me.GroupBox_SelfWeight.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents Label_Member As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_LocationRotation As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_EndNode As System.Windows.Forms.Label
    Friend WithEvents ComboBox_StartNode As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_StartNode As System.Windows.Forms.Label
    Friend WithEvents TextBox_Rotation As System.Windows.Forms.TextBox
    Friend WithEvents Label_Rotation As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Unitdeg As System.Windows.Forms.Label
    Friend WithEvents GroupBox_SectionMaterial As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Section As System.Windows.Forms.TextBox
    Friend WithEvents Label_Section As System.Windows.Forms.Label
    Friend WithEvents Button_SelectSection As System.Windows.Forms.Button
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_SelectMaterial As System.Windows.Forms.Button
    Friend WithEvents TextBox_Material As System.Windows.Forms.TextBox
    Friend WithEvents Label_Material As System.Windows.Forms.Label
    Friend WithEvents GroupBox_RotationsTranslations As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_RZs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RYs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RXs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UZs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UYs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UXs As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox_RZe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RYe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RXe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UZe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UYe As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UXe As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Unitm As System.Windows.Forms.Label
    Friend WithEvents TextBox_Lenght As System.Windows.Forms.TextBox
    Friend WithEvents Label_Length As System.Windows.Forms.Label
    Friend WithEvents ComboBox_EndNode As System.Windows.Forms.ComboBox
    Friend WithEvents Label_End As System.Windows.Forms.Label
    Friend WithEvents Label_Start As System.Windows.Forms.Label
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox_SelfWeight As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Load As System.Windows.Forms.TextBox
    Friend WithEvents Label_UnitkN_Per_m As System.Windows.Forms.Label
    Friend WithEvents LabelUnitkN As System.Windows.Forms.Label
    Friend WithEvents TextBox_TotalLoad As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_SelfWeight As System.Windows.Forms.GroupBox

End Class
