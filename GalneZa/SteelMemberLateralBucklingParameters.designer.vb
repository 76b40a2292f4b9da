<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SteelMemberLateralBucklingParameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SteelMemberLateralBucklingParameters))
        Me.BucklingYBox = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LTBU20 = New System.Windows.Forms.RadioButton()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LTBU05 = New System.Windows.Forms.RadioButton()
        Me.LTBU07 = New System.Windows.Forms.RadioButton()
        Me.LTBU10 = New System.Windows.Forms.RadioButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_ManLTBUpper = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.LTBUManual = New System.Windows.Forms.TextBox()
        Me.Label_LoadLevel = New System.Windows.Forms.Label()
        Me.GroupBox_LatTorBucklingLower = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox_ManLTBLower = New System.Windows.Forms.CheckBox()
        Me.LTBL20 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LTBLManual = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.LTBL05 = New System.Windows.Forms.RadioButton()
        Me.LTBL10 = New System.Windows.Forms.RadioButton()
        Me.LTBL07 = New System.Windows.Forms.RadioButton()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.TextBoxLoadLevel = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BucklingYBox.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LatTorBucklingLower.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BucklingYBox
        '
        Me.BucklingYBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BucklingYBox.Controls.Add(Me.Label4)
        Me.BucklingYBox.Controls.Add(Me.LTBU20)
        Me.BucklingYBox.Controls.Add(Me.PictureBox5)
        Me.BucklingYBox.Controls.Add(Me.PictureBox2)
        Me.BucklingYBox.Controls.Add(Me.Label1)
        Me.BucklingYBox.Controls.Add(Me.Label3)
        Me.BucklingYBox.Controls.Add(Me.Label5)
        Me.BucklingYBox.Controls.Add(Me.LTBU05)
        Me.BucklingYBox.Controls.Add(Me.LTBU07)
        Me.BucklingYBox.Controls.Add(Me.LTBU10)
        Me.BucklingYBox.Controls.Add(Me.PictureBox3)
        Me.BucklingYBox.Controls.Add(Me.PictureBox1)
        Me.BucklingYBox.Controls.Add(Me.CheckBox_ManLTBUpper)
        Me.BucklingYBox.Controls.Add(Me.Label12)
        Me.BucklingYBox.Controls.Add(Me.PictureBox6)
        Me.BucklingYBox.Controls.Add(Me.LTBUManual)
        Me.BucklingYBox.Location = New System.Drawing.Point(3, 3)
        Me.BucklingYBox.Name = "BucklingYBox"
        Me.BucklingYBox.Size = New System.Drawing.Size(309, 129)
        Me.BucklingYBox.TabIndex = 47
        Me.BucklingYBox.TabStop = False
        Me.BucklingYBox.Text = "Lateral-torsional Buckling Upper Flange"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(203, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 13)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "2.0"
        '
        'LTBU20
        '
        Me.LTBU20.AutoSize = True
        Me.LTBU20.Location = New System.Drawing.Point(189, 22)
        Me.LTBU20.Name = "LTBU20"
        Me.LTBU20.Size = New System.Drawing.Size(14, 13)
        Me.LTBU20.TabIndex = 78
        Me.LTBU20.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(228, 9)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox5.TabIndex = 77
        Me.PictureBox5.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(228, 96)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox2.TabIndex = 76
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(204, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 13)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "1.0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(203, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 13)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "0.5"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(204, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 13)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "0.7"
        '
        'LTBU05
        '
        Me.LTBU05.AutoSize = True
        Me.LTBU05.Location = New System.Drawing.Point(189, 104)
        Me.LTBU05.Name = "LTBU05"
        Me.LTBU05.Size = New System.Drawing.Size(14, 13)
        Me.LTBU05.TabIndex = 70
        Me.LTBU05.UseVisualStyleBackColor = True
        '
        'LTBU07
        '
        Me.LTBU07.AutoSize = True
        Me.LTBU07.Location = New System.Drawing.Point(189, 77)
        Me.LTBU07.Name = "LTBU07"
        Me.LTBU07.Size = New System.Drawing.Size(14, 13)
        Me.LTBU07.TabIndex = 69
        Me.LTBU07.UseVisualStyleBackColor = True
        '
        'LTBU10
        '
        Me.LTBU10.AutoSize = True
        Me.LTBU10.Checked = True
        Me.LTBU10.Location = New System.Drawing.Point(189, 50)
        Me.LTBU10.Name = "LTBU10"
        Me.LTBU10.Size = New System.Drawing.Size(14, 13)
        Me.LTBU10.TabIndex = 68
        Me.LTBU10.TabStop = True
        Me.LTBU10.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(228, 67)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox3.TabIndex = 75
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(228, 38)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox1.TabIndex = 74
        Me.PictureBox1.TabStop = False
        '
        'CheckBox_ManLTBUpper
        '
        Me.CheckBox_ManLTBUpper.AutoSize = True
        Me.CheckBox_ManLTBUpper.Location = New System.Drawing.Point(8, 104)
        Me.CheckBox_ManLTBUpper.Name = "CheckBox_ManLTBUpper"
        Me.CheckBox_ManLTBUpper.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox_ManLTBUpper.TabIndex = 64
        Me.CheckBox_ManLTBUpper.Text = "Use Length Lcr"
        Me.CheckBox_ManLTBUpper.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(164, 105)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 13)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "m"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(84, 73)
        Me.PictureBox6.TabIndex = 48
        Me.PictureBox6.TabStop = False
        '
        'LTBUManual
        '
        Me.LTBUManual.Location = New System.Drawing.Point(131, 102)
        Me.LTBUManual.Name = "LTBUManual"
        Me.LTBUManual.Size = New System.Drawing.Size(30, 20)
        Me.LTBUManual.TabIndex = 36
        Me.LTBUManual.Text = "1,0"
        '
        'Label_LoadLevel
        '
        Me.Label_LoadLevel.AutoSize = True
        Me.Label_LoadLevel.Location = New System.Drawing.Point(3, 281)
        Me.Label_LoadLevel.Name = "Label_LoadLevel"
        Me.Label_LoadLevel.Size = New System.Drawing.Size(63, 13)
        Me.Label_LoadLevel.TabIndex = 49
        Me.Label_LoadLevel.Text = "Load Level:"
        '
        'GroupBox_LatTorBucklingLower
        '
        Me.GroupBox_LatTorBucklingLower.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label2)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.CheckBox_ManLTBLower)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBL20)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label14)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox4)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox7)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox8)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label6)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBLManual)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label7)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox10)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label8)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox9)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBL05)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBL10)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBL07)
        Me.GroupBox_LatTorBucklingLower.Location = New System.Drawing.Point(3, 138)
        Me.GroupBox_LatTorBucklingLower.Name = "GroupBox_LatTorBucklingLower"
        Me.GroupBox_LatTorBucklingLower.Size = New System.Drawing.Size(309, 130)
        Me.GroupBox_LatTorBucklingLower.TabIndex = 51
        Me.GroupBox_LatTorBucklingLower.TabStop = False
        Me.GroupBox_LatTorBucklingLower.Text = "Lateral-torsional Buckling Lower Flange"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(203, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 13)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "2.0"
        '
        'CheckBox_ManLTBLower
        '
        Me.CheckBox_ManLTBLower.AutoSize = True
        Me.CheckBox_ManLTBLower.Location = New System.Drawing.Point(9, 105)
        Me.CheckBox_ManLTBLower.Name = "CheckBox_ManLTBLower"
        Me.CheckBox_ManLTBLower.Size = New System.Drawing.Size(99, 17)
        Me.CheckBox_ManLTBLower.TabIndex = 65
        Me.CheckBox_ManLTBLower.Text = "Use Length Lcr"
        Me.CheckBox_ManLTBLower.UseVisualStyleBackColor = True
        '
        'LTBL20
        '
        Me.LTBL20.AutoSize = True
        Me.LTBL20.Location = New System.Drawing.Point(189, 23)
        Me.LTBL20.Name = "LTBL20"
        Me.LTBL20.Size = New System.Drawing.Size(14, 13)
        Me.LTBL20.TabIndex = 90
        Me.LTBL20.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(163, 106)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(15, 13)
        Me.Label14.TabIndex = 63
        Me.Label14.Text = "m"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(228, 10)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox4.TabIndex = 89
        Me.PictureBox4.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(22, 25)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(84, 74)
        Me.PictureBox7.TabIndex = 48
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(228, 97)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox8.TabIndex = 88
        Me.PictureBox8.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(204, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 13)
        Me.Label6.TabIndex = 85
        Me.Label6.Text = "1.0"
        '
        'LTBLManual
        '
        Me.LTBLManual.Location = New System.Drawing.Point(128, 103)
        Me.LTBLManual.Name = "LTBLManual"
        Me.LTBLManual.Size = New System.Drawing.Size(30, 20)
        Me.LTBLManual.TabIndex = 36
        Me.LTBLManual.Text = "1,0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(203, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 13)
        Me.Label7.TabIndex = 84
        Me.Label7.Text = "0.5"
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(228, 39)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox10.TabIndex = 86
        Me.PictureBox10.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(204, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 13)
        Me.Label8.TabIndex = 83
        Me.Label8.Text = "0.7"
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(228, 68)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(60, 30)
        Me.PictureBox9.TabIndex = 87
        Me.PictureBox9.TabStop = False
        '
        'LTBL05
        '
        Me.LTBL05.AutoSize = True
        Me.LTBL05.Location = New System.Drawing.Point(189, 105)
        Me.LTBL05.Name = "LTBL05"
        Me.LTBL05.Size = New System.Drawing.Size(14, 13)
        Me.LTBL05.TabIndex = 82
        Me.LTBL05.UseVisualStyleBackColor = True
        '
        'LTBL10
        '
        Me.LTBL10.AutoSize = True
        Me.LTBL10.Checked = True
        Me.LTBL10.Location = New System.Drawing.Point(189, 51)
        Me.LTBL10.Name = "LTBL10"
        Me.LTBL10.Size = New System.Drawing.Size(14, 13)
        Me.LTBL10.TabIndex = 80
        Me.LTBL10.TabStop = True
        Me.LTBL10.UseVisualStyleBackColor = True
        '
        'LTBL07
        '
        Me.LTBL07.AutoSize = True
        Me.LTBL07.Location = New System.Drawing.Point(189, 78)
        Me.LTBL07.Name = "LTBL07"
        Me.LTBL07.Size = New System.Drawing.Size(14, 13)
        Me.LTBL07.TabIndex = 81
        Me.LTBL07.UseVisualStyleBackColor = True
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(105, 274)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(39, 30)
        Me.PictureBox14.TabIndex = 59
        Me.PictureBox14.TabStop = False
        '
        'TextBoxLoadLevel
        '
        Me.TextBoxLoadLevel.Location = New System.Drawing.Point(150, 278)
        Me.TextBoxLoadLevel.Name = "TextBoxLoadLevel"
        Me.TextBoxLoadLevel.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxLoadLevel.TabIndex = 60
        Me.TextBoxLoadLevel.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(200, 281)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 13)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "mm"
        '
        'SteelMemberLateralBucklingParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBoxLoadLevel)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.GroupBox_LatTorBucklingLower)
        Me.Controls.Add(Me.Label_LoadLevel)
        Me.Controls.Add(Me.BucklingYBox)
        Me.MinimumSize = New System.Drawing.Size(275, 379)
        Me.Name = "SteelMemberLateralBucklingParameters"
        Me.Size = New System.Drawing.Size(315, 379)
        Me.BucklingYBox.ResumeLayout(False)
        Me.BucklingYBox.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LatTorBucklingLower.ResumeLayout(False)
        Me.GroupBox_LatTorBucklingLower.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BucklingYBox As System.Windows.Forms.GroupBox
    Friend WithEvents LTBUManual As System.Windows.Forms.TextBox
    Friend WithEvents Label_LoadLevel As System.Windows.Forms.Label
    Friend WithEvents GroupBox_LatTorBucklingLower As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents LTBLManual As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxLoadLevel As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_ManLTBUpper As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ManLTBLower As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LTBU20 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LTBU05 As System.Windows.Forms.RadioButton
    Friend WithEvents LTBU07 As System.Windows.Forms.RadioButton
    Friend WithEvents LTBU10 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LTBL20 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents LTBL05 As System.Windows.Forms.RadioButton
    Friend WithEvents LTBL10 As System.Windows.Forms.RadioButton
    Friend WithEvents LTBL07 As System.Windows.Forms.RadioButton

End Class
