<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertiesTrussJoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertiesTrussJoint))
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.GroupBoxProperties = New System.Windows.Forms.GroupBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ComboBoxVertical4 = New System.Windows.Forms.ComboBox()
        Me.LabelVertical4 = New System.Windows.Forms.Label()
        Me.ComboBoxVertical3 = New System.Windows.Forms.ComboBox()
        Me.LabelVertical3 = New System.Windows.Forms.Label()
        Me.ComboBoxDiagonal2 = New System.Windows.Forms.ComboBox()
        Me.LabelDiagonal2 = New System.Windows.Forms.Label()
        Me.ComboBoxDiagonal1 = New System.Windows.Forms.ComboBox()
        Me.LabelDiagonal1 = New System.Windows.Forms.Label()
        Me.ComboBoxchord = New System.Windows.Forms.ComboBox()
        Me.LabelChord = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxWelda = New System.Windows.Forms.TextBox()
        Me.LabelWeld = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxOverlap = New System.Windows.Forms.TextBox()
        Me.TextBoxGap = New System.Windows.Forms.TextBox()
        Me.RadioButtonOverlap = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGap = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBoxProperties.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxName
        '
        Me.TextBoxName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxName.Location = New System.Drawing.Point(103, 7)
        Me.TextBoxName.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(292, 29)
        Me.TextBoxName.TabIndex = 62
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelName.Location = New System.Drawing.Point(9, 13)
        Me.LabelName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(60, 25)
        Me.LabelName.TabIndex = 59
        Me.LabelName.Text = "Joint:"
        '
        'GroupBoxProperties
        '
        Me.GroupBoxProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxProperties.Controls.Add(Me.PictureBox6)
        Me.GroupBoxProperties.Controls.Add(Me.PictureBox5)
        Me.GroupBoxProperties.Controls.Add(Me.PictureBox4)
        Me.GroupBoxProperties.Controls.Add(Me.PictureBox2)
        Me.GroupBoxProperties.Controls.Add(Me.PictureBox3)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxVertical4)
        Me.GroupBoxProperties.Controls.Add(Me.LabelVertical4)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxVertical3)
        Me.GroupBoxProperties.Controls.Add(Me.LabelVertical3)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxDiagonal2)
        Me.GroupBoxProperties.Controls.Add(Me.LabelDiagonal2)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxDiagonal1)
        Me.GroupBoxProperties.Controls.Add(Me.LabelDiagonal1)
        Me.GroupBoxProperties.Controls.Add(Me.ComboBoxchord)
        Me.GroupBoxProperties.Controls.Add(Me.LabelChord)
        Me.GroupBoxProperties.Controls.Add(Me.Label20)
        Me.GroupBoxProperties.Controls.Add(Me.TextBoxWelda)
        Me.GroupBoxProperties.Controls.Add(Me.LabelWeld)
        Me.GroupBoxProperties.Controls.Add(Me.Label18)
        Me.GroupBoxProperties.Controls.Add(Me.Label16)
        Me.GroupBoxProperties.Controls.Add(Me.TextBoxOverlap)
        Me.GroupBoxProperties.Controls.Add(Me.TextBoxGap)
        Me.GroupBoxProperties.Controls.Add(Me.RadioButtonOverlap)
        Me.GroupBoxProperties.Controls.Add(Me.RadioButtonGap)
        Me.GroupBoxProperties.Controls.Add(Me.Label14)
        Me.GroupBoxProperties.Location = New System.Drawing.Point(9, 61)
        Me.GroupBoxProperties.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxProperties.Name = "GroupBoxProperties"
        Me.GroupBoxProperties.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxProperties.Size = New System.Drawing.Size(554, 445)
        Me.GroupBoxProperties.TabIndex = 61
        Me.GroupBoxProperties.TabStop = False
        Me.GroupBoxProperties.Text = "Properties"
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(11, 234)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox6.TabIndex = 98
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(11, 185)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox5.TabIndex = 97
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(11, 135)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox4.TabIndex = 96
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(11, 85)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox2.TabIndex = 95
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox3.TabIndex = 85
        Me.PictureBox3.TabStop = False
        '
        'ComboBoxVertical4
        '
        Me.ComboBoxVertical4.FormattingEnabled = True
        Me.ComboBoxVertical4.Location = New System.Drawing.Point(200, 234)
        Me.ComboBoxVertical4.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxVertical4.Name = "ComboBoxVertical4"
        Me.ComboBoxVertical4.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxVertical4.TabIndex = 94
        '
        'LabelVertical4
        '
        Me.LabelVertical4.AutoSize = True
        Me.LabelVertical4.Location = New System.Drawing.Point(51, 240)
        Me.LabelVertical4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelVertical4.Name = "LabelVertical4"
        Me.LabelVertical4.Size = New System.Drawing.Size(93, 25)
        Me.LabelVertical4.TabIndex = 93
        Me.LabelVertical4.Text = "Vertical 4"
        '
        'ComboBoxVertical3
        '
        Me.ComboBoxVertical3.FormattingEnabled = True
        Me.ComboBoxVertical3.Location = New System.Drawing.Point(200, 185)
        Me.ComboBoxVertical3.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxVertical3.Name = "ComboBoxVertical3"
        Me.ComboBoxVertical3.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxVertical3.TabIndex = 92
        '
        'LabelVertical3
        '
        Me.LabelVertical3.AutoSize = True
        Me.LabelVertical3.Location = New System.Drawing.Point(51, 190)
        Me.LabelVertical3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelVertical3.Name = "LabelVertical3"
        Me.LabelVertical3.Size = New System.Drawing.Size(93, 25)
        Me.LabelVertical3.TabIndex = 91
        Me.LabelVertical3.Text = "Vertical 3"
        '
        'ComboBoxDiagonal2
        '
        Me.ComboBoxDiagonal2.FormattingEnabled = True
        Me.ComboBoxDiagonal2.Location = New System.Drawing.Point(200, 135)
        Me.ComboBoxDiagonal2.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxDiagonal2.Name = "ComboBoxDiagonal2"
        Me.ComboBoxDiagonal2.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxDiagonal2.TabIndex = 90
        '
        'LabelDiagonal2
        '
        Me.LabelDiagonal2.AutoSize = True
        Me.LabelDiagonal2.Location = New System.Drawing.Point(51, 140)
        Me.LabelDiagonal2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelDiagonal2.Name = "LabelDiagonal2"
        Me.LabelDiagonal2.Size = New System.Drawing.Size(105, 25)
        Me.LabelDiagonal2.TabIndex = 89
        Me.LabelDiagonal2.Text = "Diagonal 2"
        '
        'ComboBoxDiagonal1
        '
        Me.ComboBoxDiagonal1.FormattingEnabled = True
        Me.ComboBoxDiagonal1.Location = New System.Drawing.Point(200, 85)
        Me.ComboBoxDiagonal1.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxDiagonal1.Name = "ComboBoxDiagonal1"
        Me.ComboBoxDiagonal1.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxDiagonal1.TabIndex = 88
        '
        'LabelDiagonal1
        '
        Me.LabelDiagonal1.AutoSize = True
        Me.LabelDiagonal1.Location = New System.Drawing.Point(51, 90)
        Me.LabelDiagonal1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelDiagonal1.Name = "LabelDiagonal1"
        Me.LabelDiagonal1.Size = New System.Drawing.Size(105, 25)
        Me.LabelDiagonal1.TabIndex = 87
        Me.LabelDiagonal1.Text = "Diagonal 1"
        '
        'ComboBoxchord
        '
        Me.ComboBoxchord.FormattingEnabled = True
        Me.ComboBoxchord.Location = New System.Drawing.Point(200, 35)
        Me.ComboBoxchord.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxchord.Name = "ComboBoxchord"
        Me.ComboBoxchord.Size = New System.Drawing.Size(319, 32)
        Me.ComboBoxchord.TabIndex = 86
        '
        'LabelChord
        '
        Me.LabelChord.AutoSize = True
        Me.LabelChord.Location = New System.Drawing.Point(51, 41)
        Me.LabelChord.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelChord.Name = "LabelChord"
        Me.LabelChord.Size = New System.Drawing.Size(82, 25)
        Me.LabelChord.TabIndex = 84
        Me.LabelChord.Text = "Chord 0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(336, 390)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 25)
        Me.Label20.TabIndex = 83
        Me.Label20.Text = "mm"
        '
        'TextBoxWelda
        '
        Me.TextBoxWelda.Location = New System.Drawing.Point(200, 384)
        Me.TextBoxWelda.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxWelda.Name = "TextBoxWelda"
        Me.TextBoxWelda.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxWelda.TabIndex = 82
        '
        'LabelWeld
        '
        Me.LabelWeld.AutoSize = True
        Me.LabelWeld.Location = New System.Drawing.Point(66, 390)
        Me.LabelWeld.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelWeld.Name = "LabelWeld"
        Me.LabelWeld.Size = New System.Drawing.Size(74, 25)
        Me.LabelWeld.TabIndex = 81
        Me.LabelWeld.Text = "Weld a"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(336, 342)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 25)
        Me.Label18.TabIndex = 80
        Me.Label18.Text = "mm"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(334, 294)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 25)
        Me.Label16.TabIndex = 79
        Me.Label16.Text = "mm"
        '
        'TextBoxOverlap
        '
        Me.TextBoxOverlap.Location = New System.Drawing.Point(200, 336)
        Me.TextBoxOverlap.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxOverlap.Name = "TextBoxOverlap"
        Me.TextBoxOverlap.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxOverlap.TabIndex = 78
        '
        'TextBoxGap
        '
        Me.TextBoxGap.Location = New System.Drawing.Point(200, 288)
        Me.TextBoxGap.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxGap.Name = "TextBoxGap"
        Me.TextBoxGap.Size = New System.Drawing.Size(120, 29)
        Me.TextBoxGap.TabIndex = 77
        '
        'RadioButtonOverlap
        '
        Me.RadioButtonOverlap.AutoSize = True
        Me.RadioButtonOverlap.Location = New System.Drawing.Point(31, 338)
        Me.RadioButtonOverlap.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonOverlap.Name = "RadioButtonOverlap"
        Me.RadioButtonOverlap.Size = New System.Drawing.Size(122, 29)
        Me.RadioButtonOverlap.TabIndex = 76
        Me.RadioButtonOverlap.Text = "Overlap q"
        Me.RadioButtonOverlap.UseVisualStyleBackColor = True
        '
        'RadioButtonGap
        '
        Me.RadioButtonGap.AutoSize = True
        Me.RadioButtonGap.Checked = True
        Me.RadioButtonGap.Location = New System.Drawing.Point(33, 294)
        Me.RadioButtonGap.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButtonGap.Name = "RadioButtonGap"
        Me.RadioButtonGap.Size = New System.Drawing.Size(90, 29)
        Me.RadioButtonGap.TabIndex = 75
        Me.RadioButtonGap.TabStop = True
        Me.RadioButtonGap.Text = "Gap g"
        Me.RadioButtonGap.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(158, 281)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 25)
        Me.Label14.TabIndex = 74
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(492, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 60
        Me.PictureBox1.TabStop = False
        '
        'PropertiesTrussJoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBoxProperties)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "PropertiesTrussJoint"
        Me.Size = New System.Drawing.Size(572, 687)
        Me.GroupBoxProperties.ResumeLayout(False)
        Me.GroupBoxProperties.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBoxProperties As System.Windows.Forms.GroupBox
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
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxVertical4 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelVertical4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxVertical3 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelVertical3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDiagonal2 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelDiagonal2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDiagonal1 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelDiagonal1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxchord As System.Windows.Forms.ComboBox
    Friend WithEvents LabelChord As System.Windows.Forms.Label

End Class
