<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConcreteMemeberStabilityParameters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConcreteMemeberStabilityParameters))
        Me.BucklingYBox = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckBox_ManY = New System.Windows.Forms.CheckBox()
        Me.TextBox_ManLenghtY = New System.Windows.Forms.TextBox()
        Me.ComboBoxColumnsNY = New System.Windows.Forms.ComboBox()
        Me.LabelColumnsN1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BYManualN = New System.Windows.Forms.TextBox()
        Me.BYManualS = New System.Windows.Forms.TextBox()
        Me.BYLenghtSM = New System.Windows.Forms.RadioButton()
        Me.BYLenghtNM = New System.Windows.Forms.RadioButton()
        Me.BYLenghtS20 = New System.Windows.Forms.RadioButton()
        Me.BYLenghtS10 = New System.Windows.Forms.RadioButton()
        Me.BYLenghtN05 = New System.Windows.Forms.RadioButton()
        Me.BYLenghtN07 = New System.Windows.Forms.RadioButton()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.BYLenghtN10 = New System.Windows.Forms.RadioButton()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BucklingZBox = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBox_ManZ = New System.Windows.Forms.CheckBox()
        Me.TextBox_ManLenghtZ = New System.Windows.Forms.TextBox()
        Me.ComboBoxColumnsNZ = New System.Windows.Forms.ComboBox()
        Me.LabelCoulmnsN2 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BZManualN = New System.Windows.Forms.TextBox()
        Me.BZManualS = New System.Windows.Forms.TextBox()
        Me.BZLenghtSM = New System.Windows.Forms.RadioButton()
        Me.BZLenghtNM = New System.Windows.Forms.RadioButton()
        Me.BZLenghtS20 = New System.Windows.Forms.RadioButton()
        Me.BZLenghtS10 = New System.Windows.Forms.RadioButton()
        Me.BZLenghtN05 = New System.Windows.Forms.RadioButton()
        Me.BZLenghtN07 = New System.Windows.Forms.RadioButton()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.BZLenghtN10 = New System.Windows.Forms.RadioButton()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.BucklingYBox.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BucklingZBox.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BucklingYBox
        '
        Me.BucklingYBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BucklingYBox.Controls.Add(Me.Label13)
        Me.BucklingYBox.Controls.Add(Me.CheckBox_ManY)
        Me.BucklingYBox.Controls.Add(Me.TextBox_ManLenghtY)
        Me.BucklingYBox.Controls.Add(Me.ComboBoxColumnsNY)
        Me.BucklingYBox.Controls.Add(Me.LabelColumnsN1)
        Me.BucklingYBox.Controls.Add(Me.Label6)
        Me.BucklingYBox.Controls.Add(Me.Label5)
        Me.BucklingYBox.Controls.Add(Me.Label4)
        Me.BucklingYBox.Controls.Add(Me.Label3)
        Me.BucklingYBox.Controls.Add(Me.Label1)
        Me.BucklingYBox.Controls.Add(Me.BYManualN)
        Me.BucklingYBox.Controls.Add(Me.BYManualS)
        Me.BucklingYBox.Controls.Add(Me.BYLenghtSM)
        Me.BucklingYBox.Controls.Add(Me.BYLenghtNM)
        Me.BucklingYBox.Controls.Add(Me.BYLenghtS20)
        Me.BucklingYBox.Controls.Add(Me.BYLenghtS10)
        Me.BucklingYBox.Controls.Add(Me.BYLenghtN05)
        Me.BucklingYBox.Controls.Add(Me.BYLenghtN07)
        Me.BucklingYBox.Controls.Add(Me.PictureBox7)
        Me.BucklingYBox.Controls.Add(Me.PictureBox6)
        Me.BucklingYBox.Controls.Add(Me.BYLenghtN10)
        Me.BucklingYBox.Controls.Add(Me.PictureBox5)
        Me.BucklingYBox.Controls.Add(Me.PictureBox4)
        Me.BucklingYBox.Controls.Add(Me.PictureBox3)
        Me.BucklingYBox.Controls.Add(Me.PictureBox2)
        Me.BucklingYBox.Controls.Add(Me.PictureBox1)
        Me.BucklingYBox.Location = New System.Drawing.Point(5, 5)
        Me.BucklingYBox.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BucklingYBox.Name = "BucklingYBox"
        Me.BucklingYBox.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BucklingYBox.Size = New System.Drawing.Size(463, 270)
        Me.BucklingYBox.TabIndex = 1
        Me.BucklingYBox.TabStop = False
        Me.BucklingYBox.Text = "Buckling Y"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(210, 217)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(22, 20)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "m"
        '
        'CheckBox_ManY
        '
        Me.CheckBox_ManY.AllowDrop = True
        Me.CheckBox_ManY.AutoSize = True
        Me.CheckBox_ManY.Location = New System.Drawing.Point(13, 216)
        Me.CheckBox_ManY.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox_ManY.Name = "CheckBox_ManY"
        Me.CheckBox_ManY.Size = New System.Drawing.Size(118, 24)
        Me.CheckBox_ManY.TabIndex = 30
        Me.CheckBox_ManY.Text = "Use Length"
        Me.CheckBox_ManY.UseVisualStyleBackColor = True
        '
        'TextBox_ManLenghtY
        '
        Me.TextBox_ManLenghtY.Enabled = False
        Me.TextBox_ManLenghtY.Location = New System.Drawing.Point(156, 214)
        Me.TextBox_ManLenghtY.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_ManLenghtY.Name = "TextBox_ManLenghtY"
        Me.TextBox_ManLenghtY.Size = New System.Drawing.Size(51, 26)
        Me.TextBox_ManLenghtY.TabIndex = 29
        Me.TextBox_ManLenghtY.Text = "5"
        '
        'ComboBoxColumnsNY
        '
        Me.ComboBoxColumnsNY.FormattingEnabled = True
        Me.ComboBoxColumnsNY.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBoxColumnsNY.Location = New System.Drawing.Point(365, 214)
        Me.ComboBoxColumnsNY.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxColumnsNY.Name = "ComboBoxColumnsNY"
        Me.ComboBoxColumnsNY.Size = New System.Drawing.Size(46, 28)
        Me.ComboBoxColumnsNY.TabIndex = 25
        '
        'LabelColumnsN1
        '
        Me.LabelColumnsN1.AutoSize = True
        Me.LabelColumnsN1.Location = New System.Drawing.Point(252, 220)
        Me.LabelColumnsN1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelColumnsN1.Name = "LabelColumnsN1"
        Me.LabelColumnsN1.Size = New System.Drawing.Size(84, 20)
        Me.LabelColumnsN1.TabIndex = 24
        Me.LabelColumnsN1.Text = "n Columns"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(218, 178)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 20)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "2.0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(164, 178)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 20)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "1.0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(115, 178)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 20)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "0.5"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(65, 178)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 20)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "0.7"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 178)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "1.0"
        '
        'BYManualN
        '
        Me.BYManualN.Location = New System.Drawing.Point(308, 173)
        Me.BYManualN.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYManualN.Name = "BYManualN"
        Me.BYManualN.Size = New System.Drawing.Size(42, 26)
        Me.BYManualN.TabIndex = 18
        Me.BYManualN.Text = "1,0"
        '
        'BYManualS
        '
        Me.BYManualS.Location = New System.Drawing.Point(369, 173)
        Me.BYManualS.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYManualS.Name = "BYManualS"
        Me.BYManualS.Size = New System.Drawing.Size(42, 26)
        Me.BYManualS.TabIndex = 17
        Me.BYManualS.Text = "2,0"
        '
        'BYLenghtSM
        '
        Me.BYLenghtSM.AutoSize = True
        Me.BYLenghtSM.Location = New System.Drawing.Point(380, 142)
        Me.BYLenghtSM.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYLenghtSM.Name = "BYLenghtSM"
        Me.BYLenghtSM.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtSM.TabIndex = 16
        Me.BYLenghtSM.UseVisualStyleBackColor = True
        '
        'BYLenghtNM
        '
        Me.BYLenghtNM.AutoSize = True
        Me.BYLenghtNM.Location = New System.Drawing.Point(322, 142)
        Me.BYLenghtNM.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYLenghtNM.Name = "BYLenghtNM"
        Me.BYLenghtNM.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtNM.TabIndex = 15
        Me.BYLenghtNM.UseVisualStyleBackColor = True
        '
        'BYLenghtS20
        '
        Me.BYLenghtS20.AutoSize = True
        Me.BYLenghtS20.Location = New System.Drawing.Point(227, 142)
        Me.BYLenghtS20.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYLenghtS20.Name = "BYLenghtS20"
        Me.BYLenghtS20.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtS20.TabIndex = 14
        Me.BYLenghtS20.UseVisualStyleBackColor = True
        '
        'BYLenghtS10
        '
        Me.BYLenghtS10.AutoSize = True
        Me.BYLenghtS10.Location = New System.Drawing.Point(175, 142)
        Me.BYLenghtS10.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYLenghtS10.Name = "BYLenghtS10"
        Me.BYLenghtS10.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtS10.TabIndex = 13
        Me.BYLenghtS10.UseVisualStyleBackColor = True
        '
        'BYLenghtN05
        '
        Me.BYLenghtN05.AutoSize = True
        Me.BYLenghtN05.Location = New System.Drawing.Point(124, 142)
        Me.BYLenghtN05.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYLenghtN05.Name = "BYLenghtN05"
        Me.BYLenghtN05.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtN05.TabIndex = 12
        Me.BYLenghtN05.UseVisualStyleBackColor = True
        '
        'BYLenghtN07
        '
        Me.BYLenghtN07.AutoSize = True
        Me.BYLenghtN07.Location = New System.Drawing.Point(74, 142)
        Me.BYLenghtN07.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYLenghtN07.Name = "BYLenghtN07"
        Me.BYLenghtN07.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtN07.TabIndex = 11
        Me.BYLenghtN07.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(369, 27)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox7.TabIndex = 10
        Me.PictureBox7.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(308, 27)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox6.TabIndex = 9
        Me.PictureBox6.TabStop = False
        '
        'BYLenghtN10
        '
        Me.BYLenghtN10.AutoSize = True
        Me.BYLenghtN10.Checked = True
        Me.BYLenghtN10.Location = New System.Drawing.Point(27, 142)
        Me.BYLenghtN10.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BYLenghtN10.Name = "BYLenghtN10"
        Me.BYLenghtN10.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtN10.TabIndex = 9
        Me.BYLenghtN10.TabStop = True
        Me.BYLenghtN10.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(214, 27)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox5.TabIndex = 2
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(162, 27)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(113, 27)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox3.TabIndex = 2
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(63, 27)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(13, 27)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'BucklingZBox
        '
        Me.BucklingZBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BucklingZBox.Controls.Add(Me.Label14)
        Me.BucklingZBox.Controls.Add(Me.CheckBox_ManZ)
        Me.BucklingZBox.Controls.Add(Me.TextBox_ManLenghtZ)
        Me.BucklingZBox.Controls.Add(Me.ComboBoxColumnsNZ)
        Me.BucklingZBox.Controls.Add(Me.LabelCoulmnsN2)
        Me.BucklingZBox.Controls.Add(Me.Label2)
        Me.BucklingZBox.Controls.Add(Me.Label7)
        Me.BucklingZBox.Controls.Add(Me.Label8)
        Me.BucklingZBox.Controls.Add(Me.Label9)
        Me.BucklingZBox.Controls.Add(Me.Label10)
        Me.BucklingZBox.Controls.Add(Me.BZManualN)
        Me.BucklingZBox.Controls.Add(Me.BZManualS)
        Me.BucklingZBox.Controls.Add(Me.BZLenghtSM)
        Me.BucklingZBox.Controls.Add(Me.BZLenghtNM)
        Me.BucklingZBox.Controls.Add(Me.BZLenghtS20)
        Me.BucklingZBox.Controls.Add(Me.BZLenghtS10)
        Me.BucklingZBox.Controls.Add(Me.BZLenghtN05)
        Me.BucklingZBox.Controls.Add(Me.BZLenghtN07)
        Me.BucklingZBox.Controls.Add(Me.PictureBox8)
        Me.BucklingZBox.Controls.Add(Me.PictureBox9)
        Me.BucklingZBox.Controls.Add(Me.BZLenghtN10)
        Me.BucklingZBox.Controls.Add(Me.PictureBox10)
        Me.BucklingZBox.Controls.Add(Me.PictureBox11)
        Me.BucklingZBox.Controls.Add(Me.PictureBox12)
        Me.BucklingZBox.Controls.Add(Me.PictureBox13)
        Me.BucklingZBox.Controls.Add(Me.PictureBox14)
        Me.BucklingZBox.Location = New System.Drawing.Point(5, 283)
        Me.BucklingZBox.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BucklingZBox.Name = "BucklingZBox"
        Me.BucklingZBox.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BucklingZBox.Size = New System.Drawing.Size(463, 270)
        Me.BucklingZBox.TabIndex = 20
        Me.BucklingZBox.TabStop = False
        Me.BucklingZBox.Text = "Buckling Z"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(214, 216)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 20)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "m"
        '
        'CheckBox_ManZ
        '
        Me.CheckBox_ManZ.AutoSize = True
        Me.CheckBox_ManZ.Location = New System.Drawing.Point(13, 213)
        Me.CheckBox_ManZ.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBox_ManZ.Name = "CheckBox_ManZ"
        Me.CheckBox_ManZ.Size = New System.Drawing.Size(118, 24)
        Me.CheckBox_ManZ.TabIndex = 32
        Me.CheckBox_ManZ.Text = "Use Length"
        Me.CheckBox_ManZ.UseVisualStyleBackColor = True
        '
        'TextBox_ManLenghtZ
        '
        Me.TextBox_ManLenghtZ.Enabled = False
        Me.TextBox_ManLenghtZ.Location = New System.Drawing.Point(157, 210)
        Me.TextBox_ManLenghtZ.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_ManLenghtZ.Name = "TextBox_ManLenghtZ"
        Me.TextBox_ManLenghtZ.Size = New System.Drawing.Size(51, 26)
        Me.TextBox_ManLenghtZ.TabIndex = 31
        Me.TextBox_ManLenghtZ.Text = "5"
        '
        'ComboBoxColumnsNZ
        '
        Me.ComboBoxColumnsNZ.FormattingEnabled = True
        Me.ComboBoxColumnsNZ.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBoxColumnsNZ.Location = New System.Drawing.Point(365, 213)
        Me.ComboBoxColumnsNZ.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxColumnsNZ.Name = "ComboBoxColumnsNZ"
        Me.ComboBoxColumnsNZ.Size = New System.Drawing.Size(46, 28)
        Me.ComboBoxColumnsNZ.TabIndex = 27
        '
        'LabelCoulmnsN2
        '
        Me.LabelCoulmnsN2.AutoSize = True
        Me.LabelCoulmnsN2.Location = New System.Drawing.Point(250, 216)
        Me.LabelCoulmnsN2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelCoulmnsN2.Name = "LabelCoulmnsN2"
        Me.LabelCoulmnsN2.Size = New System.Drawing.Size(84, 20)
        Me.LabelCoulmnsN2.TabIndex = 26
        Me.LabelCoulmnsN2.Text = "n Columns"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 178)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 20)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "2.0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(164, 178)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 20)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "1.0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(115, 178)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 20)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "0.5"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(65, 178)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 20)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "0.7"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 178)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 20)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "1.0"
        '
        'BZManualN
        '
        Me.BZManualN.Location = New System.Drawing.Point(308, 173)
        Me.BZManualN.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZManualN.Name = "BZManualN"
        Me.BZManualN.Size = New System.Drawing.Size(42, 26)
        Me.BZManualN.TabIndex = 18
        Me.BZManualN.Text = "1,0"
        '
        'BZManualS
        '
        Me.BZManualS.Location = New System.Drawing.Point(369, 173)
        Me.BZManualS.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZManualS.Name = "BZManualS"
        Me.BZManualS.Size = New System.Drawing.Size(42, 26)
        Me.BZManualS.TabIndex = 17
        Me.BZManualS.Text = "2,0"
        '
        'BZLenghtSM
        '
        Me.BZLenghtSM.AutoSize = True
        Me.BZLenghtSM.Location = New System.Drawing.Point(380, 142)
        Me.BZLenghtSM.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZLenghtSM.Name = "BZLenghtSM"
        Me.BZLenghtSM.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtSM.TabIndex = 16
        Me.BZLenghtSM.UseVisualStyleBackColor = True
        '
        'BZLenghtNM
        '
        Me.BZLenghtNM.AutoSize = True
        Me.BZLenghtNM.Location = New System.Drawing.Point(322, 142)
        Me.BZLenghtNM.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZLenghtNM.Name = "BZLenghtNM"
        Me.BZLenghtNM.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtNM.TabIndex = 15
        Me.BZLenghtNM.UseVisualStyleBackColor = True
        '
        'BZLenghtS20
        '
        Me.BZLenghtS20.AutoSize = True
        Me.BZLenghtS20.Location = New System.Drawing.Point(227, 142)
        Me.BZLenghtS20.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZLenghtS20.Name = "BZLenghtS20"
        Me.BZLenghtS20.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtS20.TabIndex = 14
        Me.BZLenghtS20.UseVisualStyleBackColor = True
        '
        'BZLenghtS10
        '
        Me.BZLenghtS10.AutoSize = True
        Me.BZLenghtS10.Location = New System.Drawing.Point(175, 142)
        Me.BZLenghtS10.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZLenghtS10.Name = "BZLenghtS10"
        Me.BZLenghtS10.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtS10.TabIndex = 13
        Me.BZLenghtS10.UseVisualStyleBackColor = True
        '
        'BZLenghtN05
        '
        Me.BZLenghtN05.AutoSize = True
        Me.BZLenghtN05.Location = New System.Drawing.Point(124, 142)
        Me.BZLenghtN05.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZLenghtN05.Name = "BZLenghtN05"
        Me.BZLenghtN05.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtN05.TabIndex = 12
        Me.BZLenghtN05.UseVisualStyleBackColor = True
        '
        'BZLenghtN07
        '
        Me.BZLenghtN07.AutoSize = True
        Me.BZLenghtN07.Location = New System.Drawing.Point(74, 142)
        Me.BZLenghtN07.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZLenghtN07.Name = "BZLenghtN07"
        Me.BZLenghtN07.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtN07.TabIndex = 11
        Me.BZLenghtN07.UseVisualStyleBackColor = True
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(369, 27)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox8.TabIndex = 10
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(308, 27)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox9.TabIndex = 9
        Me.PictureBox9.TabStop = False
        '
        'BZLenghtN10
        '
        Me.BZLenghtN10.AutoSize = True
        Me.BZLenghtN10.Checked = True
        Me.BZLenghtN10.Location = New System.Drawing.Point(27, 142)
        Me.BZLenghtN10.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BZLenghtN10.Name = "BZLenghtN10"
        Me.BZLenghtN10.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtN10.TabIndex = 9
        Me.BZLenghtN10.TabStop = True
        Me.BZLenghtN10.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(214, 27)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox10.TabIndex = 2
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(162, 27)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox11.TabIndex = 3
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(113, 27)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox12.TabIndex = 2
        Me.PictureBox12.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(63, 27)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox13.TabIndex = 1
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(13, 27)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(45, 107)
        Me.PictureBox14.TabIndex = 0
        Me.PictureBox14.TabStop = False
        '
        'ConcreteMemeberStabilityParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.BucklingZBox)
        Me.Controls.Add(Me.BucklingYBox)
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.MinimumSize = New System.Drawing.Size(412, 583)
        Me.Name = "ConcreteMemeberStabilityParameters"
        Me.Size = New System.Drawing.Size(473, 583)
        Me.BucklingYBox.ResumeLayout(False)
        Me.BucklingYBox.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BucklingZBox.ResumeLayout(False)
        Me.BucklingZBox.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BucklingYBox As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents BYLenghtN10 As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtS10 As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtN05 As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtN07 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents BYLenghtS20 As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtNM As System.Windows.Forms.RadioButton
    Friend WithEvents BYManualS As System.Windows.Forms.TextBox
    Friend WithEvents BYLenghtSM As System.Windows.Forms.RadioButton
    Friend WithEvents BYManualN As System.Windows.Forms.TextBox
    Friend WithEvents BucklingZBox As System.Windows.Forms.GroupBox
    Friend WithEvents BZManualN As System.Windows.Forms.TextBox
    Friend WithEvents BZManualS As System.Windows.Forms.TextBox
    Friend WithEvents BZLenghtSM As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtNM As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtS20 As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtS10 As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtN05 As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtN07 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents BZLenghtN10 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColumnsNY As System.Windows.Forms.ComboBox
    Friend WithEvents LabelColumnsN1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColumnsNZ As System.Windows.Forms.ComboBox
    Friend WithEvents LabelCoulmnsN2 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_ManY As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_ManLenghtY As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_ManZ As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_ManLenghtZ As System.Windows.Forms.TextBox

End Class
