Imports JalmeTra

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmAddForceOnMember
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddForceOnMember))
        Me.TextBox_Fx = New System.Windows.Forms.TextBox
        Me.LabelFX = New System.Windows.Forms.Label
        Me.LabelFY = New System.Windows.Forms.Label
        Me.TextBox_Fy = New System.Windows.Forms.TextBox
        Me.LabelFZ = New System.Windows.Forms.Label
        Me.TextBox_Fz = New System.Windows.Forms.TextBox
        Me.LabelMX = New System.Windows.Forms.Label
        Me.TextBox_Mx = New System.Windows.Forms.TextBox
        Me.LabelMY = New System.Windows.Forms.Label
        Me.TextBox_My = New System.Windows.Forms.TextBox
        Me.LabelMZ = New System.Windows.Forms.Label
        Me.TextBox_Mz = New System.Windows.Forms.TextBox
        Me.TextBox_Position = New System.Windows.Forms.TextBox
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Label_CoordSystem = New System.Windows.Forms.Label
        Me.ComboBox_CoordinateSystem = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.LoadValues = New System.Windows.Forms.GroupBox
        Me.GroupBox_LoadLocation = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox_LoadData = New System.Windows.Forms.GroupBox
        Me.TextBox_Name = New System.Windows.Forms.TextBox
        Me.Label_Name = New System.Windows.Forms.Label
        Me.ComboBox_Case = New System.Windows.Forms.ComboBox
        Me.Label_LoadCase = New System.Windows.Forms.Label
        Me.GroupBox_Location = New System.Windows.Forms.GroupBox
        Me.RadioButtonPosition = New System.Windows.Forms.RadioButton
        Me.RadioButtonStart = New System.Windows.Forms.RadioButton
        Me.RadioButtonEnd = New System.Windows.Forms.RadioButton
        Me.RadioButtonMid = New System.Windows.Forms.RadioButton
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LoadValues.SuspendLayout()
        Me.GroupBox_LoadLocation.SuspendLayout()
        Me.GroupBox_LoadData.SuspendLayout()
        Me.GroupBox_Location.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox_Fx
        '
        Me.TextBox_Fx.Location = New System.Drawing.Point(145, 33)
        Me.TextBox_Fx.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Fx.Name = "TextBox_Fx"
        Me.TextBox_Fx.Size = New System.Drawing.Size(140, 29)
        Me.TextBox_Fx.TabIndex = 0
        Me.TextBox_Fx.Text = "0"
        '
        'LabelFX
        '
        Me.LabelFX.AutoSize = True
        Me.LabelFX.Location = New System.Drawing.Point(94, 39)
        Me.LabelFX.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFX.Name = "LabelFX"
        Me.LabelFX.Size = New System.Drawing.Size(34, 25)
        Me.LabelFX.TabIndex = 1
        Me.LabelFX.Text = "Fx"
        '
        'LabelFY
        '
        Me.LabelFY.AutoSize = True
        Me.LabelFY.Location = New System.Drawing.Point(94, 87)
        Me.LabelFY.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFY.Name = "LabelFY"
        Me.LabelFY.Size = New System.Drawing.Size(34, 25)
        Me.LabelFY.TabIndex = 3
        Me.LabelFY.Text = "Fy"
        '
        'TextBox_Fy
        '
        Me.TextBox_Fy.Location = New System.Drawing.Point(145, 81)
        Me.TextBox_Fy.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Fy.Name = "TextBox_Fy"
        Me.TextBox_Fy.Size = New System.Drawing.Size(140, 29)
        Me.TextBox_Fy.TabIndex = 2
        Me.TextBox_Fy.Text = "0"
        '
        'LabelFZ
        '
        Me.LabelFZ.AutoSize = True
        Me.LabelFZ.Location = New System.Drawing.Point(94, 135)
        Me.LabelFZ.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFZ.Name = "LabelFZ"
        Me.LabelFZ.Size = New System.Drawing.Size(34, 25)
        Me.LabelFZ.TabIndex = 5
        Me.LabelFZ.Text = "Fz"
        '
        'TextBox_Fz
        '
        Me.TextBox_Fz.Location = New System.Drawing.Point(145, 129)
        Me.TextBox_Fz.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Fz.Name = "TextBox_Fz"
        Me.TextBox_Fz.Size = New System.Drawing.Size(140, 29)
        Me.TextBox_Fz.TabIndex = 4
        Me.TextBox_Fz.Text = "0"
        '
        'LabelMX
        '
        Me.LabelMX.AutoSize = True
        Me.LabelMX.Location = New System.Drawing.Point(94, 183)
        Me.LabelMX.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMX.Name = "LabelMX"
        Me.LabelMX.Size = New System.Drawing.Size(39, 25)
        Me.LabelMX.TabIndex = 7
        Me.LabelMX.Text = "Mx"
        '
        'TextBox_Mx
        '
        Me.TextBox_Mx.Location = New System.Drawing.Point(145, 177)
        Me.TextBox_Mx.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Mx.Name = "TextBox_Mx"
        Me.TextBox_Mx.Size = New System.Drawing.Size(140, 29)
        Me.TextBox_Mx.TabIndex = 6
        Me.TextBox_Mx.Text = "0"
        '
        'LabelMY
        '
        Me.LabelMY.AutoSize = True
        Me.LabelMY.Location = New System.Drawing.Point(94, 231)
        Me.LabelMY.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMY.Name = "LabelMY"
        Me.LabelMY.Size = New System.Drawing.Size(39, 25)
        Me.LabelMY.TabIndex = 9
        Me.LabelMY.Text = "My"
        '
        'TextBox_My
        '
        Me.TextBox_My.Location = New System.Drawing.Point(145, 225)
        Me.TextBox_My.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_My.Name = "TextBox_My"
        Me.TextBox_My.Size = New System.Drawing.Size(140, 29)
        Me.TextBox_My.TabIndex = 8
        Me.TextBox_My.Text = "0"
        '
        'LabelMZ
        '
        Me.LabelMZ.AutoSize = True
        Me.LabelMZ.Location = New System.Drawing.Point(94, 279)
        Me.LabelMZ.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMZ.Name = "LabelMZ"
        Me.LabelMZ.Size = New System.Drawing.Size(39, 25)
        Me.LabelMZ.TabIndex = 11
        Me.LabelMZ.Text = "Mz"
        '
        'TextBox_Mz
        '
        Me.TextBox_Mz.Location = New System.Drawing.Point(145, 273)
        Me.TextBox_Mz.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Mz.Name = "TextBox_Mz"
        Me.TextBox_Mz.Size = New System.Drawing.Size(140, 29)
        Me.TextBox_Mz.TabIndex = 10
        Me.TextBox_Mz.Text = "0"
        '
        'TextBox_Position
        '
        Me.TextBox_Position.Location = New System.Drawing.Point(94, 35)
        Me.TextBox_Position.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Position.Name = "TextBox_Position"
        Me.TextBox_Position.Size = New System.Drawing.Size(140, 29)
        Me.TextBox_Position.TabIndex = 12
        Me.TextBox_Position.Text = "0"
        '
        'Button_OK
        '
        Me.Button_OK.Image = CType(resources.GetObject("Button_OK.Image"), System.Drawing.Image)
        Me.Button_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_OK.Location = New System.Drawing.Point(7, 34)
        Me.Button_OK.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(365, 42)
        Me.Button_OK.TabIndex = 17
        Me.Button_OK.Text = "Select Member"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Label_CoordSystem
        '
        Me.Label_CoordSystem.AutoSize = True
        Me.Label_CoordSystem.Location = New System.Drawing.Point(11, 336)
        Me.Label_CoordSystem.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_CoordSystem.Name = "Label_CoordSystem"
        Me.Label_CoordSystem.Size = New System.Drawing.Size(142, 25)
        Me.Label_CoordSystem.TabIndex = 19
        Me.Label_CoordSystem.Text = "Coord. System"
        '
        'ComboBox_CoordinateSystem
        '
        Me.ComboBox_CoordinateSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CoordinateSystem.FormattingEnabled = True
        Me.ComboBox_CoordinateSystem.Items.AddRange(New Object() {"Member", "World"})
        Me.ComboBox_CoordinateSystem.Location = New System.Drawing.Point(182, 330)
        Me.ComboBox_CoordinateSystem.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_CoordinateSystem.Name = "ComboBox_CoordinateSystem"
        Me.ComboBox_CoordinateSystem.Size = New System.Drawing.Size(191, 32)
        Me.ComboBox_CoordinateSystem.TabIndex = 18
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(299, 39)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 25)
        Me.Label10.TabIndex = 83
        Me.Label10.Text = "[kN]"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(299, 87)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 25)
        Me.Label12.TabIndex = 85
        Me.Label12.Text = "[kN]"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(299, 135)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 25)
        Me.Label13.TabIndex = 86
        Me.Label13.Text = "[kN]"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(299, 183)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 25)
        Me.Label14.TabIndex = 87
        Me.Label14.Text = "[kNm]"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(299, 231)
        Me.Label15.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 25)
        Me.Label15.TabIndex = 88
        Me.Label15.Text = "[kNm]"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(299, 279)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 25)
        Me.Label16.TabIndex = 89
        Me.Label16.Text = "[kNm]"
        '
        'LoadValues
        '
        Me.LoadValues.Controls.Add(Me.Label16)
        Me.LoadValues.Controls.Add(Me.PictureBox1)
        Me.LoadValues.Controls.Add(Me.Label15)
        Me.LoadValues.Controls.Add(Me.TextBox_Fx)
        Me.LoadValues.Controls.Add(Me.Label_CoordSystem)
        Me.LoadValues.Controls.Add(Me.ComboBox_CoordinateSystem)
        Me.LoadValues.Controls.Add(Me.Label14)
        Me.LoadValues.Controls.Add(Me.LabelFX)
        Me.LoadValues.Controls.Add(Me.Label13)
        Me.LoadValues.Controls.Add(Me.TextBox_Fy)
        Me.LoadValues.Controls.Add(Me.Label12)
        Me.LoadValues.Controls.Add(Me.LabelFY)
        Me.LoadValues.Controls.Add(Me.Label10)
        Me.LoadValues.Controls.Add(Me.TextBox_Fz)
        Me.LoadValues.Controls.Add(Me.LabelFZ)
        Me.LoadValues.Controls.Add(Me.TextBox_Mx)
        Me.LoadValues.Controls.Add(Me.LabelMX)
        Me.LoadValues.Controls.Add(Me.TextBox_My)
        Me.LoadValues.Controls.Add(Me.LabelMY)
        Me.LoadValues.Controls.Add(Me.TextBox_Mz)
        Me.LoadValues.Controls.Add(Me.LabelMZ)
        Me.LoadValues.Location = New System.Drawing.Point(22, 22)
        Me.LoadValues.Margin = New System.Windows.Forms.Padding(6)
        Me.LoadValues.Name = "LoadValues"
        Me.LoadValues.Padding = New System.Windows.Forms.Padding(6)
        Me.LoadValues.Size = New System.Drawing.Size(387, 390)
        Me.LoadValues.TabIndex = 90
        Me.LoadValues.TabStop = False
        Me.LoadValues.Text = "Load Values"
        '
        'GroupBox_LoadLocation
        '
        Me.GroupBox_LoadLocation.Controls.Add(Me.RadioButtonMid)
        Me.GroupBox_LoadLocation.Controls.Add(Me.RadioButtonEnd)
        Me.GroupBox_LoadLocation.Controls.Add(Me.RadioButtonStart)
        Me.GroupBox_LoadLocation.Controls.Add(Me.RadioButtonPosition)
        Me.GroupBox_LoadLocation.Controls.Add(Me.Label11)
        Me.GroupBox_LoadLocation.Controls.Add(Me.TextBox_Position)
        Me.GroupBox_LoadLocation.Location = New System.Drawing.Point(22, 423)
        Me.GroupBox_LoadLocation.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadLocation.Name = "GroupBox_LoadLocation"
        Me.GroupBox_LoadLocation.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadLocation.Size = New System.Drawing.Size(387, 139)
        Me.GroupBox_LoadLocation.TabIndex = 91
        Me.GroupBox_LoadLocation.TabStop = False
        Me.GroupBox_LoadLocation.Text = "Load Location"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(245, 38)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 25)
        Me.Label11.TabIndex = 92
        Me.Label11.Text = "[m]"
        '
        'GroupBox_LoadData
        '
        Me.GroupBox_LoadData.Controls.Add(Me.TextBox_Name)
        Me.GroupBox_LoadData.Controls.Add(Me.Label_Name)
        Me.GroupBox_LoadData.Controls.Add(Me.ComboBox_Case)
        Me.GroupBox_LoadData.Controls.Add(Me.Label_LoadCase)
        Me.GroupBox_LoadData.Location = New System.Drawing.Point(22, 574)
        Me.GroupBox_LoadData.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadData.Name = "GroupBox_LoadData"
        Me.GroupBox_LoadData.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_LoadData.Size = New System.Drawing.Size(387, 153)
        Me.GroupBox_LoadData.TabIndex = 92
        Me.GroupBox_LoadData.TabStop = False
        Me.GroupBox_LoadData.Text = "Load data"
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Location = New System.Drawing.Point(174, 39)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(198, 29)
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
        Me.ComboBox_Case.Location = New System.Drawing.Point(174, 89)
        Me.ComboBox_Case.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_Case.Name = "ComboBox_Case"
        Me.ComboBox_Case.Size = New System.Drawing.Size(198, 32)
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
        Me.GroupBox_Location.Location = New System.Drawing.Point(22, 739)
        Me.GroupBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Name = "GroupBox_Location"
        Me.GroupBox_Location.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Size = New System.Drawing.Size(387, 103)
        Me.GroupBox_Location.TabIndex = 93
        Me.GroupBox_Location.TabStop = False
        Me.GroupBox_Location.Text = "Location"
        '
        'RadioButtonPosition
        '
        Me.RadioButtonPosition.AutoSize = True
        Me.RadioButtonPosition.Checked = True
        Me.RadioButtonPosition.Location = New System.Drawing.Point(16, 35)
        Me.RadioButtonPosition.Name = "RadioButtonPosition"
        Me.RadioButtonPosition.Size = New System.Drawing.Size(69, 29)
        Me.RadioButtonPosition.TabIndex = 93
        Me.RadioButtonPosition.TabStop = True
        Me.RadioButtonPosition.Text = "x  ="
        Me.RadioButtonPosition.UseVisualStyleBackColor = True
        '
        'RadioButtonStart
        '
        Me.RadioButtonStart.AutoSize = True
        Me.RadioButtonStart.Location = New System.Drawing.Point(16, 87)
        Me.RadioButtonStart.Name = "RadioButtonStart"
        Me.RadioButtonStart.Size = New System.Drawing.Size(78, 29)
        Me.RadioButtonStart.TabIndex = 94
        Me.RadioButtonStart.TabStop = True
        Me.RadioButtonStart.Text = "Start"
        Me.RadioButtonStart.UseVisualStyleBackColor = True
        '
        'RadioButtonEnd
        '
        Me.RadioButtonEnd.AutoSize = True
        Me.RadioButtonEnd.Location = New System.Drawing.Point(250, 87)
        Me.RadioButtonEnd.Name = "RadioButtonEnd"
        Me.RadioButtonEnd.Size = New System.Drawing.Size(72, 29)
        Me.RadioButtonEnd.TabIndex = 95
        Me.RadioButtonEnd.TabStop = True
        Me.RadioButtonEnd.Text = "End"
        Me.RadioButtonEnd.UseVisualStyleBackColor = True
        '
        'RadioButtonMid
        '
        Me.RadioButtonMid.AutoSize = True
        Me.RadioButtonMid.Location = New System.Drawing.Point(135, 87)
        Me.RadioButtonMid.Name = "RadioButtonMid"
        Me.RadioButtonMid.Size = New System.Drawing.Size(69, 29)
        Me.RadioButtonMid.TabIndex = 96
        Me.RadioButtonMid.TabStop = True
        Me.RadioButtonMid.Text = "Mid"
        Me.RadioButtonMid.UseVisualStyleBackColor = True
        '
        'frmAddForceOnMember
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(431, 873)
        Me.Controls.Add(Me.GroupBox_Location)
        Me.Controls.Add(Me.GroupBox_LoadData)
        Me.Controls.Add(Me.GroupBox_LoadLocation)
        Me.Controls.Add(Me.LoadValues)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 100)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddForceOnMember"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Force on member"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LoadValues.ResumeLayout(False)
        Me.LoadValues.PerformLayout()
        Me.GroupBox_LoadLocation.ResumeLayout(False)
        Me.GroupBox_LoadLocation.PerformLayout()
        Me.GroupBox_LoadData.ResumeLayout(False)
        Me.GroupBox_LoadData.PerformLayout()
        Me.GroupBox_Location.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TextBox_Fx As System.Windows.Forms.TextBox
    Friend WithEvents LabelFX As System.Windows.Forms.Label
    Friend WithEvents LabelFY As System.Windows.Forms.Label
    Friend WithEvents TextBox_Fy As System.Windows.Forms.TextBox
    Friend WithEvents LabelFZ As System.Windows.Forms.Label
    Friend WithEvents TextBox_Fz As System.Windows.Forms.TextBox
    Friend WithEvents LabelMX As System.Windows.Forms.Label
    Friend WithEvents TextBox_Mx As System.Windows.Forms.TextBox
    Friend WithEvents LabelMY As System.Windows.Forms.Label
    Friend WithEvents TextBox_My As System.Windows.Forms.TextBox
    Friend WithEvents LabelMZ As System.Windows.Forms.Label
    Friend WithEvents TextBox_Mz As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Position As System.Windows.Forms.TextBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Label_CoordSystem As System.Windows.Forms.Label
    Friend WithEvents ComboBox_CoordinateSystem As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LoadValues As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_LoadLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_LoadData As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Case As System.Windows.Forms.ComboBox
    Friend WithEvents Label_LoadCase As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Location As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonMid As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonEnd As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonStart As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPosition As System.Windows.Forms.RadioButton
End Class
