<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertiesNode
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertiesNode))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBox_Name = New System.Windows.Forms.TextBox()
        Me.Label_Node = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_Location = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_z = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_y = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_x = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Location.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(11, 35)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(55, 57)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 55
        Me.PictureBox2.TabStop = False
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Name.Location = New System.Drawing.Point(103, 7)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(292, 29)
        Me.TextBox_Name.TabIndex = 54
        '
        'Label_Node
        '
        Me.Label_Node.AutoSize = True
        Me.Label_Node.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Node.Location = New System.Drawing.Point(9, 13)
        Me.Label_Node.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Node.Name = "Label_Node"
        Me.Label_Node.Size = New System.Drawing.Size(65, 25)
        Me.Label_Node.TabIndex = 51
        Me.Label_Node.Text = "Node:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(491, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 52
        Me.PictureBox1.TabStop = False
        '
        'GroupBox_Location
        '
        Me.GroupBox_Location.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Location.Controls.Add(Me.Label5)
        Me.GroupBox_Location.Controls.Add(Me.Label6)
        Me.GroupBox_Location.Controls.Add(Me.Label7)
        Me.GroupBox_Location.Controls.Add(Me.Label4)
        Me.GroupBox_Location.Controls.Add(Me.TextBox_z)
        Me.GroupBox_Location.Controls.Add(Me.Label3)
        Me.GroupBox_Location.Controls.Add(Me.TextBox_y)
        Me.GroupBox_Location.Controls.Add(Me.Label2)
        Me.GroupBox_Location.Controls.Add(Me.TextBox_x)
        Me.GroupBox_Location.Controls.Add(Me.PictureBox2)
        Me.GroupBox_Location.Location = New System.Drawing.Point(9, 61)
        Me.GroupBox_Location.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Name = "GroupBox_Location"
        Me.GroupBox_Location.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Location.Size = New System.Drawing.Size(554, 194)
        Me.GroupBox_Location.TabIndex = 53
        Me.GroupBox_Location.TabStop = False
        Me.GroupBox_Location.Text = "Location"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(299, 137)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 25)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "[m]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(299, 89)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 25)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "[m]"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(299, 41)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 25)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "[m]"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(72, 137)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 25)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "z"
        '
        'TextBox_z
        '
        Me.TextBox_z.Location = New System.Drawing.Point(105, 131)
        Me.TextBox_z.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_z.Name = "TextBox_z"
        Me.TextBox_z.Size = New System.Drawing.Size(180, 29)
        Me.TextBox_z.TabIndex = 60
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 89)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 25)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "y"
        '
        'TextBox_y
        '
        Me.TextBox_y.Location = New System.Drawing.Point(105, 83)
        Me.TextBox_y.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_y.Name = "TextBox_y"
        Me.TextBox_y.Size = New System.Drawing.Size(180, 29)
        Me.TextBox_y.TabIndex = 58
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(72, 41)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 25)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "x"
        '
        'TextBox_x
        '
        Me.TextBox_x.Location = New System.Drawing.Point(105, 35)
        Me.TextBox_x.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_x.Name = "TextBox_x"
        Me.TextBox_x.Size = New System.Drawing.Size(180, 29)
        Me.TextBox_x.TabIndex = 56
        '
        'PropertiesNode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.TextBox_Name)
        Me.Controls.Add(Me.Label_Node)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox_Location)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "PropertiesNode"
        Me.Size = New System.Drawing.Size(572, 687)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Location.ResumeLayout(False)
        Me.GroupBox_Location.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Node As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_Location As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_z As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_y As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_x As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
