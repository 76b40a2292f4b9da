<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddContinuousTrapezoidalLoad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddContinuousTrapezoidalLoad))
        Me.Label_EndPosition = New System.Windows.Forms.Label
        Me.TextBox_PositionEnd = New System.Windows.Forms.TextBox
        Me.Label_CoordSystem = New System.Windows.Forms.Label
        Me.ComboBox_CoordinateSystem = New System.Windows.Forms.ComboBox
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Label_StartPosition = New System.Windows.Forms.Label
        Me.TextBox_PositionStart = New System.Windows.Forms.TextBox
        Me.Label_fzstart = New System.Windows.Forms.Label
        Me.TextBox_FzStart = New System.Windows.Forms.TextBox
        Me.Label_fystart = New System.Windows.Forms.Label
        Me.TextBox_FyStart = New System.Windows.Forms.TextBox
        Me.Label_fxstart = New System.Windows.Forms.Label
        Me.TextBox_FxStart = New System.Windows.Forms.TextBox
        Me.Label_fzend = New System.Windows.Forms.Label
        Me.TextBox_FzEnd = New System.Windows.Forms.TextBox
        Me.Label_fyend = New System.Windows.Forms.Label
        Me.TextBox_FyEnd = New System.Windows.Forms.TextBox
        Me.Label_fxend = New System.Windows.Forms.Label
        Me.TextBox_FxEnd = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox_LoadValues = New System.Windows.Forms.GroupBox
        Me.CheckBox_Projected = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox_LoadLocation = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.CheckBox_FullLenght = New System.Windows.Forms.CheckBox
        Me.GroupBox_LoadData = New System.Windows.Forms.GroupBox
        Me.TextBox_Name = New System.Windows.Forms.TextBox
        Me.Label_Name = New System.Windows.Forms.Label
        Me.ComboBox_Case = New System.Windows.Forms.ComboBox
        Me.Label_LoadCase = New System.Windows.Forms.Label
        Me.GroupBox_Location = New System.Windows.Forms.GroupBox
        Me.CheckBoxVariable = New System.Windows.Forms.CheckBox
        Me.PanelTrapezoidal = New System.Windows.Forms.Panel
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LoadValues.SuspendLayout()
        Me.GroupBox_LoadLocation.SuspendLayout()
        Me.GroupBox_LoadData.SuspendLayout()
        Me.GroupBox_Location.SuspendLayout()
        Me.PanelTrapezoidal.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_EndPosition
        '
        Me.Label_EndPosition.AutoSize = True
        Me.Label_EndPosition.Location = New System.Drawing.Point(11, 131)
        Me.Label_EndPosition.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_EndPosition.Name = "Label_EndPosition"
        Me.Label_EndPosition.Size = New System.Drawing.Size(119, 25)
        Me.Label_EndPosition.TabIndex = 57
        Me.Label_EndPosition.Text = "End position"
        '
        'TextBox_PositionEnd
        '
        Me.TextBox_PositionEnd.Location = New System.Drawing.Point(163, 126)
        Me.TextBox_PositionEnd.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_PositionEnd.Name = "TextBox_PositionEnd"
        Me.TextBox_PositionEnd.Size = New System.Drawing.Size(114, 29)
        Me.TextBox_PositionEnd.TabIndex = 56
        Me.TextBox_PositionEnd.Text = "0"
        '
        'Label_CoordSystem
        '
        Me.Label_CoordSystem.AutoSize = True
        Me.Label_CoordSystem.Location = New System.Drawing.Point(9, 363)
        Me.Label_CoordSystem.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_CoordSystem.Name = "Label_CoordSystem"
        Me.Label_CoordSystem.Size = New System.Drawing.Size(138, 25)
        Me.Label_CoordSystem.TabIndex = 55
        Me.Label_CoordSystem.Text = "Coord. system"
        '
        'ComboBox_CoordinateSystem
        '
        Me.ComboBox_CoordinateSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CoordinateSystem.FormattingEnabled = True
        Me.ComboBox_CoordinateSystem.Items.AddRange(New Object() {"Member", "World"})
        Me.ComboBox_CoordinateSystem.Location = New System.Drawing.Point(178, 357)
        Me.ComboBox_CoordinateSystem.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_CoordinateSystem.Name = "ComboBox_CoordinateSystem"
        Me.ComboBox_CoordinateSystem.Size = New System.Drawing.Size(182, 32)
        Me.ComboBox_CoordinateSystem.TabIndex = 54
        '
        'Button_OK
        '
        Me.Button_OK.Image = CType(resources.GetObject("Button_OK.Image"), System.Drawing.Image)
        Me.Button_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_OK.Location = New System.Drawing.Point(13, 34)
        Me.Button_OK.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(347, 42)
        Me.Button_OK.TabIndex = 53
        Me.Button_OK.Text = "Select Member..."
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Label_StartPosition
        '
        Me.Label_StartPosition.AutoSize = True
        Me.Label_StartPosition.Location = New System.Drawing.Point(11, 83)
        Me.Label_StartPosition.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_StartPosition.Name = "Label_StartPosition"
        Me.Label_StartPosition.Size = New System.Drawing.Size(125, 25)
        Me.Label_StartPosition.TabIndex = 49
        Me.Label_StartPosition.Text = "Start position"
        '
        'TextBox_PositionStart
        '
        Me.TextBox_PositionStart.Location = New System.Drawing.Point(163, 78)
        Me.TextBox_PositionStart.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_PositionStart.Name = "TextBox_PositionStart"
        Me.TextBox_PositionStart.Size = New System.Drawing.Size(114, 29)
        Me.TextBox_PositionStart.TabIndex = 48
        Me.TextBox_PositionStart.Text = "0"
        '
        'Label_fzstart
        '
        Me.Label_fzstart.AutoSize = True
        Me.Label_fzstart.Location = New System.Drawing.Point(113, 129)
        Me.Label_fzstart.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_fzstart.Name = "Label_fzstart"
        Me.Label_fzstart.Size = New System.Drawing.Size(43, 25)
        Me.Label_fzstart.TabIndex = 47
        Me.Label_fzstart.Text = "fz 1"
        '
        'TextBox_FzStart
        '
        Me.TextBox_FzStart.Location = New System.Drawing.Point(165, 124)
        Me.TextBox_FzStart.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_FzStart.Name = "TextBox_FzStart"
        Me.TextBox_FzStart.Size = New System.Drawing.Size(116, 29)
        Me.TextBox_FzStart.TabIndex = 46
        Me.TextBox_FzStart.Text = "0"
        '
        'Label_fystart
        '
        Me.Label_fystart.AutoSize = True
        Me.Label_fystart.Location = New System.Drawing.Point(113, 81)
        Me.Label_fystart.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_fystart.Name = "Label_fystart"
        Me.Label_fystart.Size = New System.Drawing.Size(43, 25)
        Me.Label_fystart.TabIndex = 45
        Me.Label_fystart.Text = "fy 1"
        '
        'TextBox_FyStart
        '
        Me.TextBox_FyStart.Location = New System.Drawing.Point(165, 76)
        Me.TextBox_FyStart.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_FyStart.Name = "TextBox_FyStart"
        Me.TextBox_FyStart.Size = New System.Drawing.Size(116, 29)
        Me.TextBox_FyStart.TabIndex = 44
        Me.TextBox_FyStart.Text = "0"
        '
        'Label_fxstart
        '
        Me.Label_fxstart.AutoSize = True
        Me.Label_fxstart.Location = New System.Drawing.Point(113, 33)
        Me.Label_fxstart.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_fxstart.Name = "Label_fxstart"
        Me.Label_fxstart.Size = New System.Drawing.Size(43, 25)
        Me.Label_fxstart.TabIndex = 43
        Me.Label_fxstart.Text = "fx 1"
        '
        'TextBox_FxStart
        '
        Me.TextBox_FxStart.Location = New System.Drawing.Point(165, 28)
        Me.TextBox_FxStart.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_FxStart.Name = "TextBox_FxStart"
        Me.TextBox_FxStart.Size = New System.Drawing.Size(116, 29)
        Me.TextBox_FxStart.TabIndex = 42
        Me.TextBox_FxStart.Text = "0"
        '
        'Label_fzend
        '
        Me.Label_fzend.AutoSize = True
        Me.Label_fzend.Location = New System.Drawing.Point(11, 110)
        Me.Label_fzend.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_fzend.Name = "Label_fzend"
        Me.Label_fzend.Size = New System.Drawing.Size(43, 25)
        Me.Label_fzend.TabIndex = 63
        Me.Label_fzend.Text = "fz 2"
        '
        'TextBox_FzEnd
        '
        Me.TextBox_FzEnd.Location = New System.Drawing.Point(63, 105)
        Me.TextBox_FzEnd.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_FzEnd.Name = "TextBox_FzEnd"
        Me.TextBox_FzEnd.Size = New System.Drawing.Size(116, 29)
        Me.TextBox_FzEnd.TabIndex = 62
        Me.TextBox_FzEnd.Text = "0"
        '
        'Label_fyend
        '
        Me.Label_fyend.AutoSize = True
        Me.Label_fyend.Location = New System.Drawing.Point(11, 62)
        Me.Label_fyend.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_fyend.Name = "Label_fyend"
        Me.Label_fyend.Size = New System.Drawing.Size(43, 25)
        Me.Label_fyend.TabIndex = 61
        Me.Label_fyend.Text = "fy 2"
        '
        'TextBox_FyEnd
        '
        Me.TextBox_FyEnd.Location = New System.Drawing.Point(63, 57)
        Me.TextBox_FyEnd.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_FyEnd.Name = "TextBox_FyEnd"
        Me.TextBox_FyEnd.Size = New System.Drawing.Size(116, 29)
        Me.TextBox_FyEnd.TabIndex = 60
        Me.TextBox_FyEnd.Text = "0"
        '
        'Label_fxend
        '
        Me.Label_fxend.AutoSize = True
        Me.Label_fxend.Location = New System.Drawing.Point(11, 14)
        Me.Label_fxend.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_fxend.Name = "Label_fxend"
        Me.Label_fxend.Size = New System.Drawing.Size(43, 25)
        Me.Label_fxend.TabIndex = 59
        Me.Label_fxend.Text = "fx 2"
        '
        'TextBox_FxEnd
        '
        Me.TextBox_FxEnd.Location = New System.Drawing.Point(63, 9)
        Me.TextBox_FxEnd.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_FxEnd.Name = "TextBox_FxEnd"
        Me.TextBox_FxEnd.Size = New System.Drawing.Size(116, 29)
        Me.TextBox_FxEnd.TabIndex = 58
        Me.TextBox_FxEnd.Text = "0"
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = CType(resources.GetObject("PictureBox1.ErrorImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(15, 31)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 72)
        Me.PictureBox1.TabIndex = 64
        Me.PictureBox1.TabStop = False
        '
        'GroupBox_LoadValues
        '
        Me.GroupBox_LoadValues.Controls.Add(Me.PanelTrapezoidal)
        Me.GroupBox_LoadValues.Controls.Add(Me.CheckBoxVariable)
        Me.GroupBox_LoadValues.Controls.Add(Me.CheckBox_Projected)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label2)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label12)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label1)
        Me.GroupBox_LoadValues.Controls.Add(Me.PictureBox1)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label_fxstart)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label_CoordSystem)
        Me.GroupBox_LoadValues.Controls.Add(Me.ComboBox_CoordinateSystem)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FxStart)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FyStart)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label_fystart)
        Me.GroupBox_LoadValues.Controls.Add(Me.TextBox_FzStart)
        Me.GroupBox_LoadValues.Controls.Add(Me.Label_fzstart)
        Me.GroupBox_LoadValues.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox_LoadValues.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadValues.Name = "GroupBox_LoadValues"
        Me.GroupBox_LoadValues.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadValues.Size = New System.Drawing.Size(374, 488)
        Me.GroupBox_LoadValues.TabIndex = 65
        Me.GroupBox_LoadValues.TabStop = False
        Me.GroupBox_LoadValues.Text = "Load Values"
        '
        'CheckBox_Projected
        '
        Me.CheckBox_Projected.AutoSize = True
        Me.CheckBox_Projected.Location = New System.Drawing.Point(22, 438)
        Me.CheckBox_Projected.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_Projected.Name = "CheckBox_Projected"
        Me.CheckBox_Projected.Size = New System.Drawing.Size(264, 29)
        Me.CheckBox_Projected.TabIndex = 92
        Me.CheckBox_Projected.Text = "Load projected to member"
        Me.CheckBox_Projected.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(193, 110)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 25)
        Me.Label8.TabIndex = 91
        Me.Label8.Text = "[kN/m]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(193, 62)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 25)
        Me.Label6.TabIndex = 90
        Me.Label6.Text = "[kN/m]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(193, 14)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 25)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "[kN/m]"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(295, 129)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 25)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "[kN/m]"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(295, 81)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 25)
        Me.Label12.TabIndex = 87
        Me.Label12.Text = "[kN/m]"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(295, 41)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 25)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = "[kN/m]"
        '
        'GroupBox_LoadLocation
        '
        Me.GroupBox_LoadLocation.Controls.Add(Me.Label13)
        Me.GroupBox_LoadLocation.Controls.Add(Me.Label11)
        Me.GroupBox_LoadLocation.Controls.Add(Me.CheckBox_FullLenght)
        Me.GroupBox_LoadLocation.Controls.Add(Me.Label_StartPosition)
        Me.GroupBox_LoadLocation.Controls.Add(Me.TextBox_PositionStart)
        Me.GroupBox_LoadLocation.Controls.Add(Me.Label_EndPosition)
        Me.GroupBox_LoadLocation.Controls.Add(Me.TextBox_PositionEnd)
        Me.GroupBox_LoadLocation.Location = New System.Drawing.Point(22, 522)
        Me.GroupBox_LoadLocation.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadLocation.Name = "GroupBox_LoadLocation"
        Me.GroupBox_LoadLocation.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadLocation.Size = New System.Drawing.Size(374, 179)
        Me.GroupBox_LoadLocation.TabIndex = 66
        Me.GroupBox_LoadLocation.TabStop = False
        Me.GroupBox_LoadLocation.Text = "Load Location"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(292, 131)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 25)
        Me.Label13.TabIndex = 88
        Me.Label13.Text = "[m]"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(292, 83)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 25)
        Me.Label11.TabIndex = 87
        Me.Label11.Text = "[m]"
        '
        'CheckBox_FullLenght
        '
        Me.CheckBox_FullLenght.AutoSize = True
        Me.CheckBox_FullLenght.Checked = True
        Me.CheckBox_FullLenght.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_FullLenght.Location = New System.Drawing.Point(17, 35)
        Me.CheckBox_FullLenght.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_FullLenght.Name = "CheckBox_FullLenght"
        Me.CheckBox_FullLenght.Size = New System.Drawing.Size(210, 29)
        Me.CheckBox_FullLenght.TabIndex = 67
        Me.CheckBox_FullLenght.Text = "Apply to Full Lenght"
        Me.CheckBox_FullLenght.UseVisualStyleBackColor = True
        '
        'GroupBox_LoadData
        '
        Me.GroupBox_LoadData.Controls.Add(Me.TextBox_Name)
        Me.GroupBox_LoadData.Controls.Add(Me.Label_Name)
        Me.GroupBox_LoadData.Controls.Add(Me.ComboBox_Case)
        Me.GroupBox_LoadData.Controls.Add(Me.Label_LoadCase)
        Me.GroupBox_LoadData.Location = New System.Drawing.Point(22, 712)
        Me.GroupBox_LoadData.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadData.Name = "GroupBox_LoadData"
        Me.GroupBox_LoadData.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadData.Size = New System.Drawing.Size(374, 153)
        Me.GroupBox_LoadData.TabIndex = 67
        Me.GroupBox_LoadData.TabStop = False
        Me.GroupBox_LoadData.Text = "Load data"
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Location = New System.Drawing.Point(180, 39)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(175, 29)
        Me.TextBox_Name.TabIndex = 41
        Me.TextBox_Name.Text = "0"
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Location = New System.Drawing.Point(13, 44)
        Me.Label_Name.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(64, 25)
        Me.Label_Name.TabIndex = 40
        Me.Label_Name.Text = "Name"
        '
        'ComboBox_Case
        '
        Me.ComboBox_Case.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Case.FormattingEnabled = True
        Me.ComboBox_Case.Items.AddRange(New Object() {"Member", "World"})
        Me.ComboBox_Case.Location = New System.Drawing.Point(180, 89)
        Me.ComboBox_Case.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_Case.Name = "ComboBox_Case"
        Me.ComboBox_Case.Size = New System.Drawing.Size(175, 32)
        Me.ComboBox_Case.TabIndex = 39
        '
        'Label_LoadCase
        '
        Me.Label_LoadCase.AutoSize = True
        Me.Label_LoadCase.Location = New System.Drawing.Point(13, 94)
        Me.Label_LoadCase.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_LoadCase.Name = "Label_LoadCase"
        Me.Label_LoadCase.Size = New System.Drawing.Size(108, 25)
        Me.Label_LoadCase.TabIndex = 0
        Me.Label_LoadCase.Text = "Load Case"
        '
        'GroupBox_Location
        '
        Me.GroupBox_Location.Controls.Add(Me.Button_OK)
        Me.GroupBox_Location.Location = New System.Drawing.Point(22, 876)
        Me.GroupBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Name = "GroupBox_Location"
        Me.GroupBox_Location.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Size = New System.Drawing.Size(374, 97)
        Me.GroupBox_Location.TabIndex = 95
        Me.GroupBox_Location.TabStop = False
        Me.GroupBox_Location.Text = "Location"
        '
        'CheckBoxVariable
        '
        Me.CheckBoxVariable.AutoSize = True
        Me.CheckBoxVariable.Location = New System.Drawing.Point(22, 399)
        Me.CheckBoxVariable.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBoxVariable.Name = "CheckBoxVariable"
        Me.CheckBoxVariable.Size = New System.Drawing.Size(190, 29)
        Me.CheckBoxVariable.TabIndex = 93
        Me.CheckBoxVariable.Text = "Trapezoidal Load"
        Me.CheckBoxVariable.UseVisualStyleBackColor = True
        '
        'PanelTrapezoidal
        '
        Me.PanelTrapezoidal.Controls.Add(Me.TextBox_FxEnd)
        Me.PanelTrapezoidal.Controls.Add(Me.Label_fxend)
        Me.PanelTrapezoidal.Controls.Add(Me.TextBox_FyEnd)
        Me.PanelTrapezoidal.Controls.Add(Me.Label8)
        Me.PanelTrapezoidal.Controls.Add(Me.Label_fyend)
        Me.PanelTrapezoidal.Controls.Add(Me.Label6)
        Me.PanelTrapezoidal.Controls.Add(Me.TextBox_FzEnd)
        Me.PanelTrapezoidal.Controls.Add(Me.Label3)
        Me.PanelTrapezoidal.Controls.Add(Me.Label_fzend)
        Me.PanelTrapezoidal.Location = New System.Drawing.Point(103, 180)
        Me.PanelTrapezoidal.Name = "PanelTrapezoidal"
        Me.PanelTrapezoidal.Size = New System.Drawing.Size(267, 152)
        Me.PanelTrapezoidal.TabIndex = 94
        '
        'frmAddContinuousTrapezoidalLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(418, 1008)
        Me.Controls.Add(Me.GroupBox_Location)
        Me.Controls.Add(Me.GroupBox_LoadData)
        Me.Controls.Add(Me.GroupBox_LoadLocation)
        Me.Controls.Add(Me.GroupBox_LoadValues)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 100)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddContinuousTrapezoidalLoad"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Trapezoidal Load"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LoadValues.ResumeLayout(False)
        Me.GroupBox_LoadValues.PerformLayout()
        Me.GroupBox_LoadLocation.ResumeLayout(False)
        Me.GroupBox_LoadLocation.PerformLayout()
        Me.GroupBox_LoadData.ResumeLayout(False)
        Me.GroupBox_LoadData.PerformLayout()
        Me.GroupBox_Location.ResumeLayout(False)
        Me.PanelTrapezoidal.ResumeLayout(False)
        Me.PanelTrapezoidal.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_EndPosition As System.Windows.Forms.Label
    Friend WithEvents TextBox_PositionEnd As System.Windows.Forms.TextBox
    Friend WithEvents Label_CoordSystem As System.Windows.Forms.Label
    Friend WithEvents ComboBox_CoordinateSystem As System.Windows.Forms.ComboBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Label_StartPosition As System.Windows.Forms.Label
    Friend WithEvents TextBox_PositionStart As System.Windows.Forms.TextBox
    Friend WithEvents Label_fzstart As System.Windows.Forms.Label
    Friend WithEvents TextBox_FzStart As System.Windows.Forms.TextBox
    Friend WithEvents Label_fystart As System.Windows.Forms.Label
    Friend WithEvents TextBox_FyStart As System.Windows.Forms.TextBox
    Friend WithEvents Label_fxstart As System.Windows.Forms.Label
    Friend WithEvents TextBox_FxStart As System.Windows.Forms.TextBox
    Friend WithEvents Label_fzend As System.Windows.Forms.Label
    Friend WithEvents TextBox_FzEnd As System.Windows.Forms.TextBox
    Friend WithEvents Label_fyend As System.Windows.Forms.Label
    Friend WithEvents TextBox_FyEnd As System.Windows.Forms.TextBox
    Friend WithEvents Label_fxend As System.Windows.Forms.Label
    Friend WithEvents TextBox_FxEnd As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_LoadValues As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_LoadLocation As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_FullLenght As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_LoadData As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Case As System.Windows.Forms.ComboBox
    Friend WithEvents Label_LoadCase As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Location As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_Projected As System.Windows.Forms.CheckBox
    Friend WithEvents PanelTrapezoidal As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxVariable As System.Windows.Forms.CheckBox
End Class
