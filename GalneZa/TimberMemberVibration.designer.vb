<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimberMemberVibration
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
        Me.components = New System.ComponentModel.Container()
        Me.CheckBox_FloorBeam = New System.Windows.Forms.CheckBox()
        Me.Label_S = New System.Windows.Forms.Label()
        Me.TextBox_S = New System.Windows.Forms.TextBox()
        Me.Label_B = New System.Windows.Forms.Label()
        Me.TextBox_B = New System.Windows.Forms.TextBox()
        Me.GroupBox_FloorDimensions = New System.Windows.Forms.GroupBox()
        Me.CheckBoxtransversalStiffeners = New System.Windows.Forms.CheckBox()
        Me.Label_SupportDescription = New System.Windows.Forms.Label()
        Me.RadioButton_Supported4Sides = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Supported2Sides = New System.Windows.Forms.RadioButton()
        Me.Label_BUnit = New System.Windows.Forms.Label()
        Me.Label_SUnit = New System.Windows.Forms.Label()
        Me.GroupBox_SlabDetails = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_SlabThickness = New System.Windows.Forms.TextBox()
        Me.Label_Thickness = New System.Windows.Forms.Label()
        Me.Button_SelectMaterial = New System.Windows.Forms.Button()
        Me.TextBox_Material = New System.Windows.Forms.TextBox()
        Me.ComboBox_Glue = New System.Windows.Forms.ComboBox()
        Me.Label_Glue = New System.Windows.Forms.Label()
        Me.Label_Material = New System.Windows.Forms.Label()
        Me.ToolTip_FloorBeam = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip_S = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip_B = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip_Thick = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox_FloorDimensions.SuspendLayout()
        Me.GroupBox_SlabDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox_FloorBeam
        '
        Me.CheckBox_FloorBeam.AutoSize = True
        Me.CheckBox_FloorBeam.Location = New System.Drawing.Point(24, 28)
        Me.CheckBox_FloorBeam.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_FloorBeam.Name = "CheckBox_FloorBeam"
        Me.CheckBox_FloorBeam.Size = New System.Drawing.Size(136, 29)
        Me.CheckBox_FloorBeam.TabIndex = 0
        Me.CheckBox_FloorBeam.Text = "Floor beam"
        Me.ToolTip_FloorBeam.SetToolTip(Me.CheckBox_FloorBeam, "The beam can be a floor beam if it" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is simply supported at both ends.")
        Me.CheckBox_FloorBeam.UseVisualStyleBackColor = True
        '
        'Label_S
        '
        Me.Label_S.AutoSize = True
        Me.Label_S.Location = New System.Drawing.Point(11, 41)
        Me.Label_S.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_S.Name = "Label_S"
        Me.Label_S.Size = New System.Drawing.Size(28, 25)
        Me.Label_S.TabIndex = 1
        Me.Label_S.Text = "s:"
        Me.ToolTip_S.SetToolTip(Me.Label_S, "Distance between beams")
        '
        'TextBox_S
        '
        Me.TextBox_S.Location = New System.Drawing.Point(50, 35)
        Me.TextBox_S.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_S.Name = "TextBox_S"
        Me.TextBox_S.Size = New System.Drawing.Size(103, 29)
        Me.TextBox_S.TabIndex = 2
        '
        'Label_B
        '
        Me.Label_B.AutoSize = True
        Me.Label_B.Location = New System.Drawing.Point(11, 89)
        Me.Label_B.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_B.Name = "Label_B"
        Me.Label_B.Size = New System.Drawing.Size(29, 25)
        Me.Label_B.TabIndex = 3
        Me.Label_B.Text = "b:"
        Me.ToolTip_B.SetToolTip(Me.Label_B, "Floor Width")
        '
        'TextBox_B
        '
        Me.TextBox_B.Location = New System.Drawing.Point(53, 83)
        Me.TextBox_B.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_B.Name = "TextBox_B"
        Me.TextBox_B.Size = New System.Drawing.Size(99, 29)
        Me.TextBox_B.TabIndex = 4
        '
        'GroupBox_FloorDimensions
        '
        Me.GroupBox_FloorDimensions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.CheckBoxtransversalStiffeners)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.Label_SupportDescription)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.RadioButton_Supported4Sides)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.RadioButton_Supported2Sides)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.Label_BUnit)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.Label_SUnit)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.TextBox_B)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.Label_B)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.TextBox_S)
        Me.GroupBox_FloorDimensions.Controls.Add(Me.Label_S)
        Me.GroupBox_FloorDimensions.Enabled = False
        Me.GroupBox_FloorDimensions.Location = New System.Drawing.Point(6, 70)
        Me.GroupBox_FloorDimensions.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_FloorDimensions.Name = "GroupBox_FloorDimensions"
        Me.GroupBox_FloorDimensions.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_FloorDimensions.Size = New System.Drawing.Size(567, 192)
        Me.GroupBox_FloorDimensions.TabIndex = 5
        Me.GroupBox_FloorDimensions.TabStop = False
        Me.GroupBox_FloorDimensions.Text = "Floor Dimensions"
        '
        'CheckBoxtransversalStiffeners
        '
        Me.CheckBoxtransversalStiffeners.AutoSize = True
        Me.CheckBoxtransversalStiffeners.Location = New System.Drawing.Point(18, 138)
        Me.CheckBoxtransversalStiffeners.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBoxtransversalStiffeners.Name = "CheckBoxtransversalStiffeners"
        Me.CheckBoxtransversalStiffeners.Size = New System.Drawing.Size(228, 29)
        Me.CheckBoxtransversalStiffeners.TabIndex = 11
        Me.CheckBoxtransversalStiffeners.Text = "Transversal Stiffeners"
        Me.CheckBoxtransversalStiffeners.UseVisualStyleBackColor = True
        '
        'Label_SupportDescription
        '
        Me.Label_SupportDescription.AutoSize = True
        Me.Label_SupportDescription.Location = New System.Drawing.Point(216, 30)
        Me.Label_SupportDescription.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_SupportDescription.Name = "Label_SupportDescription"
        Me.Label_SupportDescription.Size = New System.Drawing.Size(180, 25)
        Me.Label_SupportDescription.TabIndex = 10
        Me.Label_SupportDescription.Text = "Floor supported by:"
        '
        'RadioButton_Supported4Sides
        '
        Me.RadioButton_Supported4Sides.AutoSize = True
        Me.RadioButton_Supported4Sides.Location = New System.Drawing.Point(227, 102)
        Me.RadioButton_Supported4Sides.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_Supported4Sides.Name = "RadioButton_Supported4Sides"
        Me.RadioButton_Supported4Sides.Size = New System.Drawing.Size(96, 29)
        Me.RadioButton_Supported4Sides.TabIndex = 9
        Me.RadioButton_Supported4Sides.TabStop = True
        Me.RadioButton_Supported4Sides.Text = "4 walls"
        Me.RadioButton_Supported4Sides.UseVisualStyleBackColor = True
        '
        'RadioButton_Supported2Sides
        '
        Me.RadioButton_Supported2Sides.AutoSize = True
        Me.RadioButton_Supported2Sides.Location = New System.Drawing.Point(227, 59)
        Me.RadioButton_Supported2Sides.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.RadioButton_Supported2Sides.Name = "RadioButton_Supported2Sides"
        Me.RadioButton_Supported2Sides.Size = New System.Drawing.Size(96, 29)
        Me.RadioButton_Supported2Sides.TabIndex = 8
        Me.RadioButton_Supported2Sides.TabStop = True
        Me.RadioButton_Supported2Sides.Text = "2 walls"
        Me.RadioButton_Supported2Sides.UseVisualStyleBackColor = True
        '
        'Label_BUnit
        '
        Me.Label_BUnit.AutoSize = True
        Me.Label_BUnit.Location = New System.Drawing.Point(163, 94)
        Me.Label_BUnit.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_BUnit.Name = "Label_BUnit"
        Me.Label_BUnit.Size = New System.Drawing.Size(28, 25)
        Me.Label_BUnit.TabIndex = 7
        Me.Label_BUnit.Text = "m"
        '
        'Label_SUnit
        '
        Me.Label_SUnit.AutoSize = True
        Me.Label_SUnit.Location = New System.Drawing.Point(160, 44)
        Me.Label_SUnit.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_SUnit.Name = "Label_SUnit"
        Me.Label_SUnit.Size = New System.Drawing.Size(44, 25)
        Me.Label_SUnit.TabIndex = 6
        Me.Label_SUnit.Text = "mm"
        '
        'GroupBox_SlabDetails
        '
        Me.GroupBox_SlabDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_SlabDetails.Controls.Add(Me.Label1)
        Me.GroupBox_SlabDetails.Controls.Add(Me.TextBox_SlabThickness)
        Me.GroupBox_SlabDetails.Controls.Add(Me.Label_Thickness)
        Me.GroupBox_SlabDetails.Controls.Add(Me.Button_SelectMaterial)
        Me.GroupBox_SlabDetails.Controls.Add(Me.TextBox_Material)
        Me.GroupBox_SlabDetails.Controls.Add(Me.ComboBox_Glue)
        Me.GroupBox_SlabDetails.Controls.Add(Me.Label_Glue)
        Me.GroupBox_SlabDetails.Controls.Add(Me.Label_Material)
        Me.GroupBox_SlabDetails.Enabled = False
        Me.GroupBox_SlabDetails.Location = New System.Drawing.Point(6, 273)
        Me.GroupBox_SlabDetails.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_SlabDetails.Name = "GroupBox_SlabDetails"
        Me.GroupBox_SlabDetails.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_SlabDetails.Size = New System.Drawing.Size(567, 185)
        Me.GroupBox_SlabDetails.TabIndex = 6
        Me.GroupBox_SlabDetails.TabStop = False
        Me.GroupBox_SlabDetails.Text = "Slab details"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(284, 89)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 25)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "mm"
        '
        'TextBox_SlabThickness
        '
        Me.TextBox_SlabThickness.Location = New System.Drawing.Point(180, 83)
        Me.TextBox_SlabThickness.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_SlabThickness.Name = "TextBox_SlabThickness"
        Me.TextBox_SlabThickness.Size = New System.Drawing.Size(90, 29)
        Me.TextBox_SlabThickness.TabIndex = 9
        '
        'Label_Thickness
        '
        Me.Label_Thickness.AutoSize = True
        Me.Label_Thickness.Location = New System.Drawing.Point(11, 89)
        Me.Label_Thickness.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Thickness.Name = "Label_Thickness"
        Me.Label_Thickness.Size = New System.Drawing.Size(153, 25)
        Me.Label_Thickness.TabIndex = 8
        Me.Label_Thickness.Text = "Slab Thickness:"
        Me.ToolTip_Thick.SetToolTip(Me.Label_Thickness, "Give the slab thickness if the chosen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "material doesn't have a predefined" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "board thickness.")
        '
        'Button_SelectMaterial
        '
        Me.Button_SelectMaterial.Location = New System.Drawing.Point(354, 31)
        Me.Button_SelectMaterial.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Button_SelectMaterial.Name = "Button_SelectMaterial"
        Me.Button_SelectMaterial.Size = New System.Drawing.Size(134, 42)
        Me.Button_SelectMaterial.TabIndex = 7
        Me.Button_SelectMaterial.Text = "Select"
        Me.Button_SelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBox_Material
        '
        Me.TextBox_Material.Enabled = False
        Me.TextBox_Material.Location = New System.Drawing.Point(139, 35)
        Me.TextBox_Material.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_Material.Name = "TextBox_Material"
        Me.TextBox_Material.Size = New System.Drawing.Size(200, 29)
        Me.TextBox_Material.TabIndex = 6
        '
        'ComboBox_Glue
        '
        Me.ComboBox_Glue.FormattingEnabled = True
        Me.ComboBox_Glue.Location = New System.Drawing.Point(139, 131)
        Me.ComboBox_Glue.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox_Glue.Name = "ComboBox_Glue"
        Me.ComboBox_Glue.Size = New System.Drawing.Size(263, 32)
        Me.ComboBox_Glue.TabIndex = 3
        '
        'Label_Glue
        '
        Me.Label_Glue.AutoSize = True
        Me.Label_Glue.Location = New System.Drawing.Point(11, 137)
        Me.Label_Glue.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Glue.Name = "Label_Glue"
        Me.Label_Glue.Size = New System.Drawing.Size(118, 25)
        Me.Label_Glue.TabIndex = 2
        Me.Label_Glue.Text = "Connection:"
        '
        'Label_Material
        '
        Me.Label_Material.AutoSize = True
        Me.Label_Material.Location = New System.Drawing.Point(11, 41)
        Me.Label_Material.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Material.Name = "Label_Material"
        Me.Label_Material.Size = New System.Drawing.Size(87, 25)
        Me.Label_Material.TabIndex = 0
        Me.Label_Material.Text = "Material:"
        '
        'TimberMemberVibration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_SlabDetails)
        Me.Controls.Add(Me.GroupBox_FloorDimensions)
        Me.Controls.Add(Me.CheckBox_FloorBeam)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "TimberMemberVibration"
        Me.Size = New System.Drawing.Size(578, 729)
        Me.GroupBox_FloorDimensions.ResumeLayout(False)
        Me.GroupBox_FloorDimensions.PerformLayout()
        Me.GroupBox_SlabDetails.ResumeLayout(False)
        Me.GroupBox_SlabDetails.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox_FloorBeam As System.Windows.Forms.CheckBox
    Friend WithEvents Label_S As System.Windows.Forms.Label
    Friend WithEvents TextBox_S As System.Windows.Forms.TextBox
    Friend WithEvents Label_B As System.Windows.Forms.Label
    Friend WithEvents TextBox_B As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_FloorDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_SlabDetails As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Glue As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Glue As System.Windows.Forms.Label
    Friend WithEvents Label_Material As System.Windows.Forms.Label
    Friend WithEvents ToolTip_FloorBeam As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip_S As System.Windows.Forms.ToolTip
    Friend WithEvents Label_BUnit As System.Windows.Forms.Label
    Friend WithEvents Label_SUnit As System.Windows.Forms.Label
    Friend WithEvents ToolTip_B As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox_Material As System.Windows.Forms.TextBox
    Friend WithEvents Button_SelectMaterial As System.Windows.Forms.Button
    Friend WithEvents RadioButton_Supported4Sides As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Supported2Sides As System.Windows.Forms.RadioButton
    Friend WithEvents Label_SupportDescription As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_SlabThickness As System.Windows.Forms.TextBox
    Friend WithEvents Label_Thickness As System.Windows.Forms.Label
    Friend WithEvents ToolTip_Thick As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxtransversalStiffeners As System.Windows.Forms.CheckBox

End Class
