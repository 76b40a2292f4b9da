Partial Class ResultsMember
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents PictureBox_MemberResponse As System.Windows.Forms.PictureBox
    Friend WithEvents Label_MemberName As System.Windows.Forms.Label
    Friend WithEvents RadioButton_Fx As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Fy As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Fz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Mx As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_My As System.Windows.Forms.RadioButton
    Friend WithEvents Label_Member As System.Windows.Forms.Label
    Friend WithEvents PictureBox_Legend As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton_Uz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Uy As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox_selected_Case As System.Windows.Forms.GroupBox
    Friend WithEvents Label_MaxValue As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label_CaseName As System.Windows.Forms.Label
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents Label_MinValue As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_AllCombinations As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Value As System.Windows.Forms.Label
    Friend WithEvents Label_ValueDescription As System.Windows.Forms.Label
    Friend WithEvents Label_globalMin As System.Windows.Forms.Label
    Friend WithEvents Label_globalMax As System.Windows.Forms.Label
    Friend WithEvents Label_Min As System.Windows.Forms.Label
    Friend WithEvents Label_Max As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton_Uy_Global As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Uz_global As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Mz As System.Windows.Forms.RadioButton

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsMember))
        Me.PictureBox_MemberResponse = New System.Windows.Forms.PictureBox()
        Me.Label_MemberName = New System.Windows.Forms.Label()
        Me.RadioButton_Fx = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Fy = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Fz = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Mx = New System.Windows.Forms.RadioButton()
        Me.RadioButton_My = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Mz = New System.Windows.Forms.RadioButton()
        Me.Label_Member = New System.Windows.Forms.Label()
        Me.PictureBox_Legend = New System.Windows.Forms.PictureBox()
        Me.RadioButton_Uz = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Uy = New System.Windows.Forms.RadioButton()
        Me.GroupBox_selected_Case = New System.Windows.Forms.GroupBox()
        Me.Label_ValueDescription = New System.Windows.Forms.Label()
        Me.Label_Value = New System.Windows.Forms.Label()
        Me.Label_MinValue = New System.Windows.Forms.Label()
        Me.Label_MaxValue = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label_CaseName = New System.Windows.Forms.Label()
        Me.Label_Name = New System.Windows.Forms.Label()
        Me.GroupBox_AllCombinations = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Uy_Global = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Uz_global = New System.Windows.Forms.RadioButton()
        Me.Label_globalMin = New System.Windows.Forms.Label()
        Me.Label_globalMax = New System.Windows.Forms.Label()
        Me.Label_Min = New System.Windows.Forms.Label()
        Me.Label_Max = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox_MemberResponse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Legend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_selected_Case.SuspendLayout()
        Me.GroupBox_AllCombinations.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_MemberResponse
        '
        Me.PictureBox_MemberResponse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_MemberResponse.Location = New System.Drawing.Point(48, 19)
        Me.PictureBox_MemberResponse.Name = "PictureBox_MemberResponse"
        Me.PictureBox_MemberResponse.Size = New System.Drawing.Size(312, 155)
        Me.PictureBox_MemberResponse.TabIndex = 0
        Me.PictureBox_MemberResponse.TabStop = False
        '
        'Label_MemberName
        '
        Me.Label_MemberName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_MemberName.AutoSize = True
        Me.Label_MemberName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_MemberName.Location = New System.Drawing.Point(53, 8)
        Me.Label_MemberName.Name = "Label_MemberName"
        Me.Label_MemberName.Size = New System.Drawing.Size(135, 25)
        Me.Label_MemberName.TabIndex = 1
        Me.Label_MemberName.Text = "Name here..."
        '
        'RadioButton_Fx
        '
        Me.RadioButton_Fx.AutoSize = True
        Me.RadioButton_Fx.Location = New System.Drawing.Point(6, 19)
        Me.RadioButton_Fx.Name = "RadioButton_Fx"
        Me.RadioButton_Fx.Size = New System.Drawing.Size(59, 29)
        Me.RadioButton_Fx.TabIndex = 2
        Me.RadioButton_Fx.Text = "Fx"
        Me.RadioButton_Fx.UseVisualStyleBackColor = True
        '
        'RadioButton_Fy
        '
        Me.RadioButton_Fy.AutoSize = True
        Me.RadioButton_Fy.Location = New System.Drawing.Point(6, 41)
        Me.RadioButton_Fy.Name = "RadioButton_Fy"
        Me.RadioButton_Fy.Size = New System.Drawing.Size(59, 29)
        Me.RadioButton_Fy.TabIndex = 3
        Me.RadioButton_Fy.Text = "Fy"
        Me.RadioButton_Fy.UseVisualStyleBackColor = True
        '
        'RadioButton_Fz
        '
        Me.RadioButton_Fz.AutoSize = True
        Me.RadioButton_Fz.Location = New System.Drawing.Point(6, 63)
        Me.RadioButton_Fz.Name = "RadioButton_Fz"
        Me.RadioButton_Fz.Size = New System.Drawing.Size(59, 29)
        Me.RadioButton_Fz.TabIndex = 4
        Me.RadioButton_Fz.Text = "Fz"
        Me.RadioButton_Fz.UseVisualStyleBackColor = True
        '
        'RadioButton_Mx
        '
        Me.RadioButton_Mx.AutoSize = True
        Me.RadioButton_Mx.Location = New System.Drawing.Point(6, 85)
        Me.RadioButton_Mx.Name = "RadioButton_Mx"
        Me.RadioButton_Mx.Size = New System.Drawing.Size(64, 29)
        Me.RadioButton_Mx.TabIndex = 5
        Me.RadioButton_Mx.Text = "Mx"
        Me.RadioButton_Mx.UseVisualStyleBackColor = True
        '
        'RadioButton_My
        '
        Me.RadioButton_My.AutoSize = True
        Me.RadioButton_My.Checked = True
        Me.RadioButton_My.Location = New System.Drawing.Point(6, 107)
        Me.RadioButton_My.Name = "RadioButton_My"
        Me.RadioButton_My.Size = New System.Drawing.Size(64, 29)
        Me.RadioButton_My.TabIndex = 6
        Me.RadioButton_My.TabStop = True
        Me.RadioButton_My.Text = "My"
        Me.RadioButton_My.UseVisualStyleBackColor = True
        '
        'RadioButton_Mz
        '
        Me.RadioButton_Mz.AutoSize = True
        Me.RadioButton_Mz.Location = New System.Drawing.Point(6, 129)
        Me.RadioButton_Mz.Name = "RadioButton_Mz"
        Me.RadioButton_Mz.Size = New System.Drawing.Size(64, 29)
        Me.RadioButton_Mz.TabIndex = 7
        Me.RadioButton_Mz.Text = "Mz"
        Me.RadioButton_Mz.UseVisualStyleBackColor = True
        '
        'Label_Member
        '
        Me.Label_Member.AutoSize = True
        Me.Label_Member.Location = New System.Drawing.Point(7, 9)
        Me.Label_Member.Name = "Label_Member"
        Me.Label_Member.Size = New System.Drawing.Size(90, 25)
        Me.Label_Member.TabIndex = 8
        Me.Label_Member.Text = "Member:"
        '
        'PictureBox_Legend
        '
        Me.PictureBox_Legend.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Legend.Location = New System.Drawing.Point(52, 180)
        Me.PictureBox_Legend.Name = "PictureBox_Legend"
        Me.PictureBox_Legend.Size = New System.Drawing.Size(292, 23)
        Me.PictureBox_Legend.TabIndex = 9
        Me.PictureBox_Legend.TabStop = False
        '
        'RadioButton_Uz
        '
        Me.RadioButton_Uz.AutoSize = True
        Me.RadioButton_Uz.Location = New System.Drawing.Point(6, 152)
        Me.RadioButton_Uz.Name = "RadioButton_Uz"
        Me.RadioButton_Uz.Size = New System.Drawing.Size(58, 29)
        Me.RadioButton_Uz.TabIndex = 10
        Me.RadioButton_Uz.Text = "uz"
        Me.RadioButton_Uz.UseVisualStyleBackColor = True
        '
        'RadioButton_Uy
        '
        Me.RadioButton_Uy.AutoSize = True
        Me.RadioButton_Uy.Location = New System.Drawing.Point(6, 175)
        Me.RadioButton_Uy.Name = "RadioButton_Uy"
        Me.RadioButton_Uy.Size = New System.Drawing.Size(58, 29)
        Me.RadioButton_Uy.TabIndex = 11
        Me.RadioButton_Uy.Text = "uy"
        Me.RadioButton_Uy.UseVisualStyleBackColor = True
        '
        'GroupBox_selected_Case
        '
        Me.GroupBox_selected_Case.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_ValueDescription)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_Value)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_MinValue)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_MaxValue)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label5)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label3)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_CaseName)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_Name)
        Me.GroupBox_selected_Case.Location = New System.Drawing.Point(4, 281)
        Me.GroupBox_selected_Case.Name = "GroupBox_selected_Case"
        Me.GroupBox_selected_Case.Size = New System.Drawing.Size(366, 87)
        Me.GroupBox_selected_Case.TabIndex = 12
        Me.GroupBox_selected_Case.TabStop = False
        Me.GroupBox_selected_Case.Text = "Selected Combination"
        '
        'Label_ValueDescription
        '
        Me.Label_ValueDescription.AutoSize = True
        Me.Label_ValueDescription.Location = New System.Drawing.Point(61, 34)
        Me.Label_ValueDescription.Name = "Label_ValueDescription"
        Me.Label_ValueDescription.Size = New System.Drawing.Size(221, 25)
        Me.Label_ValueDescription.TabIndex = 18
        Me.Label_ValueDescription.Text = "Value description here..."
        '
        'Label_Value
        '
        Me.Label_Value.AutoSize = True
        Me.Label_Value.Location = New System.Drawing.Point(11, 33)
        Me.Label_Value.Name = "Label_Value"
        Me.Label_Value.Size = New System.Drawing.Size(69, 25)
        Me.Label_Value.TabIndex = 17
        Me.Label_Value.Text = "Value:"
        '
        'Label_MinValue
        '
        Me.Label_MinValue.AutoSize = True
        Me.Label_MinValue.Location = New System.Drawing.Point(61, 66)
        Me.Label_MinValue.Name = "Label_MinValue"
        Me.Label_MinValue.Size = New System.Drawing.Size(218, 25)
        Me.Label_MinValue.TabIndex = 16
        Me.Label_MinValue.Text = "Min value here please..."
        '
        'Label_MaxValue
        '
        Me.Label_MaxValue.AutoSize = True
        Me.Label_MaxValue.Location = New System.Drawing.Point(61, 50)
        Me.Label_MaxValue.Name = "Label_MaxValue"
        Me.Label_MaxValue.Size = New System.Drawing.Size(228, 25)
        Me.Label_MaxValue.TabIndex = 14
        Me.Label_MaxValue.Text = "Max Value here please..."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 25)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Min:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 25)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Max:"
        '
        'Label_CaseName
        '
        Me.Label_CaseName.AutoSize = True
        Me.Label_CaseName.Location = New System.Drawing.Point(61, 17)
        Me.Label_CaseName.Name = "Label_CaseName"
        Me.Label_CaseName.Size = New System.Drawing.Size(106, 25)
        Me.Label_CaseName.TabIndex = 1
        Me.Label_CaseName.Text = "NameHere"
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Location = New System.Drawing.Point(12, 16)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(70, 25)
        Me.Label_Name.TabIndex = 0
        Me.Label_Name.Text = "Name:"
        '
        'GroupBox_AllCombinations
        '
        Me.GroupBox_AllCombinations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Uy_Global)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Uz_global)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_globalMin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_globalMax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_Min)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_Max)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox_Legend)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Fx)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Fy)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox_MemberResponse)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Uy)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Fz)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Uz)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Mx)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_My)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Mz)
        Me.GroupBox_AllCombinations.Location = New System.Drawing.Point(4, 29)
        Me.GroupBox_AllCombinations.Name = "GroupBox_AllCombinations"
        Me.GroupBox_AllCombinations.Size = New System.Drawing.Size(366, 246)
        Me.GroupBox_AllCombinations.TabIndex = 13
        Me.GroupBox_AllCombinations.TabStop = False
        Me.GroupBox_AllCombinations.Text = "All Combinations"
        '
        'RadioButton_Uy_Global
        '
        Me.RadioButton_Uy_Global.AutoSize = True
        Me.RadioButton_Uy_Global.Location = New System.Drawing.Point(6, 221)
        Me.RadioButton_Uy_Global.Name = "RadioButton_Uy_Global"
        Me.RadioButton_Uy_Global.Size = New System.Drawing.Size(61, 29)
        Me.RadioButton_Uy_Global.TabIndex = 21
        Me.RadioButton_Uy_Global.Text = "Uy"
        Me.RadioButton_Uy_Global.UseVisualStyleBackColor = True
        '
        'RadioButton_Uz_global
        '
        Me.RadioButton_Uz_global.AutoSize = True
        Me.RadioButton_Uz_global.Location = New System.Drawing.Point(6, 198)
        Me.RadioButton_Uz_global.Name = "RadioButton_Uz_global"
        Me.RadioButton_Uz_global.Size = New System.Drawing.Size(61, 29)
        Me.RadioButton_Uz_global.TabIndex = 20
        Me.RadioButton_Uz_global.Text = "Uz"
        Me.RadioButton_Uz_global.UseVisualStyleBackColor = True
        '
        'Label_globalMin
        '
        Me.Label_globalMin.AutoSize = True
        Me.Label_globalMin.Location = New System.Drawing.Point(93, 225)
        Me.Label_globalMin.Name = "Label_globalMin"
        Me.Label_globalMin.Size = New System.Drawing.Size(164, 25)
        Me.Label_globalMin.TabIndex = 19
        Me.Label_globalMin.Text = "Global Min here..."
        '
        'Label_globalMax
        '
        Me.Label_globalMax.AutoSize = True
        Me.Label_globalMax.Location = New System.Drawing.Point(93, 208)
        Me.Label_globalMax.Name = "Label_globalMax"
        Me.Label_globalMax.Size = New System.Drawing.Size(169, 25)
        Me.Label_globalMax.TabIndex = 18
        Me.Label_globalMax.Text = "Global max here..."
        '
        'Label_Min
        '
        Me.Label_Min.AutoSize = True
        Me.Label_Min.Location = New System.Drawing.Point(49, 225)
        Me.Label_Min.Name = "Label_Min"
        Me.Label_Min.Size = New System.Drawing.Size(50, 25)
        Me.Label_Min.TabIndex = 17
        Me.Label_Min.Text = "Min:"
        '
        'Label_Max
        '
        Me.Label_Max.AutoSize = True
        Me.Label_Max.Location = New System.Drawing.Point(49, 208)
        Me.Label_Max.Name = "Label_Max"
        Me.Label_Max.Size = New System.Drawing.Size(56, 25)
        Me.Label_Max.TabIndex = 16
        Me.Label_Max.Text = "Max:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(338, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'ResultsMember
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox_selected_Case)
        Me.Controls.Add(Me.Label_Member)
        Me.Controls.Add(Me.Label_MemberName)
        Me.Controls.Add(Me.GroupBox_AllCombinations)
        Me.Margin = New System.Windows.Forms.Padding(1)
        Me.Name = "ResultsMember"
        Me.Size = New System.Drawing.Size(377, 372)
        CType(Me.PictureBox_MemberResponse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Legend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_selected_Case.ResumeLayout(False)
        Me.GroupBox_selected_Case.PerformLayout()
        Me.GroupBox_AllCombinations.ResumeLayout(False)
        Me.GroupBox_AllCombinations.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
