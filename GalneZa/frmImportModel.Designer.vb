<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportModel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportModel))
        Me.GroupBox_SourceFile = New System.Windows.Forms.GroupBox()
        Me.Label_FilePath = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button_Browse = New System.Windows.Forms.Button()
        Me.TextBox_File = New System.Windows.Forms.TextBox()
        Me.GroupBox_ScaleLocation = New System.Windows.Forms.GroupBox()
        Me.Label_GravityDirection = New System.Windows.Forms.Label()
        Me.ComboBox_GravityDirection = New System.Windows.Forms.ComboBox()
        Me.ComboBox_rounding = New System.Windows.Forms.ComboBox()
        Me.Label_RoundingTo = New System.Windows.Forms.Label()
        Me.ComboBox_Location = New System.Windows.Forms.ComboBox()
        Me.Label_LocationOf = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBox_z = New System.Windows.Forms.TextBox()
        Me.TextBox_y = New System.Windows.Forms.TextBox()
        Me.TextBox_x = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label_Location = New System.Windows.Forms.Label()
        Me.ComboBox_Units = New System.Windows.Forms.ComboBox()
        Me.Label_DXFUnit = New System.Windows.Forms.Label()
        Me.ComboBox_TypeOfMembers = New System.Windows.Forms.ComboBox()
        Me.Label_SectionType = New System.Windows.Forms.Label()
        Me.Button_Select = New System.Windows.Forms.Button()
        Me.TextBox_Section = New System.Windows.Forms.TextBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.GroupBox_ProfileSection = New System.Windows.Forms.GroupBox()
        Me.PictureBox_Section = New System.Windows.Forms.PictureBox()
        Me.Label_Section = New System.Windows.Forms.Label()
        Me.ImageList_SectionImages = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox_Material = New System.Windows.Forms.GroupBox()
        Me.Label_Material = New System.Windows.Forms.Label()
        Me.Button_SelectMaterial = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TextBox_Material = New System.Windows.Forms.TextBox()
        Me.GroupBox_SourceFile.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ScaleLocation.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ProfileSection.SuspendLayout()
        CType(Me.PictureBox_Section, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Material.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_SourceFile
        '
        Me.GroupBox_SourceFile.Controls.Add(Me.Label_FilePath)
        Me.GroupBox_SourceFile.Controls.Add(Me.PictureBox1)
        Me.GroupBox_SourceFile.Controls.Add(Me.Button_Browse)
        Me.GroupBox_SourceFile.Controls.Add(Me.TextBox_File)
        Me.GroupBox_SourceFile.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox_SourceFile.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SourceFile.Name = "GroupBox_SourceFile"
        Me.GroupBox_SourceFile.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SourceFile.Size = New System.Drawing.Size(438, 194)
        Me.GroupBox_SourceFile.TabIndex = 0
        Me.GroupBox_SourceFile.TabStop = False
        Me.GroupBox_SourceFile.Text = "Source File"
        '
        'Label_FilePath
        '
        Me.Label_FilePath.AutoSize = True
        Me.Label_FilePath.Location = New System.Drawing.Point(11, 100)
        Me.Label_FilePath.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_FilePath.Name = "Label_FilePath"
        Me.Label_FilePath.Size = New System.Drawing.Size(208, 25)
        Me.Label_FilePath.TabIndex = 3
        Me.Label_FilePath.Text = "Autocad DXF file path:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Button_Browse
        '
        Me.Button_Browse.Location = New System.Drawing.Point(288, 76)
        Me.Button_Browse.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Browse.Name = "Button_Browse"
        Me.Button_Browse.Size = New System.Drawing.Size(138, 42)
        Me.Button_Browse.TabIndex = 0
        Me.Button_Browse.Text = "Browse..."
        Me.Button_Browse.UseVisualStyleBackColor = True
        '
        'TextBox_File
        '
        Me.TextBox_File.Location = New System.Drawing.Point(11, 129)
        Me.TextBox_File.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_File.Name = "TextBox_File"
        Me.TextBox_File.Size = New System.Drawing.Size(411, 29)
        Me.TextBox_File.TabIndex = 1
        '
        'GroupBox_ScaleLocation
        '
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label_GravityDirection)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.ComboBox_GravityDirection)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.ComboBox_rounding)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label_RoundingTo)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.ComboBox_Location)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label_LocationOf)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label6)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label5)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label4)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.PictureBox2)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.TextBox_z)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.TextBox_y)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.TextBox_x)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label7)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label8)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label9)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label_Location)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.ComboBox_Units)
        Me.GroupBox_ScaleLocation.Controls.Add(Me.Label_DXFUnit)
        Me.GroupBox_ScaleLocation.Location = New System.Drawing.Point(22, 228)
        Me.GroupBox_ScaleLocation.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_ScaleLocation.Name = "GroupBox_ScaleLocation"
        Me.GroupBox_ScaleLocation.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_ScaleLocation.Size = New System.Drawing.Size(436, 383)
        Me.GroupBox_ScaleLocation.TabIndex = 1
        Me.GroupBox_ScaleLocation.TabStop = False
        Me.GroupBox_ScaleLocation.Text = "Scale, location"
        '
        'Label_GravityDirection
        '
        Me.Label_GravityDirection.AutoSize = True
        Me.Label_GravityDirection.Location = New System.Drawing.Point(9, 330)
        Me.Label_GravityDirection.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_GravityDirection.Name = "Label_GravityDirection"
        Me.Label_GravityDirection.Size = New System.Drawing.Size(151, 25)
        Me.Label_GravityDirection.TabIndex = 29
        Me.Label_GravityDirection.Text = "Gravity direction"
        '
        'ComboBox_GravityDirection
        '
        Me.ComboBox_GravityDirection.FormattingEnabled = True
        Me.ComboBox_GravityDirection.Items.AddRange(New Object() {"Z", "Y (2D Autocad)", "X"})
        Me.ComboBox_GravityDirection.Location = New System.Drawing.Point(202, 325)
        Me.ComboBox_GravityDirection.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_GravityDirection.Name = "ComboBox_GravityDirection"
        Me.ComboBox_GravityDirection.Size = New System.Drawing.Size(219, 32)
        Me.ComboBox_GravityDirection.TabIndex = 8
        '
        'ComboBox_rounding
        '
        Me.ComboBox_rounding.FormattingEnabled = True
        Me.ComboBox_rounding.Items.AddRange(New Object() {"-", "0.1 mm", "1 mm", "10 mm", "100 mm", "1 m"})
        Me.ComboBox_rounding.Location = New System.Drawing.Point(202, 275)
        Me.ComboBox_rounding.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_rounding.Name = "ComboBox_rounding"
        Me.ComboBox_rounding.Size = New System.Drawing.Size(219, 32)
        Me.ComboBox_rounding.TabIndex = 7
        '
        'Label_RoundingTo
        '
        Me.Label_RoundingTo.AutoSize = True
        Me.Label_RoundingTo.Location = New System.Drawing.Point(9, 281)
        Me.Label_RoundingTo.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RoundingTo.Name = "Label_RoundingTo"
        Me.Label_RoundingTo.Size = New System.Drawing.Size(116, 25)
        Me.Label_RoundingTo.TabIndex = 24
        Me.Label_RoundingTo.Text = "Rounding to"
        '
        'ComboBox_Location
        '
        Me.ComboBox_Location.FormattingEnabled = True
        Me.ComboBox_Location.Items.AddRange(New Object() {"DXF Origin", "Corner +x+y+z", "Corner -x+y+z", "Corner -x-y+z", "Corner +x-y+z", "Corner +x+y-z", "Corner -x+y-z", "Corner -x-y-z", "Corner +x-y-z"})
        Me.ComboBox_Location.Location = New System.Drawing.Point(202, 227)
        Me.ComboBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_Location.Name = "ComboBox_Location"
        Me.ComboBox_Location.Size = New System.Drawing.Size(219, 32)
        Me.ComboBox_Location.TabIndex = 6
        '
        'Label_LocationOf
        '
        Me.Label_LocationOf.AutoSize = True
        Me.Label_LocationOf.Location = New System.Drawing.Point(9, 233)
        Me.Label_LocationOf.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_LocationOf.Name = "Label_LocationOf"
        Me.Label_LocationOf.Size = New System.Drawing.Size(122, 25)
        Me.Label_LocationOf.TabIndex = 22
        Me.Label_LocationOf.Text = "Location of..."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(356, 185)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 25)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "[m]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(356, 138)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 25)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "[m]"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(356, 94)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 25)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "[m]"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = CType(resources.GetObject("PictureBox2.InitialImage"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(132, 124)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 18
        Me.PictureBox2.TabStop = False
        '
        'TextBox_z
        '
        Me.TextBox_z.Location = New System.Drawing.Point(266, 179)
        Me.TextBox_z.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_z.Name = "TextBox_z"
        Me.TextBox_z.Size = New System.Drawing.Size(76, 29)
        Me.TextBox_z.TabIndex = 5
        Me.TextBox_z.Text = "0"
        Me.TextBox_z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_y
        '
        Me.TextBox_y.Location = New System.Drawing.Point(266, 133)
        Me.TextBox_y.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_y.Name = "TextBox_y"
        Me.TextBox_y.Size = New System.Drawing.Size(76, 29)
        Me.TextBox_y.TabIndex = 4
        Me.TextBox_y.Text = "0"
        Me.TextBox_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_x
        '
        Me.TextBox_x.Location = New System.Drawing.Point(266, 89)
        Me.TextBox_x.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_x.Name = "TextBox_x"
        Me.TextBox_x.Size = New System.Drawing.Size(76, 29)
        Me.TextBox_x.TabIndex = 3
        Me.TextBox_x.Text = "0"
        Me.TextBox_x.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(222, 185)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 25)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "z"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(222, 138)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 25)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "y"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(222, 94)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(22, 25)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "x"
        '
        'Label_Location
        '
        Me.Label_Location.AutoSize = True
        Me.Label_Location.Location = New System.Drawing.Point(9, 102)
        Me.Label_Location.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Location.Name = "Label_Location"
        Me.Label_Location.Size = New System.Drawing.Size(86, 25)
        Me.Label_Location.TabIndex = 2
        Me.Label_Location.Text = "Location"
        '
        'ComboBox_Units
        '
        Me.ComboBox_Units.FormattingEnabled = True
        Me.ComboBox_Units.Items.AddRange(New Object() {"Millimeters", "Centimeters", "Metres", "Inches", "Feet"})
        Me.ComboBox_Units.Location = New System.Drawing.Point(227, 39)
        Me.ComboBox_Units.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_Units.Name = "ComboBox_Units"
        Me.ComboBox_Units.Size = New System.Drawing.Size(193, 32)
        Me.ComboBox_Units.TabIndex = 2
        '
        'Label_DXFUnit
        '
        Me.Label_DXFUnit.AutoSize = True
        Me.Label_DXFUnit.Location = New System.Drawing.Point(9, 44)
        Me.Label_DXFUnit.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_DXFUnit.Name = "Label_DXFUnit"
        Me.Label_DXFUnit.Size = New System.Drawing.Size(141, 25)
        Me.Label_DXFUnit.TabIndex = 0
        Me.Label_DXFUnit.Text = "Unit of DXF file"
        '
        'ComboBox_TypeOfMembers
        '
        Me.ComboBox_TypeOfMembers.FormattingEnabled = True
        Me.ComboBox_TypeOfMembers.Items.AddRange(New Object() {"Steel", "Timber", "Concrete rectangle"})
        Me.ComboBox_TypeOfMembers.Location = New System.Drawing.Point(205, 30)
        Me.ComboBox_TypeOfMembers.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_TypeOfMembers.Name = "ComboBox_TypeOfMembers"
        Me.ComboBox_TypeOfMembers.Size = New System.Drawing.Size(219, 32)
        Me.ComboBox_TypeOfMembers.TabIndex = 9
        '
        'Label_SectionType
        '
        Me.Label_SectionType.AutoSize = True
        Me.Label_SectionType.Location = New System.Drawing.Point(11, 30)
        Me.Label_SectionType.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_SectionType.Name = "Label_SectionType"
        Me.Label_SectionType.Size = New System.Drawing.Size(120, 25)
        Me.Label_SectionType.TabIndex = 8
        Me.Label_SectionType.Text = "Section type"
        '
        'Button_Select
        '
        Me.Button_Select.Location = New System.Drawing.Point(284, 136)
        Me.Button_Select.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Select.Name = "Button_Select"
        Me.Button_Select.Size = New System.Drawing.Size(138, 42)
        Me.Button_Select.TabIndex = 10
        Me.Button_Select.Text = "Select..."
        Me.Button_Select.UseVisualStyleBackColor = True
        '
        'TextBox_Section
        '
        Me.TextBox_Section.Location = New System.Drawing.Point(202, 190)
        Me.TextBox_Section.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Section.Name = "TextBox_Section"
        Me.TextBox_Section.Size = New System.Drawing.Size(219, 29)
        Me.TextBox_Section.TabIndex = 11
        '
        'Button_OK
        '
        Me.Button_OK.Image = CType(resources.GetObject("Button_OK.Image"), System.Drawing.Image)
        Me.Button_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_OK.Location = New System.Drawing.Point(285, 1018)
        Me.Button_OK.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(165, 42)
        Me.Button_OK.TabIndex = 14
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'GroupBox_ProfileSection
        '
        Me.GroupBox_ProfileSection.Controls.Add(Me.ComboBox_TypeOfMembers)
        Me.GroupBox_ProfileSection.Controls.Add(Me.PictureBox_Section)
        Me.GroupBox_ProfileSection.Controls.Add(Me.Button_Select)
        Me.GroupBox_ProfileSection.Controls.Add(Me.Label_SectionType)
        Me.GroupBox_ProfileSection.Controls.Add(Me.Label_Section)
        Me.GroupBox_ProfileSection.Controls.Add(Me.TextBox_Section)
        Me.GroupBox_ProfileSection.Location = New System.Drawing.Point(22, 623)
        Me.GroupBox_ProfileSection.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_ProfileSection.Name = "GroupBox_ProfileSection"
        Me.GroupBox_ProfileSection.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_ProfileSection.Size = New System.Drawing.Size(436, 231)
        Me.GroupBox_ProfileSection.TabIndex = 43
        Me.GroupBox_ProfileSection.TabStop = False
        Me.GroupBox_ProfileSection.Text = "Section"
        '
        'PictureBox_Section
        '
        Me.PictureBox_Section.Image = CType(resources.GetObject("PictureBox_Section.Image"), System.Drawing.Image)
        Me.PictureBox_Section.Location = New System.Drawing.Point(15, 59)
        Me.PictureBox_Section.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_Section.Name = "PictureBox_Section"
        Me.PictureBox_Section.Size = New System.Drawing.Size(59, 70)
        Me.PictureBox_Section.TabIndex = 7
        Me.PictureBox_Section.TabStop = False
        '
        'Label_Section
        '
        Me.Label_Section.AutoSize = True
        Me.Label_Section.Location = New System.Drawing.Point(9, 186)
        Me.Label_Section.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Section.Name = "Label_Section"
        Me.Label_Section.Size = New System.Drawing.Size(84, 25)
        Me.Label_Section.TabIndex = 6
        Me.Label_Section.Text = "Section:"
        '
        'ImageList_SectionImages
        '
        Me.ImageList_SectionImages.ImageStream = CType(resources.GetObject("ImageList_SectionImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_SectionImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_SectionImages.Images.SetKeyName(0, "SteelSection.png")
        Me.ImageList_SectionImages.Images.SetKeyName(1, "TimberSection.png")
        Me.ImageList_SectionImages.Images.SetKeyName(2, "ConcreteSection.png")
        '
        'GroupBox_Material
        '
        Me.GroupBox_Material.Controls.Add(Me.Label_Material)
        Me.GroupBox_Material.Controls.Add(Me.Button_SelectMaterial)
        Me.GroupBox_Material.Controls.Add(Me.PictureBox3)
        Me.GroupBox_Material.Controls.Add(Me.TextBox_Material)
        Me.GroupBox_Material.Location = New System.Drawing.Point(22, 866)
        Me.GroupBox_Material.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Material.Name = "GroupBox_Material"
        Me.GroupBox_Material.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Material.Size = New System.Drawing.Size(438, 140)
        Me.GroupBox_Material.TabIndex = 48
        Me.GroupBox_Material.TabStop = False
        Me.GroupBox_Material.Text = "Material"
        '
        'Label_Material
        '
        Me.Label_Material.AutoSize = True
        Me.Label_Material.Location = New System.Drawing.Point(13, 96)
        Me.Label_Material.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Material.Name = "Label_Material"
        Me.Label_Material.Size = New System.Drawing.Size(87, 25)
        Me.Label_Material.TabIndex = 11
        Me.Label_Material.Text = "Material:"
        '
        'Button_SelectMaterial
        '
        Me.Button_SelectMaterial.Location = New System.Drawing.Point(282, 35)
        Me.Button_SelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SelectMaterial.Name = "Button_SelectMaterial"
        Me.Button_SelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.Button_SelectMaterial.TabIndex = 12
        Me.Button_SelectMaterial.Text = "Select..."
        Me.Button_SelectMaterial.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.InitialImage = Nothing
        Me.PictureBox3.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 8
        Me.PictureBox3.TabStop = False
        '
        'TextBox_Material
        '
        Me.TextBox_Material.Location = New System.Drawing.Point(202, 90)
        Me.TextBox_Material.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Material.Name = "TextBox_Material"
        Me.TextBox_Material.Size = New System.Drawing.Size(220, 29)
        Me.TextBox_Material.TabIndex = 13
        '
        'frmImportModel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(480, 1085)
        Me.Controls.Add(Me.GroupBox_Material)
        Me.Controls.Add(Me.GroupBox_ProfileSection)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.GroupBox_ScaleLocation)
        Me.Controls.Add(Me.GroupBox_SourceFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportModel"
        Me.Text = "Import DXF"
        Me.GroupBox_SourceFile.ResumeLayout(False)
        Me.GroupBox_SourceFile.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ScaleLocation.ResumeLayout(False)
        Me.GroupBox_ScaleLocation.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ProfileSection.ResumeLayout(False)
        Me.GroupBox_ProfileSection.PerformLayout()
        CType(Me.PictureBox_Section, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Material.ResumeLayout(False)
        Me.GroupBox_Material.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_SourceFile As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_FilePath As System.Windows.Forms.Label
    Friend WithEvents Button_Browse As System.Windows.Forms.Button
    Friend WithEvents TextBox_File As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_ScaleLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Label_DXFUnit As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Units As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_z As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_y As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_x As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Location As System.Windows.Forms.ComboBox
    Friend WithEvents Label_LocationOf As System.Windows.Forms.Label
    Friend WithEvents Button_Select As System.Windows.Forms.Button
    Friend WithEvents TextBox_Section As System.Windows.Forms.TextBox
    Friend WithEvents Label_Location As System.Windows.Forms.Label
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents ComboBox_TypeOfMembers As System.Windows.Forms.ComboBox
    Friend WithEvents Label_SectionType As System.Windows.Forms.Label
    Friend WithEvents ComboBox_rounding As System.Windows.Forms.ComboBox
    Friend WithEvents Label_RoundingTo As System.Windows.Forms.Label
    Friend WithEvents GroupBox_ProfileSection As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox_Section As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Section As System.Windows.Forms.Label
    Friend WithEvents ImageList_SectionImages As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox_Material As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Material As System.Windows.Forms.Label
    Friend WithEvents Button_SelectMaterial As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Material As System.Windows.Forms.TextBox
    Friend WithEvents Label_GravityDirection As System.Windows.Forms.Label
    Friend WithEvents ComboBox_GravityDirection As System.Windows.Forms.ComboBox

End Class
