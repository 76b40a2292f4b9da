<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertiesSupport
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertiesSupport))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label_Support = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.Label_Node = New System.Windows.Forms.Label()
        Me.GroupBox_Location = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Node = New System.Windows.Forms.ComboBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_RotationsTranslations = New System.Windows.Forms.GroupBox()
        Me.CheckBox_RX = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RY = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RZ = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UZ = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UX = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UY = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Location.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_RotationsTranslations.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(491, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 47
        Me.PictureBox1.TabStop = False
        '
        'Label_Support
        '
        Me.Label_Support.AutoSize = True
        Me.Label_Support.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Support.Location = New System.Drawing.Point(9, 13)
        Me.Label_Support.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Support.Name = "Label_Support"
        Me.Label_Support.Size = New System.Drawing.Size(87, 25)
        Me.Label_Support.TabIndex = 45
        Me.Label_Support.Text = "Support:"
        '
        'TextBoxName
        '
        Me.TextBoxName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxName.Location = New System.Drawing.Point(103, 7)
        Me.TextBoxName.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(292, 29)
        Me.TextBoxName.TabIndex = 49
        '
        'Label_Node
        '
        Me.Label_Node.AutoSize = True
        Me.Label_Node.Location = New System.Drawing.Point(55, 41)
        Me.Label_Node.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Node.Name = "Label_Node"
        Me.Label_Node.Size = New System.Drawing.Size(59, 25)
        Me.Label_Node.TabIndex = 46
        Me.Label_Node.Text = "Node"
        '
        'GroupBox_Location
        '
        Me.GroupBox_Location.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Location.Controls.Add(Me.ComboBox_Node)
        Me.GroupBox_Location.Controls.Add(Me.PictureBox2)
        Me.GroupBox_Location.Controls.Add(Me.Label_Node)
        Me.GroupBox_Location.Location = New System.Drawing.Point(9, 61)
        Me.GroupBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Name = "GroupBox_Location"
        Me.GroupBox_Location.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Size = New System.Drawing.Size(554, 103)
        Me.GroupBox_Location.TabIndex = 48
        Me.GroupBox_Location.TabStop = False
        Me.GroupBox_Location.Text = "Location"
        '
        'ComboBox_Node
        '
        Me.ComboBox_Node.FormattingEnabled = True
        Me.ComboBox_Node.Location = New System.Drawing.Point(127, 35)
        Me.ComboBox_Node.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_Node.Name = "ComboBox_Node"
        Me.ComboBox_Node.Size = New System.Drawing.Size(259, 32)
        Me.ComboBox_Node.TabIndex = 56
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(46, 37)
        Me.PictureBox2.TabIndex = 55
        Me.PictureBox2.TabStop = False
        '
        'GroupBox_RotationsTranslations
        '
        Me.GroupBox_RotationsTranslations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RX)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RY)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_RZ)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UZ)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UX)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.CheckBox_UY)
        Me.GroupBox_RotationsTranslations.Controls.Add(Me.PictureBox3)
        Me.GroupBox_RotationsTranslations.Location = New System.Drawing.Point(9, 175)
        Me.GroupBox_RotationsTranslations.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_RotationsTranslations.Name = "GroupBox_RotationsTranslations"
        Me.GroupBox_RotationsTranslations.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_RotationsTranslations.Size = New System.Drawing.Size(554, 506)
        Me.GroupBox_RotationsTranslations.TabIndex = 50
        Me.GroupBox_RotationsTranslations.TabStop = False
        Me.GroupBox_RotationsTranslations.Text = "Fixed Rotations, Translations"
        '
        'CheckBox_RX
        '
        Me.CheckBox_RX.AutoSize = True
        Me.CheckBox_RX.Checked = True
        Me.CheckBox_RX.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RX.Location = New System.Drawing.Point(46, 226)
        Me.CheckBox_RX.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RX.Name = "CheckBox_RX"
        Me.CheckBox_RX.Size = New System.Drawing.Size(65, 29)
        Me.CheckBox_RX.TabIndex = 60
        Me.CheckBox_RX.Text = "RX"
        Me.CheckBox_RX.UseVisualStyleBackColor = True
        '
        'CheckBox_RY
        '
        Me.CheckBox_RY.AutoSize = True
        Me.CheckBox_RY.Checked = True
        Me.CheckBox_RY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RY.Location = New System.Drawing.Point(288, 205)
        Me.CheckBox_RY.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RY.Name = "CheckBox_RY"
        Me.CheckBox_RY.Size = New System.Drawing.Size(64, 29)
        Me.CheckBox_RY.TabIndex = 61
        Me.CheckBox_RY.Text = "RY"
        Me.CheckBox_RY.UseVisualStyleBackColor = True
        '
        'CheckBox_RZ
        '
        Me.CheckBox_RZ.AutoSize = True
        Me.CheckBox_RZ.Checked = True
        Me.CheckBox_RZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RZ.Location = New System.Drawing.Point(230, 142)
        Me.CheckBox_RZ.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_RZ.Name = "CheckBox_RZ"
        Me.CheckBox_RZ.Size = New System.Drawing.Size(63, 29)
        Me.CheckBox_RZ.TabIndex = 62
        Me.CheckBox_RZ.Text = "RZ"
        Me.CheckBox_RZ.UseVisualStyleBackColor = True
        '
        'CheckBox_UZ
        '
        Me.CheckBox_UZ.AutoSize = True
        Me.CheckBox_UZ.Checked = True
        Me.CheckBox_UZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_UZ.Location = New System.Drawing.Point(191, 89)
        Me.CheckBox_UZ.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UZ.Name = "CheckBox_UZ"
        Me.CheckBox_UZ.Size = New System.Drawing.Size(63, 29)
        Me.CheckBox_UZ.TabIndex = 65
        Me.CheckBox_UZ.Text = "TZ"
        Me.CheckBox_UZ.UseVisualStyleBackColor = True
        '
        'CheckBox_UX
        '
        Me.CheckBox_UX.AutoSize = True
        Me.CheckBox_UX.Checked = True
        Me.CheckBox_UX.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_UX.Location = New System.Drawing.Point(55, 302)
        Me.CheckBox_UX.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UX.Name = "CheckBox_UX"
        Me.CheckBox_UX.Size = New System.Drawing.Size(65, 29)
        Me.CheckBox_UX.TabIndex = 63
        Me.CheckBox_UX.Text = "TX"
        Me.CheckBox_UX.UseVisualStyleBackColor = True
        '
        'CheckBox_UY
        '
        Me.CheckBox_UY.AutoSize = True
        Me.CheckBox_UY.Checked = True
        Me.CheckBox_UY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_UY.Location = New System.Drawing.Point(308, 302)
        Me.CheckBox_UY.Margin = New System.Windows.Forms.Padding(6)
        Me.CheckBox_UY.Name = "CheckBox_UY"
        Me.CheckBox_UY.Size = New System.Drawing.Size(64, 29)
        Me.CheckBox_UY.TabIndex = 64
        Me.CheckBox_UY.Text = "TY"
        Me.CheckBox_UY.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(106, 125)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(221, 199)
        Me.PictureBox3.TabIndex = 66
        Me.PictureBox3.TabStop = False
        '
        'PropertiesSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_RotationsTranslations)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label_Support)
        Me.Controls.Add(Me.GroupBox_Location)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "PropertiesSupport"
        Me.Size = New System.Drawing.Size(572, 687)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Location.ResumeLayout(False)
        Me.GroupBox_Location.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_RotationsTranslations.ResumeLayout(False)
        Me.GroupBox_RotationsTranslations.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Support As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents Label_Node As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Location As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_RotationsTranslations As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Node As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox_RX As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RY As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_RZ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UZ As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UX As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_UY As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox

End Class
