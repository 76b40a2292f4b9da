<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMenu
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainMenu))
        Me.Lbl_Version = New System.Windows.Forms.Label()
        Me.LabelApplicationTitle = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.LabelOpen = New System.Windows.Forms.Label()
        Me.LabelSave = New System.Windows.Forms.Label()
        Me.LabelSaveAs = New System.Windows.Forms.Label()
        Me.LabelLicense = New System.Windows.Forms.Label()
        Me.LabelPreferences = New System.Windows.Forms.Label()
        Me.LabelLicensebutton = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelTrussJoint = New System.Windows.Forms.Label()
        Me.ButtonTrussJoint = New System.Windows.Forms.Button()
        Me.Label3DStatics = New System.Windows.Forms.Label()
        Me.Button_3DStatics = New System.Windows.Forms.Button()
        Me.ButtonSaveAs = New System.Windows.Forms.Button()
        Me.ButtonOpen = New System.Windows.Forms.Button()
        Me.ButtonLicense = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonPreferences = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_Version
        '
        Me.Lbl_Version.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_Version.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Version.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Version.Location = New System.Drawing.Point(645, 179)
        Me.Lbl_Version.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Lbl_Version.Name = "Lbl_Version"
        Me.Lbl_Version.Size = New System.Drawing.Size(301, 24)
        Me.Lbl_Version.TabIndex = 9
        Me.Lbl_Version.Text = "File Version"
        '
        'LabelApplicationTitle
        '
        Me.LabelApplicationTitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabelApplicationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelApplicationTitle.Location = New System.Drawing.Point(645, 150)
        Me.LabelApplicationTitle.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelApplicationTitle.Name = "LabelApplicationTitle"
        Me.LabelApplicationTitle.Size = New System.Drawing.Size(165, 37)
        Me.LabelApplicationTitle.TabIndex = 8
        Me.LabelApplicationTitle.Text = "Jigi 2014"
        '
        'LabelCopyright
        '
        Me.LabelCopyright.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCopyright.BackColor = System.Drawing.Color.Transparent
        Me.LabelCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCopyright.ForeColor = System.Drawing.Color.Black
        Me.LabelCopyright.Location = New System.Drawing.Point(645, 207)
        Me.LabelCopyright.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(301, 24)
        Me.LabelCopyright.TabIndex = 10
        Me.LabelCopyright.Text = "Copyright Example Engineering Ltd"
        '
        'LabelOpen
        '
        Me.LabelOpen.Location = New System.Drawing.Point(17, 266)
        Me.LabelOpen.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelOpen.Name = "LabelOpen"
        Me.LabelOpen.Size = New System.Drawing.Size(119, 24)
        Me.LabelOpen.TabIndex = 22
        Me.LabelOpen.Text = "Open"
        Me.LabelOpen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSave
        '
        Me.LabelSave.Location = New System.Drawing.Point(147, 266)
        Me.LabelSave.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelSave.Name = "LabelSave"
        Me.LabelSave.Size = New System.Drawing.Size(119, 24)
        Me.LabelSave.TabIndex = 23
        Me.LabelSave.Text = "Save"
        Me.LabelSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSaveAs
        '
        Me.LabelSaveAs.Location = New System.Drawing.Point(277, 266)
        Me.LabelSaveAs.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelSaveAs.Name = "LabelSaveAs"
        Me.LabelSaveAs.Size = New System.Drawing.Size(119, 24)
        Me.LabelSaveAs.TabIndex = 24
        Me.LabelSaveAs.Text = "Save as..."
        Me.LabelSaveAs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLicense
        '
        Me.LabelLicense.Location = New System.Drawing.Point(645, 234)
        Me.LabelLicense.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelLicense.Name = "LabelLicense"
        Me.LabelLicense.Size = New System.Drawing.Size(119, 24)
        Me.LabelLicense.TabIndex = 26
        Me.LabelLicense.Text = "License"
        Me.LabelLicense.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelPreferences
        '
        Me.LabelPreferences.Location = New System.Drawing.Point(519, 266)
        Me.LabelPreferences.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelPreferences.Name = "LabelPreferences"
        Me.LabelPreferences.Size = New System.Drawing.Size(119, 24)
        Me.LabelPreferences.TabIndex = 27
        Me.LabelPreferences.Text = "Settings"
        Me.LabelPreferences.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLicensebutton
        '
        Me.LabelLicensebutton.Location = New System.Drawing.Point(398, 266)
        Me.LabelLicensebutton.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelLicensebutton.Name = "LabelLicensebutton"
        Me.LabelLicensebutton.Size = New System.Drawing.Size(119, 24)
        Me.LabelLicensebutton.TabIndex = 29
        Me.LabelLicensebutton.Text = "License"
        Me.LabelLicensebutton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.LabelTrussJoint)
        Me.Panel1.Controls.Add(Me.ButtonTrussJoint)
        Me.Panel1.Controls.Add(Me.Label3DStatics)
        Me.Panel1.Controls.Add(Me.Button_3DStatics)
        Me.Panel1.Location = New System.Drawing.Point(4, 294)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(972, 611)
        Me.Panel1.TabIndex = 28
        '
        'LabelTrussJoint
        '
        Me.LabelTrussJoint.BackColor = System.Drawing.Color.Transparent
        Me.LabelTrussJoint.Location = New System.Drawing.Point(249, 238)
        Me.LabelTrussJoint.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelTrussJoint.Name = "LabelTrussJoint"
        Me.LabelTrussJoint.Size = New System.Drawing.Size(167, 24)
        Me.LabelTrussJoint.TabIndex = 25
        Me.LabelTrussJoint.Text = "Truss Joint"
        Me.LabelTrussJoint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonTrussJoint
        '
        Me.ButtonTrussJoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonTrussJoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonTrussJoint.Image = CType(resources.GetObject("ButtonTrussJoint.Image"), System.Drawing.Image)
        Me.ButtonTrussJoint.Location = New System.Drawing.Point(249, 79)
        Me.ButtonTrussJoint.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonTrussJoint.Name = "ButtonTrussJoint"
        Me.ButtonTrussJoint.Size = New System.Drawing.Size(167, 153)
        Me.ButtonTrussJoint.TabIndex = 24
        Me.ButtonTrussJoint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonTrussJoint.UseVisualStyleBackColor = True
        '
        'Label3DStatics
        '
        Me.Label3DStatics.BackColor = System.Drawing.Color.Transparent
        Me.Label3DStatics.Location = New System.Drawing.Point(72, 238)
        Me.Label3DStatics.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3DStatics.Name = "Label3DStatics"
        Me.Label3DStatics.Size = New System.Drawing.Size(167, 24)
        Me.Label3DStatics.TabIndex = 23
        Me.Label3DStatics.Text = "3D Statics"
        Me.Label3DStatics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_3DStatics
        '
        Me.Button_3DStatics.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_3DStatics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button_3DStatics.Image = CType(resources.GetObject("Button_3DStatics.Image"), System.Drawing.Image)
        Me.Button_3DStatics.Location = New System.Drawing.Point(72, 79)
        Me.Button_3DStatics.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_3DStatics.Name = "Button_3DStatics"
        Me.Button_3DStatics.Size = New System.Drawing.Size(167, 153)
        Me.Button_3DStatics.TabIndex = 13
        Me.Button_3DStatics.UseVisualStyleBackColor = True
        '
        'ButtonSaveAs
        '
        Me.ButtonSaveAs.Image = CType(resources.GetObject("ButtonSaveAs.Image"), System.Drawing.Image)
        Me.ButtonSaveAs.Location = New System.Drawing.Point(282, 150)
        Me.ButtonSaveAs.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonSaveAs.Name = "ButtonSaveAs"
        Me.ButtonSaveAs.Size = New System.Drawing.Size(110, 111)
        Me.ButtonSaveAs.TabIndex = 21
        Me.ButtonSaveAs.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonSaveAs.UseVisualStyleBackColor = True
        '
        'ButtonOpen
        '
        Me.ButtonOpen.Image = CType(resources.GetObject("ButtonOpen.Image"), System.Drawing.Image)
        Me.ButtonOpen.Location = New System.Drawing.Point(22, 150)
        Me.ButtonOpen.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(110, 111)
        Me.ButtonOpen.TabIndex = 18
        Me.ButtonOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ButtonOpen.UseVisualStyleBackColor = True
        '
        'ButtonLicense
        '
        Me.ButtonLicense.Image = CType(resources.GetObject("ButtonLicense.Image"), System.Drawing.Image)
        Me.ButtonLicense.Location = New System.Drawing.Point(403, 150)
        Me.ButtonLicense.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonLicense.Name = "ButtonLicense"
        Me.ButtonLicense.Size = New System.Drawing.Size(110, 111)
        Me.ButtonLicense.TabIndex = 17
        Me.ButtonLicense.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonLicense.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Image = CType(resources.GetObject("ButtonSave.Image"), System.Drawing.Image)
        Me.ButtonSave.Location = New System.Drawing.Point(152, 150)
        Me.ButtonSave.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(110, 111)
        Me.ButtonSave.TabIndex = 16
        Me.ButtonSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonPreferences
        '
        Me.ButtonPreferences.Image = CType(resources.GetObject("ButtonPreferences.Image"), System.Drawing.Image)
        Me.ButtonPreferences.Location = New System.Drawing.Point(524, 150)
        Me.ButtonPreferences.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonPreferences.Name = "ButtonPreferences"
        Me.ButtonPreferences.Size = New System.Drawing.Size(110, 111)
        Me.ButtonPreferences.TabIndex = 15
        Me.ButtonPreferences.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonPreferences.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 11)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(961, 127)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'frmMainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(975, 908)
        Me.Controls.Add(Me.LabelLicensebutton)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LabelPreferences)
        Me.Controls.Add(Me.LabelLicense)
        Me.Controls.Add(Me.LabelSaveAs)
        Me.Controls.Add(Me.LabelSave)
        Me.Controls.Add(Me.LabelOpen)
        Me.Controls.Add(Me.ButtonSaveAs)
        Me.Controls.Add(Me.ButtonOpen)
        Me.Controls.Add(Me.ButtonLicense)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonPreferences)
        Me.Controls.Add(Me.LabelCopyright)
        Me.Controls.Add(Me.Lbl_Version)
        Me.Controls.Add(Me.LabelApplicationTitle)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMainMenu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Main Menu"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_Version As System.Windows.Forms.Label
    Friend WithEvents LabelApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Button_3DStatics As System.Windows.Forms.Button
    Friend WithEvents LabelCopyright As System.Windows.Forms.Label
    Friend WithEvents ButtonPreferences As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonLicense As System.Windows.Forms.Button
    Friend WithEvents ButtonOpen As System.Windows.Forms.Button
    Friend WithEvents ButtonSaveAs As System.Windows.Forms.Button
    Friend WithEvents LabelOpen As System.Windows.Forms.Label
    Friend WithEvents LabelSave As System.Windows.Forms.Label
    Friend WithEvents LabelSaveAs As System.Windows.Forms.Label
    Friend WithEvents LabelLicense As System.Windows.Forms.Label
    Friend WithEvents LabelPreferences As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3DStatics As System.Windows.Forms.Label
    Friend WithEvents LabelTrussJoint As System.Windows.Forms.Label
    Friend WithEvents ButtonTrussJoint As System.Windows.Forms.Button
    Friend WithEvents LabelLicensebutton As System.Windows.Forms.Label
End Class
