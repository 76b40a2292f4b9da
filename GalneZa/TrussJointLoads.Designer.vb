<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrussJointLoads
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrussJointLoads))
        Me.GroupBoxDiagonal1 = New System.Windows.Forms.GroupBox
        Me.LabelN1Compr = New System.Windows.Forms.Label
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TextBoxM1op = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxM1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxN1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBoxDiagonal2 = New System.Windows.Forms.GroupBox
        Me.LabelN2Compr = New System.Windows.Forms.Label
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBoxM2op = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxN2 = New System.Windows.Forms.TextBox
        Me.TextBoxM2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBoxVertical4 = New System.Windows.Forms.GroupBox
        Me.LabelN4Compr = New System.Windows.Forms.Label
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextBoxM4op = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBoxN4 = New System.Windows.Forms.TextBox
        Me.TextBoxM4 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBoxVertical3 = New System.Windows.Forms.GroupBox
        Me.LabelN3Compr = New System.Windows.Forms.Label
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TextBoxM3op = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBoxM3 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBoxN3 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBoxChord = New System.Windows.Forms.GroupBox
        Me.LabelN0Compr = New System.Windows.Forms.Label
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBoxN0 = New System.Windows.Forms.TextBox
        Me.TextBoxM0 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.GroupBoxDiagonal1.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxDiagonal2.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxVertical4.SuspendLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxVertical3.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxChord.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxDiagonal1
        '
        Me.GroupBoxDiagonal1.Controls.Add(Me.LabelN1Compr)
        Me.GroupBoxDiagonal1.Controls.Add(Me.PictureBox11)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label21)
        Me.GroupBoxDiagonal1.Controls.Add(Me.TextBoxM1op)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label22)
        Me.GroupBoxDiagonal1.Controls.Add(Me.PictureBox2)
        Me.GroupBoxDiagonal1.Controls.Add(Me.PictureBox1)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label3)
        Me.GroupBoxDiagonal1.Controls.Add(Me.TextBoxM1)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label4)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label2)
        Me.GroupBoxDiagonal1.Controls.Add(Me.TextBoxN1)
        Me.GroupBoxDiagonal1.Controls.Add(Me.Label1)
        Me.GroupBoxDiagonal1.Location = New System.Drawing.Point(24, 24)
        Me.GroupBoxDiagonal1.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxDiagonal1.Name = "GroupBoxDiagonal1"
        Me.GroupBoxDiagonal1.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxDiagonal1.Size = New System.Drawing.Size(340, 210)
        Me.GroupBoxDiagonal1.TabIndex = 42
        Me.GroupBoxDiagonal1.TabStop = False
        Me.GroupBoxDiagonal1.Text = "Diagonal 1"
        '
        'LabelN1Compr
        '
        Me.LabelN1Compr.AutoSize = True
        Me.LabelN1Compr.Location = New System.Drawing.Point(143, 82)
        Me.LabelN1Compr.Name = "LabelN1Compr"
        Me.LabelN1Compr.Size = New System.Drawing.Size(128, 25)
        Me.LabelN1Compr.TabIndex = 52
        Me.LabelN1Compr.Text = "Compression"
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(17, 167)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox11.TabIndex = 51
        Me.PictureBox11.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(259, 167)
        Me.Label21.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 25)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "[kNm]"
        '
        'TextBoxM1op
        '
        Me.TextBoxM1op.Location = New System.Drawing.Point(148, 165)
        Me.TextBoxM1op.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM1op.Name = "TextBoxM1op"
        Me.TextBoxM1op.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM1op.TabIndex = 49
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(51, 167)
        Me.Label22.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 25)
        Me.Label22.TabIndex = 48
        Me.Label22.Text = "M1.op.Ed"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(17, 126)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox2.TabIndex = 47
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(17, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox1.TabIndex = 46
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(259, 126)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 25)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "[kNm]"
        '
        'TextBoxM1
        '
        Me.TextBoxM1.Location = New System.Drawing.Point(148, 124)
        Me.TextBoxM1.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM1.Name = "TextBoxM1"
        Me.TextBoxM1.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM1.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(51, 126)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 25)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "M1.Ed"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(259, 41)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "[kN]"
        '
        'TextBoxN1
        '
        Me.TextBoxN1.Location = New System.Drawing.Point(148, 38)
        Me.TextBoxN1.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxN1.Name = "TextBoxN1"
        Me.TextBoxN1.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxN1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 41)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "N1.Ed"
        '
        'GroupBoxDiagonal2
        '
        Me.GroupBoxDiagonal2.Controls.Add(Me.LabelN2Compr)
        Me.GroupBoxDiagonal2.Controls.Add(Me.PictureBox12)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label23)
        Me.GroupBoxDiagonal2.Controls.Add(Me.TextBoxM2op)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label24)
        Me.GroupBoxDiagonal2.Controls.Add(Me.PictureBox3)
        Me.GroupBoxDiagonal2.Controls.Add(Me.PictureBox4)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label8)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label5)
        Me.GroupBoxDiagonal2.Controls.Add(Me.TextBoxN2)
        Me.GroupBoxDiagonal2.Controls.Add(Me.TextBoxM2)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label7)
        Me.GroupBoxDiagonal2.Controls.Add(Me.Label6)
        Me.GroupBoxDiagonal2.Location = New System.Drawing.Point(376, 24)
        Me.GroupBoxDiagonal2.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxDiagonal2.Name = "GroupBoxDiagonal2"
        Me.GroupBoxDiagonal2.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxDiagonal2.Size = New System.Drawing.Size(340, 210)
        Me.GroupBoxDiagonal2.TabIndex = 46
        Me.GroupBoxDiagonal2.TabStop = False
        Me.GroupBoxDiagonal2.Text = "Diagonal 2"
        '
        'LabelN2Compr
        '
        Me.LabelN2Compr.AutoSize = True
        Me.LabelN2Compr.Location = New System.Drawing.Point(142, 82)
        Me.LabelN2Compr.Name = "LabelN2Compr"
        Me.LabelN2Compr.Size = New System.Drawing.Size(128, 25)
        Me.LabelN2Compr.TabIndex = 53
        Me.LabelN2Compr.Text = "Compression"
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(12, 166)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox12.TabIndex = 61
        Me.PictureBox12.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(258, 166)
        Me.Label23.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 25)
        Me.Label23.TabIndex = 60
        Me.Label23.Text = "[kNm]"
        '
        'TextBoxM2op
        '
        Me.TextBoxM2op.Location = New System.Drawing.Point(147, 164)
        Me.TextBoxM2op.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM2op.Name = "TextBoxM2op"
        Me.TextBoxM2op.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM2op.TabIndex = 59
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(46, 166)
        Me.Label24.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 25)
        Me.Label24.TabIndex = 58
        Me.Label24.Text = "M2.op.Ed"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(12, 125)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox3.TabIndex = 57
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(12, 34)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox4.TabIndex = 56
        Me.PictureBox4.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(46, 40)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 25)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "N2.Ed"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(258, 125)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 25)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "[kNm]"
        '
        'TextBoxN2
        '
        Me.TextBoxN2.Location = New System.Drawing.Point(147, 37)
        Me.TextBoxN2.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxN2.Name = "TextBoxN2"
        Me.TextBoxN2.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxN2.TabIndex = 51
        '
        'TextBoxM2
        '
        Me.TextBoxM2.Location = New System.Drawing.Point(147, 123)
        Me.TextBoxM2.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM2.Name = "TextBoxM2"
        Me.TextBoxM2.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM2.TabIndex = 54
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(258, 40)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 25)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "[kN]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(46, 125)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 25)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "M2.Ed"
        '
        'GroupBoxVertical4
        '
        Me.GroupBoxVertical4.Controls.Add(Me.LabelN4Compr)
        Me.GroupBoxVertical4.Controls.Add(Me.PictureBox14)
        Me.GroupBoxVertical4.Controls.Add(Me.Label27)
        Me.GroupBoxVertical4.Controls.Add(Me.TextBoxM4op)
        Me.GroupBoxVertical4.Controls.Add(Me.Label28)
        Me.GroupBoxVertical4.Controls.Add(Me.PictureBox5)
        Me.GroupBoxVertical4.Controls.Add(Me.PictureBox6)
        Me.GroupBoxVertical4.Controls.Add(Me.Label12)
        Me.GroupBoxVertical4.Controls.Add(Me.Label9)
        Me.GroupBoxVertical4.Controls.Add(Me.TextBoxN4)
        Me.GroupBoxVertical4.Controls.Add(Me.TextBoxM4)
        Me.GroupBoxVertical4.Controls.Add(Me.Label11)
        Me.GroupBoxVertical4.Controls.Add(Me.Label10)
        Me.GroupBoxVertical4.Location = New System.Drawing.Point(376, 246)
        Me.GroupBoxVertical4.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxVertical4.Name = "GroupBoxVertical4"
        Me.GroupBoxVertical4.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxVertical4.Size = New System.Drawing.Size(340, 210)
        Me.GroupBoxVertical4.TabIndex = 48
        Me.GroupBoxVertical4.TabStop = False
        Me.GroupBoxVertical4.Text = "Vertical 4"
        '
        'LabelN4Compr
        '
        Me.LabelN4Compr.AutoSize = True
        Me.LabelN4Compr.Location = New System.Drawing.Point(142, 83)
        Me.LabelN4Compr.Name = "LabelN4Compr"
        Me.LabelN4Compr.Size = New System.Drawing.Size(128, 25)
        Me.LabelN4Compr.TabIndex = 57
        Me.LabelN4Compr.Text = "Compression"
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(12, 167)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox14.TabIndex = 61
        Me.PictureBox14.TabStop = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(258, 167)
        Me.Label27.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 25)
        Me.Label27.TabIndex = 60
        Me.Label27.Text = "[kNm]"
        '
        'TextBoxM4op
        '
        Me.TextBoxM4op.Location = New System.Drawing.Point(147, 165)
        Me.TextBoxM4op.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM4op.Name = "TextBoxM4op"
        Me.TextBoxM4op.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM4op.TabIndex = 59
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(46, 167)
        Me.Label28.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 25)
        Me.Label28.TabIndex = 58
        Me.Label28.Text = "M4.op.Ed"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(12, 128)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox5.TabIndex = 57
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(12, 34)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox6.TabIndex = 56
        Me.PictureBox6.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(46, 40)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 25)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "N4.Ed"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(258, 128)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 25)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "[kNm]"
        '
        'TextBoxN4
        '
        Me.TextBoxN4.Location = New System.Drawing.Point(147, 37)
        Me.TextBoxN4.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxN4.Name = "TextBoxN4"
        Me.TextBoxN4.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxN4.TabIndex = 51
        '
        'TextBoxM4
        '
        Me.TextBoxM4.Location = New System.Drawing.Point(147, 126)
        Me.TextBoxM4.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM4.Name = "TextBoxM4"
        Me.TextBoxM4.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM4.TabIndex = 54
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(258, 40)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 25)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "[kN]"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(46, 128)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 25)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "M4.Ed"
        '
        'GroupBoxVertical3
        '
        Me.GroupBoxVertical3.Controls.Add(Me.LabelN3Compr)
        Me.GroupBoxVertical3.Controls.Add(Me.PictureBox13)
        Me.GroupBoxVertical3.Controls.Add(Me.Label25)
        Me.GroupBoxVertical3.Controls.Add(Me.TextBoxM3op)
        Me.GroupBoxVertical3.Controls.Add(Me.Label26)
        Me.GroupBoxVertical3.Controls.Add(Me.PictureBox7)
        Me.GroupBoxVertical3.Controls.Add(Me.PictureBox8)
        Me.GroupBoxVertical3.Controls.Add(Me.Label13)
        Me.GroupBoxVertical3.Controls.Add(Me.TextBoxM3)
        Me.GroupBoxVertical3.Controls.Add(Me.Label14)
        Me.GroupBoxVertical3.Controls.Add(Me.Label15)
        Me.GroupBoxVertical3.Controls.Add(Me.TextBoxN3)
        Me.GroupBoxVertical3.Controls.Add(Me.Label16)
        Me.GroupBoxVertical3.Location = New System.Drawing.Point(24, 246)
        Me.GroupBoxVertical3.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxVertical3.Name = "GroupBoxVertical3"
        Me.GroupBoxVertical3.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxVertical3.Size = New System.Drawing.Size(340, 210)
        Me.GroupBoxVertical3.TabIndex = 47
        Me.GroupBoxVertical3.TabStop = False
        Me.GroupBoxVertical3.Text = "Vertical 3"
        '
        'LabelN3Compr
        '
        Me.LabelN3Compr.AutoSize = True
        Me.LabelN3Compr.Location = New System.Drawing.Point(143, 83)
        Me.LabelN3Compr.Name = "LabelN3Compr"
        Me.LabelN3Compr.Size = New System.Drawing.Size(128, 25)
        Me.LabelN3Compr.TabIndex = 55
        Me.LabelN3Compr.Text = "Compression"
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(19, 169)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox13.TabIndex = 59
        Me.PictureBox13.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(259, 169)
        Me.Label25.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 25)
        Me.Label25.TabIndex = 58
        Me.Label25.Text = "[kNm]"
        '
        'TextBoxM3op
        '
        Me.TextBoxM3op.Location = New System.Drawing.Point(148, 167)
        Me.TextBoxM3op.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM3op.Name = "TextBoxM3op"
        Me.TextBoxM3op.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM3op.TabIndex = 57
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(53, 169)
        Me.Label26.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 25)
        Me.Label26.TabIndex = 56
        Me.Label26.Text = "M3.op.Ed"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(19, 128)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox7.TabIndex = 55
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(19, 34)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox8.TabIndex = 54
        Me.PictureBox8.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(259, 128)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 25)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "[kNm]"
        '
        'TextBoxM3
        '
        Me.TextBoxM3.Location = New System.Drawing.Point(148, 126)
        Me.TextBoxM3.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM3.Name = "TextBoxM3"
        Me.TextBoxM3.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM3.TabIndex = 52
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(53, 128)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(69, 25)
        Me.Label14.TabIndex = 51
        Me.Label14.Text = "M3.Ed"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(259, 40)
        Me.Label15.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 25)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "[kN]"
        '
        'TextBoxN3
        '
        Me.TextBoxN3.Location = New System.Drawing.Point(148, 37)
        Me.TextBoxN3.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxN3.Name = "TextBoxN3"
        Me.TextBoxN3.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxN3.TabIndex = 49
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(53, 40)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(66, 25)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "N3.Ed"
        '
        'GroupBoxChord
        '
        Me.GroupBoxChord.Controls.Add(Me.LabelN0Compr)
        Me.GroupBoxChord.Controls.Add(Me.PictureBox9)
        Me.GroupBoxChord.Controls.Add(Me.PictureBox10)
        Me.GroupBoxChord.Controls.Add(Me.Label20)
        Me.GroupBoxChord.Controls.Add(Me.Label17)
        Me.GroupBoxChord.Controls.Add(Me.TextBoxN0)
        Me.GroupBoxChord.Controls.Add(Me.TextBoxM0)
        Me.GroupBoxChord.Controls.Add(Me.Label19)
        Me.GroupBoxChord.Controls.Add(Me.Label18)
        Me.GroupBoxChord.Location = New System.Drawing.Point(728, 246)
        Me.GroupBoxChord.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxChord.Name = "GroupBoxChord"
        Me.GroupBoxChord.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxChord.Size = New System.Drawing.Size(340, 210)
        Me.GroupBoxChord.TabIndex = 49
        Me.GroupBoxChord.TabStop = False
        Me.GroupBoxChord.Text = "Chord"
        '
        'LabelN0Compr
        '
        Me.LabelN0Compr.AutoSize = True
        Me.LabelN0Compr.Location = New System.Drawing.Point(119, 83)
        Me.LabelN0Compr.Name = "LabelN0Compr"
        Me.LabelN0Compr.Size = New System.Drawing.Size(128, 25)
        Me.LabelN0Compr.TabIndex = 58
        Me.LabelN0Compr.Text = "Compression"
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(12, 127)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox9.TabIndex = 57
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(12, 34)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox10.TabIndex = 56
        Me.PictureBox10.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(46, 40)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(66, 25)
        Me.Label20.TabIndex = 50
        Me.Label20.Text = "N0.Ed"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(235, 127)
        Me.Label17.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 25)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "[kNm]"
        '
        'TextBoxN0
        '
        Me.TextBoxN0.Location = New System.Drawing.Point(124, 37)
        Me.TextBoxN0.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxN0.Name = "TextBoxN0"
        Me.TextBoxN0.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxN0.TabIndex = 51
        '
        'TextBoxM0
        '
        Me.TextBoxM0.Location = New System.Drawing.Point(124, 125)
        Me.TextBoxM0.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxM0.Name = "TextBoxM0"
        Me.TextBoxM0.Size = New System.Drawing.Size(99, 29)
        Me.TextBoxM0.TabIndex = 54
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(235, 40)
        Me.Label19.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 25)
        Me.Label19.TabIndex = 52
        Me.Label19.Text = "[kN]"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(46, 127)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 25)
        Me.Label18.TabIndex = 53
        Me.Label18.Text = "M0.Ed"
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(789, 24)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(279, 210)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox15.TabIndex = 50
        Me.PictureBox15.TabStop = False
        '
        'TrussJointLoads
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1094, 489)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.GroupBoxChord)
        Me.Controls.Add(Me.GroupBoxVertical4)
        Me.Controls.Add(Me.GroupBoxVertical3)
        Me.Controls.Add(Me.GroupBoxDiagonal2)
        Me.Controls.Add(Me.GroupBoxDiagonal1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TrussJointLoads"
        Me.Text = "Truss Joint Loads"
        Me.GroupBoxDiagonal1.ResumeLayout(False)
        Me.GroupBoxDiagonal1.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxDiagonal2.ResumeLayout(False)
        Me.GroupBoxDiagonal2.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxVertical4.ResumeLayout(False)
        Me.GroupBoxVertical4.PerformLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxVertical3.ResumeLayout(False)
        Me.GroupBoxVertical3.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxChord.ResumeLayout(False)
        Me.GroupBoxChord.PerformLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxDiagonal1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxM1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxN1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBoxDiagonal2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxVertical4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxVertical3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxChord As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxN2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxM2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxN4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxM4 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBoxM3 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBoxN3 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBoxN0 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxM0 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBoxM1op As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBoxM2op As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBoxM4op As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBoxM3op As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelN1Compr As System.Windows.Forms.Label
    Friend WithEvents LabelN2Compr As System.Windows.Forms.Label
    Friend WithEvents LabelN4Compr As System.Windows.Forms.Label
    Friend WithEvents LabelN3Compr As System.Windows.Forms.Label
    Friend WithEvents LabelN0Compr As System.Windows.Forms.Label
End Class
