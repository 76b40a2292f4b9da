Imports System.Windows.Forms.Form
Imports System.Windows.Forms.MenuItem
Imports BrimevioFileIO
Imports JalmeTra

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColumnFootingDesignParameters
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
        Me.GroupBox_General = New System.Windows.Forms.GroupBox
        Me.Label_DryingTime = New System.Windows.Forms.Label
        Me.TextBox_DryingTime = New System.Windows.Forms.TextBox
        Me.Label_Theta = New System.Windows.Forms.Label
        Me.TextBox_Theta = New System.Windows.Forms.TextBox
        Me.CheckBox_ShortTermLoad = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox_ConcreteCover = New System.Windows.Forms.TextBox
        Me.ComboBox_ExposureClass = New System.Windows.Forms.ComboBox
        Me.Label_ExposureClass = New System.Windows.Forms.Label
        Me.Label_ConcreteCover = New System.Windows.Forms.Label
        Me.GroupBox_ReinforcementMaterial = New System.Windows.Forms.GroupBox
        Me.ComboBox_DuctilityClass = New System.Windows.Forms.ComboBox
        Me.ComboBox_RebarMaterial = New System.Windows.Forms.ComboBox
        Me.Label_Ducktility = New System.Windows.Forms.Label
        Me.GroupBox_Soil = New System.Windows.Forms.GroupBox
        Me.PanelAllowedPressure = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxAllowedPressure = New System.Windows.Forms.TextBox
        Me.LabelAllowedPressure = New System.Windows.Forms.Label
        Me.RadioButtonAllowed = New System.Windows.Forms.RadioButton
        Me.RadioButtonCalculatePressure = New System.Windows.Forms.RadioButton
        Me.PanelSoilParameters = New System.Windows.Forms.Panel
        Me.CheckBox_Drained = New System.Windows.Forms.CheckBox
        Me.Label_SoilType = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label_FAngle = New System.Windows.Forms.Label
        Me.TextBox_Angle = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label_Cohesion = New System.Windows.Forms.Label
        Me.TextBox_Cu = New System.Windows.Forms.TextBox
        Me.TextBox_Cohesion = New System.Windows.Forms.TextBox
        Me.ComboBox_Soil = New System.Windows.Forms.ComboBox
        Me.Label_Friction = New System.Windows.Forms.Label
        Me.TextBox_Friction = New System.Windows.Forms.TextBox
        Me.Label_ShearStrenght = New System.Windows.Forms.Label
        Me.Label_FillHeight = New System.Windows.Forms.Label
        Me.TextBox_FillHeight = New System.Windows.Forms.TextBox
        Me.Label_Load = New System.Windows.Forms.Label
        Me.TextBox_Density = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox_GroundLoading = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label_Weight = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox_General.SuspendLayout()
        Me.GroupBox_ReinforcementMaterial.SuspendLayout()
        Me.GroupBox_Soil.SuspendLayout()
        Me.PanelAllowedPressure.SuspendLayout()
        Me.PanelSoilParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_General
        '
        Me.GroupBox_General.Controls.Add(Me.Label_DryingTime)
        Me.GroupBox_General.Controls.Add(Me.TextBox_DryingTime)
        Me.GroupBox_General.Controls.Add(Me.Label_Theta)
        Me.GroupBox_General.Controls.Add(Me.TextBox_Theta)
        Me.GroupBox_General.Controls.Add(Me.CheckBox_ShortTermLoad)
        Me.GroupBox_General.Controls.Add(Me.Label8)
        Me.GroupBox_General.Controls.Add(Me.TextBox_ConcreteCover)
        Me.GroupBox_General.Controls.Add(Me.ComboBox_ExposureClass)
        Me.GroupBox_General.Controls.Add(Me.Label_ExposureClass)
        Me.GroupBox_General.Controls.Add(Me.Label_ConcreteCover)
        Me.GroupBox_General.Location = New System.Drawing.Point(7, 87)
        Me.GroupBox_General.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox_General.Name = "GroupBox_General"
        Me.GroupBox_General.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox_General.Size = New System.Drawing.Size(461, 162)
        Me.GroupBox_General.TabIndex = 12
        Me.GroupBox_General.TabStop = False
        Me.GroupBox_General.Text = "General"
        '
        'Label_DryingTime
        '
        Me.Label_DryingTime.AutoSize = True
        Me.Label_DryingTime.Location = New System.Drawing.Point(11, 73)
        Me.Label_DryingTime.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_DryingTime.Name = "Label_DryingTime"
        Me.Label_DryingTime.Size = New System.Drawing.Size(88, 20)
        Me.Label_DryingTime.TabIndex = 33
        Me.Label_DryingTime.Text = "Drying time"
        '
        'TextBox_DryingTime
        '
        Me.TextBox_DryingTime.Location = New System.Drawing.Point(124, 69)
        Me.TextBox_DryingTime.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_DryingTime.Name = "TextBox_DryingTime"
        Me.TextBox_DryingTime.Size = New System.Drawing.Size(55, 26)
        Me.TextBox_DryingTime.TabIndex = 32
        '
        'Label_Theta
        '
        Me.Label_Theta.AutoSize = True
        Me.Label_Theta.Location = New System.Drawing.Point(11, 120)
        Me.Label_Theta.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Theta.Name = "Label_Theta"
        Me.Label_Theta.Size = New System.Drawing.Size(186, 20)
        Me.Label_Theta.TabIndex = 18
        Me.Label_Theta.Text = "Theta (Shear strut angle)"
        '
        'TextBox_Theta
        '
        Me.TextBox_Theta.Location = New System.Drawing.Point(265, 117)
        Me.TextBox_Theta.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Theta.Name = "TextBox_Theta"
        Me.TextBox_Theta.Size = New System.Drawing.Size(99, 26)
        Me.TextBox_Theta.TabIndex = 17
        '
        'CheckBox_ShortTermLoad
        '
        Me.CheckBox_ShortTermLoad.AutoSize = True
        Me.CheckBox_ShortTermLoad.Location = New System.Drawing.Point(210, 71)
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
        Me.Label8.Location = New System.Drawing.Point(162, 31)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 20)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "mm"
        '
        'TextBox_ConcreteCover
        '
        Me.TextBox_ConcreteCover.Location = New System.Drawing.Point(92, 28)
        Me.TextBox_ConcreteCover.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_ConcreteCover.Name = "TextBox_ConcreteCover"
        Me.TextBox_ConcreteCover.Size = New System.Drawing.Size(64, 26)
        Me.TextBox_ConcreteCover.TabIndex = 5
        '
        'ComboBox_ExposureClass
        '
        Me.ComboBox_ExposureClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ExposureClass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_ExposureClass.FormattingEnabled = True
        Me.ComboBox_ExposureClass.Location = New System.Drawing.Point(338, 23)
        Me.ComboBox_ExposureClass.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_ExposureClass.Name = "ComboBox_ExposureClass"
        Me.ComboBox_ExposureClass.Size = New System.Drawing.Size(91, 28)
        Me.ComboBox_ExposureClass.TabIndex = 4
        '
        'Label_ExposureClass
        '
        Me.Label_ExposureClass.AutoSize = True
        Me.Label_ExposureClass.Location = New System.Drawing.Point(212, 31)
        Me.Label_ExposureClass.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_ExposureClass.Name = "Label_ExposureClass"
        Me.Label_ExposureClass.Size = New System.Drawing.Size(116, 20)
        Me.Label_ExposureClass.TabIndex = 1
        Me.Label_ExposureClass.Text = "Exposure class"
        '
        'Label_ConcreteCover
        '
        Me.Label_ConcreteCover.AutoSize = True
        Me.Label_ConcreteCover.Location = New System.Drawing.Point(13, 31)
        Me.Label_ConcreteCover.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_ConcreteCover.Name = "Label_ConcreteCover"
        Me.Label_ConcreteCover.Size = New System.Drawing.Size(47, 20)
        Me.Label_ConcreteCover.TabIndex = 0
        Me.Label_ConcreteCover.Text = "cover"
        '
        'GroupBox_ReinforcementMaterial
        '
        Me.GroupBox_ReinforcementMaterial.Controls.Add(Me.ComboBox_DuctilityClass)
        Me.GroupBox_ReinforcementMaterial.Controls.Add(Me.ComboBox_RebarMaterial)
        Me.GroupBox_ReinforcementMaterial.Controls.Add(Me.Label_Ducktility)
        Me.GroupBox_ReinforcementMaterial.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox_ReinforcementMaterial.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox_ReinforcementMaterial.Name = "GroupBox_ReinforcementMaterial"
        Me.GroupBox_ReinforcementMaterial.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox_ReinforcementMaterial.Size = New System.Drawing.Size(461, 74)
        Me.GroupBox_ReinforcementMaterial.TabIndex = 11
        Me.GroupBox_ReinforcementMaterial.TabStop = False
        Me.GroupBox_ReinforcementMaterial.Text = "Reinforcement material"
        '
        'ComboBox_DuctilityClass
        '
        Me.ComboBox_DuctilityClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DuctilityClass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_DuctilityClass.FormattingEnabled = True
        Me.ComboBox_DuctilityClass.Items.AddRange(New Object() {"A", "B", "C", "D"})
        Me.ComboBox_DuctilityClass.Location = New System.Drawing.Point(365, 31)
        Me.ComboBox_DuctilityClass.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_DuctilityClass.Name = "ComboBox_DuctilityClass"
        Me.ComboBox_DuctilityClass.Size = New System.Drawing.Size(68, 28)
        Me.ComboBox_DuctilityClass.TabIndex = 19
        '
        'ComboBox_RebarMaterial
        '
        Me.ComboBox_RebarMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_RebarMaterial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_RebarMaterial.FormattingEnabled = True
        Me.ComboBox_RebarMaterial.Location = New System.Drawing.Point(11, 31)
        Me.ComboBox_RebarMaterial.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_RebarMaterial.Name = "ComboBox_RebarMaterial"
        Me.ComboBox_RebarMaterial.Size = New System.Drawing.Size(224, 28)
        Me.ComboBox_RebarMaterial.TabIndex = 1
        '
        'Label_Ducktility
        '
        Me.Label_Ducktility.AutoSize = True
        Me.Label_Ducktility.Location = New System.Drawing.Point(249, 34)
        Me.Label_Ducktility.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Ducktility.Name = "Label_Ducktility"
        Me.Label_Ducktility.Size = New System.Drawing.Size(72, 20)
        Me.Label_Ducktility.TabIndex = 0
        Me.Label_Ducktility.Text = "Ducktility"
        '
        'GroupBox_Soil
        '
        Me.GroupBox_Soil.Controls.Add(Me.PanelAllowedPressure)
        Me.GroupBox_Soil.Controls.Add(Me.RadioButtonAllowed)
        Me.GroupBox_Soil.Controls.Add(Me.RadioButtonCalculatePressure)
        Me.GroupBox_Soil.Controls.Add(Me.PanelSoilParameters)
        Me.GroupBox_Soil.Controls.Add(Me.Label_FillHeight)
        Me.GroupBox_Soil.Controls.Add(Me.TextBox_FillHeight)
        Me.GroupBox_Soil.Controls.Add(Me.Label_Load)
        Me.GroupBox_Soil.Controls.Add(Me.TextBox_Density)
        Me.GroupBox_Soil.Controls.Add(Me.Label16)
        Me.GroupBox_Soil.Controls.Add(Me.TextBox_GroundLoading)
        Me.GroupBox_Soil.Controls.Add(Me.Label6)
        Me.GroupBox_Soil.Controls.Add(Me.Label_Weight)
        Me.GroupBox_Soil.Controls.Add(Me.Label7)
        Me.GroupBox_Soil.Location = New System.Drawing.Point(5, 259)
        Me.GroupBox_Soil.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox_Soil.Name = "GroupBox_Soil"
        Me.GroupBox_Soil.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox_Soil.Size = New System.Drawing.Size(461, 293)
        Me.GroupBox_Soil.TabIndex = 13
        Me.GroupBox_Soil.TabStop = False
        Me.GroupBox_Soil.Text = "Soil"
        '
        'PanelAllowedPressure
        '
        Me.PanelAllowedPressure.Controls.Add(Me.Label4)
        Me.PanelAllowedPressure.Controls.Add(Me.TextBoxAllowedPressure)
        Me.PanelAllowedPressure.Controls.Add(Me.LabelAllowedPressure)
        Me.PanelAllowedPressure.Location = New System.Drawing.Point(4, 125)
        Me.PanelAllowedPressure.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelAllowedPressure.Name = "PanelAllowedPressure"
        Me.PanelAllowedPressure.Size = New System.Drawing.Size(450, 164)
        Me.PanelAllowedPressure.TabIndex = 40
        Me.PanelAllowedPressure.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(322, 55)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 20)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "kPa"
        '
        'TextBoxAllowedPressure
        '
        Me.TextBoxAllowedPressure.Location = New System.Drawing.Point(267, 52)
        Me.TextBoxAllowedPressure.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBoxAllowedPressure.Name = "TextBoxAllowedPressure"
        Me.TextBoxAllowedPressure.Size = New System.Drawing.Size(52, 26)
        Me.TextBoxAllowedPressure.TabIndex = 16
        '
        'LabelAllowedPressure
        '
        Me.LabelAllowedPressure.AutoSize = True
        Me.LabelAllowedPressure.Location = New System.Drawing.Point(5, 55)
        Me.LabelAllowedPressure.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelAllowedPressure.Name = "LabelAllowedPressure"
        Me.LabelAllowedPressure.Size = New System.Drawing.Size(131, 20)
        Me.LabelAllowedPressure.TabIndex = 26
        Me.LabelAllowedPressure.Text = "Allowed Pressure"
        '
        'RadioButtonAllowed
        '
        Me.RadioButtonAllowed.AutoSize = True
        Me.RadioButtonAllowed.Location = New System.Drawing.Point(232, 96)
        Me.RadioButtonAllowed.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonAllowed.Name = "RadioButtonAllowed"
        Me.RadioButtonAllowed.Size = New System.Drawing.Size(155, 24)
        Me.RadioButtonAllowed.TabIndex = 41
        Me.RadioButtonAllowed.Text = "Allowed pressure"
        Me.RadioButtonAllowed.UseVisualStyleBackColor = True
        '
        'RadioButtonCalculatePressure
        '
        Me.RadioButtonCalculatePressure.AutoSize = True
        Me.RadioButtonCalculatePressure.Checked = True
        Me.RadioButtonCalculatePressure.Location = New System.Drawing.Point(20, 96)
        Me.RadioButtonCalculatePressure.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonCalculatePressure.Name = "RadioButtonCalculatePressure"
        Me.RadioButtonCalculatePressure.Size = New System.Drawing.Size(176, 24)
        Me.RadioButtonCalculatePressure.TabIndex = 40
        Me.RadioButtonCalculatePressure.TabStop = True
        Me.RadioButtonCalculatePressure.Text = "Calculated Pressure"
        Me.RadioButtonCalculatePressure.UseVisualStyleBackColor = True
        '
        'PanelSoilParameters
        '
        Me.PanelSoilParameters.Controls.Add(Me.CheckBox_Drained)
        Me.PanelSoilParameters.Controls.Add(Me.Label_SoilType)
        Me.PanelSoilParameters.Controls.Add(Me.Label22)
        Me.PanelSoilParameters.Controls.Add(Me.Label_FAngle)
        Me.PanelSoilParameters.Controls.Add(Me.TextBox_Angle)
        Me.PanelSoilParameters.Controls.Add(Me.Label10)
        Me.PanelSoilParameters.Controls.Add(Me.Label_Cohesion)
        Me.PanelSoilParameters.Controls.Add(Me.TextBox_Cu)
        Me.PanelSoilParameters.Controls.Add(Me.TextBox_Cohesion)
        Me.PanelSoilParameters.Controls.Add(Me.ComboBox_Soil)
        Me.PanelSoilParameters.Controls.Add(Me.Label_Friction)
        Me.PanelSoilParameters.Controls.Add(Me.TextBox_Friction)
        Me.PanelSoilParameters.Controls.Add(Me.Label_ShearStrenght)
        Me.PanelSoilParameters.Location = New System.Drawing.Point(4, 125)
        Me.PanelSoilParameters.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelSoilParameters.Name = "PanelSoilParameters"
        Me.PanelSoilParameters.Size = New System.Drawing.Size(450, 164)
        Me.PanelSoilParameters.TabIndex = 39
        '
        'CheckBox_Drained
        '
        Me.CheckBox_Drained.AutoSize = True
        Me.CheckBox_Drained.Checked = True
        Me.CheckBox_Drained.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Drained.Location = New System.Drawing.Point(6, 41)
        Me.CheckBox_Drained.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox_Drained.Name = "CheckBox_Drained"
        Me.CheckBox_Drained.Size = New System.Drawing.Size(91, 24)
        Me.CheckBox_Drained.TabIndex = 38
        Me.CheckBox_Drained.Text = "Drained"
        Me.CheckBox_Drained.UseVisualStyleBackColor = True
        '
        'Label_SoilType
        '
        Me.Label_SoilType.AutoSize = True
        Me.Label_SoilType.Location = New System.Drawing.Point(5, 9)
        Me.Label_SoilType.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_SoilType.Name = "Label_SoilType"
        Me.Label_SoilType.Size = New System.Drawing.Size(69, 20)
        Me.Label_SoilType.TabIndex = 0
        Me.Label_SoilType.Text = "Soil type"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(192, 122)
        Me.Label22.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 20)
        Me.Label22.TabIndex = 37
        Me.Label22.Text = "MPa"
        '
        'Label_FAngle
        '
        Me.Label_FAngle.AutoSize = True
        Me.Label_FAngle.Location = New System.Drawing.Point(280, 81)
        Me.Label_FAngle.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_FAngle.Name = "Label_FAngle"
        Me.Label_FAngle.Size = New System.Drawing.Size(68, 20)
        Me.Label_FAngle.TabIndex = 36
        Me.Label_FAngle.Text = "F. Angle"
        '
        'TextBox_Angle
        '
        Me.TextBox_Angle.Location = New System.Drawing.Point(377, 77)
        Me.TextBox_Angle.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Angle.Name = "TextBox_Angle"
        Me.TextBox_Angle.Size = New System.Drawing.Size(51, 26)
        Me.TextBox_Angle.TabIndex = 35
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(185, 83)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 20)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "MPa"
        '
        'Label_Cohesion
        '
        Me.Label_Cohesion.AutoSize = True
        Me.Label_Cohesion.Location = New System.Drawing.Point(5, 122)
        Me.Label_Cohesion.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Cohesion.Name = "Label_Cohesion"
        Me.Label_Cohesion.Size = New System.Drawing.Size(76, 20)
        Me.Label_Cohesion.TabIndex = 34
        Me.Label_Cohesion.Text = "Cohesion"
        '
        'TextBox_Cu
        '
        Me.TextBox_Cu.Location = New System.Drawing.Point(129, 80)
        Me.TextBox_Cu.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Cu.Name = "TextBox_Cu"
        Me.TextBox_Cu.Size = New System.Drawing.Size(52, 26)
        Me.TextBox_Cu.TabIndex = 16
        '
        'TextBox_Cohesion
        '
        Me.TextBox_Cohesion.Location = New System.Drawing.Point(106, 118)
        Me.TextBox_Cohesion.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Cohesion.Name = "TextBox_Cohesion"
        Me.TextBox_Cohesion.Size = New System.Drawing.Size(76, 26)
        Me.TextBox_Cohesion.TabIndex = 33
        '
        'ComboBox_Soil
        '
        Me.ComboBox_Soil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Soil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Soil.FormattingEnabled = True
        Me.ComboBox_Soil.Location = New System.Drawing.Point(86, 7)
        Me.ComboBox_Soil.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBox_Soil.Name = "ComboBox_Soil"
        Me.ComboBox_Soil.Size = New System.Drawing.Size(276, 28)
        Me.ComboBox_Soil.TabIndex = 21
        '
        'Label_Friction
        '
        Me.Label_Friction.AutoSize = True
        Me.Label_Friction.Location = New System.Drawing.Point(280, 122)
        Me.Label_Friction.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Friction.Name = "Label_Friction"
        Me.Label_Friction.Size = New System.Drawing.Size(61, 20)
        Me.Label_Friction.TabIndex = 29
        Me.Label_Friction.Text = "Friction"
        '
        'TextBox_Friction
        '
        Me.TextBox_Friction.Location = New System.Drawing.Point(377, 118)
        Me.TextBox_Friction.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Friction.Name = "TextBox_Friction"
        Me.TextBox_Friction.Size = New System.Drawing.Size(51, 26)
        Me.TextBox_Friction.TabIndex = 28
        '
        'Label_ShearStrenght
        '
        Me.Label_ShearStrenght.AutoSize = True
        Me.Label_ShearStrenght.Location = New System.Drawing.Point(5, 84)
        Me.Label_ShearStrenght.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_ShearStrenght.Name = "Label_ShearStrenght"
        Me.Label_ShearStrenght.Size = New System.Drawing.Size(118, 20)
        Me.Label_ShearStrenght.TabIndex = 26
        Me.Label_ShearStrenght.Text = "Shear Strenght"
        '
        'Label_FillHeight
        '
        Me.Label_FillHeight.AutoSize = True
        Me.Label_FillHeight.Location = New System.Drawing.Point(15, 26)
        Me.Label_FillHeight.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_FillHeight.Name = "Label_FillHeight"
        Me.Label_FillHeight.Size = New System.Drawing.Size(79, 20)
        Me.Label_FillHeight.TabIndex = 1
        Me.Label_FillHeight.Text = "Fill Height"
        '
        'TextBox_FillHeight
        '
        Me.TextBox_FillHeight.Location = New System.Drawing.Point(124, 22)
        Me.TextBox_FillHeight.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_FillHeight.Name = "TextBox_FillHeight"
        Me.TextBox_FillHeight.Size = New System.Drawing.Size(61, 26)
        Me.TextBox_FillHeight.TabIndex = 22
        Me.TextBox_FillHeight.Text = "0,5"
        '
        'Label_Load
        '
        Me.Label_Load.AutoSize = True
        Me.Label_Load.Location = New System.Drawing.Point(227, 26)
        Me.Label_Load.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Load.Name = "Label_Load"
        Me.Label_Load.Size = New System.Drawing.Size(45, 20)
        Me.Label_Load.TabIndex = 30
        Me.Label_Load.Text = "Load"
        '
        'TextBox_Density
        '
        Me.TextBox_Density.Location = New System.Drawing.Point(126, 59)
        Me.TextBox_Density.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Density.Name = "TextBox_Density"
        Me.TextBox_Density.Size = New System.Drawing.Size(78, 26)
        Me.TextBox_Density.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(377, 26)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 20)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "kN/m2"
        '
        'TextBox_GroundLoading
        '
        Me.TextBox_GroundLoading.Location = New System.Drawing.Point(305, 22)
        Me.TextBox_GroundLoading.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_GroundLoading.Name = "TextBox_GroundLoading"
        Me.TextBox_GroundLoading.Size = New System.Drawing.Size(61, 26)
        Me.TextBox_GroundLoading.TabIndex = 32
        Me.TextBox_GroundLoading.Text = "0,5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(196, 26)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 20)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "m"
        '
        'Label_Weight
        '
        Me.Label_Weight.AutoSize = True
        Me.Label_Weight.Location = New System.Drawing.Point(16, 60)
        Me.Label_Weight.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Weight.Name = "Label_Weight"
        Me.Label_Weight.Size = New System.Drawing.Size(59, 20)
        Me.Label_Weight.TabIndex = 18
        Me.Label_Weight.Text = "Weight"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(214, 61)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 20)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "kg/m3"
        '
        'ColumnFootingDesignParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_Soil)
        Me.Controls.Add(Me.GroupBox_General)
        Me.Controls.Add(Me.GroupBox_ReinforcementMaterial)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "ColumnFootingDesignParameters"
        Me.Size = New System.Drawing.Size(473, 583)
        Me.GroupBox_General.ResumeLayout(False)
        Me.GroupBox_General.PerformLayout()
        Me.GroupBox_ReinforcementMaterial.ResumeLayout(False)
        Me.GroupBox_ReinforcementMaterial.PerformLayout()
        Me.GroupBox_Soil.ResumeLayout(False)
        Me.GroupBox_Soil.PerformLayout()
        Me.PanelAllowedPressure.ResumeLayout(False)
        Me.PanelAllowedPressure.PerformLayout()
        Me.PanelSoilParameters.ResumeLayout(False)
        Me.PanelSoilParameters.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_General As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Theta As System.Windows.Forms.Label
    Friend WithEvents TextBox_Theta As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_ShortTermLoad As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox_ConcreteCover As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_ExposureClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label_ExposureClass As System.Windows.Forms.Label
    Friend WithEvents Label_ConcreteCover As System.Windows.Forms.Label
    Friend WithEvents GroupBox_ReinforcementMaterial As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_RebarMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Ducktility As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Soil As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Soil As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label_Weight As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Cu As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Density As System.Windows.Forms.TextBox
    Friend WithEvents Label_FillHeight As System.Windows.Forms.Label
    Friend WithEvents Label_SoilType As System.Windows.Forms.Label
    Friend WithEvents Label_ShearStrenght As System.Windows.Forms.Label
    Friend WithEvents TextBox_FillHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label_Friction As System.Windows.Forms.Label
    Friend WithEvents TextBox_Friction As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_GroundLoading As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label_Load As System.Windows.Forms.Label
    Friend WithEvents Label_Cohesion As System.Windows.Forms.Label
    Friend WithEvents TextBox_Cohesion As System.Windows.Forms.TextBox
    Friend WithEvents Label_FAngle As System.Windows.Forms.Label
    Friend WithEvents TextBox_Angle As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Drained As System.Windows.Forms.CheckBox
    Friend WithEvents PanelAllowedPressure As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAllowedPressure As System.Windows.Forms.TextBox
    Friend WithEvents LabelAllowedPressure As System.Windows.Forms.Label
    Friend WithEvents RadioButtonAllowed As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCalculatePressure As System.Windows.Forms.RadioButton
    Friend WithEvents PanelSoilParameters As System.Windows.Forms.Panel
    Friend WithEvents ComboBox_DuctilityClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label_DryingTime As System.Windows.Forms.Label
    Friend WithEvents TextBox_DryingTime As System.Windows.Forms.TextBox

End Class
