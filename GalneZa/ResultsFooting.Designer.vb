<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsFooting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsFooting))
        Me.GroupBox_selected_Case = New System.Windows.Forms.GroupBox()
        Me.Label_ValueDescription = New System.Windows.Forms.Label()
        Me.Label_Value = New System.Windows.Forms.Label()
        Me.Label_MinValue = New System.Windows.Forms.Label()
        Me.Label_MaxValue = New System.Windows.Forms.Label()
        Me.Label_Min2 = New System.Windows.Forms.Label()
        Me.Label_Max2 = New System.Windows.Forms.Label()
        Me.Label_CaseName = New System.Windows.Forms.Label()
        Me.Label_Name = New System.Windows.Forms.Label()
        Me.LabelFooting = New System.Windows.Forms.Label()
        Me.Label_MemberName = New System.Windows.Forms.Label()
        Me.GroupBox_AllCombinations = New System.Windows.Forms.GroupBox()
        Me.RadioButton_VyZ = New System.Windows.Forms.RadioButton()
        Me.RadioButton_VzZ = New System.Windows.Forms.RadioButton()
        Me.Label_globalMin = New System.Windows.Forms.Label()
        Me.Label_globalMax = New System.Windows.Forms.Label()
        Me.Label_Min = New System.Windows.Forms.Label()
        Me.Label_Max = New System.Windows.Forms.Label()
        Me.PictureBox_Legend = New System.Windows.Forms.PictureBox()
        Me.RadioButton_Px = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Py = New System.Windows.Forms.RadioButton()
        Me.PictureBox_MemberResponse = New System.Windows.Forms.PictureBox()
        Me.RadioButton_VzY = New System.Windows.Forms.RadioButton()
        Me.RadioButton_MyX = New System.Windows.Forms.RadioButton()
        Me.RadioButton_VzX = New System.Windows.Forms.RadioButton()
        Me.RadioButton_MyY = New System.Windows.Forms.RadioButton()
        Me.RadioButton_MyZ = New System.Windows.Forms.RadioButton()
        Me.RadioButton_MzZ = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_selected_Case.SuspendLayout()
        Me.GroupBox_AllCombinations.SuspendLayout()
        CType(Me.PictureBox_Legend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_MemberResponse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_selected_Case
        '
        Me.GroupBox_selected_Case.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_ValueDescription)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_Value)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_MinValue)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_MaxValue)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_Min2)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_Max2)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_CaseName)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_Name)
        Me.GroupBox_selected_Case.Location = New System.Drawing.Point(9, 528)
        Me.GroupBox_selected_Case.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_selected_Case.Name = "GroupBox_selected_Case"
        Me.GroupBox_selected_Case.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_selected_Case.Size = New System.Drawing.Size(671, 161)
        Me.GroupBox_selected_Case.TabIndex = 17
        Me.GroupBox_selected_Case.TabStop = False
        Me.GroupBox_selected_Case.Text = "Selected Combination"
        '
        'Label_ValueDescription
        '
        Me.Label_ValueDescription.AutoSize = True
        Me.Label_ValueDescription.Location = New System.Drawing.Point(112, 63)
        Me.Label_ValueDescription.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ValueDescription.Name = "Label_ValueDescription"
        Me.Label_ValueDescription.Size = New System.Drawing.Size(221, 25)
        Me.Label_ValueDescription.TabIndex = 18
        Me.Label_ValueDescription.Text = "Value description here..."
        '
        'Label_Value
        '
        Me.Label_Value.AutoSize = True
        Me.Label_Value.Location = New System.Drawing.Point(20, 61)
        Me.Label_Value.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Value.Name = "Label_Value"
        Me.Label_Value.Size = New System.Drawing.Size(69, 25)
        Me.Label_Value.TabIndex = 17
        Me.Label_Value.Text = "Value:"
        '
        'Label_MinValue
        '
        Me.Label_MinValue.AutoSize = True
        Me.Label_MinValue.Location = New System.Drawing.Point(112, 122)
        Me.Label_MinValue.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MinValue.Name = "Label_MinValue"
        Me.Label_MinValue.Size = New System.Drawing.Size(218, 25)
        Me.Label_MinValue.TabIndex = 16
        Me.Label_MinValue.Text = "Min value here please..."
        '
        'Label_MaxValue
        '
        Me.Label_MaxValue.AutoSize = True
        Me.Label_MaxValue.Location = New System.Drawing.Point(112, 92)
        Me.Label_MaxValue.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MaxValue.Name = "Label_MaxValue"
        Me.Label_MaxValue.Size = New System.Drawing.Size(228, 25)
        Me.Label_MaxValue.TabIndex = 14
        Me.Label_MaxValue.Text = "Max Value here please..."
        '
        'Label_Min2
        '
        Me.Label_Min2.AutoSize = True
        Me.Label_Min2.Location = New System.Drawing.Point(22, 122)
        Me.Label_Min2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Min2.Name = "Label_Min2"
        Me.Label_Min2.Size = New System.Drawing.Size(50, 25)
        Me.Label_Min2.TabIndex = 15
        Me.Label_Min2.Text = "Min:"
        '
        'Label_Max2
        '
        Me.Label_Max2.AutoSize = True
        Me.Label_Max2.Location = New System.Drawing.Point(22, 90)
        Me.Label_Max2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Max2.Name = "Label_Max2"
        Me.Label_Max2.Size = New System.Drawing.Size(56, 25)
        Me.Label_Max2.TabIndex = 13
        Me.Label_Max2.Text = "Max:"
        '
        'Label_CaseName
        '
        Me.Label_CaseName.AutoSize = True
        Me.Label_CaseName.Location = New System.Drawing.Point(112, 31)
        Me.Label_CaseName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_CaseName.Name = "Label_CaseName"
        Me.Label_CaseName.Size = New System.Drawing.Size(106, 25)
        Me.Label_CaseName.TabIndex = 1
        Me.Label_CaseName.Text = "NameHere"
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Location = New System.Drawing.Point(22, 30)
        Me.Label_Name.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(70, 25)
        Me.Label_Name.TabIndex = 0
        Me.Label_Name.Text = "Name:"
        '
        'LabelFooting
        '
        Me.LabelFooting.AutoSize = True
        Me.LabelFooting.Location = New System.Drawing.Point(15, 11)
        Me.LabelFooting.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFooting.Name = "LabelFooting"
        Me.LabelFooting.Size = New System.Drawing.Size(83, 25)
        Me.LabelFooting.TabIndex = 16
        Me.LabelFooting.Text = "Footing:"
        '
        'Label_MemberName
        '
        Me.Label_MemberName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_MemberName.AutoSize = True
        Me.Label_MemberName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_MemberName.Location = New System.Drawing.Point(139, 11)
        Me.Label_MemberName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MemberName.Name = "Label_MemberName"
        Me.Label_MemberName.Size = New System.Drawing.Size(135, 25)
        Me.Label_MemberName.TabIndex = 15
        Me.Label_MemberName.Text = "Name here..."
        '
        'GroupBox_AllCombinations
        '
        Me.GroupBox_AllCombinations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_VyZ)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_VzZ)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_globalMin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_globalMax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_Min)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_Max)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox_Legend)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Px)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_Py)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox_MemberResponse)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_VzY)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_MyX)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_VzX)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_MyY)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_MyZ)
        Me.GroupBox_AllCombinations.Controls.Add(Me.RadioButton_MzZ)
        Me.GroupBox_AllCombinations.Location = New System.Drawing.Point(9, 63)
        Me.GroupBox_AllCombinations.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_AllCombinations.Name = "GroupBox_AllCombinations"
        Me.GroupBox_AllCombinations.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_AllCombinations.Size = New System.Drawing.Size(671, 454)
        Me.GroupBox_AllCombinations.TabIndex = 18
        Me.GroupBox_AllCombinations.TabStop = False
        Me.GroupBox_AllCombinations.Text = "All Combinations"
        '
        'RadioButton_VyZ
        '
        Me.RadioButton_VyZ.AutoSize = True
        Me.RadioButton_VyZ.Location = New System.Drawing.Point(11, 408)
        Me.RadioButton_VyZ.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_VyZ.Name = "RadioButton_VyZ"
        Me.RadioButton_VyZ.Size = New System.Drawing.Size(78, 29)
        Me.RadioButton_VyZ.TabIndex = 21
        Me.RadioButton_VyZ.Text = "Vy.Z"
        Me.RadioButton_VyZ.UseVisualStyleBackColor = True
        '
        'RadioButton_VzZ
        '
        Me.RadioButton_VzZ.AutoSize = True
        Me.RadioButton_VzZ.Location = New System.Drawing.Point(11, 366)
        Me.RadioButton_VzZ.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_VzZ.Name = "RadioButton_VzZ"
        Me.RadioButton_VzZ.Size = New System.Drawing.Size(78, 29)
        Me.RadioButton_VzZ.TabIndex = 20
        Me.RadioButton_VzZ.Text = "Vz.Z"
        Me.RadioButton_VzZ.UseVisualStyleBackColor = True
        '
        'Label_globalMin
        '
        Me.Label_globalMin.AutoSize = True
        Me.Label_globalMin.Location = New System.Drawing.Point(171, 415)
        Me.Label_globalMin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_globalMin.Name = "Label_globalMin"
        Me.Label_globalMin.Size = New System.Drawing.Size(164, 25)
        Me.Label_globalMin.TabIndex = 19
        Me.Label_globalMin.Text = "Global Min here..."
        '
        'Label_globalMax
        '
        Me.Label_globalMax.AutoSize = True
        Me.Label_globalMax.Location = New System.Drawing.Point(171, 384)
        Me.Label_globalMax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_globalMax.Name = "Label_globalMax"
        Me.Label_globalMax.Size = New System.Drawing.Size(169, 25)
        Me.Label_globalMax.TabIndex = 18
        Me.Label_globalMax.Text = "Global max here..."
        '
        'Label_Min
        '
        Me.Label_Min.AutoSize = True
        Me.Label_Min.Location = New System.Drawing.Point(90, 415)
        Me.Label_Min.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Min.Name = "Label_Min"
        Me.Label_Min.Size = New System.Drawing.Size(50, 25)
        Me.Label_Min.TabIndex = 17
        Me.Label_Min.Text = "Min:"
        '
        'Label_Max
        '
        Me.Label_Max.AutoSize = True
        Me.Label_Max.Location = New System.Drawing.Point(90, 384)
        Me.Label_Max.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Max.Name = "Label_Max"
        Me.Label_Max.Size = New System.Drawing.Size(56, 25)
        Me.Label_Max.TabIndex = 16
        Me.Label_Max.Text = "Max:"
        '
        'PictureBox_Legend
        '
        Me.PictureBox_Legend.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Legend.Location = New System.Drawing.Point(95, 332)
        Me.PictureBox_Legend.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox_Legend.Name = "PictureBox_Legend"
        Me.PictureBox_Legend.Size = New System.Drawing.Size(535, 42)
        Me.PictureBox_Legend.TabIndex = 9
        Me.PictureBox_Legend.TabStop = False
        '
        'RadioButton_Px
        '
        Me.RadioButton_Px.AutoSize = True
        Me.RadioButton_Px.Location = New System.Drawing.Point(11, 35)
        Me.RadioButton_Px.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_Px.Name = "RadioButton_Px"
        Me.RadioButton_Px.Size = New System.Drawing.Size(60, 29)
        Me.RadioButton_Px.TabIndex = 2
        Me.RadioButton_Px.Text = "Px"
        Me.RadioButton_Px.UseVisualStyleBackColor = True
        '
        'RadioButton_Py
        '
        Me.RadioButton_Py.AutoSize = True
        Me.RadioButton_Py.Location = New System.Drawing.Point(11, 76)
        Me.RadioButton_Py.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_Py.Name = "RadioButton_Py"
        Me.RadioButton_Py.Size = New System.Drawing.Size(60, 29)
        Me.RadioButton_Py.TabIndex = 3
        Me.RadioButton_Py.Text = "Py"
        Me.RadioButton_Py.UseVisualStyleBackColor = True
        '
        'PictureBox_MemberResponse
        '
        Me.PictureBox_MemberResponse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_MemberResponse.Location = New System.Drawing.Point(95, 35)
        Me.PictureBox_MemberResponse.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox_MemberResponse.Name = "PictureBox_MemberResponse"
        Me.PictureBox_MemberResponse.Size = New System.Drawing.Size(565, 286)
        Me.PictureBox_MemberResponse.TabIndex = 0
        Me.PictureBox_MemberResponse.TabStop = False
        '
        'RadioButton_VzY
        '
        Me.RadioButton_VzY.AutoSize = True
        Me.RadioButton_VzY.Location = New System.Drawing.Point(11, 323)
        Me.RadioButton_VzY.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_VzY.Name = "RadioButton_VzY"
        Me.RadioButton_VzY.Size = New System.Drawing.Size(79, 29)
        Me.RadioButton_VzY.TabIndex = 11
        Me.RadioButton_VzY.Text = "Vz.Y"
        Me.RadioButton_VzY.UseVisualStyleBackColor = True
        '
        'RadioButton_MyX
        '
        Me.RadioButton_MyX.AutoSize = True
        Me.RadioButton_MyX.Location = New System.Drawing.Point(11, 116)
        Me.RadioButton_MyX.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_MyX.Name = "RadioButton_MyX"
        Me.RadioButton_MyX.Size = New System.Drawing.Size(83, 29)
        Me.RadioButton_MyX.TabIndex = 4
        Me.RadioButton_MyX.Text = "My.X"
        Me.RadioButton_MyX.UseVisualStyleBackColor = True
        '
        'RadioButton_VzX
        '
        Me.RadioButton_VzX.AutoSize = True
        Me.RadioButton_VzX.Location = New System.Drawing.Point(11, 281)
        Me.RadioButton_VzX.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_VzX.Name = "RadioButton_VzX"
        Me.RadioButton_VzX.Size = New System.Drawing.Size(80, 29)
        Me.RadioButton_VzX.TabIndex = 10
        Me.RadioButton_VzX.Text = "Vz.X"
        Me.RadioButton_VzX.UseVisualStyleBackColor = True
        '
        'RadioButton_MyY
        '
        Me.RadioButton_MyY.AutoSize = True
        Me.RadioButton_MyY.Location = New System.Drawing.Point(11, 157)
        Me.RadioButton_MyY.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_MyY.Name = "RadioButton_MyY"
        Me.RadioButton_MyY.Size = New System.Drawing.Size(82, 29)
        Me.RadioButton_MyY.TabIndex = 5
        Me.RadioButton_MyY.Text = "My.Y"
        Me.RadioButton_MyY.UseVisualStyleBackColor = True
        '
        'RadioButton_MyZ
        '
        Me.RadioButton_MyZ.AutoSize = True
        Me.RadioButton_MyZ.Checked = True
        Me.RadioButton_MyZ.Location = New System.Drawing.Point(11, 198)
        Me.RadioButton_MyZ.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_MyZ.Name = "RadioButton_MyZ"
        Me.RadioButton_MyZ.Size = New System.Drawing.Size(81, 29)
        Me.RadioButton_MyZ.TabIndex = 6
        Me.RadioButton_MyZ.TabStop = True
        Me.RadioButton_MyZ.Text = "My.Z"
        Me.RadioButton_MyZ.UseVisualStyleBackColor = True
        '
        'RadioButton_MzZ
        '
        Me.RadioButton_MzZ.AutoSize = True
        Me.RadioButton_MzZ.Location = New System.Drawing.Point(11, 238)
        Me.RadioButton_MzZ.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_MzZ.Name = "RadioButton_MzZ"
        Me.RadioButton_MzZ.Size = New System.Drawing.Size(81, 29)
        Me.RadioButton_MzZ.TabIndex = 7
        Me.RadioButton_MzZ.Text = "Mz.Z"
        Me.RadioButton_MzZ.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(622, 11)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 64
        Me.PictureBox1.TabStop = False
        '
        'ResultsFooting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox_selected_Case)
        Me.Controls.Add(Me.LabelFooting)
        Me.Controls.Add(Me.Label_MemberName)
        Me.Controls.Add(Me.GroupBox_AllCombinations)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "ResultsFooting"
        Me.Size = New System.Drawing.Size(691, 700)
        Me.GroupBox_selected_Case.ResumeLayout(False)
        Me.GroupBox_selected_Case.PerformLayout()
        Me.GroupBox_AllCombinations.ResumeLayout(False)
        Me.GroupBox_AllCombinations.PerformLayout()
        CType(Me.PictureBox_Legend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_MemberResponse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_selected_Case As System.Windows.Forms.GroupBox
    Friend WithEvents Label_ValueDescription As System.Windows.Forms.Label
    Friend WithEvents Label_Value As System.Windows.Forms.Label
    Friend WithEvents Label_MinValue As System.Windows.Forms.Label
    Friend WithEvents Label_MaxValue As System.Windows.Forms.Label
    Friend WithEvents Label_Min2 As System.Windows.Forms.Label
    Friend WithEvents Label_Max2 As System.Windows.Forms.Label
    Friend WithEvents Label_CaseName As System.Windows.Forms.Label
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents LabelFooting As System.Windows.Forms.Label
    Friend WithEvents Label_MemberName As System.Windows.Forms.Label
    Friend WithEvents GroupBox_AllCombinations As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_VyZ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_VzZ As System.Windows.Forms.RadioButton
    Friend WithEvents Label_globalMin As System.Windows.Forms.Label
    Friend WithEvents Label_globalMax As System.Windows.Forms.Label
    Friend WithEvents Label_Min As System.Windows.Forms.Label
    Friend WithEvents Label_Max As System.Windows.Forms.Label
    Friend WithEvents PictureBox_Legend As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton_Px As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Py As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox_MemberResponse As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton_VzY As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_MyX As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_VzX As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_MyY As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_MyZ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_MzZ As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
