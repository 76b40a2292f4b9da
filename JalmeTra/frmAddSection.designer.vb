<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddSection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddSection))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox_ProfileSection = New System.Windows.Forms.GroupBox()
        Me.ComboBox_SubType = New System.Windows.Forms.ComboBox()
        Me.Label_SubType = New System.Windows.Forms.Label()
        Me.ComboBox_TypeOfMembers = New System.Windows.Forms.ComboBox()
        Me.PictureBox_Section = New System.Windows.Forms.PictureBox()
        Me.Label_SectionType = New System.Windows.Forms.Label()
        Me.Label_SectionName = New System.Windows.Forms.Label()
        Me.TextBox_SectionName = New System.Windows.Forms.TextBox()
        Me.GroupBox_RectangularDimensions = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox_rectWidth = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_RectWidth = New System.Windows.Forms.Label()
        Me.TextBox_RectHeight = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label_RectHeight = New System.Windows.Forms.Label()
        Me.ImageList_SectionImages = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox_SteelIBeamDimensions = New System.Windows.Forms.GroupBox()
        Me.TextBox_I_h = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label_I_h = New System.Windows.Forms.Label()
        Me.TextBox_I_tf = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label_I_tf = New System.Windows.Forms.Label()
        Me.TextBox_I_w = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label_I_w = New System.Windows.Forms.Label()
        Me.TextBox_I_tw = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label_I_tw = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_SteelBoxDimensions = New System.Windows.Forms.GroupBox()
        Me.TextBox_Box_g = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label_BOx_g = New System.Windows.Forms.Label()
        Me.TextBox_Box_wl = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label_Box_wl = New System.Windows.Forms.Label()
        Me.TextBox_Box_h = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label_Box_h = New System.Windows.Forms.Label()
        Me.TextBox_Box_tf = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label_Box_tf = New System.Windows.Forms.Label()
        Me.TextBox_Box_wt = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label_Box_wt = New System.Windows.Forms.Label()
        Me.TextBox_box_tw = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label_Box_tw = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_SteelCircularDimension = New System.Windows.Forms.GroupBox()
        Me.TextBox_CircWidth = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label_circwidth = New System.Windows.Forms.Label()
        Me.TextBox_Circtw = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label_circTw = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_DimensionsColdU = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox_U_h = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label_U_h = New System.Windows.Forms.Label()
        Me.TextBox_U_tf = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label_U_tf = New System.Windows.Forms.Label()
        Me.TextBox_Uw = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label_U_w = New System.Windows.Forms.Label()
        Me.TextBox_U_tw = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label_U_tw = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_DimensionsColdRHS = New System.Windows.Forms.GroupBox()
        Me.TextBox_RHS_r = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label_RHS_r = New System.Windows.Forms.Label()
        Me.TextBox_RHS_tw = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label_RHS_tw = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.TextBox_RHS_w = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label_RHS_w = New System.Windows.Forms.Label()
        Me.TextBox_RHS_h = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label_RHS_h = New System.Windows.Forms.Label()
        Me.GroupBox_ProfileSection.SuspendLayout()
        CType(Me.PictureBox_Section, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_RectangularDimensions.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SteelIBeamDimensions.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SteelBoxDimensions.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SteelCircularDimension.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_DimensionsColdU.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_DimensionsColdRHS.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(22, 871)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(260, 42)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "Add"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(293, 871)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(165, 42)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox_ProfileSection
        '
        Me.GroupBox_ProfileSection.Controls.Add(Me.ComboBox_SubType)
        Me.GroupBox_ProfileSection.Controls.Add(Me.Label_SubType)
        Me.GroupBox_ProfileSection.Controls.Add(Me.ComboBox_TypeOfMembers)
        Me.GroupBox_ProfileSection.Controls.Add(Me.PictureBox_Section)
        Me.GroupBox_ProfileSection.Controls.Add(Me.Label_SectionType)
        Me.GroupBox_ProfileSection.Controls.Add(Me.Label_SectionName)
        Me.GroupBox_ProfileSection.Controls.Add(Me.TextBox_SectionName)
        Me.GroupBox_ProfileSection.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox_ProfileSection.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_ProfileSection.Name = "GroupBox_ProfileSection"
        Me.GroupBox_ProfileSection.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_ProfileSection.Size = New System.Drawing.Size(436, 199)
        Me.GroupBox_ProfileSection.TabIndex = 44
        Me.GroupBox_ProfileSection.TabStop = False
        Me.GroupBox_ProfileSection.Text = "Section"
        '
        'ComboBox_SubType
        '
        Me.ComboBox_SubType.FormattingEnabled = True
        Me.ComboBox_SubType.Items.AddRange(New Object() {"Steel", "Timber", "Concrete rectangle"})
        Me.ComboBox_SubType.Location = New System.Drawing.Point(215, 76)
        Me.ComboBox_SubType.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_SubType.Name = "ComboBox_SubType"
        Me.ComboBox_SubType.Size = New System.Drawing.Size(208, 32)
        Me.ComboBox_SubType.TabIndex = 11
        '
        'Label_SubType
        '
        Me.Label_SubType.AutoSize = True
        Me.Label_SubType.Location = New System.Drawing.Point(83, 81)
        Me.Label_SubType.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_SubType.Name = "Label_SubType"
        Me.Label_SubType.Size = New System.Drawing.Size(98, 25)
        Me.Label_SubType.TabIndex = 10
        Me.Label_SubType.Text = "Sub Type"
        '
        'ComboBox_TypeOfMembers
        '
        Me.ComboBox_TypeOfMembers.FormattingEnabled = True
        Me.ComboBox_TypeOfMembers.Items.AddRange(New Object() {"Steel", "Timber", "Concrete rectangle"})
        Me.ComboBox_TypeOfMembers.Location = New System.Drawing.Point(215, 30)
        Me.ComboBox_TypeOfMembers.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_TypeOfMembers.Name = "ComboBox_TypeOfMembers"
        Me.ComboBox_TypeOfMembers.Size = New System.Drawing.Size(208, 32)
        Me.ComboBox_TypeOfMembers.TabIndex = 9
        '
        'PictureBox_Section
        '
        Me.PictureBox_Section.Image = CType(resources.GetObject("PictureBox_Section.Image"), System.Drawing.Image)
        Me.PictureBox_Section.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox_Section.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_Section.Name = "PictureBox_Section"
        Me.PictureBox_Section.Size = New System.Drawing.Size(59, 70)
        Me.PictureBox_Section.TabIndex = 7
        Me.PictureBox_Section.TabStop = False
        '
        'Label_SectionType
        '
        Me.Label_SectionType.AutoSize = True
        Me.Label_SectionType.Location = New System.Drawing.Point(83, 35)
        Me.Label_SectionType.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_SectionType.Name = "Label_SectionType"
        Me.Label_SectionType.Size = New System.Drawing.Size(120, 25)
        Me.Label_SectionType.TabIndex = 8
        Me.Label_SectionType.Text = "Section type"
        '
        'Label_SectionName
        '
        Me.Label_SectionName.AutoSize = True
        Me.Label_SectionName.Location = New System.Drawing.Point(11, 111)
        Me.Label_SectionName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_SectionName.Name = "Label_SectionName"
        Me.Label_SectionName.Size = New System.Drawing.Size(141, 25)
        Me.Label_SectionName.TabIndex = 6
        Me.Label_SectionName.Text = "Section Name:"
        '
        'TextBox_SectionName
        '
        Me.TextBox_SectionName.Location = New System.Drawing.Point(17, 138)
        Me.TextBox_SectionName.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_SectionName.Name = "TextBox_SectionName"
        Me.TextBox_SectionName.Size = New System.Drawing.Size(404, 29)
        Me.TextBox_SectionName.TabIndex = 4
        '
        'GroupBox_RectangularDimensions
        '
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.Label7)
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.Label6)
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.PictureBox1)
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.TextBox_rectWidth)
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.Label4)
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.Label_RectWidth)
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.TextBox_RectHeight)
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.Label3)
        Me.GroupBox_RectangularDimensions.Controls.Add(Me.Label_RectHeight)
        Me.GroupBox_RectangularDimensions.Location = New System.Drawing.Point(22, 233)
        Me.GroupBox_RectangularDimensions.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_RectangularDimensions.Name = "GroupBox_RectangularDimensions"
        Me.GroupBox_RectangularDimensions.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_RectangularDimensions.Size = New System.Drawing.Size(436, 628)
        Me.GroupBox_RectangularDimensions.TabIndex = 45
        Me.GroupBox_RectangularDimensions.TabStop = False
        Me.GroupBox_RectangularDimensions.Text = "Dimensions"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Window
        Me.Label7.Location = New System.Drawing.Point(101, 57)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "w"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Window
        Me.Label6.Location = New System.Drawing.Point(213, 170)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 25)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "h"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(407, 255)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'TextBox_rectWidth
        '
        Me.TextBox_rectWidth.Location = New System.Drawing.Point(152, 354)
        Me.TextBox_rectWidth.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_rectWidth.Name = "TextBox_rectWidth"
        Me.TextBox_rectWidth.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_rectWidth.TabIndex = 5
        Me.TextBox_rectWidth.Text = "300"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(321, 360)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 25)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "mm"
        '
        'Label_RectWidth
        '
        Me.Label_RectWidth.AutoSize = True
        Me.Label_RectWidth.Location = New System.Drawing.Point(15, 360)
        Me.Label_RectWidth.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RectWidth.Name = "Label_RectWidth"
        Me.Label_RectWidth.Size = New System.Drawing.Size(96, 25)
        Me.Label_RectWidth.TabIndex = 3
        Me.Label_RectWidth.Text = "Width (w)"
        '
        'TextBox_RectHeight
        '
        Me.TextBox_RectHeight.Location = New System.Drawing.Point(152, 306)
        Me.TextBox_RectHeight.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_RectHeight.Name = "TextBox_RectHeight"
        Me.TextBox_RectHeight.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_RectHeight.TabIndex = 2
        Me.TextBox_RectHeight.Text = "500"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(321, 312)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 25)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "mm"
        '
        'Label_RectHeight
        '
        Me.Label_RectHeight.AutoSize = True
        Me.Label_RectHeight.Location = New System.Drawing.Point(15, 312)
        Me.Label_RectHeight.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RectHeight.Name = "Label_RectHeight"
        Me.Label_RectHeight.Size = New System.Drawing.Size(98, 25)
        Me.Label_RectHeight.TabIndex = 0
        Me.Label_RectHeight.Text = "Height (h)"
        '
        'ImageList_SectionImages
        '
        Me.ImageList_SectionImages.ImageStream = CType(resources.GetObject("ImageList_SectionImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_SectionImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_SectionImages.Images.SetKeyName(0, "SteelSection.png")
        Me.ImageList_SectionImages.Images.SetKeyName(1, "TimberSection.png")
        Me.ImageList_SectionImages.Images.SetKeyName(2, "ConcreteSection.png")
        '
        'GroupBox_SteelIBeamDimensions
        '
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.TextBox_I_h)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label32)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label_I_h)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.TextBox_I_tf)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label35)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label_I_tf)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.TextBox_I_w)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label37)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label_I_w)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.TextBox_I_tw)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label39)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label_I_tw)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label30)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label28)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label20)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.Label26)
        Me.GroupBox_SteelIBeamDimensions.Controls.Add(Me.PictureBox5)
        Me.GroupBox_SteelIBeamDimensions.Location = New System.Drawing.Point(22, 233)
        Me.GroupBox_SteelIBeamDimensions.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SteelIBeamDimensions.Name = "GroupBox_SteelIBeamDimensions"
        Me.GroupBox_SteelIBeamDimensions.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SteelIBeamDimensions.Size = New System.Drawing.Size(436, 628)
        Me.GroupBox_SteelIBeamDimensions.TabIndex = 46
        Me.GroupBox_SteelIBeamDimensions.TabStop = False
        Me.GroupBox_SteelIBeamDimensions.Text = "Dimensions"
        '
        'TextBox_I_h
        '
        Me.TextBox_I_h.Location = New System.Drawing.Point(163, 329)
        Me.TextBox_I_h.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_I_h.Name = "TextBox_I_h"
        Me.TextBox_I_h.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_I_h.TabIndex = 85
        Me.TextBox_I_h.Text = "300"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(332, 334)
        Me.Label32.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 25)
        Me.Label32.TabIndex = 84
        Me.Label32.Text = "mm"
        '
        'Label_I_h
        '
        Me.Label_I_h.AutoSize = True
        Me.Label_I_h.Location = New System.Drawing.Point(26, 334)
        Me.Label_I_h.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_I_h.Name = "Label_I_h"
        Me.Label_I_h.Size = New System.Drawing.Size(98, 25)
        Me.Label_I_h.TabIndex = 83
        Me.Label_I_h.Text = "Height (h)"
        '
        'TextBox_I_tf
        '
        Me.TextBox_I_tf.Location = New System.Drawing.Point(163, 473)
        Me.TextBox_I_tf.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_I_tf.Name = "TextBox_I_tf"
        Me.TextBox_I_tf.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_I_tf.TabIndex = 82
        Me.TextBox_I_tf.Text = "8"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(332, 478)
        Me.Label35.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(44, 25)
        Me.Label35.TabIndex = 81
        Me.Label35.Text = "mm"
        '
        'Label_I_tf
        '
        Me.Label_I_tf.AutoSize = True
        Me.Label_I_tf.Location = New System.Drawing.Point(26, 478)
        Me.Label_I_tf.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_I_tf.Name = "Label_I_tf"
        Me.Label_I_tf.Size = New System.Drawing.Size(80, 25)
        Me.Label_I_tf.TabIndex = 80
        Me.Label_I_tf.Text = "Wall (tf)"
        '
        'TextBox_I_w
        '
        Me.TextBox_I_w.Location = New System.Drawing.Point(163, 377)
        Me.TextBox_I_w.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_I_w.Name = "TextBox_I_w"
        Me.TextBox_I_w.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_I_w.TabIndex = 79
        Me.TextBox_I_w.Text = "200"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(332, 382)
        Me.Label37.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(44, 25)
        Me.Label37.TabIndex = 78
        Me.Label37.Text = "mm"
        '
        'Label_I_w
        '
        Me.Label_I_w.AutoSize = True
        Me.Label_I_w.Location = New System.Drawing.Point(26, 382)
        Me.Label_I_w.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_I_w.Name = "Label_I_w"
        Me.Label_I_w.Size = New System.Drawing.Size(96, 25)
        Me.Label_I_w.TabIndex = 77
        Me.Label_I_w.Text = "Width (w)"
        '
        'TextBox_I_tw
        '
        Me.TextBox_I_tw.Location = New System.Drawing.Point(163, 425)
        Me.TextBox_I_tw.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_I_tw.Name = "TextBox_I_tw"
        Me.TextBox_I_tw.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_I_tw.TabIndex = 76
        Me.TextBox_I_tw.Text = "6"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(332, 430)
        Me.Label39.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(44, 25)
        Me.Label39.TabIndex = 75
        Me.Label39.Text = "mm"
        '
        'Label_I_tw
        '
        Me.Label_I_tw.AutoSize = True
        Me.Label_I_tw.Location = New System.Drawing.Point(26, 430)
        Me.Label_I_tw.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_I_tw.Name = "Label_I_tw"
        Me.Label_I_tw.Size = New System.Drawing.Size(89, 25)
        Me.Label_I_tw.TabIndex = 74
        Me.Label_I_tw.Text = "Wall (tw)"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.SystemColors.Window
        Me.Label30.Location = New System.Drawing.Point(270, 181)
        Me.Label30.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(23, 25)
        Me.Label30.TabIndex = 73
        Me.Label30.Text = "h"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.SystemColors.Window
        Me.Label28.Location = New System.Drawing.Point(158, 55)
        Me.Label28.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(26, 25)
        Me.Label28.TabIndex = 72
        Me.Label28.Text = "w"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Window
        Me.Label20.Location = New System.Drawing.Point(119, 181)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(31, 25)
        Me.Label20.TabIndex = 71
        Me.Label20.Text = "tw"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.Window
        Me.Label26.Location = New System.Drawing.Point(62, 231)
        Me.Label26.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(22, 25)
        Me.Label26.TabIndex = 70
        Me.Label26.Text = "tf"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(407, 255)
        Me.PictureBox5.TabIndex = 8
        Me.PictureBox5.TabStop = False
        '
        'GroupBox_SteelBoxDimensions
        '
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.TextBox_Box_g)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label33)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label_BOx_g)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.TextBox_Box_wl)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label31)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label_Box_wl)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.TextBox_Box_h)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label18)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label_Box_h)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.TextBox_Box_tf)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label25)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label_Box_tf)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.TextBox_Box_wt)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label27)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label_Box_wt)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.TextBox_box_tw)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label29)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label_Box_tw)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label16)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label14)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label12)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label10)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label5)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.Label2)
        Me.GroupBox_SteelBoxDimensions.Controls.Add(Me.PictureBox4)
        Me.GroupBox_SteelBoxDimensions.Location = New System.Drawing.Point(22, 233)
        Me.GroupBox_SteelBoxDimensions.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SteelBoxDimensions.Name = "GroupBox_SteelBoxDimensions"
        Me.GroupBox_SteelBoxDimensions.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SteelBoxDimensions.Size = New System.Drawing.Size(436, 628)
        Me.GroupBox_SteelBoxDimensions.TabIndex = 47
        Me.GroupBox_SteelBoxDimensions.TabStop = False
        Me.GroupBox_SteelBoxDimensions.Text = "Dimensions"
        '
        'TextBox_Box_g
        '
        Me.TextBox_Box_g.Location = New System.Drawing.Point(182, 554)
        Me.TextBox_Box_g.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Box_g.Name = "TextBox_Box_g"
        Me.TextBox_Box_g.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_Box_g.TabIndex = 92
        Me.TextBox_Box_g.Text = "20"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(350, 559)
        Me.Label33.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(44, 25)
        Me.Label33.TabIndex = 91
        Me.Label33.Text = "mm"
        '
        'Label_BOx_g
        '
        Me.Label_BOx_g.AutoSize = True
        Me.Label_BOx_g.Location = New System.Drawing.Point(18, 559)
        Me.Label_BOx_g.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_BOx_g.Name = "Label_BOx_g"
        Me.Label_BOx_g.Size = New System.Drawing.Size(79, 25)
        Me.Label_BOx_g.TabIndex = 90
        Me.Label_BOx_g.Text = "Gap (g)"
        '
        'TextBox_Box_wl
        '
        Me.TextBox_Box_wl.Location = New System.Drawing.Point(182, 410)
        Me.TextBox_Box_wl.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Box_wl.Name = "TextBox_Box_wl"
        Me.TextBox_Box_wl.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_Box_wl.TabIndex = 89
        Me.TextBox_Box_wl.Text = "250"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(350, 415)
        Me.Label31.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(44, 25)
        Me.Label31.TabIndex = 88
        Me.Label31.Text = "mm"
        '
        'Label_Box_wl
        '
        Me.Label_Box_wl.AutoSize = True
        Me.Label_Box_wl.Location = New System.Drawing.Point(18, 415)
        Me.Label_Box_wl.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Box_wl.Name = "Label_Box_wl"
        Me.Label_Box_wl.Size = New System.Drawing.Size(100, 25)
        Me.Label_Box_wl.TabIndex = 87
        Me.Label_Box_wl.Text = "Width (wl)"
        '
        'TextBox_Box_h
        '
        Me.TextBox_Box_h.Location = New System.Drawing.Point(182, 314)
        Me.TextBox_Box_h.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Box_h.Name = "TextBox_Box_h"
        Me.TextBox_Box_h.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_Box_h.TabIndex = 86
        Me.TextBox_Box_h.Text = "400"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(350, 319)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 25)
        Me.Label18.TabIndex = 85
        Me.Label18.Text = "mm"
        '
        'Label_Box_h
        '
        Me.Label_Box_h.AutoSize = True
        Me.Label_Box_h.Location = New System.Drawing.Point(18, 319)
        Me.Label_Box_h.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Box_h.Name = "Label_Box_h"
        Me.Label_Box_h.Size = New System.Drawing.Size(98, 25)
        Me.Label_Box_h.TabIndex = 84
        Me.Label_Box_h.Text = "Height (h)"
        '
        'TextBox_Box_tf
        '
        Me.TextBox_Box_tf.Location = New System.Drawing.Point(182, 506)
        Me.TextBox_Box_tf.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Box_tf.Name = "TextBox_Box_tf"
        Me.TextBox_Box_tf.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_Box_tf.TabIndex = 83
        Me.TextBox_Box_tf.Text = "8"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(350, 511)
        Me.Label25.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 25)
        Me.Label25.TabIndex = 82
        Me.Label25.Text = "mm"
        '
        'Label_Box_tf
        '
        Me.Label_Box_tf.AutoSize = True
        Me.Label_Box_tf.Location = New System.Drawing.Point(18, 511)
        Me.Label_Box_tf.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Box_tf.Name = "Label_Box_tf"
        Me.Label_Box_tf.Size = New System.Drawing.Size(80, 25)
        Me.Label_Box_tf.TabIndex = 81
        Me.Label_Box_tf.Text = "Wall (tf)"
        '
        'TextBox_Box_wt
        '
        Me.TextBox_Box_wt.Location = New System.Drawing.Point(182, 362)
        Me.TextBox_Box_wt.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Box_wt.Name = "TextBox_Box_wt"
        Me.TextBox_Box_wt.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_Box_wt.TabIndex = 80
        Me.TextBox_Box_wt.Text = "250"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(350, 367)
        Me.Label27.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(44, 25)
        Me.Label27.TabIndex = 79
        Me.Label27.Text = "mm"
        '
        'Label_Box_wt
        '
        Me.Label_Box_wt.AutoSize = True
        Me.Label_Box_wt.Location = New System.Drawing.Point(18, 367)
        Me.Label_Box_wt.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Box_wt.Name = "Label_Box_wt"
        Me.Label_Box_wt.Size = New System.Drawing.Size(101, 25)
        Me.Label_Box_wt.TabIndex = 78
        Me.Label_Box_wt.Text = "Width (wt)"
        '
        'TextBox_box_tw
        '
        Me.TextBox_box_tw.Location = New System.Drawing.Point(182, 458)
        Me.TextBox_box_tw.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_box_tw.Name = "TextBox_box_tw"
        Me.TextBox_box_tw.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_box_tw.TabIndex = 77
        Me.TextBox_box_tw.Text = "6"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(350, 463)
        Me.Label29.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(44, 25)
        Me.Label29.TabIndex = 76
        Me.Label29.Text = "mm"
        '
        'Label_Box_tw
        '
        Me.Label_Box_tw.AutoSize = True
        Me.Label_Box_tw.Location = New System.Drawing.Point(18, 463)
        Me.Label_Box_tw.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Box_tw.Name = "Label_Box_tw"
        Me.Label_Box_tw.Size = New System.Drawing.Size(89, 25)
        Me.Label_Box_tw.TabIndex = 75
        Me.Label_Box_tw.Text = "Wall (tw)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Window
        Me.Label16.Location = New System.Drawing.Point(180, 150)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 25)
        Me.Label16.TabIndex = 74
        Me.Label16.Text = "g"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Window
        Me.Label14.Location = New System.Drawing.Point(249, 159)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(23, 25)
        Me.Label14.TabIndex = 73
        Me.Label14.Text = "h"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Window
        Me.Label12.Location = New System.Drawing.Point(110, 55)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 25)
        Me.Label12.TabIndex = 72
        Me.Label12.Text = "wt"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Window
        Me.Label10.Location = New System.Drawing.Point(108, 257)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 25)
        Me.Label10.TabIndex = 71
        Me.Label10.Text = "wl"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.Location = New System.Drawing.Point(44, 159)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 25)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "tw"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.Location = New System.Drawing.Point(24, 174)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 25)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "tf"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(407, 255)
        Me.PictureBox4.TabIndex = 8
        Me.PictureBox4.TabStop = False
        '
        'GroupBox_SteelCircularDimension
        '
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.TextBox_CircWidth)
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.Label9)
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.Label_circwidth)
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.TextBox_Circtw)
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.Label11)
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.Label_circTw)
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.Label8)
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.Label1)
        Me.GroupBox_SteelCircularDimension.Controls.Add(Me.PictureBox2)
        Me.GroupBox_SteelCircularDimension.Location = New System.Drawing.Point(22, 233)
        Me.GroupBox_SteelCircularDimension.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SteelCircularDimension.Name = "GroupBox_SteelCircularDimension"
        Me.GroupBox_SteelCircularDimension.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SteelCircularDimension.Size = New System.Drawing.Size(436, 628)
        Me.GroupBox_SteelCircularDimension.TabIndex = 48
        Me.GroupBox_SteelCircularDimension.TabStop = False
        Me.GroupBox_SteelCircularDimension.Text = "Dimensions"
        '
        'TextBox_CircWidth
        '
        Me.TextBox_CircWidth.Location = New System.Drawing.Point(171, 380)
        Me.TextBox_CircWidth.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_CircWidth.Name = "TextBox_CircWidth"
        Me.TextBox_CircWidth.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_CircWidth.TabIndex = 53
        Me.TextBox_CircWidth.Text = "300"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(332, 386)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 25)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "mm"
        '
        'Label_circwidth
        '
        Me.Label_circwidth.AutoSize = True
        Me.Label_circwidth.Location = New System.Drawing.Point(24, 386)
        Me.Label_circwidth.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_circwidth.Name = "Label_circwidth"
        Me.Label_circwidth.Size = New System.Drawing.Size(96, 25)
        Me.Label_circwidth.TabIndex = 51
        Me.Label_circwidth.Text = "Width (w)"
        '
        'TextBox_Circtw
        '
        Me.TextBox_Circtw.Location = New System.Drawing.Point(171, 332)
        Me.TextBox_Circtw.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Circtw.Name = "TextBox_Circtw"
        Me.TextBox_Circtw.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_Circtw.TabIndex = 50
        Me.TextBox_Circtw.Text = "8"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(332, 338)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 25)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "mm"
        '
        'Label_circTw
        '
        Me.Label_circTw.AutoSize = True
        Me.Label_circTw.Location = New System.Drawing.Point(24, 338)
        Me.Label_circTw.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_circTw.Name = "Label_circTw"
        Me.Label_circTw.Size = New System.Drawing.Size(89, 25)
        Me.Label_circTw.TabIndex = 48
        Me.Label_circTw.Text = "Wall (tw)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Window
        Me.Label8.Location = New System.Drawing.Point(86, 260)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 25)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "tw"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.Location = New System.Drawing.Point(220, 151)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 25)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "w"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(407, 255)
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'GroupBox_DimensionsColdU
        '
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label24)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label23)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label22)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label21)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.TextBox_U_h)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label19)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label_U_h)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.TextBox_U_tf)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label17)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label_U_tf)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.TextBox_Uw)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label13)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label_U_w)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.TextBox_U_tw)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label15)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.Label_U_tw)
        Me.GroupBox_DimensionsColdU.Controls.Add(Me.PictureBox3)
        Me.GroupBox_DimensionsColdU.Location = New System.Drawing.Point(22, 233)
        Me.GroupBox_DimensionsColdU.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_DimensionsColdU.Name = "GroupBox_DimensionsColdU"
        Me.GroupBox_DimensionsColdU.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_DimensionsColdU.Size = New System.Drawing.Size(436, 628)
        Me.GroupBox_DimensionsColdU.TabIndex = 49
        Me.GroupBox_DimensionsColdU.TabStop = False
        Me.GroupBox_DimensionsColdU.Text = "Dimensions"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.Window
        Me.Label24.Location = New System.Drawing.Point(55, 153)
        Me.Label24.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(31, 25)
        Me.Label24.TabIndex = 69
        Me.Label24.Text = "tw"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.SystemColors.Window
        Me.Label23.Location = New System.Drawing.Point(50, 220)
        Me.Label23.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(22, 25)
        Me.Label23.TabIndex = 68
        Me.Label23.Text = "tf"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Window
        Me.Label22.Location = New System.Drawing.Point(242, 164)
        Me.Label22.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(23, 25)
        Me.Label22.TabIndex = 67
        Me.Label22.Text = "h"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.Window
        Me.Label21.Location = New System.Drawing.Point(143, 52)
        Me.Label21.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(26, 25)
        Me.Label21.TabIndex = 66
        Me.Label21.Text = "w"
        '
        'TextBox_U_h
        '
        Me.TextBox_U_h.Location = New System.Drawing.Point(171, 325)
        Me.TextBox_U_h.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_U_h.Name = "TextBox_U_h"
        Me.TextBox_U_h.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_U_h.TabIndex = 65
        Me.TextBox_U_h.Text = "300"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(339, 330)
        Me.Label19.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 25)
        Me.Label19.TabIndex = 64
        Me.Label19.Text = "mm"
        '
        'Label_U_h
        '
        Me.Label_U_h.AutoSize = True
        Me.Label_U_h.Location = New System.Drawing.Point(28, 330)
        Me.Label_U_h.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_U_h.Name = "Label_U_h"
        Me.Label_U_h.Size = New System.Drawing.Size(98, 25)
        Me.Label_U_h.TabIndex = 63
        Me.Label_U_h.Text = "Height (h)"
        '
        'TextBox_U_tf
        '
        Me.TextBox_U_tf.Location = New System.Drawing.Point(171, 469)
        Me.TextBox_U_tf.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_U_tf.Name = "TextBox_U_tf"
        Me.TextBox_U_tf.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_U_tf.TabIndex = 62
        Me.TextBox_U_tf.Text = "8"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(339, 474)
        Me.Label17.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 25)
        Me.Label17.TabIndex = 61
        Me.Label17.Text = "mm"
        '
        'Label_U_tf
        '
        Me.Label_U_tf.AutoSize = True
        Me.Label_U_tf.Location = New System.Drawing.Point(28, 474)
        Me.Label_U_tf.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_U_tf.Name = "Label_U_tf"
        Me.Label_U_tf.Size = New System.Drawing.Size(80, 25)
        Me.Label_U_tf.TabIndex = 60
        Me.Label_U_tf.Text = "Wall (tf)"
        '
        'TextBox_Uw
        '
        Me.TextBox_Uw.Location = New System.Drawing.Point(171, 373)
        Me.TextBox_Uw.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Uw.Name = "TextBox_Uw"
        Me.TextBox_Uw.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_Uw.TabIndex = 59
        Me.TextBox_Uw.Text = "200"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(339, 378)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 25)
        Me.Label13.TabIndex = 58
        Me.Label13.Text = "mm"
        '
        'Label_U_w
        '
        Me.Label_U_w.AutoSize = True
        Me.Label_U_w.Location = New System.Drawing.Point(28, 378)
        Me.Label_U_w.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_U_w.Name = "Label_U_w"
        Me.Label_U_w.Size = New System.Drawing.Size(96, 25)
        Me.Label_U_w.TabIndex = 57
        Me.Label_U_w.Text = "Width (w)"
        '
        'TextBox_U_tw
        '
        Me.TextBox_U_tw.Location = New System.Drawing.Point(171, 421)
        Me.TextBox_U_tw.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_U_tw.Name = "TextBox_U_tw"
        Me.TextBox_U_tw.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_U_tw.TabIndex = 56
        Me.TextBox_U_tw.Text = "6"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(339, 426)
        Me.Label15.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 25)
        Me.Label15.TabIndex = 55
        Me.Label15.Text = "mm"
        '
        'Label_U_tw
        '
        Me.Label_U_tw.AutoSize = True
        Me.Label_U_tw.Location = New System.Drawing.Point(28, 426)
        Me.Label_U_tw.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_U_tw.Name = "Label_U_tw"
        Me.Label_U_tw.Size = New System.Drawing.Size(89, 25)
        Me.Label_U_tw.TabIndex = 54
        Me.Label_U_tw.Text = "Wall (tw)"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(407, 255)
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'GroupBox_DimensionsColdRHS
        '
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.TextBox_RHS_r)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label42)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label_RHS_r)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.TextBox_RHS_tw)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label40)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label_RHS_tw)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label43)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label34)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label36)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.PictureBox6)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.TextBox_RHS_w)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label38)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label_RHS_w)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.TextBox_RHS_h)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label41)
        Me.GroupBox_DimensionsColdRHS.Controls.Add(Me.Label_RHS_h)
        Me.GroupBox_DimensionsColdRHS.Location = New System.Drawing.Point(22, 233)
        Me.GroupBox_DimensionsColdRHS.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_DimensionsColdRHS.Name = "GroupBox_DimensionsColdRHS"
        Me.GroupBox_DimensionsColdRHS.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_DimensionsColdRHS.Size = New System.Drawing.Size(436, 628)
        Me.GroupBox_DimensionsColdRHS.TabIndex = 50
        Me.GroupBox_DimensionsColdRHS.TabStop = False
        Me.GroupBox_DimensionsColdRHS.Text = "Dimensions"
        '
        'TextBox_RHS_r
        '
        Me.TextBox_RHS_r.Location = New System.Drawing.Point(152, 450)
        Me.TextBox_RHS_r.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_RHS_r.Name = "TextBox_RHS_r"
        Me.TextBox_RHS_r.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_RHS_r.TabIndex = 15
        Me.TextBox_RHS_r.Text = "5"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(321, 456)
        Me.Label42.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(44, 25)
        Me.Label42.TabIndex = 14
        Me.Label42.Text = "mm"
        '
        'Label_RHS_r
        '
        Me.Label_RHS_r.AutoSize = True
        Me.Label_RHS_r.Location = New System.Drawing.Point(15, 456)
        Me.Label_RHS_r.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RHS_r.Name = "Label_RHS_r"
        Me.Label_RHS_r.Size = New System.Drawing.Size(139, 25)
        Me.Label_RHS_r.TabIndex = 13
        Me.Label_RHS_r.Text = "Inner radius (r)"
        '
        'TextBox_RHS_tw
        '
        Me.TextBox_RHS_tw.Location = New System.Drawing.Point(152, 402)
        Me.TextBox_RHS_tw.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_RHS_tw.Name = "TextBox_RHS_tw"
        Me.TextBox_RHS_tw.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_RHS_tw.TabIndex = 12
        Me.TextBox_RHS_tw.Text = "5"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(321, 408)
        Me.Label40.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(44, 25)
        Me.Label40.TabIndex = 11
        Me.Label40.Text = "mm"
        '
        'Label_RHS_tw
        '
        Me.Label_RHS_tw.AutoSize = True
        Me.Label_RHS_tw.Location = New System.Drawing.Point(15, 408)
        Me.Label_RHS_tw.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RHS_tw.Name = "Label_RHS_tw"
        Me.Label_RHS_tw.Size = New System.Drawing.Size(89, 25)
        Me.Label_RHS_tw.TabIndex = 10
        Me.Label_RHS_tw.Text = "Wall (tw)"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.SystemColors.Window
        Me.Label43.Location = New System.Drawing.Point(20, 183)
        Me.Label43.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(31, 25)
        Me.Label43.TabIndex = 9
        Me.Label43.Text = "tw"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.Window
        Me.Label34.Location = New System.Drawing.Point(101, 57)
        Me.Label34.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(26, 25)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "w"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.SystemColors.Window
        Me.Label36.Location = New System.Drawing.Point(213, 170)
        Me.Label36.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(23, 25)
        Me.Label36.TabIndex = 7
        Me.Label36.Text = "h"
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(407, 255)
        Me.PictureBox6.TabIndex = 6
        Me.PictureBox6.TabStop = False
        '
        'TextBox_RHS_w
        '
        Me.TextBox_RHS_w.Location = New System.Drawing.Point(152, 354)
        Me.TextBox_RHS_w.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_RHS_w.Name = "TextBox_RHS_w"
        Me.TextBox_RHS_w.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_RHS_w.TabIndex = 5
        Me.TextBox_RHS_w.Text = "200"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(321, 360)
        Me.Label38.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(44, 25)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "mm"
        '
        'Label_RHS_w
        '
        Me.Label_RHS_w.AutoSize = True
        Me.Label_RHS_w.Location = New System.Drawing.Point(15, 360)
        Me.Label_RHS_w.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RHS_w.Name = "Label_RHS_w"
        Me.Label_RHS_w.Size = New System.Drawing.Size(96, 25)
        Me.Label_RHS_w.TabIndex = 3
        Me.Label_RHS_w.Text = "Width (w)"
        '
        'TextBox_RHS_h
        '
        Me.TextBox_RHS_h.Location = New System.Drawing.Point(152, 306)
        Me.TextBox_RHS_h.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_RHS_h.Name = "TextBox_RHS_h"
        Me.TextBox_RHS_h.Size = New System.Drawing.Size(154, 29)
        Me.TextBox_RHS_h.TabIndex = 2
        Me.TextBox_RHS_h.Text = "300"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(321, 312)
        Me.Label41.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(44, 25)
        Me.Label41.TabIndex = 1
        Me.Label41.Text = "mm"
        '
        'Label_RHS_h
        '
        Me.Label_RHS_h.AutoSize = True
        Me.Label_RHS_h.Location = New System.Drawing.Point(15, 312)
        Me.Label_RHS_h.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RHS_h.Name = "Label_RHS_h"
        Me.Label_RHS_h.Size = New System.Drawing.Size(98, 25)
        Me.Label_RHS_h.TabIndex = 0
        Me.Label_RHS_h.Text = "Height (h)"
        '
        'frmAddSection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(488, 942)
        Me.Controls.Add(Me.GroupBox_DimensionsColdRHS)
        Me.Controls.Add(Me.GroupBox_SteelBoxDimensions)
        Me.Controls.Add(Me.GroupBox_SteelCircularDimension)
        Me.Controls.Add(Me.GroupBox_DimensionsColdU)
        Me.Controls.Add(Me.GroupBox_ProfileSection)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox_SteelIBeamDimensions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox_RectangularDimensions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddSection"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add New Section"
        Me.TopMost = True
        Me.GroupBox_ProfileSection.ResumeLayout(False)
        Me.GroupBox_ProfileSection.PerformLayout()
        CType(Me.PictureBox_Section, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_RectangularDimensions.ResumeLayout(False)
        Me.GroupBox_RectangularDimensions.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SteelIBeamDimensions.ResumeLayout(False)
        Me.GroupBox_SteelIBeamDimensions.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SteelBoxDimensions.ResumeLayout(False)
        Me.GroupBox_SteelBoxDimensions.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SteelCircularDimension.ResumeLayout(False)
        Me.GroupBox_SteelCircularDimension.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_DimensionsColdU.ResumeLayout(False)
        Me.GroupBox_DimensionsColdU.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_DimensionsColdRHS.ResumeLayout(False)
        Me.GroupBox_DimensionsColdRHS.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox_ProfileSection As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_SubType As System.Windows.Forms.ComboBox
    Friend WithEvents Label_SubType As System.Windows.Forms.Label
    Friend WithEvents ComboBox_TypeOfMembers As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox_Section As System.Windows.Forms.PictureBox
    Friend WithEvents Label_SectionType As System.Windows.Forms.Label
    Friend WithEvents Label_SectionName As System.Windows.Forms.Label
    Friend WithEvents TextBox_SectionName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_RectangularDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList_SectionImages As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox_SteelIBeamDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_SteelCircularDimension As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_SteelBoxDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_DimensionsColdU As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_rectWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_RectWidth As System.Windows.Forms.Label
    Friend WithEvents TextBox_RectHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label_RectHeight As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_CircWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label_circwidth As System.Windows.Forms.Label
    Friend WithEvents TextBox_Circtw As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label_circTw As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox_U_h As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label_U_h As System.Windows.Forms.Label
    Friend WithEvents TextBox_U_tf As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label_U_tf As System.Windows.Forms.Label
    Friend WithEvents TextBox_Uw As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label_U_w As System.Windows.Forms.Label
    Friend WithEvents TextBox_U_tw As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label_U_tw As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Box_g As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label_BOx_g As System.Windows.Forms.Label
    Friend WithEvents TextBox_Box_wl As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label_Box_wl As System.Windows.Forms.Label
    Friend WithEvents TextBox_Box_h As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label_Box_h As System.Windows.Forms.Label
    Friend WithEvents TextBox_Box_tf As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label_Box_tf As System.Windows.Forms.Label
    Friend WithEvents TextBox_Box_wt As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label_Box_wt As System.Windows.Forms.Label
    Friend WithEvents TextBox_box_tw As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label_Box_tw As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox_I_h As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label_I_h As System.Windows.Forms.Label
    Friend WithEvents TextBox_I_tf As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label_I_tf As System.Windows.Forms.Label
    Friend WithEvents TextBox_I_w As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label_I_w As System.Windows.Forms.Label
    Friend WithEvents TextBox_I_tw As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label_I_tw As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_DimensionsColdRHS As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_RHS_w As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label_RHS_w As System.Windows.Forms.Label
    Friend WithEvents TextBox_RHS_h As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label_RHS_h As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TextBox_RHS_r As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label_RHS_r As System.Windows.Forms.Label
    Friend WithEvents TextBox_RHS_tw As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label_RHS_tw As System.Windows.Forms.Label

End Class
