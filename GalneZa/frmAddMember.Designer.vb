<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddMember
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddMember))
        Me.Button_Draw = New System.Windows.Forms.Button()
        Me.GroupBox_MemberData = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_gamma = New System.Windows.Forms.TextBox()
        Me.Label_Angle = New System.Windows.Forms.Label()
        Me.ComboBox_MemberType = New System.Windows.Forms.ComboBox()
        Me.Label_Type = New System.Windows.Forms.Label()
        Me.TextBox_Name = New System.Windows.Forms.TextBox()
        Me.Label_Name = New System.Windows.Forms.Label()
        Me.GroupBox_ProfileSection = New System.Windows.Forms.GroupBox()
        Me.PictureBox_Section = New System.Windows.Forms.PictureBox()
        Me.Label_Section = New System.Windows.Forms.Label()
        Me.Button_SelectProfile = New System.Windows.Forms.Button()
        Me.TextBox_Section = New System.Windows.Forms.TextBox()
        Me.Label_Material = New System.Windows.Forms.Label()
        Me.Button_SelectMaterial = New System.Windows.Forms.Button()
        Me.TextBox_Material = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_Material = New System.Windows.Forms.GroupBox()
        Me.GroupBox_StartAndEndPoint = New System.Windows.Forms.GroupBox()
        Me.TextBox_Description = New System.Windows.Forms.TextBox()
        Me.ImageList_SectionImages = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox_MemberData.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ProfileSection.SuspendLayout()
        CType(Me.PictureBox_Section, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Material.SuspendLayout()
        Me.GroupBox_StartAndEndPoint.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Draw
        '
        Me.Button_Draw.Image = CType(resources.GetObject("Button_Draw.Image"), System.Drawing.Image)
        Me.Button_Draw.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Draw.Location = New System.Drawing.Point(11, 179)
        Me.Button_Draw.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Draw.Name = "Button_Draw"
        Me.Button_Draw.Size = New System.Drawing.Size(325, 42)
        Me.Button_Draw.TabIndex = 39
        Me.Button_Draw.Text = "Start Adding  points..."
        Me.Button_Draw.UseVisualStyleBackColor = True
        '
        'GroupBox_MemberData
        '
        Me.GroupBox_MemberData.Controls.Add(Me.PictureBox2)
        Me.GroupBox_MemberData.Controls.Add(Me.Label4)
        Me.GroupBox_MemberData.Controls.Add(Me.TextBox_gamma)
        Me.GroupBox_MemberData.Controls.Add(Me.Label_Angle)
        Me.GroupBox_MemberData.Controls.Add(Me.ComboBox_MemberType)
        Me.GroupBox_MemberData.Controls.Add(Me.Label_Type)
        Me.GroupBox_MemberData.Controls.Add(Me.TextBox_Name)
        Me.GroupBox_MemberData.Controls.Add(Me.Label_Name)
        Me.GroupBox_MemberData.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox_MemberData.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_MemberData.Name = "GroupBox_MemberData"
        Me.GroupBox_MemberData.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_MemberData.Size = New System.Drawing.Size(352, 190)
        Me.GroupBox_MemberData.TabIndex = 46
        Me.GroupBox_MemberData.TabStop = False
        Me.GroupBox_MemberData.Text = "Member Data"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(11, 133)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(281, 138)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 25)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "[Deg]"
        '
        'TextBox_gamma
        '
        Me.TextBox_gamma.Location = New System.Drawing.Point(125, 133)
        Me.TextBox_gamma.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_gamma.Name = "TextBox_gamma"
        Me.TextBox_gamma.Size = New System.Drawing.Size(147, 29)
        Me.TextBox_gamma.TabIndex = 45
        Me.TextBox_gamma.Text = "0"
        '
        'Label_Angle
        '
        Me.Label_Angle.AutoSize = True
        Me.Label_Angle.Location = New System.Drawing.Point(51, 138)
        Me.Label_Angle.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Angle.Name = "Label_Angle"
        Me.Label_Angle.Size = New System.Drawing.Size(63, 25)
        Me.Label_Angle.TabIndex = 44
        Me.Label_Angle.Text = "Angle"
        '
        'ComboBox_MemberType
        '
        Me.ComboBox_MemberType.FormattingEnabled = True
        Me.ComboBox_MemberType.Items.AddRange(New Object() {"Steel", "Timber", "Concrete Rectangle"})
        Me.ComboBox_MemberType.Location = New System.Drawing.Point(88, 35)
        Me.ComboBox_MemberType.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_MemberType.Name = "ComboBox_MemberType"
        Me.ComboBox_MemberType.Size = New System.Drawing.Size(244, 32)
        Me.ComboBox_MemberType.TabIndex = 43
        '
        'Label_Type
        '
        Me.Label_Type.AutoSize = True
        Me.Label_Type.Location = New System.Drawing.Point(13, 41)
        Me.Label_Type.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Type.Name = "Label_Type"
        Me.Label_Type.Size = New System.Drawing.Size(57, 25)
        Me.Label_Type.TabIndex = 42
        Me.Label_Type.Text = "Type"
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Location = New System.Drawing.Point(88, 83)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(244, 29)
        Me.TextBox_Name.TabIndex = 41
        Me.TextBox_Name.Text = "0"
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Location = New System.Drawing.Point(13, 89)
        Me.Label_Name.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(64, 25)
        Me.Label_Name.TabIndex = 40
        Me.Label_Name.Text = "Name"
        '
        'GroupBox_ProfileSection
        '
        Me.GroupBox_ProfileSection.Controls.Add(Me.PictureBox_Section)
        Me.GroupBox_ProfileSection.Controls.Add(Me.Label_Section)
        Me.GroupBox_ProfileSection.Controls.Add(Me.Button_SelectProfile)
        Me.GroupBox_ProfileSection.Controls.Add(Me.TextBox_Section)
        Me.GroupBox_ProfileSection.Location = New System.Drawing.Point(22, 223)
        Me.GroupBox_ProfileSection.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_ProfileSection.Name = "GroupBox_ProfileSection"
        Me.GroupBox_ProfileSection.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_ProfileSection.Size = New System.Drawing.Size(352, 194)
        Me.GroupBox_ProfileSection.TabIndex = 42
        Me.GroupBox_ProfileSection.TabStop = False
        Me.GroupBox_ProfileSection.Text = "Section"
        '
        'PictureBox_Section
        '
        Me.PictureBox_Section.Image = CType(resources.GetObject("PictureBox_Section.Image"), System.Drawing.Image)
        Me.PictureBox_Section.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox_Section.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_Section.Name = "PictureBox_Section"
        Me.PictureBox_Section.Size = New System.Drawing.Size(59, 70)
        Me.PictureBox_Section.TabIndex = 7
        Me.PictureBox_Section.TabStop = False
        '
        'Label_Section
        '
        Me.Label_Section.AutoSize = True
        Me.Label_Section.Location = New System.Drawing.Point(6, 105)
        Me.Label_Section.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Section.Name = "Label_Section"
        Me.Label_Section.Size = New System.Drawing.Size(84, 25)
        Me.Label_Section.TabIndex = 6
        Me.Label_Section.Text = "Section:"
        '
        'Button_SelectProfile
        '
        Me.Button_SelectProfile.Location = New System.Drawing.Point(198, 87)
        Me.Button_SelectProfile.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SelectProfile.Name = "Button_SelectProfile"
        Me.Button_SelectProfile.Size = New System.Drawing.Size(138, 42)
        Me.Button_SelectProfile.TabIndex = 5
        Me.Button_SelectProfile.Text = "Select..."
        Me.Button_SelectProfile.UseVisualStyleBackColor = True
        '
        'TextBox_Section
        '
        Me.TextBox_Section.Enabled = False
        Me.TextBox_Section.Location = New System.Drawing.Point(11, 140)
        Me.TextBox_Section.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Section.Name = "TextBox_Section"
        Me.TextBox_Section.Size = New System.Drawing.Size(325, 29)
        Me.TextBox_Section.TabIndex = 4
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
        Me.Button_SelectMaterial.Location = New System.Drawing.Point(198, 72)
        Me.Button_SelectMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SelectMaterial.Name = "Button_SelectMaterial"
        Me.Button_SelectMaterial.Size = New System.Drawing.Size(138, 42)
        Me.Button_SelectMaterial.TabIndex = 10
        Me.Button_SelectMaterial.Text = "Select..."
        Me.Button_SelectMaterial.UseVisualStyleBackColor = True
        '
        'TextBox_Material
        '
        Me.TextBox_Material.Enabled = False
        Me.TextBox_Material.Location = New System.Drawing.Point(11, 126)
        Me.TextBox_Material.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Material.Name = "TextBox_Material"
        Me.TextBox_Material.Size = New System.Drawing.Size(325, 29)
        Me.TextBox_Material.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(37, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'GroupBox_Material
        '
        Me.GroupBox_Material.Controls.Add(Me.Label_Material)
        Me.GroupBox_Material.Controls.Add(Me.Button_SelectMaterial)
        Me.GroupBox_Material.Controls.Add(Me.PictureBox1)
        Me.GroupBox_Material.Controls.Add(Me.TextBox_Material)
        Me.GroupBox_Material.Location = New System.Drawing.Point(22, 428)
        Me.GroupBox_Material.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Material.Name = "GroupBox_Material"
        Me.GroupBox_Material.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Material.Size = New System.Drawing.Size(350, 185)
        Me.GroupBox_Material.TabIndex = 47
        Me.GroupBox_Material.TabStop = False
        Me.GroupBox_Material.Text = "Material"
        '
        'GroupBox_StartAndEndPoint
        '
        Me.GroupBox_StartAndEndPoint.Controls.Add(Me.TextBox_Description)
        Me.GroupBox_StartAndEndPoint.Controls.Add(Me.Button_Draw)
        Me.GroupBox_StartAndEndPoint.Location = New System.Drawing.Point(22, 624)
        Me.GroupBox_StartAndEndPoint.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_StartAndEndPoint.Name = "GroupBox_StartAndEndPoint"
        Me.GroupBox_StartAndEndPoint.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_StartAndEndPoint.Size = New System.Drawing.Size(352, 233)
        Me.GroupBox_StartAndEndPoint.TabIndex = 48
        Me.GroupBox_StartAndEndPoint.TabStop = False
        Me.GroupBox_StartAndEndPoint.Text = "Start and Endpoint"
        '
        'TextBox_Description
        '
        Me.TextBox_Description.Location = New System.Drawing.Point(11, 35)
        Me.TextBox_Description.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Description.Multiline = True
        Me.TextBox_Description.Name = "TextBox_Description"
        Me.TextBox_Description.Size = New System.Drawing.Size(325, 132)
        Me.TextBox_Description.TabIndex = 40
        Me.TextBox_Description.Text = "Define start- and endpoint by clicking gridpoint or nodes in view. Right click to" & _
    " enter coordinates."
        '
        'ImageList_SectionImages
        '
        Me.ImageList_SectionImages.ImageStream = CType(resources.GetObject("ImageList_SectionImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_SectionImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_SectionImages.Images.SetKeyName(0, "SteelSection.png")
        Me.ImageList_SectionImages.Images.SetKeyName(1, "TimberSection.png")
        Me.ImageList_SectionImages.Images.SetKeyName(2, "ConcreteSection.png")
        '
        'frmAddMember
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(396, 890)
        Me.Controls.Add(Me.GroupBox_StartAndEndPoint)
        Me.Controls.Add(Me.GroupBox_Material)
        Me.Controls.Add(Me.GroupBox_ProfileSection)
        Me.Controls.Add(Me.GroupBox_MemberData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 150)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddMember"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "New Member"
        Me.GroupBox_MemberData.ResumeLayout(False)
        Me.GroupBox_MemberData.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ProfileSection.ResumeLayout(False)
        Me.GroupBox_ProfileSection.PerformLayout()
        CType(Me.PictureBox_Section, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Material.ResumeLayout(False)
        Me.GroupBox_Material.PerformLayout()
        Me.GroupBox_StartAndEndPoint.ResumeLayout(False)
        Me.GroupBox_StartAndEndPoint.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_Draw As System.Windows.Forms.Button
    Friend WithEvents GroupBox_MemberData As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents GroupBox_ProfileSection As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox_Section As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Section As System.Windows.Forms.Label
    Friend WithEvents Button_SelectProfile As System.Windows.Forms.Button
    Friend WithEvents TextBox_Section As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Material As System.Windows.Forms.Label
    Friend WithEvents Button_SelectMaterial As System.Windows.Forms.Button
    Friend WithEvents TextBox_Material As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_MemberType As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Type As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_gamma As System.Windows.Forms.TextBox
    Friend WithEvents Label_Angle As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_Material As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_StartAndEndPoint As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Description As System.Windows.Forms.TextBox
    Friend WithEvents ImageList_SectionImages As ImageList
End Class
