<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddSupport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddSupport))
        Me.CheckBox_RZ = New System.Windows.Forms.CheckBox
        Me.CheckBox_RY = New System.Windows.Forms.CheckBox
        Me.CheckBox_RX = New System.Windows.Forms.CheckBox
        Me.CheckBox_UZ = New System.Windows.Forms.CheckBox
        Me.CheckBox_UY = New System.Windows.Forms.CheckBox
        Me.CheckBox_UX = New System.Windows.Forms.CheckBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.GroupBox_SupportData = New System.Windows.Forms.GroupBox
        Me.TextBox_Name = New System.Windows.Forms.TextBox
        Me.Label_Name = New System.Windows.Forms.Label
        Me.GroupBox_Fixed = New System.Windows.Forms.GroupBox
        Me.GroupBox_Location = New System.Windows.Forms.GroupBox
        Me.Button_Draw = New System.Windows.Forms.Button
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SupportData.SuspendLayout()
        Me.GroupBox_Fixed.SuspendLayout()
        Me.GroupBox_Location.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox_RZ
        '
        Me.CheckBox_RZ.AutoSize = True
        Me.CheckBox_RZ.Checked = True
        Me.CheckBox_RZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RZ.Location = New System.Drawing.Point(198, 77)
        Me.CheckBox_RZ.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RZ.Name = "CheckBox_RZ"
        Me.CheckBox_RZ.Size = New System.Drawing.Size(63, 29)
        Me.CheckBox_RZ.TabIndex = 7
        Me.CheckBox_RZ.Text = "RZ"
        Me.CheckBox_RZ.UseVisualStyleBackColor = True
        '
        'CheckBox_RY
        '
        Me.CheckBox_RY.AutoSize = True
        Me.CheckBox_RY.Checked = True
        Me.CheckBox_RY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RY.Location = New System.Drawing.Point(256, 140)
        Me.CheckBox_RY.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RY.Name = "CheckBox_RY"
        Me.CheckBox_RY.Size = New System.Drawing.Size(64, 29)
        Me.CheckBox_RY.TabIndex = 6
        Me.CheckBox_RY.Text = "RY"
        Me.CheckBox_RY.UseVisualStyleBackColor = True
        '
        'CheckBox_RX
        '
        Me.CheckBox_RX.AutoSize = True
        Me.CheckBox_RX.Checked = True
        Me.CheckBox_RX.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RX.Location = New System.Drawing.Point(14, 161)
        Me.CheckBox_RX.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RX.Name = "CheckBox_RX"
        Me.CheckBox_RX.Size = New System.Drawing.Size(65, 29)
        Me.CheckBox_RX.TabIndex = 5
        Me.CheckBox_RX.Text = "RX"
        Me.CheckBox_RX.UseVisualStyleBackColor = True
        '
        'CheckBox_UZ
        '
        Me.CheckBox_UZ.AutoSize = True
        Me.CheckBox_UZ.Checked = True
        Me.CheckBox_UZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_UZ.Location = New System.Drawing.Point(159, 24)
        Me.CheckBox_UZ.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UZ.Name = "CheckBox_UZ"
        Me.CheckBox_UZ.Size = New System.Drawing.Size(63, 29)
        Me.CheckBox_UZ.TabIndex = 10
        Me.CheckBox_UZ.Text = "TZ"
        Me.CheckBox_UZ.UseVisualStyleBackColor = True
        '
        'CheckBox_UY
        '
        Me.CheckBox_UY.AutoSize = True
        Me.CheckBox_UY.Checked = True
        Me.CheckBox_UY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_UY.Location = New System.Drawing.Point(276, 237)
        Me.CheckBox_UY.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UY.Name = "CheckBox_UY"
        Me.CheckBox_UY.Size = New System.Drawing.Size(64, 29)
        Me.CheckBox_UY.TabIndex = 9
        Me.CheckBox_UY.Text = "TY"
        Me.CheckBox_UY.UseVisualStyleBackColor = True
        '
        'CheckBox_UX
        '
        Me.CheckBox_UX.AutoSize = True
        Me.CheckBox_UX.Checked = True
        Me.CheckBox_UX.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_UX.Location = New System.Drawing.Point(23, 237)
        Me.CheckBox_UX.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UX.Name = "CheckBox_UX"
        Me.CheckBox_UX.Size = New System.Drawing.Size(65, 29)
        Me.CheckBox_UX.TabIndex = 8
        Me.CheckBox_UX.Text = "TX"
        Me.CheckBox_UX.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(74, 60)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(221, 199)
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'GroupBox_SupportData
        '
        Me.GroupBox_SupportData.Controls.Add(Me.TextBox_Name)
        Me.GroupBox_SupportData.Controls.Add(Me.Label_Name)
        Me.GroupBox_SupportData.Location = New System.Drawing.Point(24, 22)
        Me.GroupBox_SupportData.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SupportData.Name = "GroupBox_SupportData"
        Me.GroupBox_SupportData.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SupportData.Size = New System.Drawing.Size(352, 105)
        Me.GroupBox_SupportData.TabIndex = 47
        Me.GroupBox_SupportData.TabStop = False
        Me.GroupBox_SupportData.Text = "Support Data"
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Location = New System.Drawing.Point(94, 35)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(244, 29)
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
        'GroupBox_Fixed
        '
        Me.GroupBox_Fixed.Controls.Add(Me.CheckBox_RX)
        Me.GroupBox_Fixed.Controls.Add(Me.CheckBox_RY)
        Me.GroupBox_Fixed.Controls.Add(Me.CheckBox_RZ)
        Me.GroupBox_Fixed.Controls.Add(Me.CheckBox_UZ)
        Me.GroupBox_Fixed.Controls.Add(Me.CheckBox_UX)
        Me.GroupBox_Fixed.Controls.Add(Me.CheckBox_UY)
        Me.GroupBox_Fixed.Controls.Add(Me.PictureBox2)
        Me.GroupBox_Fixed.Location = New System.Drawing.Point(24, 138)
        Me.GroupBox_Fixed.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Fixed.Name = "GroupBox_Fixed"
        Me.GroupBox_Fixed.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Fixed.Size = New System.Drawing.Size(352, 293)
        Me.GroupBox_Fixed.TabIndex = 48
        Me.GroupBox_Fixed.TabStop = False
        Me.GroupBox_Fixed.Text = "Fixed"
        '
        'GroupBox_Location
        '
        Me.GroupBox_Location.Controls.Add(Me.Button_Draw)
        Me.GroupBox_Location.Location = New System.Drawing.Point(24, 443)
        Me.GroupBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Name = "GroupBox_Location"
        Me.GroupBox_Location.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Size = New System.Drawing.Size(352, 100)
        Me.GroupBox_Location.TabIndex = 49
        Me.GroupBox_Location.TabStop = False
        Me.GroupBox_Location.Text = "Location"
        '
        'Button_Draw
        '
        Me.Button_Draw.Image = CType(resources.GetObject("Button_Draw.Image"), System.Drawing.Image)
        Me.Button_Draw.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Draw.Location = New System.Drawing.Point(19, 34)
        Me.Button_Draw.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Draw.Name = "Button_Draw"
        Me.Button_Draw.Size = New System.Drawing.Size(317, 42)
        Me.Button_Draw.TabIndex = 39
        Me.Button_Draw.Text = "Pick node..."
        Me.Button_Draw.UseVisualStyleBackColor = True
        '
        'frmAddSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(398, 569)
        Me.Controls.Add(Me.GroupBox_Location)
        Me.Controls.Add(Me.GroupBox_Fixed)
        Me.Controls.Add(Me.GroupBox_SupportData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(200, 150)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddSupport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Add Support"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SupportData.ResumeLayout(False)
        Me.GroupBox_SupportData.PerformLayout()
        Me.GroupBox_Fixed.ResumeLayout(False)
        Me.GroupBox_Fixed.PerformLayout()
        Me.GroupBox_Location.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBox_RZ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RY As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RX As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UZ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UY As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UX As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_SupportData As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Fixed As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Location As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Draw As System.Windows.Forms.Button
End Class
