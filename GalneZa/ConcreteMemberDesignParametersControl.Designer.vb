<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConcreteMemberDesignParametersControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConcreteMemberDesignParametersControl))
        Me.GroupBox_General = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Agregate = New System.Windows.Forms.ComboBox()
        Me.Label_Cement = New System.Windows.Forms.Label()
        Me.Label_agregate = New System.Windows.Forms.Label()
        Me.Label_DryingTime = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label_DryingConditions = New System.Windows.Forms.Label()
        Me.Outside = New System.Windows.Forms.RadioButton()
        Me.Inside = New System.Windows.Forms.RadioButton()
        Me.Label_d = New System.Windows.Forms.Label()
        Me.CementClassR = New System.Windows.Forms.RadioButton()
        Me.TextBox_DryingTime = New System.Windows.Forms.TextBox()
        Me.CementClassN = New System.Windows.Forms.RadioButton()
        Me.CementClassS = New System.Windows.Forms.RadioButton()
        Me.Label_Theta = New System.Windows.Forms.Label()
        Me.TextBox_Theta = New System.Windows.Forms.TextBox()
        Me.CheckBox_ShortTermLoad = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_ConcreteCover = New System.Windows.Forms.TextBox()
        Me.ComboBox_ExposureClass = New System.Windows.Forms.ComboBox()
        Me.Label_ExposureClass = New System.Windows.Forms.Label()
        Me.Label_ConcreteCover = New System.Windows.Forms.Label()
        Me.GroupBox_ReinforcementMaterial = New System.Windows.Forms.GroupBox()
        Me.ComboBox_DuctilityClass = New System.Windows.Forms.ComboBox()
        Me.Label_DuctilityClass = New System.Windows.Forms.Label()
        Me.ComboBox_RebarMaterial = New System.Windows.Forms.ComboBox()
        Me.GroupBox_MemberSupportWidths = New System.Windows.Forms.GroupBox()
        Me.TextBox_OtherWidths = New System.Windows.Forms.TextBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.LabelAuto = New System.Windows.Forms.Label()
        Me.RadioButtonAutoWith = New System.Windows.Forms.RadioButton()
        Me.RadioButtonManWidth = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_EndSupportWidth = New System.Windows.Forms.TextBox()
        Me.TextBox_MemberSupportWidth = New System.Windows.Forms.TextBox()
        Me.GroupBox_General.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox_ReinforcementMaterial.SuspendLayout()
        Me.GroupBox_MemberSupportWidths.SuspendLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_General
        '
        Me.GroupBox_General.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_General.Controls.Add(Me.ComboBox_Agregate)
        Me.GroupBox_General.Controls.Add(Me.Label_Cement)
        Me.GroupBox_General.Controls.Add(Me.Label_agregate)
        Me.GroupBox_General.Controls.Add(Me.Label_DryingTime)
        Me.GroupBox_General.Controls.Add(Me.Panel1)
        Me.GroupBox_General.Controls.Add(Me.Label_d)
        Me.GroupBox_General.Controls.Add(Me.CementClassR)
        Me.GroupBox_General.Controls.Add(Me.TextBox_DryingTime)
        Me.GroupBox_General.Controls.Add(Me.CementClassN)
        Me.GroupBox_General.Controls.Add(Me.CementClassS)
        Me.GroupBox_General.Controls.Add(Me.Label_Theta)
        Me.GroupBox_General.Controls.Add(Me.TextBox_Theta)
        Me.GroupBox_General.Controls.Add(Me.CheckBox_ShortTermLoad)
        Me.GroupBox_General.Controls.Add(Me.Label8)
        Me.GroupBox_General.Controls.Add(Me.TextBox_ConcreteCover)
        Me.GroupBox_General.Controls.Add(Me.ComboBox_ExposureClass)
        Me.GroupBox_General.Controls.Add(Me.Label_ExposureClass)
        Me.GroupBox_General.Controls.Add(Me.Label_ConcreteCover)
        Me.GroupBox_General.Location = New System.Drawing.Point(7, 94)
        Me.GroupBox_General.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox_General.Name = "GroupBox_General"
        Me.GroupBox_General.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox_General.Size = New System.Drawing.Size(461, 269)
        Me.GroupBox_General.TabIndex = 10
        Me.GroupBox_General.TabStop = False
        Me.GroupBox_General.Text = "General"
        '
        'ComboBox_Agregate
        '
        Me.ComboBox_Agregate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Agregate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Agregate.FormattingEnabled = True
        Me.ComboBox_Agregate.Items.AddRange(New Object() {"Quartzite", "Limestone", "Sandstone", "Basalt"})
        Me.ComboBox_Agregate.Location = New System.Drawing.Point(172, 179)
        Me.ComboBox_Agregate.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_Agregate.Name = "ComboBox_Agregate"
        Me.ComboBox_Agregate.Size = New System.Drawing.Size(252, 28)
        Me.ComboBox_Agregate.TabIndex = 7
        '
        'Label_Cement
        '
        Me.Label_Cement.AutoSize = True
        Me.Label_Cement.Location = New System.Drawing.Point(11, 147)
        Me.Label_Cement.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Cement.Name = "Label_Cement"
        Me.Label_Cement.Size = New System.Drawing.Size(65, 20)
        Me.Label_Cement.TabIndex = 32
        Me.Label_Cement.Text = "Cement"
        '
        'Label_agregate
        '
        Me.Label_agregate.AutoSize = True
        Me.Label_agregate.Location = New System.Drawing.Point(11, 184)
        Me.Label_agregate.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_agregate.Name = "Label_agregate"
        Me.Label_agregate.Size = New System.Drawing.Size(75, 20)
        Me.Label_agregate.TabIndex = 6
        Me.Label_agregate.Text = "Agragate"
        '
        'Label_DryingTime
        '
        Me.Label_DryingTime.AutoSize = True
        Me.Label_DryingTime.Location = New System.Drawing.Point(9, 67)
        Me.Label_DryingTime.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_DryingTime.Name = "Label_DryingTime"
        Me.Label_DryingTime.Size = New System.Drawing.Size(88, 20)
        Me.Label_DryingTime.TabIndex = 31
        Me.Label_DryingTime.Text = "Drying time"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label_DryingConditions)
        Me.Panel1.Controls.Add(Me.Outside)
        Me.Panel1.Controls.Add(Me.Inside)
        Me.Panel1.Location = New System.Drawing.Point(2, 102)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(405, 37)
        Me.Panel1.TabIndex = 30
        '
        'Label_DryingConditions
        '
        Me.Label_DryingConditions.AutoSize = True
        Me.Label_DryingConditions.Location = New System.Drawing.Point(7, 11)
        Me.Label_DryingConditions.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_DryingConditions.Name = "Label_DryingConditions"
        Me.Label_DryingConditions.Size = New System.Drawing.Size(130, 20)
        Me.Label_DryingConditions.TabIndex = 32
        Me.Label_DryingConditions.Text = "Drying conditions"
        '
        'Outside
        '
        Me.Outside.AutoSize = True
        Me.Outside.Location = New System.Drawing.Point(300, 7)
        Me.Outside.Margin = New System.Windows.Forms.Padding(5)
        Me.Outside.Name = "Outside"
        Me.Outside.Size = New System.Drawing.Size(89, 24)
        Me.Outside.TabIndex = 29
        Me.Outside.TabStop = True
        Me.Outside.Text = "Outside"
        Me.Outside.UseVisualStyleBackColor = True
        '
        'Inside
        '
        Me.Inside.AutoSize = True
        Me.Inside.Location = New System.Drawing.Point(169, 9)
        Me.Inside.Margin = New System.Windows.Forms.Padding(5)
        Me.Inside.Name = "Inside"
        Me.Inside.Size = New System.Drawing.Size(77, 24)
        Me.Inside.TabIndex = 28
        Me.Inside.TabStop = True
        Me.Inside.Text = "Inside"
        Me.Inside.UseVisualStyleBackColor = True
        '
        'Label_d
        '
        Me.Label_d.AutoSize = True
        Me.Label_d.Location = New System.Drawing.Point(180, 67)
        Me.Label_d.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_d.Name = "Label_d"
        Me.Label_d.Size = New System.Drawing.Size(18, 20)
        Me.Label_d.TabIndex = 27
        Me.Label_d.Text = "d"
        '
        'CementClassR
        '
        Me.CementClassR.AutoSize = True
        Me.CementClassR.Location = New System.Drawing.Point(210, 145)
        Me.CementClassR.Margin = New System.Windows.Forms.Padding(5)
        Me.CementClassR.Name = "CementClassR"
        Me.CementClassR.Size = New System.Drawing.Size(46, 24)
        Me.CementClassR.TabIndex = 24
        Me.CementClassR.TabStop = True
        Me.CementClassR.Text = "R"
        Me.CementClassR.UseVisualStyleBackColor = True
        '
        'TextBox_DryingTime
        '
        Me.TextBox_DryingTime.Location = New System.Drawing.Point(122, 63)
        Me.TextBox_DryingTime.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_DryingTime.Name = "TextBox_DryingTime"
        Me.TextBox_DryingTime.Size = New System.Drawing.Size(55, 26)
        Me.TextBox_DryingTime.TabIndex = 26
        '
        'CementClassN
        '
        Me.CementClassN.AutoSize = True
        Me.CementClassN.Location = New System.Drawing.Point(158, 145)
        Me.CementClassN.Margin = New System.Windows.Forms.Padding(5)
        Me.CementClassN.Name = "CementClassN"
        Me.CementClassN.Size = New System.Drawing.Size(45, 24)
        Me.CementClassN.TabIndex = 23
        Me.CementClassN.TabStop = True
        Me.CementClassN.Text = "N"
        Me.CementClassN.UseVisualStyleBackColor = True
        '
        'CementClassS
        '
        Me.CementClassS.AutoSize = True
        Me.CementClassS.Location = New System.Drawing.Point(110, 145)
        Me.CementClassS.Margin = New System.Windows.Forms.Padding(5)
        Me.CementClassS.Name = "CementClassS"
        Me.CementClassS.Size = New System.Drawing.Size(45, 24)
        Me.CementClassS.TabIndex = 22
        Me.CementClassS.TabStop = True
        Me.CementClassS.Text = "S"
        Me.CementClassS.UseVisualStyleBackColor = True
        '
        'Label_Theta
        '
        Me.Label_Theta.AutoSize = True
        Me.Label_Theta.Location = New System.Drawing.Point(10, 227)
        Me.Label_Theta.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Theta.Name = "Label_Theta"
        Me.Label_Theta.Size = New System.Drawing.Size(186, 20)
        Me.Label_Theta.TabIndex = 18
        Me.Label_Theta.Text = "Theta (Shear strut angle)"
        '
        'TextBox_Theta
        '
        Me.TextBox_Theta.Location = New System.Drawing.Point(244, 222)
        Me.TextBox_Theta.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Theta.Name = "TextBox_Theta"
        Me.TextBox_Theta.Size = New System.Drawing.Size(99, 26)
        Me.TextBox_Theta.TabIndex = 17
        '
        'CheckBox_ShortTermLoad
        '
        Me.CheckBox_ShortTermLoad.AutoSize = True
        Me.CheckBox_ShortTermLoad.Location = New System.Drawing.Point(209, 66)
        Me.CheckBox_ShortTermLoad.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox_ShortTermLoad.Name = "CheckBox_ShortTermLoad"
        Me.CheckBox_ShortTermLoad.Size = New System.Drawing.Size(150, 24)
        Me.CheckBox_ShortTermLoad.TabIndex = 15
        Me.CheckBox_ShortTermLoad.Text = "Short term Load"
        Me.CheckBox_ShortTermLoad.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(168, 26)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 20)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "mm"
        '
        'TextBox_ConcreteCover
        '
        Me.TextBox_ConcreteCover.Location = New System.Drawing.Point(101, 20)
        Me.TextBox_ConcreteCover.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_ConcreteCover.Name = "TextBox_ConcreteCover"
        Me.TextBox_ConcreteCover.Size = New System.Drawing.Size(56, 26)
        Me.TextBox_ConcreteCover.TabIndex = 5
        '
        'ComboBox_ExposureClass
        '
        Me.ComboBox_ExposureClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ExposureClass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_ExposureClass.FormattingEnabled = True
        Me.ComboBox_ExposureClass.Location = New System.Drawing.Point(336, 20)
        Me.ComboBox_ExposureClass.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_ExposureClass.Name = "ComboBox_ExposureClass"
        Me.ComboBox_ExposureClass.Size = New System.Drawing.Size(88, 28)
        Me.ComboBox_ExposureClass.TabIndex = 4
        '
        'Label_ExposureClass
        '
        Me.Label_ExposureClass.AutoSize = True
        Me.Label_ExposureClass.Location = New System.Drawing.Point(228, 25)
        Me.Label_ExposureClass.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_ExposureClass.Name = "Label_ExposureClass"
        Me.Label_ExposureClass.Size = New System.Drawing.Size(80, 20)
        Me.Label_ExposureClass.TabIndex = 1
        Me.Label_ExposureClass.Text = "Exp. class"
        '
        'Label_ConcreteCover
        '
        Me.Label_ConcreteCover.AutoSize = True
        Me.Label_ConcreteCover.Location = New System.Drawing.Point(9, 26)
        Me.Label_ConcreteCover.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_ConcreteCover.Name = "Label_ConcreteCover"
        Me.Label_ConcreteCover.Size = New System.Drawing.Size(69, 20)
        Me.Label_ConcreteCover.TabIndex = 0
        Me.Label_ConcreteCover.Text = "C. Cover"
        '
        'GroupBox_ReinforcementMaterial
        '
        Me.GroupBox_ReinforcementMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_ReinforcementMaterial.Controls.Add(Me.ComboBox_DuctilityClass)
        Me.GroupBox_ReinforcementMaterial.Controls.Add(Me.Label_DuctilityClass)
        Me.GroupBox_ReinforcementMaterial.Controls.Add(Me.ComboBox_RebarMaterial)
        Me.GroupBox_ReinforcementMaterial.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox_ReinforcementMaterial.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox_ReinforcementMaterial.Name = "GroupBox_ReinforcementMaterial"
        Me.GroupBox_ReinforcementMaterial.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox_ReinforcementMaterial.Size = New System.Drawing.Size(461, 81)
        Me.GroupBox_ReinforcementMaterial.TabIndex = 9
        Me.GroupBox_ReinforcementMaterial.TabStop = False
        Me.GroupBox_ReinforcementMaterial.Text = "Reinforcement material"
        '
        'ComboBox_DuctilityClass
        '
        Me.ComboBox_DuctilityClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DuctilityClass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_DuctilityClass.FormattingEnabled = True
        Me.ComboBox_DuctilityClass.Items.AddRange(New Object() {"A", "B", "C", "D"})
        Me.ComboBox_DuctilityClass.Location = New System.Drawing.Point(348, 29)
        Me.ComboBox_DuctilityClass.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_DuctilityClass.Name = "ComboBox_DuctilityClass"
        Me.ComboBox_DuctilityClass.Size = New System.Drawing.Size(76, 28)
        Me.ComboBox_DuctilityClass.TabIndex = 3
        '
        'Label_DuctilityClass
        '
        Me.Label_DuctilityClass.AutoSize = True
        Me.Label_DuctilityClass.Location = New System.Drawing.Point(168, 32)
        Me.Label_DuctilityClass.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_DuctilityClass.Name = "Label_DuctilityClass"
        Me.Label_DuctilityClass.Size = New System.Drawing.Size(104, 20)
        Me.Label_DuctilityClass.TabIndex = 2
        Me.Label_DuctilityClass.Text = "Ductility class"
        '
        'ComboBox_RebarMaterial
        '
        Me.ComboBox_RebarMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_RebarMaterial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_RebarMaterial.FormattingEnabled = True
        Me.ComboBox_RebarMaterial.Location = New System.Drawing.Point(15, 29)
        Me.ComboBox_RebarMaterial.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_RebarMaterial.Name = "ComboBox_RebarMaterial"
        Me.ComboBox_RebarMaterial.Size = New System.Drawing.Size(147, 28)
        Me.ComboBox_RebarMaterial.TabIndex = 1
        '
        'GroupBox_MemberSupportWidths
        '
        Me.GroupBox_MemberSupportWidths.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.TextBox_OtherWidths)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.PictureBox16)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.PictureBox15)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.LabelAuto)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.RadioButtonAutoWith)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.RadioButtonManWidth)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.Label5)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.Label9)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.Label7)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.TextBox_EndSupportWidth)
        Me.GroupBox_MemberSupportWidths.Controls.Add(Me.TextBox_MemberSupportWidth)
        Me.GroupBox_MemberSupportWidths.Location = New System.Drawing.Point(7, 373)
        Me.GroupBox_MemberSupportWidths.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox_MemberSupportWidths.Name = "GroupBox_MemberSupportWidths"
        Me.GroupBox_MemberSupportWidths.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox_MemberSupportWidths.Size = New System.Drawing.Size(461, 107)
        Me.GroupBox_MemberSupportWidths.TabIndex = 33
        Me.GroupBox_MemberSupportWidths.TabStop = False
        Me.GroupBox_MemberSupportWidths.Text = "Support Widths"
        '
        'TextBox_OtherWidths
        '
        Me.TextBox_OtherWidths.Location = New System.Drawing.Point(348, 63)
        Me.TextBox_OtherWidths.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_OtherWidths.Name = "TextBox_OtherWidths"
        Me.TextBox_OtherWidths.Size = New System.Drawing.Size(58, 26)
        Me.TextBox_OtherWidths.TabIndex = 22
        Me.TextBox_OtherWidths.Text = "0"
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(7, 23)
        Me.PictureBox16.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(79, 71)
        Me.PictureBox16.TabIndex = 29
        Me.PictureBox16.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(272, 18)
        Me.PictureBox15.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(110, 80)
        Me.PictureBox15.TabIndex = 28
        Me.PictureBox15.TabStop = False
        '
        'LabelAuto
        '
        Me.LabelAuto.AutoSize = True
        Me.LabelAuto.Location = New System.Drawing.Point(119, 27)
        Me.LabelAuto.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelAuto.Name = "LabelAuto"
        Me.LabelAuto.Size = New System.Drawing.Size(43, 20)
        Me.LabelAuto.TabIndex = 27
        Me.LabelAuto.Text = "Auto"
        '
        'RadioButtonAutoWith
        '
        Me.RadioButtonAutoWith.AutoSize = True
        Me.RadioButtonAutoWith.Location = New System.Drawing.Point(87, 27)
        Me.RadioButtonAutoWith.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonAutoWith.Name = "RadioButtonAutoWith"
        Me.RadioButtonAutoWith.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonAutoWith.TabIndex = 26
        Me.RadioButtonAutoWith.TabStop = True
        Me.RadioButtonAutoWith.UseVisualStyleBackColor = True
        '
        'RadioButtonManWidth
        '
        Me.RadioButtonManWidth.AutoSize = True
        Me.RadioButtonManWidth.Location = New System.Drawing.Point(87, 62)
        Me.RadioButtonManWidth.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonManWidth.Name = "RadioButtonManWidth"
        Me.RadioButtonManWidth.Size = New System.Drawing.Size(21, 20)
        Me.RadioButtonManWidth.TabIndex = 25
        Me.RadioButtonManWidth.TabStop = True
        Me.RadioButtonManWidth.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(417, 67)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 20)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "mm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(178, 62)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 20)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "mm"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(565, 137)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 20)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "mm"
        '
        'TextBox_EndSupportWidth
        '
        Me.TextBox_EndSupportWidth.Location = New System.Drawing.Point(497, 132)
        Me.TextBox_EndSupportWidth.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_EndSupportWidth.Name = "TextBox_EndSupportWidth"
        Me.TextBox_EndSupportWidth.Size = New System.Drawing.Size(58, 26)
        Me.TextBox_EndSupportWidth.TabIndex = 14
        Me.TextBox_EndSupportWidth.Text = "0"
        '
        'TextBox_MemberSupportWidth
        '
        Me.TextBox_MemberSupportWidth.Location = New System.Drawing.Point(113, 57)
        Me.TextBox_MemberSupportWidth.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_MemberSupportWidth.Name = "TextBox_MemberSupportWidth"
        Me.TextBox_MemberSupportWidth.Size = New System.Drawing.Size(58, 26)
        Me.TextBox_MemberSupportWidth.TabIndex = 14
        Me.TextBox_MemberSupportWidth.Text = "0"
        '
        'ConcreteMemberDesignParametersControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_MemberSupportWidths)
        Me.Controls.Add(Me.GroupBox_General)
        Me.Controls.Add(Me.GroupBox_ReinforcementMaterial)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MinimumSize = New System.Drawing.Size(412, 572)
        Me.Name = "ConcreteMemberDesignParametersControl"
        Me.Size = New System.Drawing.Size(473, 572)
        Me.GroupBox_General.ResumeLayout(False)
        Me.GroupBox_General.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox_ReinforcementMaterial.ResumeLayout(False)
        Me.GroupBox_ReinforcementMaterial.PerformLayout()
        Me.GroupBox_MemberSupportWidths.ResumeLayout(False)
        Me.GroupBox_MemberSupportWidths.PerformLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_General As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox_ConcreteCover As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_ExposureClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label_ExposureClass As System.Windows.Forms.Label
    Friend WithEvents Label_ConcreteCover As System.Windows.Forms.Label
    Friend WithEvents GroupBox_ReinforcementMaterial As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Agregate As System.Windows.Forms.ComboBox
    Friend WithEvents Label_agregate As System.Windows.Forms.Label
    Friend WithEvents ComboBox_DuctilityClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label_DuctilityClass As System.Windows.Forms.Label
    Friend WithEvents ComboBox_RebarMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_ShortTermLoad As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Theta As System.Windows.Forms.Label
    Friend WithEvents TextBox_Theta As System.Windows.Forms.TextBox
    Friend WithEvents CementClassR As System.Windows.Forms.RadioButton
    Friend WithEvents CementClassN As System.Windows.Forms.RadioButton
    Friend WithEvents CementClassS As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox_DryingTime As System.Windows.Forms.TextBox
    Friend WithEvents Label_d As System.Windows.Forms.Label
    Friend WithEvents Outside As System.Windows.Forms.RadioButton
    Friend WithEvents Inside As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label_DryingTime As System.Windows.Forms.Label
    Friend WithEvents Label_Cement As System.Windows.Forms.Label
    Friend WithEvents Label_DryingConditions As System.Windows.Forms.Label
    Friend WithEvents GroupBox_MemberSupportWidths As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_OtherWidths As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelAuto As System.Windows.Forms.Label
    Friend WithEvents RadioButtonAutoWith As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonManWidth As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox_EndSupportWidth As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_MemberSupportWidth As System.Windows.Forms.TextBox

End Class
