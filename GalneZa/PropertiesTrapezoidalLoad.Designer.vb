<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertiesTrapezoidalLoad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertiesTrapezoidalLoad))
        Me.GroupBox_LoadCase = New System.Windows.Forms.GroupBox()
        Me.ComboBox_LoadCase = New System.Windows.Forms.ComboBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label_Case = New System.Windows.Forms.Label()
        Me.GroupBox_LoadValues = New System.Windows.Forms.GroupBox()
        Me.Label_End = New System.Windows.Forms.Label()
        Me.Label_Start = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_FzE = New System.Windows.Forms.TextBox()
        Me.TextBox_FyE = New System.Windows.Forms.TextBox()
        Me.TextBox_FxE = New System.Windows.Forms.TextBox()
        Me.CheckBox_ProjectedLoad = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ComboBox_CoordinateSystem = New System.Windows.Forms.ComboBox()
        Me.Label_CoordinateSystem = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LabelFZ = New System.Windows.Forms.Label()
        Me.TextBox_FzS = New System.Windows.Forms.TextBox()
        Me.LabelFY = New System.Windows.Forms.Label()
        Me.TextBox_FyS = New System.Windows.Forms.TextBox()
        Me.LabelFX = New System.Windows.Forms.Label()
        Me.TextBox_FxS = New System.Windows.Forms.TextBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TextBox_Name = New System.Windows.Forms.TextBox()
        Me.Label_Trapezoidal_Load = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_Location = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_EndLocation = New System.Windows.Forms.Label()
        Me.TextBox_EndLocation = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox_FullLenght = New System.Windows.Forms.CheckBox()
        Me.Label_StartLocation = New System.Windows.Forms.Label()
        Me.ComboBox_Member = New System.Windows.Forms.ComboBox()
        Me.TextBox_StartLocation = New System.Windows.Forms.TextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label_Member = New System.Windows.Forms.Label()
        Me.GroupBox_LoadCase.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LoadValues.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Location.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_LoadCase
        '
        Me.GroupBox_LoadCase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LoadCase.Controls.Add(Me.ComboBox_LoadCase)
        Me.GroupBox_LoadCase.Controls.Add(Me.PictureBox7)
        Me.GroupBox_LoadCase.Controls.Add(Me.Label_Case)
        Me.GroupBox_LoadCase.Location = New System.Drawing.Point(7, 492)
        Me.GroupBox_LoadCase.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_LoadCase.Name = "GroupBox_LoadCase"
        Me.GroupBox_LoadCase.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_LoadCase.Size = New System.Drawing.Size(453, 77)
        Me.GroupBox_LoadCase.TabIndex = 76
        Me.GroupBox_LoadCase.TabStop = False
        Me.GroupBox_LoadCase.Text = "Load Case"
        '
        'ComboBox_LoadCase
        '
        Me.ComboBox_LoadCase.FormattingEnabled = True
        Me.ComboBox_LoadCase.Location = New System.Drawing.Point(144, 29)
        Me.ComboBox_LoadCase.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.ComboBox_LoadCase.Name = "ComboBox_LoadCase"
        Me.ComboBox_LoadCase.Size = New System.Drawing.Size(236, 28)
        Me.ComboBox_LoadCase.TabIndex = 59
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(9, 29)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox7.TabIndex = 58
        Me.PictureBox7.TabStop = False
        '
        'Label_Case
        '
        Me.Label_Case.AutoSize = True
        Me.Label_Case.Location = New System.Drawing.Point(42, 34)
        Me.Label_Case.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Case.Name = "Label_Case"
        Me.Label_Case.Size = New System.Drawing.Size(46, 20)
        Me.Label_Case.TabIndex = 57
        Me.Label_Case.Text = "Case"
        '
        'GroupBox_LoadValues
        '
        Me.GroupBox_LoadValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label_End)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label_Start)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label6)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label7)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label8)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FzE)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FyE)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FxE)
        Me.GroupBox_LoadValues.Controls.Add(Me.CheckBox_ProjectedLoad)
        Me.GroupBox_LoadValues.Controls.Add(Me.PictureBox2)
        Me.GroupBox_LoadValues.Controls.Add(Me.ComboBox_CoordinateSystem)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label_CoordinateSystem)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label13)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label12)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label10)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelFZ)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FzS)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelFY)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FyS)
        Me.GroupBox_LoadValues.Controls.Add(Me.LabelFX)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FxS)
        Me.GroupBox_LoadValues.Controls.Add(Me.PictureBox5)
        Me.GroupBox_LoadValues.Location = New System.Drawing.Point(7, 218)
        Me.GroupBox_LoadValues.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_LoadValues.Name = "GroupBox_LoadValues"
        Me.GroupBox_LoadValues.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_LoadValues.Size = New System.Drawing.Size(453, 265)
        Me.GroupBox_LoadValues.TabIndex = 75
        Me.GroupBox_LoadValues.TabStop = False
        Me.GroupBox_LoadValues.Text = "Load values"
        '
        'Label_End
        '
        Me.Label_End.AutoSize = True
        Me.Label_End.Location = New System.Drawing.Point(275, 27)
        Me.Label_End.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_End.Name = "Label_End"
        Me.Label_End.Size = New System.Drawing.Size(38, 20)
        Me.Label_End.TabIndex = 116
        Me.Label_End.Text = "End"
        '
        'Label_Start
        '
        Me.Label_Start.AutoSize = True
        Me.Label_Start.Location = New System.Drawing.Point(106, 27)
        Me.Label_Start.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Start.Name = "Label_Start"
        Me.Label_Start.Size = New System.Drawing.Size(44, 20)
        Me.Label_Start.TabIndex = 115
        Me.Label_Start.Text = "Start"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(354, 138)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 20)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "[kN/m]"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(354, 98)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 20)
        Me.Label7.TabIndex = 113
        Me.Label7.Text = "[kN/m]"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(354, 58)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 20)
        Me.Label8.TabIndex = 112
        Me.Label8.Text = "[kN/m]"
        '
        'TextBox_FzE
        '
        Me.TextBox_FzE.Location = New System.Drawing.Point(254, 134)
        Me.TextBox_FzE.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_FzE.Name = "TextBox_FzE"
        Me.TextBox_FzE.Size = New System.Drawing.Size(91, 26)
        Me.TextBox_FzE.TabIndex = 111
        Me.TextBox_FzE.Text = "0"
        '
        'TextBox_FyE
        '
        Me.TextBox_FyE.Location = New System.Drawing.Point(254, 94)
        Me.TextBox_FyE.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_FyE.Name = "TextBox_FyE"
        Me.TextBox_FyE.Size = New System.Drawing.Size(91, 26)
        Me.TextBox_FyE.TabIndex = 110
        Me.TextBox_FyE.Text = "0"
        '
        'TextBox_FxE
        '
        Me.TextBox_FxE.Location = New System.Drawing.Point(254, 54)
        Me.TextBox_FxE.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_FxE.Name = "TextBox_FxE"
        Me.TextBox_FxE.Size = New System.Drawing.Size(91, 26)
        Me.TextBox_FxE.TabIndex = 109
        Me.TextBox_FxE.Text = "0"
        '
        'CheckBox_ProjectedLoad
        '
        Me.CheckBox_ProjectedLoad.AutoSize = True
        Me.CheckBox_ProjectedLoad.Location = New System.Drawing.Point(11, 229)
        Me.CheckBox_ProjectedLoad.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CheckBox_ProjectedLoad.Name = "CheckBox_ProjectedLoad"
        Me.CheckBox_ProjectedLoad.Size = New System.Drawing.Size(142, 24)
        Me.CheckBox_ProjectedLoad.TabIndex = 108
        Me.CheckBox_ProjectedLoad.Text = "Projected Load"
        Me.CheckBox_ProjectedLoad.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(9, 166)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(45, 47)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 107
        Me.PictureBox2.TabStop = False
        '
        'ComboBox_CoordinateSystem
        '
        Me.ComboBox_CoordinateSystem.FormattingEnabled = True
        Me.ComboBox_CoordinateSystem.Location = New System.Drawing.Point(216, 189)
        Me.ComboBox_CoordinateSystem.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.ComboBox_CoordinateSystem.Name = "ComboBox_CoordinateSystem"
        Me.ComboBox_CoordinateSystem.Size = New System.Drawing.Size(182, 28)
        Me.ComboBox_CoordinateSystem.TabIndex = 106
        '
        'Label_CoordinateSystem
        '
        Me.Label_CoordinateSystem.AutoSize = True
        Me.Label_CoordinateSystem.Location = New System.Drawing.Point(63, 194)
        Me.Label_CoordinateSystem.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_CoordinateSystem.Name = "Label_CoordinateSystem"
        Me.Label_CoordinateSystem.Size = New System.Drawing.Size(113, 20)
        Me.Label_CoordinateSystem.TabIndex = 105
        Me.Label_CoordinateSystem.Text = "Coord. System"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(185, 138)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 20)
        Me.Label13.TabIndex = 104
        Me.Label13.Text = "[kN/m]"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(185, 98)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 20)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "[kN/m]"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(185, 58)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 20)
        Me.Label10.TabIndex = 102
        Me.Label10.Text = "[kN/m]"
        '
        'LabelFZ
        '
        Me.LabelFZ.AutoSize = True
        Me.LabelFZ.Location = New System.Drawing.Point(42, 138)
        Me.LabelFZ.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelFZ.Name = "LabelFZ"
        Me.LabelFZ.Size = New System.Drawing.Size(27, 20)
        Me.LabelFZ.TabIndex = 95
        Me.LabelFZ.Text = "Fz"
        '
        'TextBox_FzS
        '
        Me.TextBox_FzS.Location = New System.Drawing.Point(84, 134)
        Me.TextBox_FzS.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_FzS.Name = "TextBox_FzS"
        Me.TextBox_FzS.Size = New System.Drawing.Size(91, 26)
        Me.TextBox_FzS.TabIndex = 94
        Me.TextBox_FzS.Text = "0"
        '
        'LabelFY
        '
        Me.LabelFY.AutoSize = True
        Me.LabelFY.Location = New System.Drawing.Point(42, 98)
        Me.LabelFY.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelFY.Name = "LabelFY"
        Me.LabelFY.Size = New System.Drawing.Size(26, 20)
        Me.LabelFY.TabIndex = 93
        Me.LabelFY.Text = "Fy"
        '
        'TextBox_FyS
        '
        Me.TextBox_FyS.Location = New System.Drawing.Point(84, 94)
        Me.TextBox_FyS.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_FyS.Name = "TextBox_FyS"
        Me.TextBox_FyS.Size = New System.Drawing.Size(91, 26)
        Me.TextBox_FyS.TabIndex = 92
        Me.TextBox_FyS.Text = "0"
        '
        'LabelFX
        '
        Me.LabelFX.AutoSize = True
        Me.LabelFX.Location = New System.Drawing.Point(42, 58)
        Me.LabelFX.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelFX.Name = "LabelFX"
        Me.LabelFX.Size = New System.Drawing.Size(26, 20)
        Me.LabelFX.TabIndex = 91
        Me.LabelFX.Text = "Fx"
        '
        'TextBox_FxS
        '
        Me.TextBox_FxS.Location = New System.Drawing.Point(84, 54)
        Me.TextBox_FxS.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_FxS.Name = "TextBox_FxS"
        Me.TextBox_FxS.Size = New System.Drawing.Size(91, 26)
        Me.TextBox_FxS.TabIndex = 90
        Me.TextBox_FxS.Text = "0"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(9, 60)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox5.TabIndex = 58
        Me.PictureBox5.TabStop = False
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Name.Location = New System.Drawing.Point(155, 6)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(172, 26)
        Me.TextBox_Name.TabIndex = 74
        '
        'Label_Trapezoidal_Load
        '
        Me.Label_Trapezoidal_Load.AutoSize = True
        Me.Label_Trapezoidal_Load.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Trapezoidal_Load.Location = New System.Drawing.Point(7, 11)
        Me.Label_Trapezoidal_Load.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Trapezoidal_Load.Name = "Label_Trapezoidal_Load"
        Me.Label_Trapezoidal_Load.Size = New System.Drawing.Size(143, 20)
        Me.Label_Trapezoidal_Load.TabIndex = 71
        Me.Label_Trapezoidal_Load.Text = "Trapezoidal Load:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.ErrorImage = CType(resources.GetObject("PictureBox1.ErrorImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(400, 5)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 49)
        Me.PictureBox1.TabIndex = 72
        Me.PictureBox1.TabStop = False
        '
        'GroupBox_Location
        '
        Me.GroupBox_Location.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Location.Controls.Add(Me.Label4)
        Me.GroupBox_Location.Controls.Add(Me.Label_EndLocation)
        Me.GroupBox_Location.Controls.Add(Me.TextBox_EndLocation)
        Me.GroupBox_Location.Controls.Add(Me.Label3)
        Me.GroupBox_Location.Controls.Add(Me.CheckBox_FullLenght)
        Me.GroupBox_Location.Controls.Add(Me.Label_StartLocation)
        Me.GroupBox_Location.Controls.Add(Me.ComboBox_Member)
        Me.GroupBox_Location.Controls.Add(Me.TextBox_StartLocation)
        Me.GroupBox_Location.Controls.Add(Me.PictureBox3)
        Me.GroupBox_Location.Controls.Add(Me.Label_Member)
        Me.GroupBox_Location.Location = New System.Drawing.Point(7, 51)
        Me.GroupBox_Location.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_Location.Name = "GroupBox_Location"
        Me.GroupBox_Location.Padding = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GroupBox_Location.Size = New System.Drawing.Size(453, 158)
        Me.GroupBox_Location.TabIndex = 73
        Me.GroupBox_Location.TabStop = False
        Me.GroupBox_Location.Text = "Location"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(412, 117)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 20)
        Me.Label4.TabIndex = 114
        Me.Label4.Text = "[m]"
        '
        'Label_EndLocation
        '
        Me.Label_EndLocation.AutoSize = True
        Me.Label_EndLocation.Location = New System.Drawing.Point(223, 117)
        Me.Label_EndLocation.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_EndLocation.Name = "Label_EndLocation"
        Me.Label_EndLocation.Size = New System.Drawing.Size(97, 20)
        Me.Label_EndLocation.TabIndex = 113
        Me.Label_EndLocation.Text = "End location"
        '
        'TextBox_EndLocation
        '
        Me.TextBox_EndLocation.Location = New System.Drawing.Point(331, 112)
        Me.TextBox_EndLocation.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_EndLocation.Name = "TextBox_EndLocation"
        Me.TextBox_EndLocation.Size = New System.Drawing.Size(70, 26)
        Me.TextBox_EndLocation.TabIndex = 112
        Me.TextBox_EndLocation.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(412, 77)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 20)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "[m]"
        '
        'CheckBox_FullLenght
        '
        Me.CheckBox_FullLenght.AutoSize = True
        Me.CheckBox_FullLenght.Location = New System.Drawing.Point(9, 95)
        Me.CheckBox_FullLenght.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.CheckBox_FullLenght.Name = "CheckBox_FullLenght"
        Me.CheckBox_FullLenght.Size = New System.Drawing.Size(108, 24)
        Me.CheckBox_FullLenght.TabIndex = 109
        Me.CheckBox_FullLenght.Text = "Full lenght"
        Me.CheckBox_FullLenght.UseVisualStyleBackColor = True
        '
        'Label_StartLocation
        '
        Me.Label_StartLocation.AutoSize = True
        Me.Label_StartLocation.Location = New System.Drawing.Point(219, 77)
        Me.Label_StartLocation.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_StartLocation.Name = "Label_StartLocation"
        Me.Label_StartLocation.Size = New System.Drawing.Size(103, 20)
        Me.Label_StartLocation.TabIndex = 110
        Me.Label_StartLocation.Text = "Start location"
        '
        'ComboBox_Member
        '
        Me.ComboBox_Member.FormattingEnabled = True
        Me.ComboBox_Member.Location = New System.Drawing.Point(133, 27)
        Me.ComboBox_Member.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.ComboBox_Member.Name = "ComboBox_Member"
        Me.ComboBox_Member.Size = New System.Drawing.Size(182, 28)
        Me.ComboBox_Member.TabIndex = 59
        '
        'TextBox_StartLocation
        '
        Me.TextBox_StartLocation.Location = New System.Drawing.Point(331, 72)
        Me.TextBox_StartLocation.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TextBox_StartLocation.Name = "TextBox_StartLocation"
        Me.TextBox_StartLocation.Size = New System.Drawing.Size(70, 26)
        Me.TextBox_StartLocation.TabIndex = 109
        Me.TextBox_StartLocation.Text = "0"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(9, 29)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 25)
        Me.PictureBox3.TabIndex = 58
        Me.PictureBox3.TabStop = False
        '
        'Label_Member
        '
        Me.Label_Member.AutoSize = True
        Me.Label_Member.Location = New System.Drawing.Point(42, 34)
        Me.Label_Member.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label_Member.Name = "Label_Member"
        Me.Label_Member.Size = New System.Drawing.Size(67, 20)
        Me.Label_Member.TabIndex = 57
        Me.Label_Member.Text = "Member"
        '
        'PropertiesTrapezoidalLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_LoadCase)
        Me.Controls.Add(Me.GroupBox_LoadValues)
        Me.Controls.Add(Me.TextBox_Name)
        Me.Controls.Add(Me.Label_Trapezoidal_Load)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox_Location)
        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Name = "PropertiesTrapezoidalLoad"
        Me.Size = New System.Drawing.Size(468, 572)
        Me.GroupBox_LoadCase.ResumeLayout(False)
        Me.GroupBox_LoadCase.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LoadValues.ResumeLayout(False)
        Me.GroupBox_LoadValues.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Location.ResumeLayout(False)
        Me.GroupBox_Location.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_LoadCase As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_LoadCase As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Case As System.Windows.Forms.Label
    Friend WithEvents GroupBox_LoadValues As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_ProjectedLoad As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox_CoordinateSystem As System.Windows.Forms.ComboBox
    Friend WithEvents Label_CoordinateSystem As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LabelFZ As System.Windows.Forms.Label
    Friend WithEvents TextBox_FzS As System.Windows.Forms.TextBox
    Friend WithEvents LabelFY As System.Windows.Forms.Label
    Friend WithEvents TextBox_FyS As System.Windows.Forms.TextBox
    Friend WithEvents LabelFX As System.Windows.Forms.Label
    Friend WithEvents TextBox_FxS As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Trapezoidal_Load As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_Location As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_EndLocation As System.Windows.Forms.Label
    Friend WithEvents TextBox_EndLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_FullLenght As System.Windows.Forms.CheckBox
    Friend WithEvents Label_StartLocation As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Member As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_StartLocation As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Member As System.Windows.Forms.Label
    Friend WithEvents Label_End As System.Windows.Forms.Label
    Friend WithEvents Label_Start As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox_FzE As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_FyE As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_FxE As System.Windows.Forms.TextBox

End Class
