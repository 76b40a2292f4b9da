<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddTrussJoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddTrussJoint))
        Me.ComboBoxchord = New System.Windows.Forms.ComboBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.LabelChord = New System.Windows.Forms.Label()
        Me.GroupBoxProperties = New System.Windows.Forms.GroupBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.PanelPictureTrussJointKTgap = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxWelda = New System.Windows.Forms.TextBox()
        Me.ComboBoxVertical4 = New System.Windows.Forms.ComboBox()
        Me.LabelWeld = New System.Windows.Forms.Label()
        Me.LabelVertical4 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBoxVertical3 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LabelVertical3 = New System.Windows.Forms.Label()
        Me.TextBoxOverlap = New System.Windows.Forms.TextBox()
        Me.ComboBoxDiagonal2 = New System.Windows.Forms.ComboBox()
        Me.TextBoxGap = New System.Windows.Forms.TextBox()
        Me.RadioButtonOverlap = New System.Windows.Forms.RadioButton()
        Me.LabelDiagonal2 = New System.Windows.Forms.Label()
        Me.RadioButtonGap = New System.Windows.Forms.RadioButton()
        Me.ComboBoxDiagonal1 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LabelDiagonal1 = New System.Windows.Forms.Label()
        Me.ButtonAddJoint = New System.Windows.Forms.Button()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxProperties.SuspendLayout()
        Me.PanelPictureTrussJointKTgap.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxchord
        '
        Me.ComboBoxchord.FormattingEnabled = True
        Me.ComboBoxchord.Location = New System.Drawing.Point(145, 152)
        Me.ComboBoxchord.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxchord.Name = "ComboBoxchord"
        Me.ComboBoxchord.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxchord.TabIndex = 62
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(16, 72)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(40, 37)
        Me.PictureBox3.TabIndex = 61
        Me.PictureBox3.TabStop = False
        '
        'LabelChord
        '
        Me.LabelChord.AutoSize = True
        Me.LabelChord.Location = New System.Drawing.Point(11, 158)
        Me.LabelChord.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelChord.Name = "LabelChord"
        Me.LabelChord.Size = New System.Drawing.Size(82, 25)
        Me.LabelChord.TabIndex = 60
        Me.LabelChord.Text = "Chord 0"
        '
        'GroupBoxProperties
        '
        Me.GroupBoxProperties.Controls.Add(Me.LabelName)
        Me.GroupBoxProperties.Controls.Add(Me.TextBoxName)
        Me.GroupBoxProperties.Controls.Add(Me.PanelPictureTrussJointKTgap)
        Me.GroupBoxProperties.Controls.Add(Me.Label20)
        Me.GroupBoxProperties.Controls.Add(Me.PictureBox3)
        Me.GroupBoxProperties.Controls.Add(Me.TextBoxWelda)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxVertical4)
        Me.GroupBoxProperties.Controls.Add(Me.LabelWeld)
        Me.GroupBoxProperties.Controls.Add(Me.LabelVertical4)
        Me.GroupBoxProperties.Controls.Add(Me.Label18)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxVertical3)
        Me.GroupBoxProperties.Controls.Add(Me.Label16)
        Me.GroupBoxProperties.Controls.Add(Me.LabelVertical3)
        Me.GroupBoxProperties.Controls.Add(Me.TextBoxOverlap)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxDiagonal2)
        Me.GroupBoxProperties.Controls.Add(Me.TextBoxGap)
        Me.GroupBoxProperties.Controls.Add(Me.RadioButtonOverlap)
        Me.GroupBoxProperties.Controls.Add(Me.LabelDiagonal2)
        Me.GroupBoxProperties.Controls.Add(Me.RadioButtonGap)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxDiagonal1)
        Me.GroupBoxProperties.Controls.Add(Me.Label14)
        Me.GroupBoxProperties.Controls.Add(Me.LabelDiagonal1)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxchord)
        Me.GroupBoxProperties.Controls.Add(Me.LabelChord)
        Me.GroupBoxProperties.Location = New System.Drawing.Point(22, 22)
        Me.GroupBoxProperties.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxProperties.Name = "GroupBoxProperties"
        Me.GroupBoxProperties.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxProperties.Size = New System.Drawing.Size(479, 922)
        Me.GroupBoxProperties.TabIndex = 63
        Me.GroupBoxProperties.TabStop = False
        Me.GroupBoxProperties.Text = "Joint Properties"
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(11, 41)
        Me.LabelName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(64, 25)
        Me.LabelName.TabIndex = 76
        Me.LabelName.Text = "Name"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(147, 35)
        Me.TextBoxName.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(318, 29)
        Me.TextBoxName.TabIndex = 75
        '
        'PanelPictureTrussJointKTgap
        '
        Me.PanelPictureTrussJointKTgap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelPictureTrussJointKTgap.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPictureTrussJointKTgap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label7)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label6)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label5)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label139)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label126)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label24)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label25)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label28)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label29)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label30)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label31)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label32)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label33)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label39)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label40)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label42)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label43)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.Label44)
        Me.PanelPictureTrussJointKTgap.Controls.Add(Me.PictureBox5)
        Me.PanelPictureTrussJointKTgap.Location = New System.Drawing.Point(13, 396)
        Me.PanelPictureTrussJointKTgap.Margin = New System.Windows.Forms.Padding(6)
        Me.PanelPictureTrussJointKTgap.Name = "PanelPictureTrussJointKTgap"
        Me.PanelPictureTrussJointKTgap.Size = New System.Drawing.Size(451, 375)
        Me.PanelPictureTrussJointKTgap.TabIndex = 74
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(281, 301)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 25)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "M4"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(271, 268)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 25)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "N4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(202, 251)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 25)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "(4)"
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
        Me.PictureBox5.Size = New System.Drawing.Size(435, 321)
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(332, 879)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 25)
        Me.Label20.TabIndex = 73
        Me.Label20.Text = "mm"
        '
        'TextBoxWelda
        '
        Me.TextBoxWelda.Location = New System.Drawing.Point(196, 874)
        Me.TextBoxWelda.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxWelda.Name = "TextBoxWelda"
        Me.TextBoxWelda.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxWelda.TabIndex = 72
        '
        'ComboBoxVertical4
        '
        Me.ComboBoxVertical4.FormattingEnabled = True
        Me.ComboBoxVertical4.Location = New System.Drawing.Point(145, 352)
        Me.ComboBoxVertical4.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxVertical4.Name = "ComboBoxVertical4"
        Me.ComboBoxVertical4.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxVertical4.TabIndex = 70
        '
        'LabelWeld
        '
        Me.LabelWeld.AutoSize = True
        Me.LabelWeld.Location = New System.Drawing.Point(62, 879)
        Me.LabelWeld.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelWeld.Name = "LabelWeld"
        Me.LabelWeld.Size = New System.Drawing.Size(74, 25)
        Me.LabelWeld.TabIndex = 71
        Me.LabelWeld.Text = "Weld a"
        '
        'LabelVertical4
        '
        Me.LabelVertical4.AutoSize = True
        Me.LabelVertical4.Location = New System.Drawing.Point(11, 357)
        Me.LabelVertical4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelVertical4.Name = "LabelVertical4"
        Me.LabelVertical4.Size = New System.Drawing.Size(93, 25)
        Me.LabelVertical4.TabIndex = 69
        Me.LabelVertical4.Text = "Vertical 4"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(332, 831)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 25)
        Me.Label18.TabIndex = 70
        Me.Label18.Text = "mm"
        '
        'ComboBoxVertical3
        '
        Me.ComboBoxVertical3.FormattingEnabled = True
        Me.ComboBoxVertical3.Location = New System.Drawing.Point(145, 302)
        Me.ComboBoxVertical3.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxVertical3.Name = "ComboBoxVertical3"
        Me.ComboBoxVertical3.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxVertical3.TabIndex = 68
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(332, 788)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 25)
        Me.Label16.TabIndex = 69
        Me.Label16.Text = "mm"
        '
        'LabelVertical3
        '
        Me.LabelVertical3.AutoSize = True
        Me.LabelVertical3.Location = New System.Drawing.Point(11, 307)
        Me.LabelVertical3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelVertical3.Name = "LabelVertical3"
        Me.LabelVertical3.Size = New System.Drawing.Size(93, 25)
        Me.LabelVertical3.TabIndex = 67
        Me.LabelVertical3.Text = "Vertical 3"
        '
        'TextBoxOverlap
        '
        Me.TextBoxOverlap.Location = New System.Drawing.Point(196, 826)
        Me.TextBoxOverlap.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxOverlap.Name = "TextBoxOverlap"
        Me.TextBoxOverlap.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxOverlap.TabIndex = 68
        '
        'ComboBoxDiagonal2
        '
        Me.ComboBoxDiagonal2.FormattingEnabled = True
        Me.ComboBoxDiagonal2.Location = New System.Drawing.Point(145, 252)
        Me.ComboBoxDiagonal2.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxDiagonal2.Name = "ComboBoxDiagonal2"
        Me.ComboBoxDiagonal2.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxDiagonal2.TabIndex = 66
        '
        'TextBoxGap
        '
        Me.TextBoxGap.Location = New System.Drawing.Point(196, 785)
        Me.TextBoxGap.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxGap.Name = "TextBoxGap"
        Me.TextBoxGap.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxGap.TabIndex = 67
        '
        'RadioButtonOverlap
        '
        Me.RadioButtonOverlap.AutoSize = True
        Me.RadioButtonOverlap.Location = New System.Drawing.Point(28, 827)
        Me.RadioButtonOverlap.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonOverlap.Name = "RadioButtonOverlap"
        Me.RadioButtonOverlap.Size = New System.Drawing.Size(122, 29)
        Me.RadioButtonOverlap.TabIndex = 66
        Me.RadioButtonOverlap.Text = "Overlap q"
        Me.RadioButtonOverlap.UseVisualStyleBackColor = True
        '
        'LabelDiagonal2
        '
        Me.LabelDiagonal2.AutoSize = True
        Me.LabelDiagonal2.Location = New System.Drawing.Point(11, 258)
        Me.LabelDiagonal2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelDiagonal2.Name = "LabelDiagonal2"
        Me.LabelDiagonal2.Size = New System.Drawing.Size(105, 25)
        Me.LabelDiagonal2.TabIndex = 65
        Me.LabelDiagonal2.Text = "Diagonal 2"
        '
        'RadioButtonGap
        '
        Me.RadioButtonGap.AutoSize = True
        Me.RadioButtonGap.Checked = True
        Me.RadioButtonGap.Location = New System.Drawing.Point(29, 783)
        Me.RadioButtonGap.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonGap.Name = "RadioButtonGap"
        Me.RadioButtonGap.Size = New System.Drawing.Size(90, 29)
        Me.RadioButtonGap.TabIndex = 65
        Me.RadioButtonGap.TabStop = True
        Me.RadioButtonGap.Text = "Gap g"
        Me.RadioButtonGap.UseVisualStyleBackColor = True
        '
        'ComboBoxDiagonal1
        '
        Me.ComboBoxDiagonal1.FormattingEnabled = True
        Me.ComboBoxDiagonal1.Location = New System.Drawing.Point(145, 202)
        Me.ComboBoxDiagonal1.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxDiagonal1.Name = "ComboBoxDiagonal1"
        Me.ComboBoxDiagonal1.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxDiagonal1.TabIndex = 64
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(143, 729)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 25)
        Me.Label14.TabIndex = 64
        '
        'LabelDiagonal1
        '
        Me.LabelDiagonal1.AutoSize = True
        Me.LabelDiagonal1.Location = New System.Drawing.Point(11, 208)
        Me.LabelDiagonal1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelDiagonal1.Name = "LabelDiagonal1"
        Me.LabelDiagonal1.Size = New System.Drawing.Size(105, 25)
        Me.LabelDiagonal1.TabIndex = 63
        Me.LabelDiagonal1.Text = "Diagonal 1"
        '
        'ButtonAddJoint
        '
        Me.ButtonAddJoint.Image = CType(resources.GetObject("ButtonAddJoint.Image"), System.Drawing.Image)
        Me.ButtonAddJoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAddJoint.Location = New System.Drawing.Point(49, 956)
        Me.ButtonAddJoint.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonAddJoint.Name = "ButtonAddJoint"
        Me.ButtonAddJoint.Size = New System.Drawing.Size(392, 42)
        Me.ButtonAddJoint.TabIndex = 64
        Me.ButtonAddJoint.Text = "Add Truss Joint"
        Me.ButtonAddJoint.UseVisualStyleBackColor = True
        '
        'frmAddTrussJoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(523, 1056)
        Me.Controls.Add(Me.ButtonAddJoint)
        Me.Controls.Add(Me.GroupBoxProperties)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 150)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddTrussJoint"
        Me.ShowInTaskbar = False
        Me.Text = "Add Joint"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxProperties.ResumeLayout(False)
        Me.GroupBoxProperties.PerformLayout()
        Me.PanelPictureTrussJointKTgap.ResumeLayout(False)
        Me.PanelPictureTrussJointKTgap.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ComboBoxchord As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelChord As System.Windows.Forms.Label
    Friend WithEvents GroupBoxProperties As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxVertical4 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelVertical4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxVertical3 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelVertical3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDiagonal2 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelDiagonal2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDiagonal1 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelDiagonal1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBoxWelda As System.Windows.Forms.TextBox
    Friend WithEvents LabelWeld As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOverlap As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGap As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonOverlap As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGap As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ButtonAddJoint As System.Windows.Forms.Button
    Friend WithEvents PanelPictureTrussJointKTgap As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
End Class
