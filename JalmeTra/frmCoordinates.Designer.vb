<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoordinates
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCoordinates))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox_Relative = New System.Windows.Forms.CheckBox()
        Me.LabelZ = New System.Windows.Forms.Label()
        Me.TextBox_x = New System.Windows.Forms.TextBox()
        Me.LabelY = New System.Windows.Forms.Label()
        Me.LabelX = New System.Windows.Forms.Label()
        Me.TextBox_z = New System.Windows.Forms.TextBox()
        Me.TextBox_y = New System.Windows.Forms.TextBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(162, 158)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 25)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "[m]"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(162, 108)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 25)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "[m]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(162, 64)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 25)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "[m]"
        '
        'CheckBox_Relative
        '
        Me.CheckBox_Relative.AutoSize = True
        Me.CheckBox_Relative.Location = New System.Drawing.Point(15, 15)
        Me.CheckBox_Relative.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_Relative.Name = "CheckBox_Relative"
        Me.CheckBox_Relative.Size = New System.Drawing.Size(68, 29)
        Me.CheckBox_Relative.TabIndex = 17
        Me.CheckBox_Relative.Text = " dX"
        Me.CheckBox_Relative.UseVisualStyleBackColor = True
        '
        'LabelZ
        '
        Me.LabelZ.AutoSize = True
        Me.LabelZ.Location = New System.Drawing.Point(15, 158)
        Me.LabelZ.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelZ.Name = "LabelZ"
        Me.LabelZ.Size = New System.Drawing.Size(24, 25)
        Me.LabelZ.TabIndex = 19
        Me.LabelZ.Text = "Z"
        '
        'TextBox_x
        '
        Me.TextBox_x.Location = New System.Drawing.Point(59, 59)
        Me.TextBox_x.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_x.Name = "TextBox_x"
        Me.TextBox_x.Size = New System.Drawing.Size(88, 29)
        Me.TextBox_x.TabIndex = 13
        Me.TextBox_x.Text = "0"
        Me.TextBox_x.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelY
        '
        Me.LabelY.AutoSize = True
        Me.LabelY.Location = New System.Drawing.Point(15, 108)
        Me.LabelY.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelY.Name = "LabelY"
        Me.LabelY.Size = New System.Drawing.Size(25, 25)
        Me.LabelY.TabIndex = 18
        Me.LabelY.Text = "Y"
        '
        'LabelX
        '
        Me.LabelX.AutoSize = True
        Me.LabelX.Location = New System.Drawing.Point(15, 59)
        Me.LabelX.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelX.Name = "LabelX"
        Me.LabelX.Size = New System.Drawing.Size(26, 25)
        Me.LabelX.TabIndex = 14
        Me.LabelX.Text = "X"
        '
        'TextBox_z
        '
        Me.TextBox_z.Location = New System.Drawing.Point(59, 158)
        Me.TextBox_z.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_z.Name = "TextBox_z"
        Me.TextBox_z.Size = New System.Drawing.Size(88, 29)
        Me.TextBox_z.TabIndex = 16
        Me.TextBox_z.Text = "0"
        Me.TextBox_z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox_y
        '
        Me.TextBox_y.Location = New System.Drawing.Point(59, 108)
        Me.TextBox_y.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_y.Name = "TextBox_y"
        Me.TextBox_y.Size = New System.Drawing.Size(88, 29)
        Me.TextBox_y.TabIndex = 15
        Me.TextBox_y.Text = "0"
        Me.TextBox_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button_OK
        '
        Me.Button_OK.Image = CType(resources.GetObject("Button_OK.Image"), System.Drawing.Image)
        Me.Button_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_OK.Location = New System.Drawing.Point(19, 214)
        Me.Button_OK.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(180, 42)
        Me.Button_OK.TabIndex = 20
        Me.Button_OK.Text = "OK"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'frmCoordinates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(218, 265)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.CheckBox_Relative)
        Me.Controls.Add(Me.LabelZ)
        Me.Controls.Add(Me.TextBox_x)
        Me.Controls.Add(Me.LabelY)
        Me.Controls.Add(Me.LabelX)
        Me.Controls.Add(Me.TextBox_z)
        Me.Controls.Add(Me.TextBox_y)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCoordinates"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents CheckBox_Relative As System.Windows.Forms.CheckBox
    Friend WithEvents LabelZ As System.Windows.Forms.Label
    Friend WithEvents TextBox_x As System.Windows.Forms.TextBox
    Friend WithEvents LabelY As System.Windows.Forms.Label
    Friend WithEvents LabelX As System.Windows.Forms.Label
    Friend WithEvents TextBox_z As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_y As System.Windows.Forms.TextBox
End Class
