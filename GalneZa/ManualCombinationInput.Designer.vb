<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManualCombinationInput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManualCombinationInput))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label_Name = New System.Windows.Forms.Label()
        Me.Button_Add = New System.Windows.Forms.Button()
        Me.TextBox_Name = New System.Windows.Forms.TextBox()
        Me.TextBox_Number = New System.Windows.Forms.TextBox()
        Me.Label_Number = New System.Windows.Forms.Label()
        Me.Label_Nature = New System.Windows.Forms.Label()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.ComboBox_Natures = New System.Windows.Forms.ComboBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(22, 22)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 66)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Location = New System.Drawing.Point(110, 30)
        Me.Label_Name.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(64, 25)
        Me.Label_Name.TabIndex = 1
        Me.Label_Name.Text = "Name"
        '
        'Button_Add
        '
        Me.Button_Add.Location = New System.Drawing.Point(158, 192)
        Me.Button_Add.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Button_Add.Name = "Button_Add"
        Me.Button_Add.Size = New System.Drawing.Size(141, 44)
        Me.Button_Add.TabIndex = 2
        Me.Button_Add.Text = "OK"
        Me.Button_Add.UseVisualStyleBackColor = True
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Location = New System.Drawing.Point(202, 30)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(244, 29)
        Me.TextBox_Name.TabIndex = 3
        '
        'TextBox_Number
        '
        Me.TextBox_Number.Location = New System.Drawing.Point(202, 78)
        Me.TextBox_Number.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_Number.Name = "TextBox_Number"
        Me.TextBox_Number.Size = New System.Drawing.Size(244, 29)
        Me.TextBox_Number.TabIndex = 5
        '
        'Label_Number
        '
        Me.Label_Number.AutoSize = True
        Me.Label_Number.Location = New System.Drawing.Point(110, 78)
        Me.Label_Number.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Number.Name = "Label_Number"
        Me.Label_Number.Size = New System.Drawing.Size(81, 25)
        Me.Label_Number.TabIndex = 4
        Me.Label_Number.Text = "Number"
        '
        'Label_Nature
        '
        Me.Label_Nature.AutoSize = True
        Me.Label_Nature.Location = New System.Drawing.Point(108, 131)
        Me.Label_Nature.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Nature.Name = "Label_Nature"
        Me.Label_Nature.Size = New System.Drawing.Size(70, 25)
        Me.Label_Nature.TabIndex = 6
        Me.Label_Nature.Text = "Nature"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(310, 192)
        Me.Button_Cancel.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(139, 44)
        Me.Button_Cancel.TabIndex = 7
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'ComboBox_Natures
        '
        Me.ComboBox_Natures.FormattingEnabled = True
        Me.ComboBox_Natures.Location = New System.Drawing.Point(202, 129)
        Me.ComboBox_Natures.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox_Natures.Name = "ComboBox_Natures"
        Me.ComboBox_Natures.Size = New System.Drawing.Size(244, 32)
        Me.ComboBox_Natures.TabIndex = 8
        '
        'ManualCombinationInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(484, 270)
        Me.Controls.Add(Me.ComboBox_Natures)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Label_Nature)
        Me.Controls.Add(Me.TextBox_Number)
        Me.Controls.Add(Me.Label_Number)
        Me.Controls.Add(Me.TextBox_Name)
        Me.Controls.Add(Me.Button_Add)
        Me.Controls.Add(Me.Label_Name)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ManualCombinationInput"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Manual Load Case"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents Button_Add As System.Windows.Forms.Button
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Number As System.Windows.Forms.TextBox
    Friend WithEvents Label_Number As System.Windows.Forms.Label
    Friend WithEvents Label_Nature As System.Windows.Forms.Label
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents ComboBox_Natures As System.Windows.Forms.ComboBox
End Class
