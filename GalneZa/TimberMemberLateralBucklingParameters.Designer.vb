<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimberMemberLateralBucklingParameters
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimberMemberLateralBucklingParameters))
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxLoadLevel = New System.Windows.Forms.TextBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_LatTorBucklingLower = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LTBL20 = New System.Windows.Forms.RadioButton()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LTBL05 = New System.Windows.Forms.RadioButton()
        Me.LTBL07 = New System.Windows.Forms.RadioButton()
        Me.LTBL10 = New System.Windows.Forms.RadioButton()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_ManLTBLower = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.LTBLManual = New System.Windows.Forms.TextBox()
        Me.Label_LoadLevel = New System.Windows.Forms.Label()
        Me.BucklingYBox = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LTBU20 = New System.Windows.Forms.RadioButton()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_ManLTBUpper = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LTBU05 = New System.Windows.Forms.RadioButton()
        Me.LTBU07 = New System.Windows.Forms.RadioButton()
        Me.LTBU10 = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LTBUManual = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LatTorBucklingLower.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BucklingYBox.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(365, 519)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 25)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "mm"
        '
        'TextBoxLoadLevel
        '
        Me.TextBoxLoadLevel.Location = New System.Drawing.Point(273, 513)
        Me.TextBoxLoadLevel.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBoxLoadLevel.Name = "TextBoxLoadLevel"
        Me.TextBoxLoadLevel.Size = New System.Drawing.Size(77, 29)
        Me.TextBoxLoadLevel.TabIndex = 66
        Me.TextBoxLoadLevel.Text = "0"
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(191, 506)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(72, 55)
        Me.PictureBox14.TabIndex = 65
        Me.PictureBox14.TabStop = False
        '
        'GroupBox_LatTorBucklingLower
        '
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label2)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBL20)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox4)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox8)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label6)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label7)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label8)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBL05)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBL07)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBL10)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox9)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox10)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.CheckBox_ManLTBLower)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.Label14)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.PictureBox7)
        Me.GroupBox_LatTorBucklingLower.Controls.Add(Me.LTBLManual)
        Me.GroupBox_LatTorBucklingLower.Location = New System.Drawing.Point(6, 255)
        Me.GroupBox_LatTorBucklingLower.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_LatTorBucklingLower.Name = "GroupBox_LatTorBucklingLower"
        Me.GroupBox_LatTorBucklingLower.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_LatTorBucklingLower.Size = New System.Drawing.Size(567, 240)
        Me.GroupBox_LatTorBucklingLower.TabIndex = 64
        Me.GroupBox_LatTorBucklingLower.TabStop = False
        Me.GroupBox_LatTorBucklingLower.Text = "Lateral-torsional Buckling Lower Flange"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(372, 42)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 25)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "2.0"
        '
        'LTBL20
        '
        Me.LTBL20.AutoSize = True
        Me.LTBL20.Location = New System.Drawing.Point(347, 42)
        Me.LTBL20.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBL20.Name = "LTBL20"
        Me.LTBL20.Size = New System.Drawing.Size(21, 20)
        Me.LTBL20.TabIndex = 78
        Me.LTBL20.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(418, 18)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox4.TabIndex = 77
        Me.PictureBox4.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(418, 179)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox8.TabIndex = 76
        Me.PictureBox8.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(374, 94)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 25)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "1.0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(372, 196)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 25)
        Me.Label7.TabIndex = 72
        Me.Label7.Text = "0.5"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(374, 144)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 25)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "0.7"
        '
        'LTBL05
        '
        Me.LTBL05.AutoSize = True
        Me.LTBL05.Location = New System.Drawing.Point(347, 194)
        Me.LTBL05.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBL05.Name = "LTBL05"
        Me.LTBL05.Size = New System.Drawing.Size(21, 20)
        Me.LTBL05.TabIndex = 70
        Me.LTBL05.UseVisualStyleBackColor = True
        '
        'LTBL07
        '
        Me.LTBL07.AutoSize = True
        Me.LTBL07.Location = New System.Drawing.Point(347, 144)
        Me.LTBL07.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBL07.Name = "LTBL07"
        Me.LTBL07.Size = New System.Drawing.Size(21, 20)
        Me.LTBL07.TabIndex = 69
        Me.LTBL07.UseVisualStyleBackColor = True
        '
        'LTBL10
        '
        Me.LTBL10.AutoSize = True
        Me.LTBL10.Checked = True
        Me.LTBL10.Location = New System.Drawing.Point(347, 94)
        Me.LTBL10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBL10.Name = "LTBL10"
        Me.LTBL10.Size = New System.Drawing.Size(21, 20)
        Me.LTBL10.TabIndex = 68
        Me.LTBL10.TabStop = True
        Me.LTBL10.UseVisualStyleBackColor = True
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(418, 126)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox9.TabIndex = 75
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(418, 72)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox10.TabIndex = 74
        Me.PictureBox10.TabStop = False
        '
        'CheckBox_ManLTBLower
        '
        Me.CheckBox_ManLTBLower.AutoSize = True
        Me.CheckBox_ManLTBLower.Location = New System.Drawing.Point(17, 194)
        Me.CheckBox_ManLTBLower.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_ManLTBLower.Name = "CheckBox_ManLTBLower"
        Me.CheckBox_ManLTBLower.Size = New System.Drawing.Size(170, 29)
        Me.CheckBox_ManLTBLower.TabIndex = 65
        Me.CheckBox_ManLTBLower.Text = "Use Length Lcr"
        Me.CheckBox_ManLTBLower.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(298, 199)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(28, 25)
        Me.Label14.TabIndex = 63
        Me.Label14.Text = "m"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(40, 46)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(154, 137)
        Me.PictureBox7.TabIndex = 48
        Me.PictureBox7.TabStop = False
        '
        'LTBLManual
        '
        Me.LTBLManual.Location = New System.Drawing.Point(234, 190)
        Me.LTBLManual.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBLManual.Name = "LTBLManual"
        Me.LTBLManual.Size = New System.Drawing.Size(52, 29)
        Me.LTBLManual.TabIndex = 36
        Me.LTBLManual.Text = "1,0"
        '
        'Label_LoadLevel
        '
        Me.Label_LoadLevel.AutoSize = True
        Me.Label_LoadLevel.Location = New System.Drawing.Point(4, 519)
        Me.Label_LoadLevel.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_LoadLevel.Name = "Label_LoadLevel"
        Me.Label_LoadLevel.Size = New System.Drawing.Size(114, 25)
        Me.Label_LoadLevel.TabIndex = 63
        Me.Label_LoadLevel.Text = "Load Level:"
        '
        'BucklingYBox
        '
        Me.BucklingYBox.Controls.Add(Me.Label4)
        Me.BucklingYBox.Controls.Add(Me.LTBU20)
        Me.BucklingYBox.Controls.Add(Me.PictureBox5)
        Me.BucklingYBox.Controls.Add(Me.CheckBox_ManLTBUpper)
        Me.BucklingYBox.Controls.Add(Me.PictureBox2)
        Me.BucklingYBox.Controls.Add(Me.Label1)
        Me.BucklingYBox.Controls.Add(Me.Label3)
        Me.BucklingYBox.Controls.Add(Me.Label5)
        Me.BucklingYBox.Controls.Add(Me.LTBU05)
        Me.BucklingYBox.Controls.Add(Me.LTBU07)
        Me.BucklingYBox.Controls.Add(Me.LTBU10)
        Me.BucklingYBox.Controls.Add(Me.Label12)
        Me.BucklingYBox.Controls.Add(Me.PictureBox6)
        Me.BucklingYBox.Controls.Add(Me.PictureBox3)
        Me.BucklingYBox.Controls.Add(Me.PictureBox1)
        Me.BucklingYBox.Controls.Add(Me.LTBUManual)
        Me.BucklingYBox.Location = New System.Drawing.Point(6, 6)
        Me.BucklingYBox.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BucklingYBox.Name = "BucklingYBox"
        Me.BucklingYBox.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BucklingYBox.Size = New System.Drawing.Size(567, 238)
        Me.BucklingYBox.TabIndex = 62
        Me.BucklingYBox.TabStop = False
        Me.BucklingYBox.Text = "Lateral-torsional Buckling Upper Flange"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(372, 41)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 25)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "2.0"
        '
        'LTBU20
        '
        Me.LTBU20.AutoSize = True
        Me.LTBU20.Location = New System.Drawing.Point(347, 41)
        Me.LTBU20.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBU20.Name = "LTBU20"
        Me.LTBU20.Size = New System.Drawing.Size(21, 20)
        Me.LTBU20.TabIndex = 66
        Me.LTBU20.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(418, 17)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox5.TabIndex = 65
        Me.PictureBox5.TabStop = False
        '
        'CheckBox_ManLTBUpper
        '
        Me.CheckBox_ManLTBUpper.AutoSize = True
        Me.CheckBox_ManLTBUpper.Location = New System.Drawing.Point(15, 192)
        Me.CheckBox_ManLTBUpper.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_ManLTBUpper.Name = "CheckBox_ManLTBUpper"
        Me.CheckBox_ManLTBUpper.Size = New System.Drawing.Size(170, 29)
        Me.CheckBox_ManLTBUpper.TabIndex = 64
        Me.CheckBox_ManLTBUpper.Text = "Use Length Lcr"
        Me.CheckBox_ManLTBUpper.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(418, 177)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox2.TabIndex = 63
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(374, 92)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 25)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "1.0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(372, 194)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 25)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "0.5"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(374, 142)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 25)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "0.7"
        '
        'LTBU05
        '
        Me.LTBU05.AutoSize = True
        Me.LTBU05.Location = New System.Drawing.Point(347, 192)
        Me.LTBU05.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBU05.Name = "LTBU05"
        Me.LTBU05.Size = New System.Drawing.Size(21, 20)
        Me.LTBU05.TabIndex = 34
        Me.LTBU05.UseVisualStyleBackColor = True
        '
        'LTBU07
        '
        Me.LTBU07.AutoSize = True
        Me.LTBU07.Location = New System.Drawing.Point(347, 142)
        Me.LTBU07.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBU07.Name = "LTBU07"
        Me.LTBU07.Size = New System.Drawing.Size(21, 20)
        Me.LTBU07.TabIndex = 32
        Me.LTBU07.UseVisualStyleBackColor = True
        '
        'LTBU10
        '
        Me.LTBU10.AutoSize = True
        Me.LTBU10.Checked = True
        Me.LTBU10.Location = New System.Drawing.Point(347, 92)
        Me.LTBU10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBU10.Name = "LTBU10"
        Me.LTBU10.Size = New System.Drawing.Size(21, 20)
        Me.LTBU10.TabIndex = 31
        Me.LTBU10.TabStop = True
        Me.LTBU10.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(298, 194)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 25)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "m"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(42, 46)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(154, 135)
        Me.PictureBox6.TabIndex = 48
        Me.PictureBox6.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(418, 124)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox3.TabIndex = 45
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(418, 70)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 55)
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'LTBUManual
        '
        Me.LTBUManual.Location = New System.Drawing.Point(237, 188)
        Me.LTBUManual.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.LTBUManual.Name = "LTBUManual"
        Me.LTBUManual.Size = New System.Drawing.Size(52, 29)
        Me.LTBUManual.TabIndex = 36
        Me.LTBUManual.Text = "1,0"
        '
        'TimberMemberLateralBucklingParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBoxLoadLevel)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.GroupBox_LatTorBucklingLower)
        Me.Controls.Add(Me.Label_LoadLevel)
        Me.Controls.Add(Me.BucklingYBox)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MinimumSize = New System.Drawing.Size(504, 700)
        Me.Name = "TimberMemberLateralBucklingParameters"
        Me.Size = New System.Drawing.Size(578, 700)
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LatTorBucklingLower.ResumeLayout(False)
        Me.GroupBox_LatTorBucklingLower.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BucklingYBox.ResumeLayout(False)
        Me.BucklingYBox.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLoadLevel As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_LatTorBucklingLower As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_ManLTBLower As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents LTBLManual As System.Windows.Forms.TextBox
    Friend WithEvents Label_LoadLevel As System.Windows.Forms.Label
    Friend WithEvents BucklingYBox As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_ManLTBUpper As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LTBU05 As System.Windows.Forms.RadioButton
    Friend WithEvents LTBU07 As System.Windows.Forms.RadioButton
    Friend WithEvents LTBU10 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LTBUManual As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LTBU20 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LTBL20 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LTBL05 As System.Windows.Forms.RadioButton
    Friend WithEvents LTBL07 As System.Windows.Forms.RadioButton
    Friend WithEvents LTBL10 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
End Class
