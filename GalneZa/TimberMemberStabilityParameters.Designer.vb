<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimberMemberStabilityParameters
    Inherits System.Windows.Forms.UserControl

    'UserControl esborra a pesar d'estar per defecte.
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

    'Es requerit pel Disseny de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el procediment següent es requereix pel Disseny de Windows Forms
    'Es pot modificar amb el Dissenyador de Windows Forms.  
    'No el modifiqui amb l'editor de codi.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimberMemberStabilityParameters))
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BYManualS = New System.Windows.Forms.TextBox()
        Me.BucklingYBox = New System.Windows.Forms.GroupBox()
        Me.CheckBox_ManY = New System.Windows.Forms.CheckBox()
        Me.TextBox_ManLenghtY = New System.Windows.Forms.TextBox()
        Me.BYManualN = New System.Windows.Forms.TextBox()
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
        Me.CheckBox_ManZ = New System.Windows.Forms.CheckBox()
        Me.TextBox_ManLenghtZ = New System.Windows.Forms.TextBox()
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
        Me.BzLenghtN07 = New System.Windows.Forms.RadioButton()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.BzLenghtN10 = New System.Windows.Forms.RadioButton()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(273, 207)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 25)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "2.0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(207, 207)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 25)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "1.0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(145, 207)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 25)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "0.5"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(86, 207)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 25)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "0.7"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 207)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 25)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "1.0"
        '
        'BYManualS
        '
        Me.BYManualS.Location = New System.Drawing.Point(453, 201)
        Me.BYManualS.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYManualS.Name = "BYManualS"
        Me.BYManualS.Size = New System.Drawing.Size(52, 29)
        Me.BYManualS.TabIndex = 17
        Me.BYManualS.Text = "1,0"
        '
        'BucklingYBox
        '
        Me.BucklingYBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BucklingYBox.Controls.Add(Me.Label13)
        Me.BucklingYBox.Controls.Add(Me.CheckBox_ManY)
        Me.BucklingYBox.Controls.Add(Me.TextBox_ManLenghtY)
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
        Me.BucklingYBox.Location = New System.Drawing.Point(6, 6)
        Me.BucklingYBox.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BucklingYBox.Name = "BucklingYBox"
        Me.BucklingYBox.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BucklingYBox.Size = New System.Drawing.Size(567, 318)
        Me.BucklingYBox.TabIndex = 2
        Me.BucklingYBox.TabStop = False
        Me.BucklingYBox.Text = "Buckling Y"
        '
        'CheckBox_ManY
        '
        Me.CheckBox_ManY.AutoSize = True
        Me.CheckBox_ManY.Location = New System.Drawing.Point(17, 257)
        Me.CheckBox_ManY.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_ManY.Name = "CheckBox_ManY"
        Me.CheckBox_ManY.Size = New System.Drawing.Size(138, 29)
        Me.CheckBox_ManY.TabIndex = 27
        Me.CheckBox_ManY.Text = "Use Lenght"
        Me.CheckBox_ManY.UseVisualStyleBackColor = True
        '
        'TextBox_ManLenghtY
        '
        Me.TextBox_ManLenghtY.Enabled = False
        Me.TextBox_ManLenghtY.Location = New System.Drawing.Point(194, 257)
        Me.TextBox_ManLenghtY.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_ManLenghtY.Name = "TextBox_ManLenghtY"
        Me.TextBox_ManLenghtY.Size = New System.Drawing.Size(77, 29)
        Me.TextBox_ManLenghtY.TabIndex = 26
        Me.TextBox_ManLenghtY.Text = "5"
        '
        'BYManualN
        '
        Me.BYManualN.Location = New System.Drawing.Point(380, 201)
        Me.BYManualN.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYManualN.Name = "BYManualN"
        Me.BYManualN.Size = New System.Drawing.Size(52, 29)
        Me.BYManualN.TabIndex = 18
        Me.BYManualN.Text = "1,0"
        '
        'BYLenghtSM
        '
        Me.BYLenghtSM.AutoSize = True
        Me.BYLenghtSM.Location = New System.Drawing.Point(468, 168)
        Me.BYLenghtSM.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYLenghtSM.Name = "BYLenghtSM"
        Me.BYLenghtSM.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtSM.TabIndex = 16
        Me.BYLenghtSM.UseVisualStyleBackColor = True
        '
        'BYLenghtNM
        '
        Me.BYLenghtNM.AutoSize = True
        Me.BYLenghtNM.Location = New System.Drawing.Point(396, 168)
        Me.BYLenghtNM.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYLenghtNM.Name = "BYLenghtNM"
        Me.BYLenghtNM.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtNM.TabIndex = 15
        Me.BYLenghtNM.UseVisualStyleBackColor = True
        '
        'BYLenghtS20
        '
        Me.BYLenghtS20.AutoSize = True
        Me.BYLenghtS20.Location = New System.Drawing.Point(282, 168)
        Me.BYLenghtS20.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYLenghtS20.Name = "BYLenghtS20"
        Me.BYLenghtS20.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtS20.TabIndex = 14
        Me.BYLenghtS20.UseVisualStyleBackColor = True
        '
        'BYLenghtS10
        '
        Me.BYLenghtS10.AutoSize = True
        Me.BYLenghtS10.Location = New System.Drawing.Point(220, 168)
        Me.BYLenghtS10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYLenghtS10.Name = "BYLenghtS10"
        Me.BYLenghtS10.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtS10.TabIndex = 13
        Me.BYLenghtS10.UseVisualStyleBackColor = True
        '
        'BYLenghtN05
        '
        Me.BYLenghtN05.AutoSize = True
        Me.BYLenghtN05.Location = New System.Drawing.Point(156, 168)
        Me.BYLenghtN05.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYLenghtN05.Name = "BYLenghtN05"
        Me.BYLenghtN05.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtN05.TabIndex = 12
        Me.BYLenghtN05.UseVisualStyleBackColor = True
        '
        'BYLenghtN07
        '
        Me.BYLenghtN07.AutoSize = True
        Me.BYLenghtN07.Location = New System.Drawing.Point(97, 168)
        Me.BYLenghtN07.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYLenghtN07.Name = "BYLenghtN07"
        Me.BYLenghtN07.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtN07.TabIndex = 11
        Me.BYLenghtN07.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(447, 31)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox7.TabIndex = 10
        Me.PictureBox7.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(374, 31)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox6.TabIndex = 9
        Me.PictureBox6.TabStop = False
        '
        'BYLenghtN10
        '
        Me.BYLenghtN10.AutoSize = True
        Me.BYLenghtN10.Checked = True
        Me.BYLenghtN10.Location = New System.Drawing.Point(39, 168)
        Me.BYLenghtN10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BYLenghtN10.Name = "BYLenghtN10"
        Me.BYLenghtN10.Size = New System.Drawing.Size(21, 20)
        Me.BYLenghtN10.TabIndex = 9
        Me.BYLenghtN10.TabStop = True
        Me.BYLenghtN10.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(260, 31)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox5.TabIndex = 2
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(198, 31)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(138, 31)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox3.TabIndex = 2
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(77, 31)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(17, 31)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'BucklingZBox
        '
        Me.BucklingZBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BucklingZBox.Controls.Add(Me.Label11)
        Me.BucklingZBox.Controls.Add(Me.CheckBox_ManZ)
        Me.BucklingZBox.Controls.Add(Me.TextBox_ManLenghtZ)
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
        Me.BucklingZBox.Controls.Add(Me.BzLenghtN07)
        Me.BucklingZBox.Controls.Add(Me.PictureBox8)
        Me.BucklingZBox.Controls.Add(Me.PictureBox9)
        Me.BucklingZBox.Controls.Add(Me.BzLenghtN10)
        Me.BucklingZBox.Controls.Add(Me.PictureBox10)
        Me.BucklingZBox.Controls.Add(Me.PictureBox11)
        Me.BucklingZBox.Controls.Add(Me.PictureBox12)
        Me.BucklingZBox.Controls.Add(Me.PictureBox13)
        Me.BucklingZBox.Controls.Add(Me.PictureBox14)
        Me.BucklingZBox.Location = New System.Drawing.Point(6, 334)
        Me.BucklingZBox.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BucklingZBox.Name = "BucklingZBox"
        Me.BucklingZBox.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BucklingZBox.Size = New System.Drawing.Size(567, 308)
        Me.BucklingZBox.TabIndex = 46
        Me.BucklingZBox.TabStop = False
        Me.BucklingZBox.Text = "Buckling Z"
        '
        'CheckBox_ManZ
        '
        Me.CheckBox_ManZ.AutoSize = True
        Me.CheckBox_ManZ.Location = New System.Drawing.Point(17, 257)
        Me.CheckBox_ManZ.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_ManZ.Name = "CheckBox_ManZ"
        Me.CheckBox_ManZ.Size = New System.Drawing.Size(138, 29)
        Me.CheckBox_ManZ.TabIndex = 29
        Me.CheckBox_ManZ.Text = "Use Lenght"
        Me.CheckBox_ManZ.UseVisualStyleBackColor = True
        '
        'TextBox_ManLenghtZ
        '
        Me.TextBox_ManLenghtZ.Enabled = False
        Me.TextBox_ManLenghtZ.Location = New System.Drawing.Point(194, 257)
        Me.TextBox_ManLenghtZ.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_ManLenghtZ.Name = "TextBox_ManLenghtZ"
        Me.TextBox_ManLenghtZ.Size = New System.Drawing.Size(77, 29)
        Me.TextBox_ManLenghtZ.TabIndex = 28
        Me.TextBox_ManLenghtZ.Text = "5"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(268, 207)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 25)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "2.0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(202, 207)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 25)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "1.0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(139, 207)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 25)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "0.5"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(81, 207)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 25)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "0.7"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 207)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 25)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "1.0"
        '
        'BZManualN
        '
        Me.BZManualN.Location = New System.Drawing.Point(374, 201)
        Me.BZManualN.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BZManualN.Name = "BZManualN"
        Me.BZManualN.Size = New System.Drawing.Size(52, 29)
        Me.BZManualN.TabIndex = 18
        Me.BZManualN.Text = "1,0"
        '
        'BZManualS
        '
        Me.BZManualS.Location = New System.Drawing.Point(447, 201)
        Me.BZManualS.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BZManualS.Name = "BZManualS"
        Me.BZManualS.Size = New System.Drawing.Size(52, 29)
        Me.BZManualS.TabIndex = 17
        Me.BZManualS.Text = "1,0"
        '
        'BZLenghtSM
        '
        Me.BZLenghtSM.AutoSize = True
        Me.BZLenghtSM.Location = New System.Drawing.Point(462, 170)
        Me.BZLenghtSM.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BZLenghtSM.Name = "BZLenghtSM"
        Me.BZLenghtSM.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtSM.TabIndex = 16
        Me.BZLenghtSM.UseVisualStyleBackColor = True
        '
        'BZLenghtNM
        '
        Me.BZLenghtNM.AutoSize = True
        Me.BZLenghtNM.Location = New System.Drawing.Point(391, 170)
        Me.BZLenghtNM.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BZLenghtNM.Name = "BZLenghtNM"
        Me.BZLenghtNM.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtNM.TabIndex = 15
        Me.BZLenghtNM.UseVisualStyleBackColor = True
        '
        'BZLenghtS20
        '
        Me.BZLenghtS20.AutoSize = True
        Me.BZLenghtS20.Location = New System.Drawing.Point(277, 170)
        Me.BZLenghtS20.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BZLenghtS20.Name = "BZLenghtS20"
        Me.BZLenghtS20.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtS20.TabIndex = 14
        Me.BZLenghtS20.UseVisualStyleBackColor = True
        '
        'BZLenghtS10
        '
        Me.BZLenghtS10.AutoSize = True
        Me.BZLenghtS10.Location = New System.Drawing.Point(215, 170)
        Me.BZLenghtS10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BZLenghtS10.Name = "BZLenghtS10"
        Me.BZLenghtS10.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtS10.TabIndex = 13
        Me.BZLenghtS10.UseVisualStyleBackColor = True
        '
        'BZLenghtN05
        '
        Me.BZLenghtN05.AutoSize = True
        Me.BZLenghtN05.Location = New System.Drawing.Point(150, 170)
        Me.BZLenghtN05.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BZLenghtN05.Name = "BZLenghtN05"
        Me.BZLenghtN05.Size = New System.Drawing.Size(21, 20)
        Me.BZLenghtN05.TabIndex = 12
        Me.BZLenghtN05.UseVisualStyleBackColor = True
        '
        'BzLenghtN07
        '
        Me.BzLenghtN07.AutoSize = True
        Me.BzLenghtN07.Location = New System.Drawing.Point(92, 170)
        Me.BzLenghtN07.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BzLenghtN07.Name = "BzLenghtN07"
        Me.BzLenghtN07.Size = New System.Drawing.Size(21, 20)
        Me.BzLenghtN07.TabIndex = 11
        Me.BzLenghtN07.UseVisualStyleBackColor = True
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(447, 31)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox8.TabIndex = 10
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(374, 31)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox9.TabIndex = 9
        Me.PictureBox9.TabStop = False
        '
        'BzLenghtN10
        '
        Me.BzLenghtN10.AutoSize = True
        Me.BzLenghtN10.Checked = True
        Me.BzLenghtN10.Location = New System.Drawing.Point(33, 170)
        Me.BzLenghtN10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.BzLenghtN10.Name = "BzLenghtN10"
        Me.BzLenghtN10.Size = New System.Drawing.Size(21, 20)
        Me.BzLenghtN10.TabIndex = 9
        Me.BzLenghtN10.TabStop = True
        Me.BzLenghtN10.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(260, 31)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox10.TabIndex = 2
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(198, 31)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox11.TabIndex = 3
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(138, 31)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox12.TabIndex = 2
        Me.PictureBox12.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(77, 31)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox13.TabIndex = 1
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(17, 31)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(55, 129)
        Me.PictureBox14.TabIndex = 0
        Me.PictureBox14.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(280, 260)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 25)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "m"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(280, 260)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 25)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "m"
        '
        'TimberMemberStabilityParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.BucklingZBox)
        Me.Controls.Add(Me.BucklingYBox)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "TimberMemberStabilityParameters"
        Me.Size = New System.Drawing.Size(578, 700)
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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BYManualS As System.Windows.Forms.TextBox
    Friend WithEvents BucklingYBox As System.Windows.Forms.GroupBox
    Friend WithEvents BYManualN As System.Windows.Forms.TextBox
    Friend WithEvents BYLenghtSM As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtNM As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtS20 As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtS10 As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtN05 As System.Windows.Forms.RadioButton
    Friend WithEvents BYLenghtN07 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents BYLenghtN10 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BucklingZBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BZManualN As System.Windows.Forms.TextBox
    Friend WithEvents BZManualS As System.Windows.Forms.TextBox
    Friend WithEvents BZLenghtSM As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtNM As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtS20 As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtS10 As System.Windows.Forms.RadioButton
    Friend WithEvents BZLenghtN05 As System.Windows.Forms.RadioButton
    Friend WithEvents BzLenghtN07 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents BzLenghtN10 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_ManLenghtY As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_ManY As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_ManZ As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_ManLenghtZ As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label

End Class
