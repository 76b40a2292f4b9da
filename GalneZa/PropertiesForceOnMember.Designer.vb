<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertiesForceOnMember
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertiesForceOnMember))
        Me.GroupBox_LoadCase = New System.Windows.Forms.GroupBox
        Me.ComboBox_LoadCase = New System.Windows.Forms.ComboBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label_Case = New System.Windows.Forms.Label
        Me.GroupBox_LoadValues = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ComboBox_CoordinateSystem = New System.Windows.Forms.ComboBox
        Me.Label_CoordinateSystem = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.LabelMZ = New System.Windows.Forms.Label
        Me.TextBox_Mz = New System.Windows.Forms.TextBox
        Me.LabelMY = New System.Windows.Forms.Label
        Me.TextBox_My = New System.Windows.Forms.TextBox
        Me.LabelMX = New System.Windows.Forms.Label
        Me.TextBox_Mx = New System.Windows.Forms.TextBox
        Me.LabelFZ = New System.Windows.Forms.Label
        Me.TextBox_Fz = New System.Windows.Forms.TextBox
        Me.LabelFY = New System.Windows.Forms.Label
        Me.TextBox_Fy = New System.Windows.Forms.TextBox
        Me.LabelFX = New System.Windows.Forms.Label
        Me.TextBox_Fx = New System.Windows.Forms.TextBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.TextBox_Name = New System.Windows.Forms.TextBox
        Me.Label_MemberForce = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox_Location = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label_Location = New System.Windows.Forms.Label
        Me.ComboBox_Member = New System.Windows.Forms.ComboBox
        Me.TextBox_Location = New System.Windows.Forms.TextBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label_Member = New System.Windows.Forms.Label
        Me.GroupBox_LoadCase.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LoadValues.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Location.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_LoadCase
        '
        Me.GroupBox_LoadCase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LoadCase.Controls.Add(Me.ComboBox_LoadCase)
        Me.GroupBox_LoadCase.Controls.Add(Me.PictureBox7)
        Me.GroupBox_LoadCase.Controls.Add(Me.Label_Case)
        Me.GroupBox_LoadCase.Location = New System.Drawing.Point(9, 521)
        Me.GroupBox_LoadCase.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadCase.Name = "GroupBox_LoadCase"
        Me.GroupBox_LoadCase.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadCase.Size = New System.Drawing.Size(554, 92)
        Me.GroupBox_LoadCase.TabIndex = 76
        Me.GroupBox_LoadCase.TabStop = False
        Me.GroupBox_LoadCase.Text = "Load Case"
        '
        'ComboBox_LoadCase
        '
        Me.ComboBox_LoadCase.FormattingEnabled = True
        Me.ComboBox_LoadCase.Location = New System.Drawing.Point(163, 35)
        Me.ComboBox_LoadCase.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_LoadCase.Name = "ComboBox_LoadCase"
        Me.ComboBox_LoadCase.Size = New System.Drawing.Size(301, 32)
        Me.ComboBox_LoadCase.TabIndex = 59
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
        'Label_Case
        '
        Me.Label_Case.AutoSize = True
        Me.Label_Case.Location = New System.Drawing.Point(51, 41)
        Me.Label_Case.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Case.Name = "Label_Case"
        Me.Label_Case.Size = New System.Drawing.Size(59, 25)
        Me.Label_Case.TabIndex = 57
        Me.Label_Case.Text = "Case"
        '
        'GroupBox_LoadValues
        '
        Me.GroupBox_LoadValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LoadValues.Controls.Add(Me.PictureBox2)
        Me.GroupBox_LoadValues.Controls.Add(Me.ComboBox_CoordinateSystem)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label_CoordinateSystem)
        Me.GroupBox_LoadValues.Controls.Add(Me.PictureBox4)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label16)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label15)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label14)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label13)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label12)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label10)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelMZ)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_Mz)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelMY)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_My)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelMX)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_Mx)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelFZ)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_Fz)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelFY)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_Fy)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelFX)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_Fx)
        Me.GroupBox_LoadValues.Controls.Add(Me.PictureBox5)
        Me.GroupBox_LoadValues.Location = New System.Drawing.Point(9, 212)
        Me.GroupBox_LoadValues.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadValues.Name = "GroupBox_LoadValues"
        Me.GroupBox_LoadValues.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadValues.Size = New System.Drawing.Size(554, 297)
        Me.GroupBox_LoadValues.TabIndex = 75
        Me.GroupBox_LoadValues.TabStop = False
        Me.GroupBox_LoadValues.Text = "Load values"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(26, 216)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(55, 57)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 131
        Me.PictureBox2.TabStop = False
        '
        'ComboBox_CoordinateSystem
        '
        Me.ComboBox_CoordinateSystem.FormattingEnabled = True
        Me.ComboBox_CoordinateSystem.Location = New System.Drawing.Point(279, 244)
        Me.ComboBox_CoordinateSystem.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_CoordinateSystem.Name = "ComboBox_CoordinateSystem"
        Me.ComboBox_CoordinateSystem.Size = New System.Drawing.Size(222, 32)
        Me.ComboBox_CoordinateSystem.TabIndex = 130
        '
        'Label_CoordinateSystem
        '
        Me.Label_CoordinateSystem.AutoSize = True
        Me.Label_CoordinateSystem.Location = New System.Drawing.Point(92, 249)
        Me.Label_CoordinateSystem.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_CoordinateSystem.Name = "Label_CoordinateSystem"
        Me.Label_CoordinateSystem.Size = New System.Drawing.Size(179, 25)
        Me.Label_CoordinateSystem.TabIndex = 129
        Me.Label_CoordinateSystem.Text = "Coordinate System"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(303, 35)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox4.TabIndex = 128
        Me.PictureBox4.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(480, 174)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 25)
        Me.Label16.TabIndex = 127
        Me.Label16.Text = "[kNm]"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(480, 126)
        Me.Label15.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 25)
        Me.Label15.TabIndex = 126
        Me.Label15.Text = "[kNm]"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(480, 78)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 25)
        Me.Label14.TabIndex = 125
        Me.Label14.Text = "[kNm]"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(205, 174)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 25)
        Me.Label13.TabIndex = 124
        Me.Label13.Text = "[kN]"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(205, 126)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 25)
        Me.Label12.TabIndex = 123
        Me.Label12.Text = "[kN]"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(205, 78)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 25)
        Me.Label10.TabIndex = 122
        Me.Label10.Text = "[kN]"
        '
        'LabelMZ
        '
        Me.LabelMZ.AutoSize = True
        Me.LabelMZ.Location = New System.Drawing.Point(297, 174)
        Me.LabelMZ.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMZ.Name = "LabelMZ"
        Me.LabelMZ.Size = New System.Drawing.Size(39, 25)
        Me.LabelMZ.TabIndex = 121
        Me.LabelMZ.Text = "Mz"
        '
        'TextBox_Mz
        '
        Me.TextBox_Mz.Location = New System.Drawing.Point(348, 168)
        Me.TextBox_Mz.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Mz.Name = "TextBox_Mz"
        Me.TextBox_Mz.Size = New System.Drawing.Size(118, 29)
        Me.TextBox_Mz.TabIndex = 120
        Me.TextBox_Mz.Text = "0"
        '
        'LabelMY
        '
        Me.LabelMY.AutoSize = True
        Me.LabelMY.Location = New System.Drawing.Point(297, 126)
        Me.LabelMY.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMY.Name = "LabelMY"
        Me.LabelMY.Size = New System.Drawing.Size(39, 25)
        Me.LabelMY.TabIndex = 119
        Me.LabelMY.Text = "My"
        '
        'TextBox_My
        '
        Me.TextBox_My.Location = New System.Drawing.Point(348, 120)
        Me.TextBox_My.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_My.Name = "TextBox_My"
        Me.TextBox_My.Size = New System.Drawing.Size(118, 29)
        Me.TextBox_My.TabIndex = 118
        Me.TextBox_My.Text = "0"
        '
        'LabelMX
        '
        Me.LabelMX.AutoSize = True
        Me.LabelMX.Location = New System.Drawing.Point(297, 78)
        Me.LabelMX.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMX.Name = "LabelMX"
        Me.LabelMX.Size = New System.Drawing.Size(39, 25)
        Me.LabelMX.TabIndex = 117
        Me.LabelMX.Text = "Mx"
        '
        'TextBox_Mx
        '
        Me.TextBox_Mx.Location = New System.Drawing.Point(348, 72)
        Me.TextBox_Mx.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Mx.Name = "TextBox_Mx"
        Me.TextBox_Mx.Size = New System.Drawing.Size(118, 29)
        Me.TextBox_Mx.TabIndex = 116
        Me.TextBox_Mx.Text = "0"
        '
        'LabelFZ
        '
        Me.LabelFZ.AutoSize = True
        Me.LabelFZ.Location = New System.Drawing.Point(22, 174)
        Me.LabelFZ.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFZ.Name = "LabelFZ"
        Me.LabelFZ.Size = New System.Drawing.Size(34, 25)
        Me.LabelFZ.TabIndex = 115
        Me.LabelFZ.Text = "Fz"
        '
        'TextBox_Fz
        '
        Me.TextBox_Fz.Location = New System.Drawing.Point(73, 168)
        Me.TextBox_Fz.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Fz.Name = "TextBox_Fz"
        Me.TextBox_Fz.Size = New System.Drawing.Size(118, 29)
        Me.TextBox_Fz.TabIndex = 114
        Me.TextBox_Fz.Text = "0"
        '
        'LabelFY
        '
        Me.LabelFY.AutoSize = True
        Me.LabelFY.Location = New System.Drawing.Point(22, 126)
        Me.LabelFY.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFY.Name = "LabelFY"
        Me.LabelFY.Size = New System.Drawing.Size(34, 25)
        Me.LabelFY.TabIndex = 113
        Me.LabelFY.Text = "Fy"
        '
        'TextBox_Fy
        '
        Me.TextBox_Fy.Location = New System.Drawing.Point(73, 120)
        Me.TextBox_Fy.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Fy.Name = "TextBox_Fy"
        Me.TextBox_Fy.Size = New System.Drawing.Size(118, 29)
        Me.TextBox_Fy.TabIndex = 112
        Me.TextBox_Fy.Text = "0"
        '
        'LabelFX
        '
        Me.LabelFX.AutoSize = True
        Me.LabelFX.Location = New System.Drawing.Point(22, 78)
        Me.LabelFX.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFX.Name = "LabelFX"
        Me.LabelFX.Size = New System.Drawing.Size(34, 25)
        Me.LabelFX.TabIndex = 111
        Me.LabelFX.Text = "Fx"
        '
        'TextBox_Fx
        '
        Me.TextBox_Fx.Location = New System.Drawing.Point(73, 72)
        Me.TextBox_Fx.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Fx.Name = "TextBox_Fx"
        Me.TextBox_Fx.Size = New System.Drawing.Size(118, 29)
        Me.TextBox_Fx.TabIndex = 110
        Me.TextBox_Fx.Text = "0"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(26, 35)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox5.TabIndex = 109
        Me.PictureBox5.TabStop = False
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Name.Location = New System.Drawing.Point(204, 7)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(270, 29)
        Me.TextBox_Name.TabIndex = 74
        '
        'Label_MemberForce
        '
        Me.Label_MemberForce.AutoSize = True
        Me.Label_MemberForce.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_MemberForce.Location = New System.Drawing.Point(9, 13)
        Me.Label_MemberForce.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MemberForce.Name = "Label_MemberForce"
        Me.Label_MemberForce.Size = New System.Drawing.Size(145, 25)
        Me.Label_MemberForce.TabIndex = 71
        Me.Label_MemberForce.Text = "Member Force:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(493, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 72
        Me.PictureBox1.TabStop = False
        '
        'GroupBox_Location
        '
        Me.GroupBox_Location.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Location.Controls.Add(Me.Label3)
        Me.GroupBox_Location.Controls.Add(Me.Label_Location)
        Me.GroupBox_Location.Controls.Add(Me.ComboBox_Member)
        Me.GroupBox_Location.Controls.Add(Me.TextBox_Location)
        Me.GroupBox_Location.Controls.Add(Me.PictureBox3)
        Me.GroupBox_Location.Controls.Add(Me.Label_Member)
        Me.GroupBox_Location.Location = New System.Drawing.Point(9, 61)
        Me.GroupBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Name = "GroupBox_Location"
        Me.GroupBox_Location.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Size = New System.Drawing.Size(554, 140)
        Me.GroupBox_Location.TabIndex = 73
        Me.GroupBox_Location.TabStop = False
        Me.GroupBox_Location.Text = "Location"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(317, 89)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 25)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "[m]"
        '
        'Label_Location
        '
        Me.Label_Location.AutoSize = True
        Me.Label_Location.Location = New System.Drawing.Point(51, 83)
        Me.Label_Location.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Location.Name = "Label_Location"
        Me.Label_Location.Size = New System.Drawing.Size(86, 25)
        Me.Label_Location.TabIndex = 110
        Me.Label_Location.Text = "Location"
        '
        'ComboBox_Member
        '
        Me.ComboBox_Member.FormattingEnabled = True
        Me.ComboBox_Member.Location = New System.Drawing.Point(163, 33)
        Me.ComboBox_Member.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_Member.Name = "ComboBox_Member"
        Me.ComboBox_Member.Size = New System.Drawing.Size(222, 32)
        Me.ComboBox_Member.TabIndex = 59
        '
        'TextBox_Location
        '
        Me.TextBox_Location.Location = New System.Drawing.Point(163, 83)
        Me.TextBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Location.Name = "TextBox_Location"
        Me.TextBox_Location.Size = New System.Drawing.Size(140, 29)
        Me.TextBox_Location.TabIndex = 109
        Me.TextBox_Location.Text = "0"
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
        'Label_Member
        '
        Me.Label_Member.AutoSize = True
        Me.Label_Member.Location = New System.Drawing.Point(51, 41)
        Me.Label_Member.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Member.Name = "Label_Member"
        Me.Label_Member.Size = New System.Drawing.Size(84, 25)
        Me.Label_Member.TabIndex = 57
        Me.Label_Member.Text = "Member"
        '
        'PropertiesForceOnMember
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_LoadCase)
        Me.Controls.Add(Me.GroupBox_LoadValues)
        Me.Controls.Add(Me.TextBox_Name)
        Me.Controls.Add(Me.Label_MemberForce)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox_Location)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "PropertiesForceOnMember"
        Me.Size = New System.Drawing.Size(572, 687)
        Me.GroupBox_LoadCase.ResumeLayout(False)
        Me.GroupBox_LoadCase.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LoadValues.ResumeLayout(False)
        Me.GroupBox_LoadValues.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Location.ResumeLayout(False)
        Me.GroupBox_Location.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_LoadCase As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_LoadCase As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Case As System.Windows.Forms.Label
    Friend WithEvents GroupBox_LoadValues As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_MemberForce As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_Location As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label_Location As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Member As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_Location As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Member As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LabelMZ As System.Windows.Forms.Label
    Friend WithEvents TextBox_Mz As System.Windows.Forms.TextBox
    Friend WithEvents LabelMY As System.Windows.Forms.Label
    Friend WithEvents TextBox_My As System.Windows.Forms.TextBox
    Friend WithEvents LabelMX As System.Windows.Forms.Label
    Friend WithEvents TextBox_Mx As System.Windows.Forms.TextBox
    Friend WithEvents LabelFZ As System.Windows.Forms.Label
    Friend WithEvents TextBox_Fz As System.Windows.Forms.TextBox
    Friend WithEvents LabelFY As System.Windows.Forms.Label
    Friend WithEvents TextBox_Fy As System.Windows.Forms.TextBox
    Friend WithEvents LabelFX As System.Windows.Forms.Label
    Friend WithEvents TextBox_Fx As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox_CoordinateSystem As System.Windows.Forms.ComboBox
    Friend WithEvents Label_CoordinateSystem As System.Windows.Forms.Label
End Class
