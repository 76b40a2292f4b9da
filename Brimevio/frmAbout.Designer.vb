<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.LabelCompanyName = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.RichTextBox_Licence = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBoxAgreement = New System.Windows.Forms.GroupBox()
        Me.GroupBoxLicenseInformation = New System.Windows.Forms.GroupBox()
        Me.ButtonFreeTRial = New System.Windows.Forms.Button()
        Me.ButtonBorrowLicense = New System.Windows.Forms.Button()
        Me.ButtonNetworkLicense = New System.Windows.Forms.Button()
        Me.Button_SingleLicense = New System.Windows.Forms.Button()
        Me.TextBox_LicenseInformation = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxAgreement.SuspendLayout()
        Me.GroupBoxLicenseInformation.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Location = New System.Drawing.Point(122, 143)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(79, 25)
        Me.LabelVersion.TabIndex = 10
        Me.LabelVersion.Text = "Version"
        '
        'LabelProductName
        '
        Me.LabelProductName.AutoSize = True
        Me.LabelProductName.Location = New System.Drawing.Point(122, 35)
        Me.LabelProductName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(133, 25)
        Me.LabelProductName.TabIndex = 11
        Me.LabelProductName.Text = "Product name"
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.AutoSize = True
        Me.LabelCompanyName.Location = New System.Drawing.Point(122, 69)
        Me.LabelCompanyName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelCompanyName.Name = "LabelCompanyName"
        Me.LabelCompanyName.Size = New System.Drawing.Size(151, 25)
        Me.LabelCompanyName.TabIndex = 12
        Me.LabelCompanyName.Text = "Company name"
        '
        'LabelCopyright
        '
        Me.LabelCopyright.AutoSize = True
        Me.LabelCopyright.Location = New System.Drawing.Point(122, 106)
        Me.LabelCopyright.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(96, 25)
        Me.LabelCopyright.TabIndex = 13
        Me.LabelCopyright.Text = "Copyright"
        '
        'RichTextBox_Licence
        '
        Me.RichTextBox_Licence.Location = New System.Drawing.Point(11, 35)
        Me.RichTextBox_Licence.Margin = New System.Windows.Forms.Padding(6)
        Me.RichTextBox_Licence.Name = "RichTextBox_Licence"
        Me.RichTextBox_Licence.Size = New System.Drawing.Size(747, 283)
        Me.RichTextBox_Licence.TabIndex = 15
        Me.RichTextBox_Licence.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.LabelProductName)
        Me.GroupBox1.Controls.Add(Me.LabelVersion)
        Me.GroupBox1.Controls.Add(Me.LabelCompanyName)
        Me.GroupBox1.Controls.Add(Me.LabelCopyright)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 21)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox1.Size = New System.Drawing.Size(772, 190)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(23, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(88, 89)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'GroupBoxAgreement
        '
        Me.GroupBoxAgreement.Controls.Add(Me.RichTextBox_Licence)
        Me.GroupBoxAgreement.Location = New System.Drawing.Point(22, 223)
        Me.GroupBoxAgreement.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxAgreement.Name = "GroupBoxAgreement"
        Me.GroupBoxAgreement.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxAgreement.Size = New System.Drawing.Size(772, 332)
        Me.GroupBoxAgreement.TabIndex = 20
        Me.GroupBoxAgreement.TabStop = False
        Me.GroupBoxAgreement.Text = "License Agreement"
        '
        'GroupBoxLicenseInformation
        '
        Me.GroupBoxLicenseInformation.Controls.Add(Me.ButtonFreeTRial)
        Me.GroupBoxLicenseInformation.Controls.Add(Me.ButtonBorrowLicense)
        Me.GroupBoxLicenseInformation.Controls.Add(Me.ButtonNetworkLicense)
        Me.GroupBoxLicenseInformation.Controls.Add(Me.Button_SingleLicense)
        Me.GroupBoxLicenseInformation.Controls.Add(Me.TextBox_LicenseInformation)
        Me.GroupBoxLicenseInformation.Location = New System.Drawing.Point(24, 569)
        Me.GroupBoxLicenseInformation.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBoxLicenseInformation.Name = "GroupBoxLicenseInformation"
        Me.GroupBoxLicenseInformation.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBoxLicenseInformation.Size = New System.Drawing.Size(770, 367)
        Me.GroupBoxLicenseInformation.TabIndex = 21
        Me.GroupBoxLicenseInformation.TabStop = False
        Me.GroupBoxLicenseInformation.Text = "License Information"
        '
        'ButtonFreeTRial
        '
        Me.ButtonFreeTRial.Image = CType(resources.GetObject("ButtonFreeTRial.Image"), System.Drawing.Image)
        Me.ButtonFreeTRial.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonFreeTRial.Location = New System.Drawing.Point(9, 313)
        Me.ButtonFreeTRial.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonFreeTRial.Name = "ButtonFreeTRial"
        Me.ButtonFreeTRial.Size = New System.Drawing.Size(350, 42)
        Me.ButtonFreeTRial.TabIndex = 21
        Me.ButtonFreeTRial.Text = "Trial License get it free"
        Me.ButtonFreeTRial.UseVisualStyleBackColor = True
        '
        'ButtonBorrowLicense
        '
        Me.ButtonBorrowLicense.Image = CType(resources.GetObject("ButtonBorrowLicense.Image"), System.Drawing.Image)
        Me.ButtonBorrowLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonBorrowLicense.Location = New System.Drawing.Point(406, 313)
        Me.ButtonBorrowLicense.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonBorrowLicense.Name = "ButtonBorrowLicense"
        Me.ButtonBorrowLicense.Size = New System.Drawing.Size(350, 42)
        Me.ButtonBorrowLicense.TabIndex = 20
        Me.ButtonBorrowLicense.Text = "Borrow License"
        Me.ButtonBorrowLicense.UseVisualStyleBackColor = True
        '
        'ButtonNetworkLicense
        '
        Me.ButtonNetworkLicense.Image = CType(resources.GetObject("ButtonNetworkLicense.Image"), System.Drawing.Image)
        Me.ButtonNetworkLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonNetworkLicense.Location = New System.Drawing.Point(406, 254)
        Me.ButtonNetworkLicense.Margin = New System.Windows.Forms.Padding(6)
        Me.ButtonNetworkLicense.Name = "ButtonNetworkLicense"
        Me.ButtonNetworkLicense.Size = New System.Drawing.Size(350, 42)
        Me.ButtonNetworkLicense.TabIndex = 18
        Me.ButtonNetworkLicense.Text = "Get Network License..."
        Me.ButtonNetworkLicense.UseVisualStyleBackColor = True
        '
        'Button_SingleLicense
        '
        Me.Button_SingleLicense.Image = CType(resources.GetObject("Button_SingleLicense.Image"), System.Drawing.Image)
        Me.Button_SingleLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_SingleLicense.Location = New System.Drawing.Point(9, 254)
        Me.Button_SingleLicense.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SingleLicense.Name = "Button_SingleLicense"
        Me.Button_SingleLicense.Size = New System.Drawing.Size(350, 42)
        Me.Button_SingleLicense.TabIndex = 17
        Me.Button_SingleLicense.Text = "Define Single License..."
        Me.Button_SingleLicense.UseVisualStyleBackColor = True
        '
        'TextBox_LicenseInformation
        '
        Me.TextBox_LicenseInformation.Location = New System.Drawing.Point(11, 35)
        Me.TextBox_LicenseInformation.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_LicenseInformation.Name = "TextBox_LicenseInformation"
        Me.TextBox_LicenseInformation.Size = New System.Drawing.Size(745, 207)
        Me.TextBox_LicenseInformation.TabIndex = 16
        Me.TextBox_LicenseInformation.Text = ""
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(816, 953)
        Me.Controls.Add(Me.GroupBoxLicenseInformation)
        Me.Controls.Add(Me.GroupBoxAgreement)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.Padding = New System.Windows.Forms.Padding(17)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "License"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxAgreement.ResumeLayout(False)
        Me.GroupBoxLicenseInformation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelProductName As System.Windows.Forms.Label
    Friend WithEvents LabelCompanyName As System.Windows.Forms.Label
    Friend WithEvents LabelCopyright As System.Windows.Forms.Label
    Friend WithEvents RichTextBox_Licence As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxAgreement As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxLicenseInformation As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox_LicenseInformation As System.Windows.Forms.RichTextBox
    Friend WithEvents Button_SingleLicense As System.Windows.Forms.Button
    Friend WithEvents ButtonBorrowLicense As System.Windows.Forms.Button
    Friend WithEvents ButtonNetworkLicense As System.Windows.Forms.Button
    Friend WithEvents ButtonFreeTRial As System.Windows.Forms.Button

End Class
