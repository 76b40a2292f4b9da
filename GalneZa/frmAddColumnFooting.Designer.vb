<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddColumnFooting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddColumnFooting))
        Me.GroupBoxFootingData = New System.Windows.Forms.GroupBox
        Me.TextBox_Name = New System.Windows.Forms.TextBox
        Me.Label_Name = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBoxFootingDimensions = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox_Rotation = New System.Windows.Forms.TextBox
        Me.Label_Rotation = New System.Windows.Forms.Label
        Me.TextBox_Thickness = New System.Windows.Forms.TextBox
        Me.Label_Length = New System.Windows.Forms.Label
        Me.TextBox_Lenght = New System.Windows.Forms.TextBox
        Me.Label_Width = New System.Windows.Forms.Label
        Me.TextBox_Width = New System.Windows.Forms.TextBox
        Me.Label_Thickness = New System.Windows.Forms.Label
        Me.GroupBox_PierDimensions = New System.Windows.Forms.GroupBox
        Me.CheckBox_Symmetric = New System.Windows.Forms.CheckBox
        Me.TextBox_y = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox_x = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox_Height = New System.Windows.Forms.TextBox
        Me.Label_PierLength = New System.Windows.Forms.Label
        Me.TextBox_PierLenght = New System.Windows.Forms.TextBox
        Me.Label_PierWidth = New System.Windows.Forms.Label
        Me.TextBox_PierWidth = New System.Windows.Forms.TextBox
        Me.Label_PierHeight = New System.Windows.Forms.Label
        Me.GroupBox_Material = New System.Windows.Forms.GroupBox
        Me.Label_Material = New System.Windows.Forms.Label
        Me.Button_SelectMaterial = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TextBox_Material = New System.Windows.Forms.TextBox
        Me.GroupBox_Location = New System.Windows.Forms.GroupBox
        Me.GroupBoxFootingData.SuspendLayout()
        Me.GroupBoxFootingDimensions.SuspendLayout()
        Me.GroupBox_PierDimensions.SuspendLayout()
        Me.GroupBox_Material.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Location.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxFootingData
        '
        Me.GroupBoxFootingData.Controls.Add(Me.TextBox_Name)
        Me.GroupBoxFootingData.Controls.Add(Me.Label_Name)
        Me.GroupBoxFootingData.Location = New System.Drawing.Point(22, 22)
        Me.GroupBoxFootingData.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxFootingData.Name = "GroupBoxFootingData"
        Me.GroupBoxFootingData.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxFootingData.Size = New System.Drawing.Size(407, 105)
        Me.GroupBoxFootingData.TabIndex = 48
        Me.GroupBoxFootingData.TabStop = False
        Me.GroupBoxFootingData.Text = "Footing Data"
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Location = New System.Drawing.Point(94, 35)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(300, 29)
        Me.TextBox_Name.TabIndex = 41
        Me.TextBox_Name.Text = "0"
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Location = New System.Drawing.Point(18, 41)
        Me.Label_Name.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(64, 25)
        Me.Label_Name.TabIndex = 40
        Me.Label_Name.Text = "Name"
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(10, 34)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(385, 42)
        Me.btnOK.TabIndex = 43
        Me.btnOK.Text = "Pick Support..."
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBoxFootingDimensions
        '
        Me.GroupBoxFootingDimensions.Controls.Add(Me.Label14)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.Label13)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.Label12)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.TextBox_Rotation)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.Label_Rotation)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.TextBox_Thickness)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.Label_Length)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.TextBox_Lenght)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.Label_Width)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.TextBox_Width)
        Me.GroupBoxFootingDimensions.Controls.Add(Me.Label_Thickness)
        Me.GroupBoxFootingDimensions.Location = New System.Drawing.Point(22, 334)
        Me.GroupBoxFootingDimensions.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxFootingDimensions.Name = "GroupBoxFootingDimensions"
        Me.GroupBoxFootingDimensions.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxFootingDimensions.Size = New System.Drawing.Size(407, 258)
        Me.GroupBoxFootingDimensions.TabIndex = 49
        Me.GroupBoxFootingDimensions.TabStop = False
        Me.GroupBoxFootingDimensions.Text = "Footing Dimension"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(262, 145)
        Me.Label14.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 25)
        Me.Label14.TabIndex = 51
        Me.Label14.Text = "[m]"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(262, 97)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 25)
        Me.Label13.TabIndex = 50
        Me.Label13.Text = "[m]"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(262, 46)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 25)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "[m]"
        '
        'TextBox_Rotation
        '
        Me.TextBox_Rotation.Location = New System.Drawing.Point(147, 192)
        Me.TextBox_Rotation.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Rotation.Name = "TextBox_Rotation"
        Me.TextBox_Rotation.Size = New System.Drawing.Size(101, 29)
        Me.TextBox_Rotation.TabIndex = 47
        Me.TextBox_Rotation.Text = "0"
        '
        'Label_Rotation
        '
        Me.Label_Rotation.AutoSize = True
        Me.Label_Rotation.Location = New System.Drawing.Point(18, 197)
        Me.Label_Rotation.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Rotation.Name = "Label_Rotation"
        Me.Label_Rotation.Size = New System.Drawing.Size(83, 25)
        Me.Label_Rotation.TabIndex = 46
        Me.Label_Rotation.Text = "Rotation"
        '
        'TextBox_Thickness
        '
        Me.TextBox_Thickness.Location = New System.Drawing.Point(147, 140)
        Me.TextBox_Thickness.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Thickness.Name = "TextBox_Thickness"
        Me.TextBox_Thickness.Size = New System.Drawing.Size(101, 29)
        Me.TextBox_Thickness.TabIndex = 45
        Me.TextBox_Thickness.Text = "0,4"
        '
        'Label_Length
        '
        Me.Label_Length.AutoSize = True
        Me.Label_Length.Location = New System.Drawing.Point(18, 97)
        Me.Label_Length.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Length.Name = "Label_Length"
        Me.Label_Length.Size = New System.Drawing.Size(67, 25)
        Me.Label_Length.TabIndex = 44
        Me.Label_Length.Text = "Lengh"
        '
        'TextBox_Lenght
        '
        Me.TextBox_Lenght.Location = New System.Drawing.Point(147, 92)
        Me.TextBox_Lenght.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Lenght.Name = "TextBox_Lenght"
        Me.TextBox_Lenght.Size = New System.Drawing.Size(101, 29)
        Me.TextBox_Lenght.TabIndex = 43
        Me.TextBox_Lenght.Text = "3"
        '
        'Label_Width
        '
        Me.Label_Width.AutoSize = True
        Me.Label_Width.Location = New System.Drawing.Point(18, 46)
        Me.Label_Width.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Width.Name = "Label_Width"
        Me.Label_Width.Size = New System.Drawing.Size(63, 25)
        Me.Label_Width.TabIndex = 42
        Me.Label_Width.Text = "Width"
        '
        'TextBox_Width
        '
        Me.TextBox_Width.Location = New System.Drawing.Point(147, 41)
        Me.TextBox_Width.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Width.Name = "TextBox_Width"
        Me.TextBox_Width.Size = New System.Drawing.Size(101, 29)
        Me.TextBox_Width.TabIndex = 41
        Me.TextBox_Width.Text = "2"
        '
        'Label_Thickness
        '
        Me.Label_Thickness.AutoSize = True
        Me.Label_Thickness.Location = New System.Drawing.Point(18, 145)
        Me.Label_Thickness.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Thickness.Name = "Label_Thickness"
        Me.Label_Thickness.Size = New System.Drawing.Size(102, 25)
        Me.Label_Thickness.TabIndex = 40
        Me.Label_Thickness.Text = "Thickness"
        '
        'GroupBox_PierDimensions
        '
        Me.GroupBox_PierDimensions.Controls.Add(Me.CheckBox_Symmetric)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_y)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label8)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_x)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label9)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_Height)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label_PierLength)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_PierLenght)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label_PierWidth)
        Me.GroupBox_PierDimensions.Controls.Add(Me.TextBox_PierWidth)
        Me.GroupBox_PierDimensions.Controls.Add(Me.Label_PierHeight)
        Me.GroupBox_PierDimensions.Location = New System.Drawing.Point(22, 604)
        Me.GroupBox_PierDimensions.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_PierDimensions.Name = "GroupBox_PierDimensions"
        Me.GroupBox_PierDimensions.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_PierDimensions.Size = New System.Drawing.Size(407, 210)
        Me.GroupBox_PierDimensions.TabIndex = 50
        Me.GroupBox_PierDimensions.TabStop = False
        Me.GroupBox_PierDimensions.Text = "Pier Dimension"
        '
        'CheckBox_Symmetric
        '
        Me.CheckBox_Symmetric.AutoSize = True
        Me.CheckBox_Symmetric.Checked = True
        Me.CheckBox_Symmetric.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_Symmetric.Location = New System.Drawing.Point(256, 35)
        Me.CheckBox_Symmetric.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_Symmetric.Name = "CheckBox_Symmetric"
        Me.CheckBox_Symmetric.Size = New System.Drawing.Size(130, 29)
        Me.CheckBox_Symmetric.TabIndex = 50
        Me.CheckBox_Symmetric.Text = "Symmetric"
        Me.CheckBox_Symmetric.UseVisualStyleBackColor = True
        '
        'TextBox_y
        '
        Me.TextBox_y.Enabled = False
        Me.TextBox_y.Location = New System.Drawing.Point(290, 138)
        Me.TextBox_y.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_y.Name = "TextBox_y"
        Me.TextBox_y.Size = New System.Drawing.Size(76, 29)
        Me.TextBox_y.TabIndex = 49
        Me.TextBox_y.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(257, 88)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 25)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "x"
        '
        'TextBox_x
        '
        Me.TextBox_x.Enabled = False
        Me.TextBox_x.Location = New System.Drawing.Point(290, 83)
        Me.TextBox_x.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_x.Name = "TextBox_x"
        Me.TextBox_x.Size = New System.Drawing.Size(76, 29)
        Me.TextBox_x.TabIndex = 47
        Me.TextBox_x.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(257, 143)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(22, 25)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "y"
        '
        'TextBox_Height
        '
        Me.TextBox_Height.Location = New System.Drawing.Point(94, 138)
        Me.TextBox_Height.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Height.Name = "TextBox_Height"
        Me.TextBox_Height.Size = New System.Drawing.Size(87, 29)
        Me.TextBox_Height.TabIndex = 45
        Me.TextBox_Height.Text = "0,6"
        '
        'Label_PierLength
        '
        Me.Label_PierLength.AutoSize = True
        Me.Label_PierLength.Location = New System.Drawing.Point(11, 95)
        Me.Label_PierLength.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_PierLength.Name = "Label_PierLength"
        Me.Label_PierLength.Size = New System.Drawing.Size(67, 25)
        Me.Label_PierLength.TabIndex = 44
        Me.Label_PierLength.Text = "Lengh"
        '
        'TextBox_PierLenght
        '
        Me.TextBox_PierLenght.Location = New System.Drawing.Point(94, 90)
        Me.TextBox_PierLenght.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_PierLenght.Name = "TextBox_PierLenght"
        Me.TextBox_PierLenght.Size = New System.Drawing.Size(87, 29)
        Me.TextBox_PierLenght.TabIndex = 43
        Me.TextBox_PierLenght.Text = "0,6"
        '
        'Label_PierWidth
        '
        Me.Label_PierWidth.AutoSize = True
        Me.Label_PierWidth.Location = New System.Drawing.Point(11, 46)
        Me.Label_PierWidth.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_PierWidth.Name = "Label_PierWidth"
        Me.Label_PierWidth.Size = New System.Drawing.Size(63, 25)
        Me.Label_PierWidth.TabIndex = 42
        Me.Label_PierWidth.Text = "Width"
        '
        'TextBox_PierWidth
        '
        Me.TextBox_PierWidth.Location = New System.Drawing.Point(94, 41)
        Me.TextBox_PierWidth.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_PierWidth.Name = "TextBox_PierWidth"
        Me.TextBox_PierWidth.Size = New System.Drawing.Size(87, 29)
        Me.TextBox_PierWidth.TabIndex = 41
        Me.TextBox_PierWidth.Text = "0,6"
        '
        'Label_PierHeight
        '
        Me.Label_PierHeight.AutoSize = True
        Me.Label_PierHeight.Location = New System.Drawing.Point(11, 143)
        Me.Label_PierHeight.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_PierHeight.Name = "Label_PierHeight"
        Me.Label_PierHeight.Size = New System.Drawing.Size(68, 25)
        Me.Label_PierHeight.TabIndex = 40
        Me.Label_PierHeight.Text = "Height"
        '
        'GroupBox_Material
        '
        Me.GroupBox_Material.Controls.Add(Me.Label_Material)
        Me.GroupBox_Material.Controls.Add(Me.Button_SelectMaterial)
        Me.GroupBox_Material.Controls.Add(Me.PictureBox1)
        Me.GroupBox_Material.Controls.Add(Me.TextBox_Material)
        Me.GroupBox_Material.Location = New System.Drawing.Point(22, 138)
        Me.GroupBox_Material.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Material.Name = "GroupBox_Material"
        Me.GroupBox_Material.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Material.Size = New System.Drawing.Size(407, 185)
        Me.GroupBox_Material.TabIndex = 51
        Me.GroupBox_Material.TabStop = False
        Me.GroupBox_Material.Text = "Material"
        '
        'Label_Material
        '
        Me.Label_Material.AutoSize = True
        Me.Label_Material.Location = New System.Drawing.Point(6, 90)
        Me.Label_Material.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Material.Name = "Label_Material"
        Me.Label_Material.Size = New System.Drawing.Size(87, 25)
        Me.Label_Material.TabIndex = 11
        Me.Label_Material.Text = "Material:"
        '
        'Button_SelectMaterial
        '
        Me.Button_SelectMaterial.Location = New System.Drawing.Point(256, 72)
        Me.Button_SelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SelectMaterial.Name = "Button_SelectMaterial"
        Me.Button_SelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.Button_SelectMaterial.TabIndex = 10
        Me.Button_SelectMaterial.Text = "Select..."
        Me.Button_SelectMaterial.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'TextBox_Material
        '
        Me.TextBox_Material.Location = New System.Drawing.Point(11, 126)
        Me.TextBox_Material.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Material.Name = "TextBox_Material"
        Me.TextBox_Material.Size = New System.Drawing.Size(384, 29)
        Me.TextBox_Material.TabIndex = 9
        '
        'GroupBox_Location
        '
        Me.GroupBox_Location.Controls.Add(Me.btnOK)
        Me.GroupBox_Location.Location = New System.Drawing.Point(22, 826)
        Me.GroupBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Name = "GroupBox_Location"
        Me.GroupBox_Location.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Size = New System.Drawing.Size(407, 100)
        Me.GroupBox_Location.TabIndex = 52
        Me.GroupBox_Location.TabStop = False
        Me.GroupBox_Location.Text = "Location"
        '
        'frmAddColumnFooting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(444, 967)
        Me.Controls.Add(Me.GroupBox_Location)
        Me.Controls.Add(Me.GroupBox_Material)
        Me.Controls.Add(Me.GroupBox_PierDimensions)
        Me.Controls.Add(Me.GroupBoxFootingDimensions)
        Me.Controls.Add(Me.GroupBoxFootingData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 100)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddColumnFooting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Column Footing"
        Me.GroupBoxFootingData.ResumeLayout(False)
        Me.GroupBoxFootingData.PerformLayout()
        Me.GroupBoxFootingDimensions.ResumeLayout(False)
        Me.GroupBoxFootingDimensions.PerformLayout()
        Me.GroupBox_PierDimensions.ResumeLayout(False)
        Me.GroupBox_PierDimensions.PerformLayout()
        Me.GroupBox_Material.ResumeLayout(False)
        Me.GroupBox_Material.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Location.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxFootingData As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxFootingDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Thickness As System.Windows.Forms.TextBox
    Friend WithEvents Label_Length As System.Windows.Forms.Label
    Friend WithEvents TextBox_Lenght As System.Windows.Forms.TextBox
    Friend WithEvents Label_Width As System.Windows.Forms.Label
    Friend WithEvents TextBox_Width As System.Windows.Forms.TextBox
    Friend WithEvents Label_Thickness As System.Windows.Forms.Label
    Friend WithEvents GroupBox_PierDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Height As System.Windows.Forms.TextBox
    Friend WithEvents Label_PierLength As System.Windows.Forms.Label
    Friend WithEvents TextBox_PierLenght As System.Windows.Forms.TextBox
    Friend WithEvents Label_PierWidth As System.Windows.Forms.Label
    Friend WithEvents TextBox_PierWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label_PierHeight As System.Windows.Forms.Label
    Friend WithEvents TextBox_y As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox_x As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Material As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Material As System.Windows.Forms.Label
    Friend WithEvents Button_SelectMaterial As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Material As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_Symmetric As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Rotation As System.Windows.Forms.TextBox
    Friend WithEvents Label_Rotation As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Location As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
