<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrialLicense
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrialLicense))
        Me.LabelEmail = New System.Windows.Forms.Label()
        Me.LabelPhone = New System.Windows.Forms.Label()
        Me.TextBox_Email = New System.Windows.Forms.TextBox()
        Me.TextBox_Telephone = New System.Windows.Forms.TextBox()
        Me.Button_Activate = New System.Windows.Forms.Button()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.TextBox_Name = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'LabelEmail
        '
        Me.LabelEmail.AutoSize = True
        Me.LabelEmail.Location = New System.Drawing.Point(10, 120)
        Me.LabelEmail.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelEmail.Name = "LabelEmail"
        Me.LabelEmail.Size = New System.Drawing.Size(58, 25)
        Me.LabelEmail.TabIndex = 6
        Me.LabelEmail.Text = "email"
        '
        'LabelPhone
        '
        Me.LabelPhone.AutoSize = True
        Me.LabelPhone.Location = New System.Drawing.Point(10, 76)
        Me.LabelPhone.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelPhone.Name = "LabelPhone"
        Me.LabelPhone.Size = New System.Drawing.Size(69, 25)
        Me.LabelPhone.TabIndex = 5
        Me.LabelPhone.Text = "Phone"
        '
        'TextBox_Email
        '
        Me.TextBox_Email.Location = New System.Drawing.Point(158, 117)
        Me.TextBox_Email.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Email.Name = "TextBox_Email"
        Me.TextBox_Email.Size = New System.Drawing.Size(458, 29)
        Me.TextBox_Email.TabIndex = 2
        '
        'TextBox_Telephone
        '
        Me.TextBox_Telephone.Location = New System.Drawing.Point(158, 72)
        Me.TextBox_Telephone.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Telephone.Name = "TextBox_Telephone"
        Me.TextBox_Telephone.Size = New System.Drawing.Size(458, 29)
        Me.TextBox_Telephone.TabIndex = 1
        '
        'Button_Activate
        '
        Me.Button_Activate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Activate.Image = CType(resources.GetObject("Button_Activate.Image"), System.Drawing.Image)
        Me.Button_Activate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Activate.Location = New System.Drawing.Point(158, 179)
        Me.Button_Activate.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Activate.Name = "Button_Activate"
        Me.Button_Activate.Size = New System.Drawing.Size(458, 42)
        Me.Button_Activate.TabIndex = 3
        Me.Button_Activate.Text = "Get Free Trial License..."
        Me.Button_Activate.UseVisualStyleBackColor = True
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(10, 30)
        Me.LabelName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(64, 25)
        Me.LabelName.TabIndex = 1
        Me.LabelName.Text = "Name"
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Location = New System.Drawing.Point(158, 27)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(458, 29)
        Me.TextBox_Name.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Activate_green_A.png")
        Me.ImageList1.Images.SetKeyName(1, "Activate_green_A_light.png")
        '
        'frmTrialLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 256)
        Me.Controls.Add(Me.LabelEmail)
        Me.Controls.Add(Me.LabelPhone)
        Me.Controls.Add(Me.TextBox_Name)
        Me.Controls.Add(Me.TextBox_Email)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.TextBox_Telephone)
        Me.Controls.Add(Me.Button_Activate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrialLicense"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trial License"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Email As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Button_Activate As System.Windows.Forms.Button
    Friend WithEvents TextBox_Telephone As System.Windows.Forms.TextBox
    Friend WithEvents LabelEmail As System.Windows.Forms.Label
    Friend WithEvents LabelPhone As System.Windows.Forms.Label
    Friend WithEvents LabelName As System.Windows.Forms.Label
End Class
