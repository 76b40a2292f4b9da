<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SteelMemberDesignParameters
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
        Me.GroupBox_SteelModel = New System.Windows.Forms.GroupBox()
        Me.RadioButton_Elastic = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Plastic = New System.Windows.Forms.RadioButton()
        Me.GroupBox_SteelModel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_SteelModel
        '
        Me.GroupBox_SteelModel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_SteelModel.Controls.Add(Me.RadioButton_Elastic)
        Me.GroupBox_SteelModel.Controls.Add(Me.RadioButton_Plastic)
        Me.GroupBox_SteelModel.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox_SteelModel.Name = "GroupBox_SteelModel"
        Me.GroupBox_SteelModel.Size = New System.Drawing.Size(309, 43)
        Me.GroupBox_SteelModel.TabIndex = 10
        Me.GroupBox_SteelModel.TabStop = False
        Me.GroupBox_SteelModel.Text = "Steel model"
        '
        'RadioButton_Elastic
        '
        Me.RadioButton_Elastic.AutoSize = True
        Me.RadioButton_Elastic.Location = New System.Drawing.Point(137, 19)
        Me.RadioButton_Elastic.Name = "RadioButton_Elastic"
        Me.RadioButton_Elastic.Size = New System.Drawing.Size(92, 17)
        Me.RadioButton_Elastic.TabIndex = 10
        Me.RadioButton_Elastic.TabStop = True
        Me.RadioButton_Elastic.Text = "Elastic Theory"
        Me.RadioButton_Elastic.UseVisualStyleBackColor = True
        '
        'RadioButton_Plastic
        '
        Me.RadioButton_Plastic.AutoSize = True
        Me.RadioButton_Plastic.Location = New System.Drawing.Point(6, 19)
        Me.RadioButton_Plastic.Name = "RadioButton_Plastic"
        Me.RadioButton_Plastic.Size = New System.Drawing.Size(92, 17)
        Me.RadioButton_Plastic.TabIndex = 9
        Me.RadioButton_Plastic.TabStop = True
        Me.RadioButton_Plastic.Text = "Plastic Theory"
        Me.RadioButton_Plastic.UseVisualStyleBackColor = True
        '
        'SteelMemberDesignParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_SteelModel)
        Me.MaximumSize = New System.Drawing.Size(315, 379)
        Me.Name = "SteelMemberDesignParameters"
        Me.Size = New System.Drawing.Size(315, 379)
        Me.GroupBox_SteelModel.ResumeLayout(False)
        Me.GroupBox_SteelModel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_SteelModel As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_Elastic As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Plastic As System.Windows.Forms.RadioButton
End Class
