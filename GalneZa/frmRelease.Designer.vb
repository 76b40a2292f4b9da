<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelease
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelease))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox_UX = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UY = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UZ = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RZ = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RY = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RX = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(22, 22)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(95, 72)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(209, 22)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(92, 74)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'CheckBox_UX
        '
        Me.CheckBox_UX.AutoSize = True
        Me.CheckBox_UX.Location = New System.Drawing.Point(18, 105)
        Me.CheckBox_UX.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_UX.Name = "CheckBox_UX"
        Me.CheckBox_UX.Size = New System.Drawing.Size(154, 29)
        Me.CheckBox_UX.TabIndex = 15
        Me.CheckBox_UX.Text = "Translation X"
        Me.CheckBox_UX.UseVisualStyleBackColor = True
        '
        'CheckBox_UY
        '
        Me.CheckBox_UY.AutoSize = True
        Me.CheckBox_UY.Location = New System.Drawing.Point(18, 148)
        Me.CheckBox_UY.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_UY.Name = "CheckBox_UY"
        Me.CheckBox_UY.Size = New System.Drawing.Size(153, 29)
        Me.CheckBox_UY.TabIndex = 16
        Me.CheckBox_UY.Text = "Translation Y"
        Me.CheckBox_UY.UseVisualStyleBackColor = True
        '
        'CheckBox_UZ
        '
        Me.CheckBox_UZ.AutoSize = True
        Me.CheckBox_UZ.Location = New System.Drawing.Point(18, 190)
        Me.CheckBox_UZ.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_UZ.Name = "CheckBox_UZ"
        Me.CheckBox_UZ.Size = New System.Drawing.Size(152, 29)
        Me.CheckBox_UZ.TabIndex = 17
        Me.CheckBox_UZ.Text = "Translation Z"
        Me.CheckBox_UZ.UseVisualStyleBackColor = True
        '
        'CheckBox_RZ
        '
        Me.CheckBox_RZ.AutoSize = True
        Me.CheckBox_RZ.Location = New System.Drawing.Point(209, 192)
        Me.CheckBox_RZ.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_RZ.Name = "CheckBox_RZ"
        Me.CheckBox_RZ.Size = New System.Drawing.Size(126, 29)
        Me.CheckBox_RZ.TabIndex = 20
        Me.CheckBox_RZ.Text = "Rotation Z"
        Me.CheckBox_RZ.UseVisualStyleBackColor = True
        '
        'CheckBox_RY
        '
        Me.CheckBox_RY.AutoSize = True
        Me.CheckBox_RY.Location = New System.Drawing.Point(209, 150)
        Me.CheckBox_RY.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_RY.Name = "CheckBox_RY"
        Me.CheckBox_RY.Size = New System.Drawing.Size(127, 29)
        Me.CheckBox_RY.TabIndex = 19
        Me.CheckBox_RY.Text = "Rotation Y"
        Me.CheckBox_RY.UseVisualStyleBackColor = True
        '
        'CheckBox_RX
        '
        Me.CheckBox_RX.AutoSize = True
        Me.CheckBox_RX.Location = New System.Drawing.Point(209, 107)
        Me.CheckBox_RX.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_RX.Name = "CheckBox_RX"
        Me.CheckBox_RX.Size = New System.Drawing.Size(128, 29)
        Me.CheckBox_RX.TabIndex = 18
        Me.CheckBox_RX.Text = "Rotation X"
        Me.CheckBox_RX.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(22, 242)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(165, 42)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(211, 242)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(165, 42)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmRelease
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(398, 306)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.CheckBox_RZ)
        Me.Controls.Add(Me.CheckBox_RY)
        Me.Controls.Add(Me.CheckBox_RX)
        Me.Controls.Add(Me.CheckBox_UZ)
        Me.Controls.Add(Me.CheckBox_UY)
        Me.Controls.Add(Me.CheckBox_UX)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelease"
        Me.Text = "Release"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox_UX As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UY As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UZ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RZ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RY As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RX As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
