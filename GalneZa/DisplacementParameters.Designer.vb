<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisplacementParameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DisplacementParameters))
        Me.GroupBoxZL = New System.Windows.Forms.GroupBox()
        Me.TextBoxZLDiv = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RadioButtonZLnone = New System.Windows.Forms.RadioButton()
        Me.RadioButtonZLDiv = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxZLVal = New System.Windows.Forms.TextBox()
        Me.RadioButtonZLVal = New System.Windows.Forms.RadioButton()
        Me.TextBoxZGDiv = New System.Windows.Forms.TextBox()
        Me.RadioButtonZGNone = New System.Windows.Forms.RadioButton()
        Me.RadioButtonZGDiv = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxZGVal = New System.Windows.Forms.TextBox()
        Me.RadioButtonZGVal = New System.Windows.Forms.RadioButton()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBoxYL = New System.Windows.Forms.GroupBox()
        Me.TextBoxYLDiv = New System.Windows.Forms.TextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.RadioButtonYLNone = New System.Windows.Forms.RadioButton()
        Me.RadioButtonYLDiv = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxYLVal = New System.Windows.Forms.TextBox()
        Me.RadioButtonYLVal = New System.Windows.Forms.RadioButton()
        Me.TextBoxYGDiv = New System.Windows.Forms.TextBox()
        Me.RadioButtonYGNone = New System.Windows.Forms.RadioButton()
        Me.RadioButtonYGDiv = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxYGVal = New System.Windows.Forms.TextBox()
        Me.RadioButtonYGVal = New System.Windows.Forms.RadioButton()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.GroupBoxZG = New System.Windows.Forms.GroupBox()
        Me.GroupBoxYG = New System.Windows.Forms.GroupBox()
        Me.GroupBoxZL.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxYL.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxZG.SuspendLayout()
        Me.GroupBoxYG.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxZL
        '
        Me.GroupBoxZL.Controls.Add(Me.TextBoxZLDiv)
        Me.GroupBoxZL.Controls.Add(Me.PictureBox1)
        Me.GroupBoxZL.Controls.Add(Me.RadioButtonZLnone)
        Me.GroupBoxZL.Controls.Add(Me.RadioButtonZLDiv)
        Me.GroupBoxZL.Controls.Add(Me.Label1)
        Me.GroupBoxZL.Controls.Add(Me.TextBoxZLVal)
        Me.GroupBoxZL.Controls.Add(Me.RadioButtonZLVal)
        Me.GroupBoxZL.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxZL.Name = "GroupBoxZL"
        Me.GroupBoxZL.Size = New System.Drawing.Size(150, 121)
        Me.GroupBoxZL.TabIndex = 0
        Me.GroupBoxZL.TabStop = False
        Me.GroupBoxZL.Text = "Deformation z local"
        '
        'TextBoxZLDiv
        '
        Me.TextBoxZLDiv.Location = New System.Drawing.Point(51, 63)
        Me.TextBoxZLDiv.Name = "TextBoxZLDiv"
        Me.TextBoxZLDiv.Size = New System.Drawing.Size(37, 20)
        Me.TextBoxZLDiv.TabIndex = 18
        Me.TextBoxZLDiv.Text = "200"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(7, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(65, 30)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'RadioButtonZLnone
        '
        Me.RadioButtonZLnone.AutoSize = True
        Me.RadioButtonZLnone.Location = New System.Drawing.Point(11, 43)
        Me.RadioButtonZLnone.Name = "RadioButtonZLnone"
        Me.RadioButtonZLnone.Size = New System.Drawing.Size(28, 17)
        Me.RadioButtonZLnone.TabIndex = 7
        Me.RadioButtonZLnone.TabStop = True
        Me.RadioButtonZLnone.Text = "-"
        Me.RadioButtonZLnone.UseVisualStyleBackColor = True
        '
        'RadioButtonZLDiv
        '
        Me.RadioButtonZLDiv.AutoSize = True
        Me.RadioButtonZLDiv.Location = New System.Drawing.Point(11, 66)
        Me.RadioButtonZLDiv.Name = "RadioButtonZLDiv"
        Me.RadioButtonZLDiv.Size = New System.Drawing.Size(39, 17)
        Me.RadioButtonZLDiv.TabIndex = 6
        Me.RadioButtonZLDiv.TabStop = True
        Me.RadioButtonZLDiv.Text = "L /"
        Me.RadioButtonZLDiv.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(78, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "mm"
        '
        'TextBoxZLVal
        '
        Me.TextBoxZLVal.Location = New System.Drawing.Point(31, 89)
        Me.TextBoxZLVal.Name = "TextBoxZLVal"
        Me.TextBoxZLVal.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxZLVal.TabIndex = 4
        Me.TextBoxZLVal.Text = "50"
        '
        'RadioButtonZLVal
        '
        Me.RadioButtonZLVal.AutoSize = True
        Me.RadioButtonZLVal.Location = New System.Drawing.Point(11, 92)
        Me.RadioButtonZLVal.Name = "RadioButtonZLVal"
        Me.RadioButtonZLVal.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonZLVal.TabIndex = 3
        Me.RadioButtonZLVal.TabStop = True
        Me.RadioButtonZLVal.UseVisualStyleBackColor = True
        '
        'TextBoxZGDiv
        '
        Me.TextBoxZGDiv.Location = New System.Drawing.Point(52, 63)
        Me.TextBoxZGDiv.Name = "TextBoxZGDiv"
        Me.TextBoxZGDiv.Size = New System.Drawing.Size(37, 20)
        Me.TextBoxZGDiv.TabIndex = 20
        Me.TextBoxZGDiv.Text = "200"
        '
        'RadioButtonZGNone
        '
        Me.RadioButtonZGNone.AutoSize = True
        Me.RadioButtonZGNone.Location = New System.Drawing.Point(11, 43)
        Me.RadioButtonZGNone.Name = "RadioButtonZGNone"
        Me.RadioButtonZGNone.Size = New System.Drawing.Size(28, 17)
        Me.RadioButtonZGNone.TabIndex = 17
        Me.RadioButtonZGNone.TabStop = True
        Me.RadioButtonZGNone.Text = "-"
        Me.RadioButtonZGNone.UseVisualStyleBackColor = True
        '
        'RadioButtonZGDiv
        '
        Me.RadioButtonZGDiv.AutoSize = True
        Me.RadioButtonZGDiv.Location = New System.Drawing.Point(11, 66)
        Me.RadioButtonZGDiv.Name = "RadioButtonZGDiv"
        Me.RadioButtonZGDiv.Size = New System.Drawing.Size(39, 17)
        Me.RadioButtonZGDiv.TabIndex = 16
        Me.RadioButtonZGDiv.TabStop = True
        Me.RadioButtonZGDiv.Text = "L /"
        Me.RadioButtonZGDiv.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(78, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "mm"
        '
        'TextBoxZGVal
        '
        Me.TextBoxZGVal.Location = New System.Drawing.Point(31, 89)
        Me.TextBoxZGVal.Name = "TextBoxZGVal"
        Me.TextBoxZGVal.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxZGVal.TabIndex = 14
        Me.TextBoxZGVal.Text = "50"
        '
        'RadioButtonZGVal
        '
        Me.RadioButtonZGVal.AutoSize = True
        Me.RadioButtonZGVal.Location = New System.Drawing.Point(11, 92)
        Me.RadioButtonZGVal.Name = "RadioButtonZGVal"
        Me.RadioButtonZGVal.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonZGVal.TabIndex = 13
        Me.RadioButtonZGVal.TabStop = True
        Me.RadioButtonZGVal.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(6, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(65, 30)
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'GroupBoxYL
        '
        Me.GroupBoxYL.Controls.Add(Me.TextBoxYLDiv)
        Me.GroupBoxYL.Controls.Add(Me.PictureBox3)
        Me.GroupBoxYL.Controls.Add(Me.RadioButtonYLNone)
        Me.GroupBoxYL.Controls.Add(Me.RadioButtonYLDiv)
        Me.GroupBoxYL.Controls.Add(Me.Label4)
        Me.GroupBoxYL.Controls.Add(Me.TextBoxYLVal)
        Me.GroupBoxYL.Controls.Add(Me.RadioButtonYLVal)
        Me.GroupBoxYL.Location = New System.Drawing.Point(3, 130)
        Me.GroupBoxYL.Name = "GroupBoxYL"
        Me.GroupBoxYL.Size = New System.Drawing.Size(150, 121)
        Me.GroupBoxYL.TabIndex = 1
        Me.GroupBoxYL.TabStop = False
        Me.GroupBoxYL.Text = "Deformation y local"
        '
        'TextBoxYLDiv
        '
        Me.TextBoxYLDiv.Location = New System.Drawing.Point(51, 63)
        Me.TextBoxYLDiv.Name = "TextBoxYLDiv"
        Me.TextBoxYLDiv.Size = New System.Drawing.Size(37, 20)
        Me.TextBoxYLDiv.TabIndex = 18
        Me.TextBoxYLDiv.Text = "200"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(7, 12)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(65, 30)
        Me.PictureBox3.TabIndex = 8
        Me.PictureBox3.TabStop = False
        '
        'RadioButtonYLNone
        '
        Me.RadioButtonYLNone.AutoSize = True
        Me.RadioButtonYLNone.Location = New System.Drawing.Point(11, 43)
        Me.RadioButtonYLNone.Name = "RadioButtonYLNone"
        Me.RadioButtonYLNone.Size = New System.Drawing.Size(28, 17)
        Me.RadioButtonYLNone.TabIndex = 7
        Me.RadioButtonYLNone.TabStop = True
        Me.RadioButtonYLNone.Text = "-"
        Me.RadioButtonYLNone.UseVisualStyleBackColor = True
        '
        'RadioButtonYLDiv
        '
        Me.RadioButtonYLDiv.AutoSize = True
        Me.RadioButtonYLDiv.Location = New System.Drawing.Point(11, 66)
        Me.RadioButtonYLDiv.Name = "RadioButtonYLDiv"
        Me.RadioButtonYLDiv.Size = New System.Drawing.Size(39, 17)
        Me.RadioButtonYLDiv.TabIndex = 6
        Me.RadioButtonYLDiv.TabStop = True
        Me.RadioButtonYLDiv.Text = "L /"
        Me.RadioButtonYLDiv.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(78, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "mm"
        '
        'TextBoxYLVal
        '
        Me.TextBoxYLVal.Location = New System.Drawing.Point(31, 89)
        Me.TextBoxYLVal.Name = "TextBoxYLVal"
        Me.TextBoxYLVal.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxYLVal.TabIndex = 4
        Me.TextBoxYLVal.Text = "50"
        '
        'RadioButtonYLVal
        '
        Me.RadioButtonYLVal.AutoSize = True
        Me.RadioButtonYLVal.Location = New System.Drawing.Point(11, 92)
        Me.RadioButtonYLVal.Name = "RadioButtonYLVal"
        Me.RadioButtonYLVal.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonYLVal.TabIndex = 3
        Me.RadioButtonYLVal.TabStop = True
        Me.RadioButtonYLVal.UseVisualStyleBackColor = True
        '
        'TextBoxYGDiv
        '
        Me.TextBoxYGDiv.Location = New System.Drawing.Point(52, 63)
        Me.TextBoxYGDiv.Name = "TextBoxYGDiv"
        Me.TextBoxYGDiv.Size = New System.Drawing.Size(37, 20)
        Me.TextBoxYGDiv.TabIndex = 20
        Me.TextBoxYGDiv.Text = "200"
        '
        'RadioButtonYGNone
        '
        Me.RadioButtonYGNone.AutoSize = True
        Me.RadioButtonYGNone.Location = New System.Drawing.Point(11, 43)
        Me.RadioButtonYGNone.Name = "RadioButtonYGNone"
        Me.RadioButtonYGNone.Size = New System.Drawing.Size(28, 17)
        Me.RadioButtonYGNone.TabIndex = 17
        Me.RadioButtonYGNone.TabStop = True
        Me.RadioButtonYGNone.Text = "-"
        Me.RadioButtonYGNone.UseVisualStyleBackColor = True
        '
        'RadioButtonYGDiv
        '
        Me.RadioButtonYGDiv.AutoSize = True
        Me.RadioButtonYGDiv.Location = New System.Drawing.Point(11, 66)
        Me.RadioButtonYGDiv.Name = "RadioButtonYGDiv"
        Me.RadioButtonYGDiv.Size = New System.Drawing.Size(39, 17)
        Me.RadioButtonYGDiv.TabIndex = 16
        Me.RadioButtonYGDiv.TabStop = True
        Me.RadioButtonYGDiv.Text = "L /"
        Me.RadioButtonYGDiv.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(78, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "mm"
        '
        'TextBoxYGVal
        '
        Me.TextBoxYGVal.Location = New System.Drawing.Point(31, 89)
        Me.TextBoxYGVal.Name = "TextBoxYGVal"
        Me.TextBoxYGVal.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxYGVal.TabIndex = 14
        Me.TextBoxYGVal.Text = "50"
        '
        'RadioButtonYGVal
        '
        Me.RadioButtonYGVal.AutoSize = True
        Me.RadioButtonYGVal.Location = New System.Drawing.Point(11, 92)
        Me.RadioButtonYGVal.Name = "RadioButtonYGVal"
        Me.RadioButtonYGVal.Size = New System.Drawing.Size(14, 13)
        Me.RadioButtonYGVal.TabIndex = 13
        Me.RadioButtonYGVal.TabStop = True
        Me.RadioButtonYGVal.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(6, 12)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(65, 30)
        Me.PictureBox4.TabIndex = 9
        Me.PictureBox4.TabStop = False
        '
        'GroupBoxZG
        '
        Me.GroupBoxZG.Controls.Add(Me.TextBoxZGDiv)
        Me.GroupBoxZG.Controls.Add(Me.PictureBox2)
        Me.GroupBoxZG.Controls.Add(Me.RadioButtonZGVal)
        Me.GroupBoxZG.Controls.Add(Me.RadioButtonZGNone)
        Me.GroupBoxZG.Controls.Add(Me.TextBoxZGVal)
        Me.GroupBoxZG.Controls.Add(Me.Label2)
        Me.GroupBoxZG.Controls.Add(Me.RadioButtonZGDiv)
        Me.GroupBoxZG.Location = New System.Drawing.Point(159, 3)
        Me.GroupBoxZG.Name = "GroupBoxZG"
        Me.GroupBoxZG.Size = New System.Drawing.Size(153, 121)
        Me.GroupBoxZG.TabIndex = 2
        Me.GroupBoxZG.TabStop = False
        Me.GroupBoxZG.Text = "Displacements z global"
        '
        'GroupBoxYG
        '
        Me.GroupBoxYG.Controls.Add(Me.TextBoxYGDiv)
        Me.GroupBoxYG.Controls.Add(Me.PictureBox4)
        Me.GroupBoxYG.Controls.Add(Me.RadioButtonYGVal)
        Me.GroupBoxYG.Controls.Add(Me.RadioButtonYGNone)
        Me.GroupBoxYG.Controls.Add(Me.TextBoxYGVal)
        Me.GroupBoxYG.Controls.Add(Me.Label3)
        Me.GroupBoxYG.Controls.Add(Me.RadioButtonYGDiv)
        Me.GroupBoxYG.Location = New System.Drawing.Point(159, 130)
        Me.GroupBoxYG.Name = "GroupBoxYG"
        Me.GroupBoxYG.Size = New System.Drawing.Size(153, 121)
        Me.GroupBoxYG.TabIndex = 3
        Me.GroupBoxYG.TabStop = False
        Me.GroupBoxYG.Text = "Displacements y global"
        '
        'DisplacementParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxYG)
        Me.Controls.Add(Me.GroupBoxZG)
        Me.Controls.Add(Me.GroupBoxYL)
        Me.Controls.Add(Me.GroupBoxZL)
        Me.Name = "DisplacementParameters"
        Me.Size = New System.Drawing.Size(315, 379)
        Me.GroupBoxZL.ResumeLayout(False)
        Me.GroupBoxZL.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxYL.ResumeLayout(False)
        Me.GroupBoxYL.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxZG.ResumeLayout(False)
        Me.GroupBoxZG.PerformLayout()
        Me.GroupBoxYG.ResumeLayout(False)
        Me.GroupBoxYG.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxZL As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonZLDiv As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxZLVal As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonZLVal As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonZLnone As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButtonZGNone As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonZGDiv As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxZGVal As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonZGVal As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxZGDiv As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxZLDiv As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxYL As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxYGDiv As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxYLDiv As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonYGNone As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButtonYGDiv As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxYGVal As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonYGVal As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButtonYLNone As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonYLDiv As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxYLVal As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonYLVal As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxZG As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxYG As System.Windows.Forms.GroupBox

End Class
