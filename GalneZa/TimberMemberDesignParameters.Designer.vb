<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimberMemberDesignParameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimberMemberDesignParameters))
        Me.GroupBox_Classes = New System.Windows.Forms.GroupBox()
        Me.ComboBox_ServiceClass = New System.Windows.Forms.ComboBox()
        Me.Label_ServiceClass = New System.Windows.Forms.Label()
        Me.ComboBox_LoadDuration = New System.Windows.Forms.ComboBox()
        Me.Label_LoadDuration = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox_EndSupportWidth = New System.Windows.Forms.TextBox()
        Me.GroupBox_MemberSupportWidths = New System.Windows.Forms.GroupBox()
        Me.TextBox_OtherWidths = New System.Windows.Forms.TextBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.LabelAuto = New System.Windows.Forms.Label()
        Me.RadioButtonAutoWith = New System.Windows.Forms.RadioButton()
        Me.RadioButtonManWidth = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_MemberSupportWidth = New System.Windows.Forms.TextBox()
        Me.CheckBox_FinishingAgainstMoisture = New System.Windows.Forms.CheckBox()
        Me.GroupBox_Classes.SuspendLayout()
        Me.GroupBox_MemberSupportWidths.SuspendLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_Classes
        '
        Me.GroupBox_Classes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Classes.Controls.Add(Me.ComboBox_ServiceClass)
        Me.GroupBox_Classes.Controls.Add(Me.Label_ServiceClass)
        Me.GroupBox_Classes.Controls.Add(Me.ComboBox_LoadDuration)
        Me.GroupBox_Classes.Controls.Add(Me.Label_LoadDuration)
        Me.GroupBox_Classes.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox_Classes.Name = "GroupBox_Classes"
        Me.GroupBox_Classes.Size = New System.Drawing.Size(309, 68)
        Me.GroupBox_Classes.TabIndex = 10
        Me.GroupBox_Classes.TabStop = False
        Me.GroupBox_Classes.Text = "Classes"
        '
        'ComboBox_ServiceClass
        '
        Me.ComboBox_ServiceClass.FormattingEnabled = True
        Me.ComboBox_ServiceClass.Location = New System.Drawing.Point(126, 40)
        Me.ComboBox_ServiceClass.Name = "ComboBox_ServiceClass"
        Me.ComboBox_ServiceClass.Size = New System.Drawing.Size(129, 21)
        Me.ComboBox_ServiceClass.TabIndex = 3
        '
        'Label_ServiceClass
        '
        Me.Label_ServiceClass.AutoSize = True
        Me.Label_ServiceClass.Location = New System.Drawing.Point(7, 43)
        Me.Label_ServiceClass.Name = "Label_ServiceClass"
        Me.Label_ServiceClass.Size = New System.Drawing.Size(71, 13)
        Me.Label_ServiceClass.TabIndex = 2
        Me.Label_ServiceClass.Text = "Service Class"
        '
        'ComboBox_LoadDuration
        '
        Me.ComboBox_LoadDuration.FormattingEnabled = True
        Me.ComboBox_LoadDuration.Location = New System.Drawing.Point(126, 16)
        Me.ComboBox_LoadDuration.Name = "ComboBox_LoadDuration"
        Me.ComboBox_LoadDuration.Size = New System.Drawing.Size(129, 21)
        Me.ComboBox_LoadDuration.TabIndex = 1
        '
        'Label_LoadDuration
        '
        Me.Label_LoadDuration.AutoSize = True
        Me.Label_LoadDuration.Location = New System.Drawing.Point(7, 16)
        Me.Label_LoadDuration.Name = "Label_LoadDuration"
        Me.Label_LoadDuration.Size = New System.Drawing.Size(74, 13)
        Me.Label_LoadDuration.TabIndex = 0
        Me.Label_LoadDuration.Text = "Load Duration"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(377, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "mm"
        '
        'TextBox_EndSupportWidth
        '
        Me.TextBox_EndSupportWidth.Location = New System.Drawing.Point(331, 86)
        Me.TextBox_EndSupportWidth.Name = "TextBox_EndSupportWidth"
        Me.TextBox_EndSupportWidth.Size = New System.Drawing.Size(40, 20)
        Me.TextBox_EndSupportWidth.TabIndex = 14
        Me.TextBox_EndSupportWidth.Text = "0"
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
        Me.GroupBox_MemberSupportWidths.Location = New System.Drawing.Point(3, 101)
        Me.GroupBox_MemberSupportWidths.Name = "GroupBox_MemberSupportWidths"
        Me.GroupBox_MemberSupportWidths.Size = New System.Drawing.Size(309, 70)
        Me.GroupBox_MemberSupportWidths.TabIndex = 20
        Me.GroupBox_MemberSupportWidths.TabStop = False
        Me.GroupBox_MemberSupportWidths.Text = "Support Widths"
        '
        'TextBox_OtherWidths
        '
        Me.TextBox_OtherWidths.Location = New System.Drawing.Point(232, 40)
        Me.TextBox_OtherWidths.Name = "TextBox_OtherWidths"
        Me.TextBox_OtherWidths.Size = New System.Drawing.Size(40, 20)
        Me.TextBox_OtherWidths.TabIndex = 22
        Me.TextBox_OtherWidths.Text = "0"
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(5, 15)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(53, 46)
        Me.PictureBox16.TabIndex = 29
        Me.PictureBox16.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(181, 12)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(73, 52)
        Me.PictureBox15.TabIndex = 28
        Me.PictureBox15.TabStop = False
        '
        'LabelAuto
        '
        Me.LabelAuto.AutoSize = True
        Me.LabelAuto.Location = New System.Drawing.Point(79, 18)
        Me.LabelAuto.Name = "LabelAuto"
        Me.LabelAuto.Size = New System.Drawing.Size(29, 13)
        Me.LabelAuto.TabIndex = 27
        Me.LabelAuto.Text = "Auto"
        '
        'RadioButtonAutoWith
        '
        Me.RadioButtonAutoWith.AutoSize = True
        Me.RadioButtonAutoWith.Location = New System.Drawing.Point(58, 18)
        Me.RadioButtonAutoWith.Name = "RadioButtonAutoWith"
        Me.RadioButtonAutoWith.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonAutoWith.TabIndex = 26
        Me.RadioButtonAutoWith.TabStop = True
        Me.RadioButtonAutoWith.UseVisualStyleBackColor = True
        '
        'RadioButtonManWidth
        '
        Me.RadioButtonManWidth.AutoSize = True
        Me.RadioButtonManWidth.Location = New System.Drawing.Point(58, 40)
        Me.RadioButtonManWidth.Name = "RadioButtonManWidth"
        Me.RadioButtonManWidth.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonManWidth.TabIndex = 25
        Me.RadioButtonManWidth.TabStop = True
        Me.RadioButtonManWidth.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(278, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "mm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(119, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "mm"
        '
        'TextBox_MemberSupportWidth
        '
        Me.TextBox_MemberSupportWidth.Location = New System.Drawing.Point(75, 37)
        Me.TextBox_MemberSupportWidth.Name = "TextBox_MemberSupportWidth"
        Me.TextBox_MemberSupportWidth.Size = New System.Drawing.Size(40, 20)
        Me.TextBox_MemberSupportWidth.TabIndex = 14
        Me.TextBox_MemberSupportWidth.Text = "0"
        '
        'CheckBox_FinishingAgainstMoisture
        '
        Me.CheckBox_FinishingAgainstMoisture.AutoSize = True
        Me.CheckBox_FinishingAgainstMoisture.Location = New System.Drawing.Point(9, 78)
        Me.CheckBox_FinishingAgainstMoisture.Name = "CheckBox_FinishingAgainstMoisture"
        Me.CheckBox_FinishingAgainstMoisture.Size = New System.Drawing.Size(216, 17)
        Me.CheckBox_FinishingAgainstMoisture.TabIndex = 22
        Me.CheckBox_FinishingAgainstMoisture.Text = "Finishing against moisture (shear cracks)"
        Me.CheckBox_FinishingAgainstMoisture.UseVisualStyleBackColor = True
        '
        'TimberMemberDesignParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_MemberSupportWidths)
        Me.Controls.Add(Me.CheckBox_FinishingAgainstMoisture)
        Me.Controls.Add(Me.GroupBox_Classes)
        Me.MaximumSize = New System.Drawing.Size(600, 379)
        Me.Name = "TimberMemberDesignParameters"
        Me.Size = New System.Drawing.Size(315, 379)
        Me.GroupBox_Classes.ResumeLayout(False)
        Me.GroupBox_Classes.PerformLayout()
        Me.GroupBox_MemberSupportWidths.ResumeLayout(False)
        Me.GroupBox_MemberSupportWidths.PerformLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_Classes As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_LoadDuration As System.Windows.Forms.ComboBox
    Friend WithEvents Label_LoadDuration As System.Windows.Forms.Label
    Friend WithEvents ComboBox_ServiceClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label_ServiceClass As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox_EndSupportWidth As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_MemberSupportWidths As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox_MemberSupportWidth As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_FinishingAgainstMoisture As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox_OtherWidths As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonAutoWith As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonManWidth As System.Windows.Forms.RadioButton
    Friend WithEvents LabelAuto As System.Windows.Forms.Label
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox

End Class
