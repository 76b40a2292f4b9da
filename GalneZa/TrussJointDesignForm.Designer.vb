Partial Class TrussJointDesignForm
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrussJointDesignForm))
        Me.GroupBoxDiagonal1 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButtonDiagonal1H = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDiagonal1V = New System.Windows.Forms.RadioButton()
        Me.LabelMaterial1 = New System.Windows.Forms.Label()
        Me.Label_Unitdeg = New System.Windows.Forms.Label()
        Me.TextBoxDiagonal1Section = New System.Windows.Forms.TextBox()
        Me.ButtonDiagonal1SelectMaterial = New System.Windows.Forms.Button()
        Me.TextBoxDigonal1Theta = New System.Windows.Forms.TextBox()
        Me.TextBoxDiagonal1Material = New System.Windows.Forms.TextBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.ButtonDiagonal1SelectSection = New System.Windows.Forms.Button()
        Me.LabelSection1 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxDiagonal1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDiagonal2 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxDiagonal2 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RadioButtonDiagonal2H = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDiagonal2V = New System.Windows.Forms.RadioButton()
        Me.LabelMaterial2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxDiagonal2Section = New System.Windows.Forms.TextBox()
        Me.ButtonDiagonal2SelectMaterial = New System.Windows.Forms.Button()
        Me.TextBoxDigonal2Theta = New System.Windows.Forms.TextBox()
        Me.TextBoxDiagonal2Material = New System.Windows.Forms.TextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.ButtonDiagonal2SelectSection = New System.Windows.Forms.Button()
        Me.LabelSection2 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxVertical3 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxVertical3 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioButtonVertical3H = New System.Windows.Forms.RadioButton()
        Me.RadioButtonVertical3V = New System.Windows.Forms.RadioButton()
        Me.LabelMaterial3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxVertical3Section = New System.Windows.Forms.TextBox()
        Me.ButtonDVertical3SelectMaterial = New System.Windows.Forms.Button()
        Me.TextBoxVertical3Theta = New System.Windows.Forms.TextBox()
        Me.TextBoxVertical3Material = New System.Windows.Forms.TextBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.ButtonVertical3SelectSection = New System.Windows.Forms.Button()
        Me.LabelSection3 = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxVertical4 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxVertical4 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.RadioButtonVertical4H = New System.Windows.Forms.RadioButton()
        Me.RadioButtonVertical4V = New System.Windows.Forms.RadioButton()
        Me.LabelMaterial4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxVertical4Section = New System.Windows.Forms.TextBox()
        Me.ButtonVertical4SelectMaterial = New System.Windows.Forms.Button()
        Me.TextBoxVertical4Theta = New System.Windows.Forms.TextBox()
        Me.TextBoxVertical4Material = New System.Windows.Forms.TextBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.ButtonVertical4SelectSection = New System.Windows.Forms.Button()
        Me.LabelSection4 = New System.Windows.Forms.Label()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.GroupBoxChord = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.RadioButtonChordH = New System.Windows.Forms.RadioButton()
        Me.RadioButtonChordV = New System.Windows.Forms.RadioButton()
        Me.LabelMaterial0 = New System.Windows.Forms.Label()
        Me.TextBoxChordSection = New System.Windows.Forms.TextBox()
        Me.ButtonChordSelectMaterial = New System.Windows.Forms.Button()
        Me.TextBoxChordMaterial = New System.Windows.Forms.TextBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.ButtonChordSelectSection = New System.Windows.Forms.Button()
        Me.LabelSection0 = New System.Windows.Forms.Label()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.GroupboxParameters = New System.Windows.Forms.GroupBox()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxWelda = New System.Windows.Forms.TextBox()
        Me.LabelWeld = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxOverlap = New System.Windows.Forms.TextBox()
        Me.TextBoxGap = New System.Windows.Forms.TextBox()
        Me.RadioButtonOverlap = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGap = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ImageListFail = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxDiagonal1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxDiagonal2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxVertical3.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxVertical4.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxChord.SuspendLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupboxParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxDiagonal1
        '
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label22)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label21)
        Me.GroupBoxDiagonal1.Controls.Add(Me.PictureBox3)
        Me.GroupBoxDiagonal1.Controls.Add(Me.PictureBox1)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label1)
        Me.GroupBoxDiagonal1.Controls.Add(Me.RadioButtonDiagonal1H)
        Me.GroupBoxDiagonal1.Controls.Add(Me.RadioButtonDiagonal1V)
        Me.GroupBoxDiagonal1.Controls.Add(Me.LabelMaterial1)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label_Unitdeg)
        Me.GroupBoxDiagonal1.Controls.Add(Me.TextBoxDiagonal1Section)
        Me.GroupBoxDiagonal1.Controls.Add(Me.ButtonDiagonal1SelectMaterial)
        Me.GroupBoxDiagonal1.Controls.Add(Me.TextBoxDigonal1Theta)
        Me.GroupBoxDiagonal1.Controls.Add(Me.TextBoxDiagonal1Material)
        Me.GroupBoxDiagonal1.Controls.Add(Me.PictureBox7)
        Me.GroupBoxDiagonal1.Controls.Add(Me.ButtonDiagonal1SelectSection)
        Me.GroupBoxDiagonal1.Controls.Add(Me.LabelSection1)
        Me.GroupBoxDiagonal1.Controls.Add(Me.PictureBox6)
        Me.GroupBoxDiagonal1.Location = New System.Drawing.Point(11, 30)
        Me.GroupBoxDiagonal1.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxDiagonal1.Name = "GroupBoxDiagonal1"
        Me.GroupBoxDiagonal1.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxDiagonal1.Size = New System.Drawing.Size(314, 297)
        Me.GroupBoxDiagonal1.TabIndex = 0
        Me.GroupBoxDiagonal1.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(130, 257)
        Me.Label22.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(23, 25)
        Me.Label22.TabIndex = 89
        Me.Label22.Text = "0"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(50, 257)
        Me.Label21.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(34, 25)
        Me.Label21.TabIndex = 88
        Me.Label21.Text = "90"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(53, 223)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox3.TabIndex = 87
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(128, 222)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox1.TabIndex = 84
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(161, 240)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 25)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = "ϴ1"
        '
        'RadioButtonDiagonal1H
        '
        Me.RadioButtonDiagonal1H.AutoSize = True
        Me.RadioButtonDiagonal1H.Location = New System.Drawing.Point(18, 236)
        Me.RadioButtonDiagonal1H.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonDiagonal1H.Name = "RadioButtonDiagonal1H"
        Me.RadioButtonDiagonal1H.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonDiagonal1H.TabIndex = 85
        Me.RadioButtonDiagonal1H.UseVisualStyleBackColor = True
        '
        'RadioButtonDiagonal1V
        '
        Me.RadioButtonDiagonal1V.AutoSize = True
        Me.RadioButtonDiagonal1V.Checked = True
        Me.RadioButtonDiagonal1V.Location = New System.Drawing.Point(94, 236)
        Me.RadioButtonDiagonal1V.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonDiagonal1V.Name = "RadioButtonDiagonal1V"
        Me.RadioButtonDiagonal1V.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonDiagonal1V.TabIndex = 84
        Me.RadioButtonDiagonal1V.TabStop = True
        Me.RadioButtonDiagonal1V.UseVisualStyleBackColor = True
        '
        'LabelMaterial1
        '
        Me.LabelMaterial1.AutoSize = True
        Me.LabelMaterial1.Location = New System.Drawing.Point(59, 137)
        Me.LabelMaterial1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMaterial1.Name = "LabelMaterial1"
        Me.LabelMaterial1.Size = New System.Drawing.Size(81, 25)
        Me.LabelMaterial1.TabIndex = 80
        Me.LabelMaterial1.Text = "Material"
        '
        'Label_Unitdeg
        '
        Me.Label_Unitdeg.AutoSize = True
        Me.Label_Unitdeg.Location = New System.Drawing.Point(281, 240)
        Me.Label_Unitdeg.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Unitdeg.Name = "Label_Unitdeg"
        Me.Label_Unitdeg.Size = New System.Drawing.Size(20, 25)
        Me.Label_Unitdeg.TabIndex = 85
        Me.Label_Unitdeg.Text = "°"
        '
        'TextBoxDiagonal1Section
        '
        Me.TextBoxDiagonal1Section.Enabled = False
        Me.TextBoxDiagonal1Section.Location = New System.Drawing.Point(17, 76)
        Me.TextBoxDiagonal1Section.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxDiagonal1Section.Name = "TextBoxDiagonal1Section"
        Me.TextBoxDiagonal1Section.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxDiagonal1Section.TabIndex = 75
        '
        'ButtonDiagonal1SelectMaterial
        '
        Me.ButtonDiagonal1SelectMaterial.Location = New System.Drawing.Point(161, 127)
        Me.ButtonDiagonal1SelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonDiagonal1SelectMaterial.Name = "ButtonDiagonal1SelectMaterial"
        Me.ButtonDiagonal1SelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.ButtonDiagonal1SelectMaterial.TabIndex = 78
        Me.ButtonDiagonal1SelectMaterial.Text = "Select..."
        Me.ButtonDiagonal1SelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBoxDigonal1Theta
        '
        Me.TextBoxDigonal1Theta.Location = New System.Drawing.Point(204, 234)
        Me.TextBoxDigonal1Theta.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxDigonal1Theta.Name = "TextBoxDigonal1Theta"
        Me.TextBoxDigonal1Theta.Size = New System.Drawing.Size(70, 29)
        Me.TextBoxDigonal1Theta.TabIndex = 84
        '
        'TextBoxDiagonal1Material
        '
        Me.TextBoxDiagonal1Material.Enabled = False
        Me.TextBoxDiagonal1Material.Location = New System.Drawing.Point(17, 181)
        Me.TextBoxDiagonal1Material.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxDiagonal1Material.Name = "TextBoxDiagonal1Material"
        Me.TextBoxDiagonal1Material.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxDiagonal1Material.TabIndex = 77
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(11, 28)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox7.TabIndex = 74
        Me.PictureBox7.TabStop = False
        '
        'ButtonDiagonal1SelectSection
        '
        Me.ButtonDiagonal1SelectSection.Location = New System.Drawing.Point(161, 22)
        Me.ButtonDiagonal1SelectSection.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonDiagonal1SelectSection.Name = "ButtonDiagonal1SelectSection"
        Me.ButtonDiagonal1SelectSection.Size = New System.Drawing.Size(138, 42)
        Me.ButtonDiagonal1SelectSection.TabIndex = 76
        Me.ButtonDiagonal1SelectSection.Text = "Select..."
        Me.ButtonDiagonal1SelectSection.UseVisualStyleBackColor = True
        '
        'LabelSection1
        '
        Me.LabelSection1.AutoSize = True
        Me.LabelSection1.Location = New System.Drawing.Point(51, 31)
        Me.LabelSection1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelSection1.Name = "LabelSection1"
        Me.LabelSection1.Size = New System.Drawing.Size(78, 25)
        Me.LabelSection1.TabIndex = 73
        Me.LabelSection1.Text = "Section"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(11, 127)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 79
        Me.PictureBox6.TabStop = False
        '
        'CheckBoxDiagonal1
        '
        Me.CheckBoxDiagonal1.AutoSize = True
        Me.CheckBoxDiagonal1.Checked = True
        Me.CheckBoxDiagonal1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDiagonal1.Location = New System.Drawing.Point(99, 6)
        Me.CheckBoxDiagonal1.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBoxDiagonal1.Name = "CheckBoxDiagonal1"
        Me.CheckBoxDiagonal1.Size = New System.Drawing.Size(126, 29)
        Me.CheckBoxDiagonal1.TabIndex = 1
        Me.CheckBoxDiagonal1.Text = "Diagonal1"
        Me.CheckBoxDiagonal1.UseVisualStyleBackColor = True
        '
        'CheckBoxDiagonal2
        '
        Me.CheckBoxDiagonal2.AutoSize = True
        Me.CheckBoxDiagonal2.Location = New System.Drawing.Point(431, 6)
        Me.CheckBoxDiagonal2.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBoxDiagonal2.Name = "CheckBoxDiagonal2"
        Me.CheckBoxDiagonal2.Size = New System.Drawing.Size(126, 29)
        Me.CheckBoxDiagonal2.TabIndex = 3
        Me.CheckBoxDiagonal2.Text = "Diagonal2"
        Me.CheckBoxDiagonal2.UseVisualStyleBackColor = True
        '
        'GroupBoxDiagonal2
        '
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label23)
        Me.GroupBoxDiagonal2.Controls.Add(Me.PictureBox2)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label24)
        Me.GroupBoxDiagonal2.Controls.Add(Me.PictureBox4)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label2)
        Me.GroupBoxDiagonal2.Controls.Add(Me.RadioButtonDiagonal2H)
        Me.GroupBoxDiagonal2.Controls.Add(Me.RadioButtonDiagonal2V)
        Me.GroupBoxDiagonal2.Controls.Add(Me.LabelMaterial2)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label4)
        Me.GroupBoxDiagonal2.Controls.Add(Me.TextBoxDiagonal2Section)
        Me.GroupBoxDiagonal2.Controls.Add(Me.ButtonDiagonal2SelectMaterial)
        Me.GroupBoxDiagonal2.Controls.Add(Me.TextBoxDigonal2Theta)
        Me.GroupBoxDiagonal2.Controls.Add(Me.TextBoxDiagonal2Material)
        Me.GroupBoxDiagonal2.Controls.Add(Me.PictureBox5)
        Me.GroupBoxDiagonal2.Controls.Add(Me.ButtonDiagonal2SelectSection)
        Me.GroupBoxDiagonal2.Controls.Add(Me.LabelSection2)
        Me.GroupBoxDiagonal2.Controls.Add(Me.PictureBox8)
        Me.GroupBoxDiagonal2.Location = New System.Drawing.Point(343, 31)
        Me.GroupBoxDiagonal2.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxDiagonal2.Name = "GroupBoxDiagonal2"
        Me.GroupBoxDiagonal2.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxDiagonal2.Size = New System.Drawing.Size(314, 297)
        Me.GroupBoxDiagonal2.TabIndex = 2
        Me.GroupBoxDiagonal2.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(132, 258)
        Me.Label23.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(23, 25)
        Me.Label23.TabIndex = 91
        Me.Label23.Text = "0"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(53, 223)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox2.TabIndex = 87
        Me.PictureBox2.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(51, 258)
        Me.Label24.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(34, 25)
        Me.Label24.TabIndex = 90
        Me.Label24.Text = "90"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(128, 222)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox4.TabIndex = 84
        Me.PictureBox4.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(161, 240)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 25)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "ϴ2"
        '
        'RadioButtonDiagonal2H
        '
        Me.RadioButtonDiagonal2H.AutoSize = True
        Me.RadioButtonDiagonal2H.Location = New System.Drawing.Point(18, 236)
        Me.RadioButtonDiagonal2H.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonDiagonal2H.Name = "RadioButtonDiagonal2H"
        Me.RadioButtonDiagonal2H.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonDiagonal2H.TabIndex = 85
        Me.RadioButtonDiagonal2H.UseVisualStyleBackColor = True
        '
        'RadioButtonDiagonal2V
        '
        Me.RadioButtonDiagonal2V.AutoSize = True
        Me.RadioButtonDiagonal2V.Checked = True
        Me.RadioButtonDiagonal2V.Location = New System.Drawing.Point(94, 236)
        Me.RadioButtonDiagonal2V.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonDiagonal2V.Name = "RadioButtonDiagonal2V"
        Me.RadioButtonDiagonal2V.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonDiagonal2V.TabIndex = 84
        Me.RadioButtonDiagonal2V.TabStop = True
        Me.RadioButtonDiagonal2V.UseVisualStyleBackColor = True
        '
        'LabelMaterial2
        '
        Me.LabelMaterial2.AutoSize = True
        Me.LabelMaterial2.Location = New System.Drawing.Point(59, 137)
        Me.LabelMaterial2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMaterial2.Name = "LabelMaterial2"
        Me.LabelMaterial2.Size = New System.Drawing.Size(81, 25)
        Me.LabelMaterial2.TabIndex = 80
        Me.LabelMaterial2.Text = "Material"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(281, 240)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 25)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "°"
        '
        'TextBoxDiagonal2Section
        '
        Me.TextBoxDiagonal2Section.Enabled = False
        Me.TextBoxDiagonal2Section.Location = New System.Drawing.Point(17, 76)
        Me.TextBoxDiagonal2Section.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxDiagonal2Section.Name = "TextBoxDiagonal2Section"
        Me.TextBoxDiagonal2Section.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxDiagonal2Section.TabIndex = 75
        '
        'ButtonDiagonal2SelectMaterial
        '
        Me.ButtonDiagonal2SelectMaterial.Location = New System.Drawing.Point(161, 127)
        Me.ButtonDiagonal2SelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonDiagonal2SelectMaterial.Name = "ButtonDiagonal2SelectMaterial"
        Me.ButtonDiagonal2SelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.ButtonDiagonal2SelectMaterial.TabIndex = 78
        Me.ButtonDiagonal2SelectMaterial.Text = "Select..."
        Me.ButtonDiagonal2SelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBoxDigonal2Theta
        '
        Me.TextBoxDigonal2Theta.Location = New System.Drawing.Point(204, 234)
        Me.TextBoxDigonal2Theta.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxDigonal2Theta.Name = "TextBoxDigonal2Theta"
        Me.TextBoxDigonal2Theta.Size = New System.Drawing.Size(70, 29)
        Me.TextBoxDigonal2Theta.TabIndex = 84
        '
        'TextBoxDiagonal2Material
        '
        Me.TextBoxDiagonal2Material.Enabled = False
        Me.TextBoxDiagonal2Material.Location = New System.Drawing.Point(17, 181)
        Me.TextBoxDiagonal2Material.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxDiagonal2Material.Name = "TextBoxDiagonal2Material"
        Me.TextBoxDiagonal2Material.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxDiagonal2Material.TabIndex = 77
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(11, 28)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox5.TabIndex = 74
        Me.PictureBox5.TabStop = False
        '
        'ButtonDiagonal2SelectSection
        '
        Me.ButtonDiagonal2SelectSection.Location = New System.Drawing.Point(161, 22)
        Me.ButtonDiagonal2SelectSection.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonDiagonal2SelectSection.Name = "ButtonDiagonal2SelectSection"
        Me.ButtonDiagonal2SelectSection.Size = New System.Drawing.Size(138, 42)
        Me.ButtonDiagonal2SelectSection.TabIndex = 76
        Me.ButtonDiagonal2SelectSection.Text = "Select..."
        Me.ButtonDiagonal2SelectSection.UseVisualStyleBackColor = True
        '
        'LabelSection2
        '
        Me.LabelSection2.AutoSize = True
        Me.LabelSection2.Location = New System.Drawing.Point(51, 31)
        Me.LabelSection2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelSection2.Name = "LabelSection2"
        Me.LabelSection2.Size = New System.Drawing.Size(78, 25)
        Me.LabelSection2.TabIndex = 73
        Me.LabelSection2.Text = "Section"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(11, 127)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 79
        Me.PictureBox8.TabStop = False
        '
        'CheckBoxVertical3
        '
        Me.CheckBoxVertical3.AutoSize = True
        Me.CheckBoxVertical3.Location = New System.Drawing.Point(99, 330)
        Me.CheckBoxVertical3.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBoxVertical3.Name = "CheckBoxVertical3"
        Me.CheckBoxVertical3.Size = New System.Drawing.Size(161, 29)
        Me.CheckBoxVertical3.TabIndex = 5
        Me.CheckBoxVertical3.Text = "Vertical post 3"
        Me.CheckBoxVertical3.UseVisualStyleBackColor = True
        '
        'GroupBoxVertical3
        '
        Me.GroupBoxVertical3.Controls.Add(Me.Label25)
        Me.GroupBoxVertical3.Controls.Add(Me.PictureBox9)
        Me.GroupBoxVertical3.Controls.Add(Me.Label26)
        Me.GroupBoxVertical3.Controls.Add(Me.PictureBox10)
        Me.GroupBoxVertical3.Controls.Add(Me.Label6)
        Me.GroupBoxVertical3.Controls.Add(Me.RadioButtonVertical3H)
        Me.GroupBoxVertical3.Controls.Add(Me.RadioButtonVertical3V)
        Me.GroupBoxVertical3.Controls.Add(Me.LabelMaterial3)
        Me.GroupBoxVertical3.Controls.Add(Me.Label8)
        Me.GroupBoxVertical3.Controls.Add(Me.TextBoxVertical3Section)
        Me.GroupBoxVertical3.Controls.Add(Me.ButtonDVertical3SelectMaterial)
        Me.GroupBoxVertical3.Controls.Add(Me.TextBoxVertical3Theta)
        Me.GroupBoxVertical3.Controls.Add(Me.TextBoxVertical3Material)
        Me.GroupBoxVertical3.Controls.Add(Me.PictureBox11)
        Me.GroupBoxVertical3.Controls.Add(Me.ButtonVertical3SelectSection)
        Me.GroupBoxVertical3.Controls.Add(Me.LabelSection3)
        Me.GroupBoxVertical3.Controls.Add(Me.PictureBox12)
        Me.GroupBoxVertical3.Location = New System.Drawing.Point(11, 356)
        Me.GroupBoxVertical3.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxVertical3.Name = "GroupBoxVertical3"
        Me.GroupBoxVertical3.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxVertical3.Size = New System.Drawing.Size(314, 297)
        Me.GroupBoxVertical3.TabIndex = 4
        Me.GroupBoxVertical3.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(132, 258)
        Me.Label25.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(23, 25)
        Me.Label25.TabIndex = 91
        Me.Label25.Text = "0"
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(53, 223)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox9.TabIndex = 87
        Me.PictureBox9.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(51, 258)
        Me.Label26.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 25)
        Me.Label26.TabIndex = 90
        Me.Label26.Text = "90"
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(128, 222)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox10.TabIndex = 84
        Me.PictureBox10.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(160, 240)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 25)
        Me.Label6.TabIndex = 86
        Me.Label6.Text = "ϴ3"
        '
        'RadioButtonVertical3H
        '
        Me.RadioButtonVertical3H.AutoSize = True
        Me.RadioButtonVertical3H.Location = New System.Drawing.Point(18, 236)
        Me.RadioButtonVertical3H.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonVertical3H.Name = "RadioButtonVertical3H"
        Me.RadioButtonVertical3H.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonVertical3H.TabIndex = 85
        Me.RadioButtonVertical3H.UseVisualStyleBackColor = True
        '
        'RadioButtonVertical3V
        '
        Me.RadioButtonVertical3V.AutoSize = True
        Me.RadioButtonVertical3V.Checked = True
        Me.RadioButtonVertical3V.Location = New System.Drawing.Point(94, 236)
        Me.RadioButtonVertical3V.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonVertical3V.Name = "RadioButtonVertical3V"
        Me.RadioButtonVertical3V.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonVertical3V.TabIndex = 84
        Me.RadioButtonVertical3V.TabStop = True
        Me.RadioButtonVertical3V.UseVisualStyleBackColor = True
        '
        'LabelMaterial3
        '
        Me.LabelMaterial3.AutoSize = True
        Me.LabelMaterial3.Location = New System.Drawing.Point(59, 137)
        Me.LabelMaterial3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMaterial3.Name = "LabelMaterial3"
        Me.LabelMaterial3.Size = New System.Drawing.Size(81, 25)
        Me.LabelMaterial3.TabIndex = 80
        Me.LabelMaterial3.Text = "Material"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(281, 240)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 25)
        Me.Label8.TabIndex = 85
        Me.Label8.Text = "°"
        '
        'TextBoxVertical3Section
        '
        Me.TextBoxVertical3Section.Enabled = False
        Me.TextBoxVertical3Section.Location = New System.Drawing.Point(17, 76)
        Me.TextBoxVertical3Section.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxVertical3Section.Name = "TextBoxVertical3Section"
        Me.TextBoxVertical3Section.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxVertical3Section.TabIndex = 75
        '
        'ButtonDVertical3SelectMaterial
        '
        Me.ButtonDVertical3SelectMaterial.Location = New System.Drawing.Point(161, 127)
        Me.ButtonDVertical3SelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonDVertical3SelectMaterial.Name = "ButtonDVertical3SelectMaterial"
        Me.ButtonDVertical3SelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.ButtonDVertical3SelectMaterial.TabIndex = 78
        Me.ButtonDVertical3SelectMaterial.Text = "Select..."
        Me.ButtonDVertical3SelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBoxVertical3Theta
        '
        Me.TextBoxVertical3Theta.Location = New System.Drawing.Point(204, 234)
        Me.TextBoxVertical3Theta.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxVertical3Theta.Name = "TextBoxVertical3Theta"
        Me.TextBoxVertical3Theta.Size = New System.Drawing.Size(70, 29)
        Me.TextBoxVertical3Theta.TabIndex = 84
        '
        'TextBoxVertical3Material
        '
        Me.TextBoxVertical3Material.Enabled = False
        Me.TextBoxVertical3Material.Location = New System.Drawing.Point(17, 181)
        Me.TextBoxVertical3Material.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxVertical3Material.Name = "TextBoxVertical3Material"
        Me.TextBoxVertical3Material.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxVertical3Material.TabIndex = 77
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(11, 28)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox11.TabIndex = 74
        Me.PictureBox11.TabStop = False
        '
        'ButtonVertical3SelectSection
        '
        Me.ButtonVertical3SelectSection.Location = New System.Drawing.Point(161, 22)
        Me.ButtonVertical3SelectSection.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonVertical3SelectSection.Name = "ButtonVertical3SelectSection"
        Me.ButtonVertical3SelectSection.Size = New System.Drawing.Size(138, 42)
        Me.ButtonVertical3SelectSection.TabIndex = 76
        Me.ButtonVertical3SelectSection.Text = "Select..."
        Me.ButtonVertical3SelectSection.UseVisualStyleBackColor = True
        '
        'LabelSection3
        '
        Me.LabelSection3.AutoSize = True
        Me.LabelSection3.Location = New System.Drawing.Point(51, 31)
        Me.LabelSection3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelSection3.Name = "LabelSection3"
        Me.LabelSection3.Size = New System.Drawing.Size(78, 25)
        Me.LabelSection3.TabIndex = 73
        Me.LabelSection3.Text = "Section"
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(11, 127)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox12.TabIndex = 79
        Me.PictureBox12.TabStop = False
        '
        'CheckBoxVertical4
        '
        Me.CheckBoxVertical4.AutoSize = True
        Me.CheckBoxVertical4.Location = New System.Drawing.Point(431, 332)
        Me.CheckBoxVertical4.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBoxVertical4.Name = "CheckBoxVertical4"
        Me.CheckBoxVertical4.Size = New System.Drawing.Size(163, 29)
        Me.CheckBoxVertical4.TabIndex = 7
        Me.CheckBoxVertical4.Text = "Vertical Post 4"
        Me.CheckBoxVertical4.UseVisualStyleBackColor = True
        '
        'GroupBoxVertical4
        '
        Me.GroupBoxVertical4.Controls.Add(Me.Label27)
        Me.GroupBoxVertical4.Controls.Add(Me.PictureBox13)
        Me.GroupBoxVertical4.Controls.Add(Me.Label28)
        Me.GroupBoxVertical4.Controls.Add(Me.PictureBox14)
        Me.GroupBoxVertical4.Controls.Add(Me.Label10)
        Me.GroupBoxVertical4.Controls.Add(Me.RadioButtonVertical4H)
        Me.GroupBoxVertical4.Controls.Add(Me.RadioButtonVertical4V)
        Me.GroupBoxVertical4.Controls.Add(Me.LabelMaterial4)
        Me.GroupBoxVertical4.Controls.Add(Me.Label12)
        Me.GroupBoxVertical4.Controls.Add(Me.TextBoxVertical4Section)
        Me.GroupBoxVertical4.Controls.Add(Me.ButtonVertical4SelectMaterial)
        Me.GroupBoxVertical4.Controls.Add(Me.TextBoxVertical4Theta)
        Me.GroupBoxVertical4.Controls.Add(Me.TextBoxVertical4Material)
        Me.GroupBoxVertical4.Controls.Add(Me.PictureBox15)
        Me.GroupBoxVertical4.Controls.Add(Me.ButtonVertical4SelectSection)
        Me.GroupBoxVertical4.Controls.Add(Me.LabelSection4)
        Me.GroupBoxVertical4.Controls.Add(Me.PictureBox16)
        Me.GroupBoxVertical4.Location = New System.Drawing.Point(343, 354)
        Me.GroupBoxVertical4.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxVertical4.Name = "GroupBoxVertical4"
        Me.GroupBoxVertical4.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxVertical4.Size = New System.Drawing.Size(314, 297)
        Me.GroupBoxVertical4.TabIndex = 6
        Me.GroupBoxVertical4.TabStop = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(130, 258)
        Me.Label27.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(23, 25)
        Me.Label27.TabIndex = 93
        Me.Label27.Text = "0"
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(53, 223)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox13.TabIndex = 87
        Me.PictureBox13.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(50, 258)
        Me.Label28.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(34, 25)
        Me.Label28.TabIndex = 92
        Me.Label28.Text = "90"
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(128, 222)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox14.TabIndex = 84
        Me.PictureBox14.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(160, 240)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 25)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "ϴ4"
        '
        'RadioButtonVertical4H
        '
        Me.RadioButtonVertical4H.AutoSize = True
        Me.RadioButtonVertical4H.Location = New System.Drawing.Point(18, 236)
        Me.RadioButtonVertical4H.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonVertical4H.Name = "RadioButtonVertical4H"
        Me.RadioButtonVertical4H.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonVertical4H.TabIndex = 85
        Me.RadioButtonVertical4H.UseVisualStyleBackColor = True
        '
        'RadioButtonVertical4V
        '
        Me.RadioButtonVertical4V.AutoSize = True
        Me.RadioButtonVertical4V.Checked = True
        Me.RadioButtonVertical4V.Location = New System.Drawing.Point(94, 236)
        Me.RadioButtonVertical4V.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonVertical4V.Name = "RadioButtonVertical4V"
        Me.RadioButtonVertical4V.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonVertical4V.TabIndex = 84
        Me.RadioButtonVertical4V.TabStop = True
        Me.RadioButtonVertical4V.UseVisualStyleBackColor = True
        '
        'LabelMaterial4
        '
        Me.LabelMaterial4.AutoSize = True
        Me.LabelMaterial4.Location = New System.Drawing.Point(59, 137)
        Me.LabelMaterial4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMaterial4.Name = "LabelMaterial4"
        Me.LabelMaterial4.Size = New System.Drawing.Size(81, 25)
        Me.LabelMaterial4.TabIndex = 80
        Me.LabelMaterial4.Text = "Material"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(281, 240)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 25)
        Me.Label12.TabIndex = 85
        Me.Label12.Text = "°"
        '
        'TextBoxVertical4Section
        '
        Me.TextBoxVertical4Section.Enabled = False
        Me.TextBoxVertical4Section.Location = New System.Drawing.Point(17, 76)
        Me.TextBoxVertical4Section.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxVertical4Section.Name = "TextBoxVertical4Section"
        Me.TextBoxVertical4Section.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxVertical4Section.TabIndex = 75
        '
        'ButtonVertical4SelectMaterial
        '
        Me.ButtonVertical4SelectMaterial.Location = New System.Drawing.Point(161, 127)
        Me.ButtonVertical4SelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonVertical4SelectMaterial.Name = "ButtonVertical4SelectMaterial"
        Me.ButtonVertical4SelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.ButtonVertical4SelectMaterial.TabIndex = 78
        Me.ButtonVertical4SelectMaterial.Text = "Select..."
        Me.ButtonVertical4SelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBoxVertical4Theta
        '
        Me.TextBoxVertical4Theta.Location = New System.Drawing.Point(204, 234)
        Me.TextBoxVertical4Theta.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxVertical4Theta.Name = "TextBoxVertical4Theta"
        Me.TextBoxVertical4Theta.Size = New System.Drawing.Size(70, 29)
        Me.TextBoxVertical4Theta.TabIndex = 84
        '
        'TextBoxVertical4Material
        '
        Me.TextBoxVertical4Material.Enabled = False
        Me.TextBoxVertical4Material.Location = New System.Drawing.Point(17, 181)
        Me.TextBoxVertical4Material.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxVertical4Material.Name = "TextBoxVertical4Material"
        Me.TextBoxVertical4Material.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxVertical4Material.TabIndex = 77
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(11, 28)
        Me.PictureBox15.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox15.TabIndex = 74
        Me.PictureBox15.TabStop = False
        '
        'ButtonVertical4SelectSection
        '
        Me.ButtonVertical4SelectSection.Location = New System.Drawing.Point(161, 22)
        Me.ButtonVertical4SelectSection.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonVertical4SelectSection.Name = "ButtonVertical4SelectSection"
        Me.ButtonVertical4SelectSection.Size = New System.Drawing.Size(138, 42)
        Me.ButtonVertical4SelectSection.TabIndex = 76
        Me.ButtonVertical4SelectSection.Text = "Select..."
        Me.ButtonVertical4SelectSection.UseVisualStyleBackColor = True
        '
        'LabelSection4
        '
        Me.LabelSection4.AutoSize = True
        Me.LabelSection4.Location = New System.Drawing.Point(51, 31)
        Me.LabelSection4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelSection4.Name = "LabelSection4"
        Me.LabelSection4.Size = New System.Drawing.Size(78, 25)
        Me.LabelSection4.TabIndex = 73
        Me.LabelSection4.Text = "Section"
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(11, 127)
        Me.PictureBox16.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox16.TabIndex = 79
        Me.PictureBox16.TabStop = False
        '
        'GroupBoxChord
        '
        Me.GroupBoxChord.Controls.Add(Me.Label29)
        Me.GroupBoxChord.Controls.Add(Me.Label30)
        Me.GroupBoxChord.Controls.Add(Me.PictureBox17)
        Me.GroupBoxChord.Controls.Add(Me.PictureBox18)
        Me.GroupBoxChord.Controls.Add(Me.RadioButtonChordH)
        Me.GroupBoxChord.Controls.Add(Me.RadioButtonChordV)
        Me.GroupBoxChord.Controls.Add(Me.LabelMaterial0)
        Me.GroupBoxChord.Controls.Add(Me.TextBoxChordSection)
        Me.GroupBoxChord.Controls.Add(Me.ButtonChordSelectMaterial)
        Me.GroupBoxChord.Controls.Add(Me.TextBoxChordMaterial)
        Me.GroupBoxChord.Controls.Add(Me.PictureBox19)
        Me.GroupBoxChord.Controls.Add(Me.ButtonChordSelectSection)
        Me.GroupBoxChord.Controls.Add(Me.LabelSection0)
        Me.GroupBoxChord.Controls.Add(Me.PictureBox20)
        Me.GroupBoxChord.Location = New System.Drawing.Point(669, 354)
        Me.GroupBoxChord.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxChord.Name = "GroupBoxChord"
        Me.GroupBoxChord.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxChord.Size = New System.Drawing.Size(367, 297)
        Me.GroupBoxChord.TabIndex = 8
        Me.GroupBoxChord.TabStop = False
        Me.GroupBoxChord.Text = "Chord 0"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(165, 258)
        Me.Label29.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(23, 25)
        Me.Label29.TabIndex = 91
        Me.Label29.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(84, 258)
        Me.Label30.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(34, 25)
        Me.Label30.TabIndex = 90
        Me.Label30.Text = "90"
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(86, 223)
        Me.PictureBox17.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox17.TabIndex = 87
        Me.PictureBox17.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(161, 222)
        Me.PictureBox18.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox18.TabIndex = 84
        Me.PictureBox18.TabStop = False
        '
        'RadioButtonChordH
        '
        Me.RadioButtonChordH.AutoSize = True
        Me.RadioButtonChordH.Location = New System.Drawing.Point(51, 236)
        Me.RadioButtonChordH.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonChordH.Name = "RadioButtonChordH"
        Me.RadioButtonChordH.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonChordH.TabIndex = 85
        Me.RadioButtonChordH.UseVisualStyleBackColor = True
        '
        'RadioButtonChordV
        '
        Me.RadioButtonChordV.AutoSize = True
        Me.RadioButtonChordV.Checked = True
        Me.RadioButtonChordV.Location = New System.Drawing.Point(127, 236)
        Me.RadioButtonChordV.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonChordV.Name = "RadioButtonChordV"
        Me.RadioButtonChordV.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonChordV.TabIndex = 84
        Me.RadioButtonChordV.TabStop = True
        Me.RadioButtonChordV.UseVisualStyleBackColor = True
        '
        'LabelMaterial0
        '
        Me.LabelMaterial0.AutoSize = True
        Me.LabelMaterial0.Location = New System.Drawing.Point(92, 137)
        Me.LabelMaterial0.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMaterial0.Name = "LabelMaterial0"
        Me.LabelMaterial0.Size = New System.Drawing.Size(81, 25)
        Me.LabelMaterial0.TabIndex = 80
        Me.LabelMaterial0.Text = "Material"
        '
        'TextBoxChordSection
        '
        Me.TextBoxChordSection.Enabled = False
        Me.TextBoxChordSection.Location = New System.Drawing.Point(50, 76)
        Me.TextBoxChordSection.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxChordSection.Name = "TextBoxChordSection"
        Me.TextBoxChordSection.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxChordSection.TabIndex = 75
        '
        'ButtonChordSelectMaterial
        '
        Me.ButtonChordSelectMaterial.Location = New System.Drawing.Point(194, 127)
        Me.ButtonChordSelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonChordSelectMaterial.Name = "ButtonChordSelectMaterial"
        Me.ButtonChordSelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.ButtonChordSelectMaterial.TabIndex = 78
        Me.ButtonChordSelectMaterial.Text = "Select..."
        Me.ButtonChordSelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBoxChordMaterial
        '
        Me.TextBoxChordMaterial.Enabled = False
        Me.TextBoxChordMaterial.Location = New System.Drawing.Point(50, 181)
        Me.TextBoxChordMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxChordMaterial.Name = "TextBoxChordMaterial"
        Me.TextBoxChordMaterial.Size = New System.Drawing.Size(279, 29)
        Me.TextBoxChordMaterial.TabIndex = 77
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(44, 28)
        Me.PictureBox19.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox19.TabIndex = 74
        Me.PictureBox19.TabStop = False
        '
        'ButtonChordSelectSection
        '
        Me.ButtonChordSelectSection.Location = New System.Drawing.Point(194, 22)
        Me.ButtonChordSelectSection.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonChordSelectSection.Name = "ButtonChordSelectSection"
        Me.ButtonChordSelectSection.Size = New System.Drawing.Size(138, 42)
        Me.ButtonChordSelectSection.TabIndex = 76
        Me.ButtonChordSelectSection.Text = "Select..."
        Me.ButtonChordSelectSection.UseVisualStyleBackColor = True
        '
        'LabelSection0
        '
        Me.LabelSection0.AutoSize = True
        Me.LabelSection0.Location = New System.Drawing.Point(84, 31)
        Me.LabelSection0.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelSection0.Name = "LabelSection0"
        Me.LabelSection0.Size = New System.Drawing.Size(78, 25)
        Me.LabelSection0.TabIndex = 73
        Me.LabelSection0.Text = "Section"
        '
        'PictureBox20
        '
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.Location = New System.Drawing.Point(44, 127)
        Me.PictureBox20.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox20.TabIndex = 79
        Me.PictureBox20.TabStop = False
        '
        'GroupboxParameters
        '
        Me.GroupboxParameters.Controls.Add(Me.TextBoxName)
        Me.GroupboxParameters.Controls.Add(Me.LabelName)
        Me.GroupboxParameters.Controls.Add(Me.Label20)
        Me.GroupboxParameters.Controls.Add(Me.TextBoxWelda)
        Me.GroupboxParameters.Controls.Add(Me.LabelWeld)
        Me.GroupboxParameters.Controls.Add(Me.Label18)
        Me.GroupboxParameters.Controls.Add(Me.Label16)
        Me.GroupboxParameters.Controls.Add(Me.TextBoxOverlap)
        Me.GroupboxParameters.Controls.Add(Me.TextBoxGap)
        Me.GroupboxParameters.Controls.Add(Me.RadioButtonOverlap)
        Me.GroupboxParameters.Controls.Add(Me.RadioButtonGap)
        Me.GroupboxParameters.Controls.Add(Me.Label14)
        Me.GroupboxParameters.Location = New System.Drawing.Point(667, 31)
        Me.GroupboxParameters.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupboxParameters.Name = "GroupboxParameters"
        Me.GroupboxParameters.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupboxParameters.Size = New System.Drawing.Size(367, 295)
        Me.GroupboxParameters.TabIndex = 10
        Me.GroupboxParameters.TabStop = False
        Me.GroupboxParameters.Text = "General Parameters"
        '
        'TextBoxName
        '
        Me.TextBoxName.AccessibleDescription = "§"
        Me.TextBoxName.Location = New System.Drawing.Point(88, 34)
        Me.TextBoxName.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(267, 29)
        Me.TextBoxName.TabIndex = 11
        '
        'LabelName
        '
        Me.LabelName.AccessibleDescription = "§"
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(12, 34)
        Me.LabelName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(64, 25)
        Me.LabelName.TabIndex = 10
        Me.LabelName.Text = "Name"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(308, 209)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 25)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "mm"
        '
        'TextBoxWelda
        '
        Me.TextBoxWelda.Location = New System.Drawing.Point(173, 204)
        Me.TextBoxWelda.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxWelda.Name = "TextBoxWelda"
        Me.TextBoxWelda.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxWelda.TabIndex = 8
        '
        'LabelWeld
        '
        Me.LabelWeld.AutoSize = True
        Me.LabelWeld.Location = New System.Drawing.Point(50, 209)
        Me.LabelWeld.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelWeld.Name = "LabelWeld"
        Me.LabelWeld.Size = New System.Drawing.Size(74, 25)
        Me.LabelWeld.TabIndex = 7
        Me.LabelWeld.Text = "Weld a"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(308, 161)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 25)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "mm"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(308, 115)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 25)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "mm"
        '
        'TextBoxOverlap
        '
        Me.TextBoxOverlap.Location = New System.Drawing.Point(173, 156)
        Me.TextBoxOverlap.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxOverlap.Name = "TextBoxOverlap"
        Me.TextBoxOverlap.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxOverlap.TabIndex = 4
        '
        'TextBoxGap
        '
        Me.TextBoxGap.Location = New System.Drawing.Point(173, 109)
        Me.TextBoxGap.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxGap.Name = "TextBoxGap"
        Me.TextBoxGap.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxGap.TabIndex = 3
        '
        'RadioButtonOverlap
        '
        Me.RadioButtonOverlap.AutoSize = True
        Me.RadioButtonOverlap.Location = New System.Drawing.Point(15, 157)
        Me.RadioButtonOverlap.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonOverlap.Name = "RadioButtonOverlap"
        Me.RadioButtonOverlap.Size = New System.Drawing.Size(122, 29)
        Me.RadioButtonOverlap.TabIndex = 2
        Me.RadioButtonOverlap.Text = "Overlap q"
        Me.RadioButtonOverlap.UseVisualStyleBackColor = True
        '
        'RadioButtonGap
        '
        Me.RadioButtonGap.AutoSize = True
        Me.RadioButtonGap.Checked = True
        Me.RadioButtonGap.Location = New System.Drawing.Point(17, 115)
        Me.RadioButtonGap.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonGap.Name = "RadioButtonGap"
        Me.RadioButtonGap.Size = New System.Drawing.Size(90, 29)
        Me.RadioButtonGap.TabIndex = 1
        Me.RadioButtonGap.TabStop = True
        Me.RadioButtonGap.Text = "Gap g"
        Me.RadioButtonGap.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(143, 139)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 25)
        Me.Label14.TabIndex = 0
        '
        'ImageListFail
        '
        Me.ImageListFail.ImageStream = CType(resources.GetObject("ImageListFail.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListFail.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListFail.Images.SetKeyName(0, "JoFailBFs.png")
        Me.ImageListFail.Images.SetKeyName(1, "JoFailCSs.png")
        Me.ImageListFail.Images.SetKeyName(2, "JoFailFFs.png")
        Me.ImageListFail.Images.SetKeyName(3, "JoFailGAs.png")
        Me.ImageListFail.Images.SetKeyName(4, "JoFailGWs.png")
        Me.ImageListFail.Images.SetKeyName(5, "JoFailPUs.png")
        Me.ImageListFail.Images.SetKeyName(6, "JoFailSBs.png")
        Me.ImageListFail.Images.SetKeyName(7, "JoFailWEs.png")
        Me.ImageListFail.Images.SetKeyName(8, "JoFailGBs.png")
        Me.ImageListFail.Images.SetKeyName(9, "JoFailFFO.png")
        '
        'TrussJointDesignForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupboxParameters)
        Me.Controls.Add(Me.GroupBoxChord)
        Me.Controls.Add(Me.CheckBoxVertical4)
        Me.Controls.Add(Me.GroupBoxVertical4)
        Me.Controls.Add(Me.CheckBoxVertical3)
        Me.Controls.Add(Me.GroupBoxVertical3)
        Me.Controls.Add(Me.CheckBoxDiagonal2)
        Me.Controls.Add(Me.GroupBoxDiagonal2)
        Me.Controls.Add(Me.CheckBoxDiagonal1)
        Me.Controls.Add(Me.GroupBoxDiagonal1)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "TrussJointDesignForm"
        Me.Size = New System.Drawing.Size(1063, 665)
        Me.GroupBoxDiagonal1.ResumeLayout(False)
        Me.GroupBoxDiagonal1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxDiagonal2.ResumeLayout(False)
        Me.GroupBoxDiagonal2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxVertical3.ResumeLayout(False)
        Me.GroupBoxVertical3.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxVertical4.ResumeLayout(False)
        Me.GroupBoxVertical4.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxChord.ResumeLayout(False)
        Me.GroupBoxChord.PerformLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupboxParameters.ResumeLayout(False)
        Me.GroupboxParameters.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
