<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertiesColumnFooting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertiesColumnFooting))
        Me.GroupBox_PierDimensions = New System.Windows.Forms.GroupBox
        Me.Label_PierHeight = New System.Windows.Forms.Label
        Me.TextBox_Height = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label_y = New System.Windows.Forms.Label
        Me.TextBox_y = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox_x = New System.Windows.Forms.TextBox
        Me.Label_PierLength = New System.Windows.Forms.Label
        Me.TextBox_PierLenght = New System.Windows.Forms.TextBox
        Me.Label_PierWidth = New System.Windows.Forms.Label
        Me.TextBox_PierWidth = New System.Windows.Forms.TextBox
        Me.GroupBox_DimensionMaterial = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label_Thickness = New System.Windows.Forms.Label
        Me.TextBox_Thickness = New System.Windows.Forms.TextBox
        Me.Label_Length = New System.Windows.Forms.Label
        Me.TextBox_Lenght = New System.Windows.Forms.TextBox
        Me.Label_Width = New System.Windows.Forms.Label
        Me.TextBox_Width = New System.Windows.Forms.TextBox
        Me.Label_Material = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Button_SelectMaterial = New System.Windows.Forms.Button
        Me.TextBox_Material = New System.Windows.Forms.TextBox
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.LabelFooting = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox_LocationRotation = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox_Rotation = New System.Windows.Forms.TextBox
        Me.Label_Rotation = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ComboBox_Support = New System.Windows.Forms.ComboBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label_Support = New System.Windows.Forms.Label
        Me.GroupBox_PierDimensions.SuspendLayout()
        Me.GroupBox_DimensionMaterial.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LocationRotation.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_PierDimensions
        '
        Me.GroupBox_PierDimensions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label_PierHeight)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_Height)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label18)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label17)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label16)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label15)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label_y)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_y)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label11)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_x)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label_PierLength)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_PierLenght)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label_PierWidth)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_PierWidth)
        Me.GroupBox_PierDimensions.Location = New System.Drawing.Point(7, 378)
        Me.GroupBox_PierDimensions.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_PierDimensions.Name = "GroupBox_PierDimensions"
        Me.GroupBox_PierDimensions.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_PierDimensions.Size = New System.Drawing.Size(453, 171)
        Me.GroupBox_PierDimensions.TabIndex = 68
        Me.GroupBox_PierDimensions.TabStop = False
        Me.GroupBox_PierDimensions.Text = "Pier Dimensions"
        '
        'Label_PierHeight
        '
        Me.Label_PierHeight.AutoSize = True
        Me.Label_PierHeight.Location = New System.Drawing.Point(42, 114)
        Me.Label_PierHeight.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_PierHeight.Name = "Label_PierHeight"
        Me.Label_PierHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_PierHeight.Size = New System.Drawing.Size(56, 20)
        Me.Label_PierHeight.TabIndex = 90
        Me.Label_PierHeight.Text = "Height"
        '
        'TextBox_Height
        '
        Me.TextBox_Height.Location = New System.Drawing.Point(115, 109)
        Me.TextBox_Height.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_Height.Name = "TextBox_Height"
        Me.TextBox_Height.Size = New System.Drawing.Size(94, 26)
        Me.TextBox_Height.TabIndex = 89
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(414, 74)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(30, 20)
        Me.Label18.TabIndex = 88
        Me.Label18.Text = "[m]"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(414, 34)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(30, 20)
        Me.Label17.TabIndex = 87
        Me.Label17.Text = "[m]"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(221, 74)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 20)
        Me.Label16.TabIndex = 86
        Me.Label16.Text = "[m]"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(221, 34)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 20)
        Me.Label15.TabIndex = 85
        Me.Label15.Text = "[m]"
        '
        'Label_y
        '
        Me.Label_y.AutoSize = True
        Me.Label_y.Location = New System.Drawing.Point(282, 74)
        Me.Label_y.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_y.Name = "Label_y"
        Me.Label_y.Size = New System.Drawing.Size(16, 20)
        Me.Label_y.TabIndex = 85
        Me.Label_y.Text = "y"
        '
        'TextBox_y
        '
        Me.TextBox_y.Location = New System.Drawing.Point(309, 69)
        Me.TextBox_y.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_y.Name = "TextBox_y"
        Me.TextBox_y.Size = New System.Drawing.Size(94, 26)
        Me.TextBox_y.TabIndex = 84
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(81, 74)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(16, 20)
        Me.Label11.TabIndex = 83
        Me.Label11.Text = "x"
        '
        'TextBox_x
        '
        Me.TextBox_x.Location = New System.Drawing.Point(115, 69)
        Me.TextBox_x.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_x.Name = "TextBox_x"
        Me.TextBox_x.Size = New System.Drawing.Size(94, 26)
        Me.TextBox_x.TabIndex = 82
        '
        'Label_PierLength
        '
        Me.Label_PierLength.AutoSize = True
        Me.Label_PierLength.Location = New System.Drawing.Point(248, 34)
        Me.Label_PierLength.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_PierLength.Name = "Label_PierLength"
        Me.Label_PierLength.Size = New System.Drawing.Size(59, 20)
        Me.Label_PierLength.TabIndex = 81
        Me.Label_PierLength.Text = "Length"
        '
        'TextBox_PierLenght
        '
        Me.TextBox_PierLenght.Location = New System.Drawing.Point(309, 29)
        Me.TextBox_PierLenght.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_PierLenght.Name = "TextBox_PierLenght"
        Me.TextBox_PierLenght.Size = New System.Drawing.Size(94, 26)
        Me.TextBox_PierLenght.TabIndex = 80
        '
        'Label_PierWidth
        '
        Me.Label_PierWidth.AutoSize = True
        Me.Label_PierWidth.Location = New System.Drawing.Point(42, 34)
        Me.Label_PierWidth.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_PierWidth.Name = "Label_PierWidth"
        Me.Label_PierWidth.Size = New System.Drawing.Size(50, 20)
        Me.Label_PierWidth.TabIndex = 79
        Me.Label_PierWidth.Text = "Width"
        '
        'TextBox_PierWidth
        '
        Me.TextBox_PierWidth.Location = New System.Drawing.Point(115, 29)
        Me.TextBox_PierWidth.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_PierWidth.Name = "TextBox_PierWidth"
        Me.TextBox_PierWidth.Size = New System.Drawing.Size(94, 26)
        Me.TextBox_PierWidth.TabIndex = 78
        '
        'GroupBox_DimensionMaterial
        '
        Me.GroupBox_DimensionMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.Label14)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.Label13)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.Label12)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.Label_Thickness)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.TextBox_Thickness)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.Label_Length)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.TextBox_Lenght)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.Label_Width)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.TextBox_Width)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.Label_Material)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.PictureBox6)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.Button_SelectMaterial)
        Me.GroupBox_DimensionMaterial.Controls.Add(Me.TextBox_Material)
        Me.GroupBox_DimensionMaterial.Location = New System.Drawing.Point(7, 174)
        Me.GroupBox_DimensionMaterial.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_DimensionMaterial.Name = "GroupBox_DimensionMaterial"
        Me.GroupBox_DimensionMaterial.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_DimensionMaterial.Size = New System.Drawing.Size(453, 195)
        Me.GroupBox_DimensionMaterial.TabIndex = 66
        Me.GroupBox_DimensionMaterial.TabStop = False
        Me.GroupBox_DimensionMaterial.Text = "Dimension, Material"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(236, 77)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 20)
        Me.Label14.TabIndex = 84
        Me.Label14.Text = "[m]"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(236, 117)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 20)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "[m]"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(236, 157)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 20)
        Me.Label12.TabIndex = 82
        Me.Label12.Text = "[m]"
        '
        'Label_Thickness
        '
        Me.Label_Thickness.AutoSize = True
        Me.Label_Thickness.Location = New System.Drawing.Point(42, 157)
        Me.Label_Thickness.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Thickness.Name = "Label_Thickness"
        Me.Label_Thickness.Size = New System.Drawing.Size(80, 20)
        Me.Label_Thickness.TabIndex = 81
        Me.Label_Thickness.Text = "Thickness"
        '
        'TextBox_Thickness
        '
        Me.TextBox_Thickness.Location = New System.Drawing.Point(138, 152)
        Me.TextBox_Thickness.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_Thickness.Name = "TextBox_Thickness"
        Me.TextBox_Thickness.Size = New System.Drawing.Size(87, 26)
        Me.TextBox_Thickness.TabIndex = 80
        '
        'Label_Length
        '
        Me.Label_Length.AutoSize = True
        Me.Label_Length.Location = New System.Drawing.Point(47, 117)
        Me.Label_Length.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Length.Name = "Label_Length"
        Me.Label_Length.Size = New System.Drawing.Size(59, 20)
        Me.Label_Length.TabIndex = 77
        Me.Label_Length.Text = "Length"
        '
        'TextBox_Lenght
        '
        Me.TextBox_Lenght.Location = New System.Drawing.Point(138, 112)
        Me.TextBox_Lenght.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_Lenght.Name = "TextBox_Lenght"
        Me.TextBox_Lenght.Size = New System.Drawing.Size(87, 26)
        Me.TextBox_Lenght.TabIndex = 76
        '
        'Label_Width
        '
        Me.Label_Width.AutoSize = True
        Me.Label_Width.Location = New System.Drawing.Point(47, 77)
        Me.Label_Width.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Width.Name = "Label_Width"
        Me.Label_Width.Size = New System.Drawing.Size(50, 20)
        Me.Label_Width.TabIndex = 75
        Me.Label_Width.Text = "Width"
        '
        'TextBox_Width
        '
        Me.TextBox_Width.Location = New System.Drawing.Point(138, 72)
        Me.TextBox_Width.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_Width.Name = "TextBox_Width"
        Me.TextBox_Width.Size = New System.Drawing.Size(87, 26)
        Me.TextBox_Width.TabIndex = 74
        '
        'Label_Material
        '
        Me.Label_Material.AutoSize = True
        Me.Label_Material.Location = New System.Drawing.Point(47, 37)
        Me.Label_Material.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Material.Name = "Label_Material"
        Me.Label_Material.Size = New System.Drawing.Size(65, 20)
        Me.Label_Material.TabIndex = 72
        Me.Label_Material.Text = "Material"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(9, 29)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 71
        Me.PictureBox6.TabStop = False
        '
        'Button_SelectMaterial
        '
        Me.Button_SelectMaterial.Location = New System.Drawing.Point(331, 29)
        Me.Button_SelectMaterial.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Button_SelectMaterial.Name = "Button_SelectMaterial"
        Me.Button_SelectMaterial.Size = New System.Drawing.Size(113, 35)
        Me.Button_SelectMaterial.TabIndex = 70
        Me.Button_SelectMaterial.Text = "Select..."
        Me.Button_SelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBox_Material
        '
        Me.TextBox_Material.Location = New System.Drawing.Point(138, 32)
        Me.TextBox_Material.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_Material.Name = "TextBox_Material"
        Me.TextBox_Material.Size = New System.Drawing.Size(178, 26)
        Me.TextBox_Material.TabIndex = 69
        '
        'TextBoxName
        '
        Me.TextBoxName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxName.Location = New System.Drawing.Point(123, 5)
        Me.TextBoxName.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(240, 26)
        Me.TextBoxName.TabIndex = 65
        '
        'LabelFooting
        '
        Me.LabelFooting.AutoSize = True
        Me.LabelFooting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFooting.Location = New System.Drawing.Point(7, 11)
        Me.LabelFooting.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelFooting.Name = "LabelFooting"
        Me.LabelFooting.Size = New System.Drawing.Size(69, 20)
        Me.LabelFooting.TabIndex = 62
        Me.LabelFooting.Text = "Footing:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(401, 5)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 49)
        Me.PictureBox1.TabIndex = 63
        Me.PictureBox1.TabStop = False
        '
        'GroupBox_LocationRotation
        '
        Me.GroupBox_LocationRotation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label4)
        Me.GroupBox_LocationRotation.Controls.Add(Me.TextBox_Rotation)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label_Rotation)
        Me.GroupBox_LocationRotation.Controls.Add(Me.PictureBox2)
        Me.GroupBox_LocationRotation.Controls.Add(Me.ComboBox_Support)
        Me.GroupBox_LocationRotation.Controls.Add(Me.PictureBox3)
        Me.GroupBox_LocationRotation.Controls.Add(Me.Label_Support)
        Me.GroupBox_LocationRotation.Location = New System.Drawing.Point(7, 51)
        Me.GroupBox_LocationRotation.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_LocationRotation.Name = "GroupBox_LocationRotation"
        Me.GroupBox_LocationRotation.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_LocationRotation.Size = New System.Drawing.Size(453, 114)
        Me.GroupBox_LocationRotation.TabIndex = 64
        Me.GroupBox_LocationRotation.TabStop = False
        Me.GroupBox_LocationRotation.Text = "Location, Rotation"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(299, 72)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 20)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "deg"
        '
        'TextBox_Rotation
        '
        Me.TextBox_Rotation.Location = New System.Drawing.Point(153, 69)
        Me.TextBox_Rotation.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_Rotation.Name = "TextBox_Rotation"
        Me.TextBox_Rotation.Size = New System.Drawing.Size(133, 26)
        Me.TextBox_Rotation.TabIndex = 65
        '
        'Label_Rotation
        '
        Me.Label_Rotation.AutoSize = True
        Me.Label_Rotation.Location = New System.Drawing.Point(50, 74)
        Me.Label_Rotation.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Rotation.Name = "Label_Rotation"
        Me.Label_Rotation.Size = New System.Drawing.Size(70, 20)
        Me.Label_Rotation.TabIndex = 64
        Me.Label_Rotation.Text = "Rotation"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(9, 71)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(36, 37)
        Me.PictureBox2.TabIndex = 63
        Me.PictureBox2.TabStop = False
        '
        'ComboBox_Support
        '
        Me.ComboBox_Support.FormattingEnabled = True
        Me.ComboBox_Support.Location = New System.Drawing.Point(153, 27)
        Me.ComboBox_Support.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.ComboBox_Support.Name = "ComboBox_Support"
        Me.ComboBox_Support.Size = New System.Drawing.Size(168, 28)
        Me.ComboBox_Support.TabIndex = 59
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(9, 29)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox3.TabIndex = 58
        Me.PictureBox3.TabStop = False
        '
        'Label_Support
        '
        Me.Label_Support.AutoSize = True
        Me.Label_Support.Location = New System.Drawing.Point(47, 32)
        Me.Label_Support.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Support.Name = "Label_Support"
        Me.Label_Support.Size = New System.Drawing.Size(66, 20)
        Me.Label_Support.TabIndex = 57
        Me.Label_Support.Text = "Support"
        '
        'PropertiesColumnFooting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_PierDimensions)
        Me.Controls.Add(Me.GroupBox_DimensionMaterial)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.LabelFooting)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox_LocationRotation)
        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Name = "PropertiesColumnFooting"
        Me.Size = New System.Drawing.Size(468, 572)
        Me.GroupBox_PierDimensions.ResumeLayout(False)
        Me.GroupBox_PierDimensions.PerformLayout()
        Me.GroupBox_DimensionMaterial.ResumeLayout(False)
        Me.GroupBox_DimensionMaterial.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LocationRotation.ResumeLayout(False)
        Me.GroupBox_LocationRotation.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_PierDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_DimensionMaterial As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Material As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_SelectMaterial As System.Windows.Forms.Button
    Friend WithEvents TextBox_Material As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelFooting As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_LocationRotation As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Rotation As System.Windows.Forms.TextBox
    Friend WithEvents Label_Rotation As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox_Support As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Support As System.Windows.Forms.Label
    Friend WithEvents Label_Thickness As System.Windows.Forms.Label
    Friend WithEvents TextBox_Thickness As System.Windows.Forms.TextBox
    Friend WithEvents Label_Length As System.Windows.Forms.Label
    Friend WithEvents TextBox_Lenght As System.Windows.Forms.TextBox
    Friend WithEvents Label_Width As System.Windows.Forms.Label
    Friend WithEvents TextBox_Width As System.Windows.Forms.TextBox
    Friend WithEvents Label_PierLength As System.Windows.Forms.Label
    Friend WithEvents TextBox_PierLenght As System.Windows.Forms.TextBox
    Friend WithEvents Label_PierWidth As System.Windows.Forms.Label
    Friend WithEvents TextBox_PierWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label_y As System.Windows.Forms.Label
    Friend WithEvents TextBox_y As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox_x As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label_PierHeight As System.Windows.Forms.Label
    Friend WithEvents TextBox_Height As System.Windows.Forms.TextBox
End Class
