<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSingleLicenseWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSingleLicenseWizard))
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.Panel0 = New System.Windows.Forms.Panel()
        Me.RadioButton_ActivateFile = New System.Windows.Forms.RadioButton()
        Me.RadioButton_ActivateActivationKey = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelActivationKey = New System.Windows.Forms.Label()
        Me.TextBox_ActivationKey = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.LabelFileLocation = New System.Windows.Forms.Label()
        Me.TextBox_LicenseFile = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LabelFinished = New System.Windows.Forms.Label()
        Me.Panel0.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrevious.Location = New System.Drawing.Point(17, 199)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(6)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(260, 42)
        Me.btnPrevious.TabIndex = 2
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Enabled = False
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNext.Location = New System.Drawing.Point(360, 199)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(6)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(260, 42)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'Panel0
        '
        Me.Panel0.Controls.Add(Me.RadioButton_ActivateFile)
        Me.Panel0.Controls.Add(Me.RadioButton_ActivateActivationKey)
        Me.Panel0.Location = New System.Drawing.Point(17, 241)
        Me.Panel0.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel0.Name = "Panel0"
        Me.Panel0.Size = New System.Drawing.Size(603, 98)
        Me.Panel0.TabIndex = 4
        '
        'RadioButton_ActivateFile
        '
        Me.RadioButton_ActivateFile.AutoSize = True
        Me.RadioButton_ActivateFile.Location = New System.Drawing.Point(6, 48)
        Me.RadioButton_ActivateFile.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButton_ActivateFile.Name = "RadioButton_ActivateFile"
        Me.RadioButton_ActivateFile.Size = New System.Drawing.Size(333, 29)
        Me.RadioButton_ActivateFile.TabIndex = 3
        Me.RadioButton_ActivateFile.Text = "Activate using a signed license file"
        Me.RadioButton_ActivateFile.UseVisualStyleBackColor = True
        '
        'RadioButton_ActivateActivationKey
        '
        Me.RadioButton_ActivateActivationKey.AutoSize = True
        Me.RadioButton_ActivateActivationKey.Checked = True
        Me.RadioButton_ActivateActivationKey.Location = New System.Drawing.Point(6, 6)
        Me.RadioButton_ActivateActivationKey.Margin = New System.Windows.Forms.Padding(6)
        Me.RadioButton_ActivateActivationKey.Name = "RadioButton_ActivateActivationKey"
        Me.RadioButton_ActivateActivationKey.Size = New System.Drawing.Size(316, 29)
        Me.RadioButton_ActivateActivationKey.TabIndex = 2
        Me.RadioButton_ActivateActivationKey.TabStop = True
        Me.RadioButton_ActivateActivationKey.Text = "Activate using an Activation Key"
        Me.RadioButton_ActivateActivationKey.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelActivationKey)
        Me.Panel1.Controls.Add(Me.TextBox_ActivationKey)
        Me.Panel1.Location = New System.Drawing.Point(17, 22)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(603, 129)
        Me.Panel1.TabIndex = 5
        Me.Panel1.Visible = False
        '
        'LabelActivationKey
        '
        Me.LabelActivationKey.AutoSize = True
        Me.LabelActivationKey.Location = New System.Drawing.Point(9, 18)
        Me.LabelActivationKey.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelActivationKey.Name = "LabelActivationKey"
        Me.LabelActivationKey.Size = New System.Drawing.Size(133, 25)
        Me.LabelActivationKey.TabIndex = 5
        Me.LabelActivationKey.Text = "Activation key"
        '
        'TextBox_ActivationKey
        '
        Me.TextBox_ActivationKey.Location = New System.Drawing.Point(4, 49)
        Me.TextBox_ActivationKey.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_ActivationKey.Name = "TextBox_ActivationKey"
        Me.TextBox_ActivationKey.Size = New System.Drawing.Size(590, 29)
        Me.TextBox_ActivationKey.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnBrowse)
        Me.Panel2.Controls.Add(Me.LabelFileLocation)
        Me.Panel2.Controls.Add(Me.TextBox_LicenseFile)
        Me.Panel2.Location = New System.Drawing.Point(17, 461)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(603, 130)
        Me.Panel2.TabIndex = 6
        Me.Panel2.Visible = False
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(405, 88)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(6)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(189, 42)
        Me.btnBrowse.TabIndex = 5
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'LabelFileLocation
        '
        Me.LabelFileLocation.AutoSize = True
        Me.LabelFileLocation.Location = New System.Drawing.Point(6, 4)
        Me.LabelFileLocation.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFileLocation.Name = "LabelFileLocation"
        Me.LabelFileLocation.Size = New System.Drawing.Size(329, 25)
        Me.LabelFileLocation.TabIndex = 4
        Me.LabelFileLocation.Text = "Specify the location of the license file"
        '
        'TextBox_LicenseFile
        '
        Me.TextBox_LicenseFile.Location = New System.Drawing.Point(4, 35)
        Me.TextBox_LicenseFile.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_LicenseFile.Name = "TextBox_LicenseFile"
        Me.TextBox_LicenseFile.Size = New System.Drawing.Size(590, 29)
        Me.TextBox_LicenseFile.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LabelFinished)
        Me.Panel3.Location = New System.Drawing.Point(17, 350)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(603, 100)
        Me.Panel3.TabIndex = 7
        Me.Panel3.Visible = False
        '
        'LabelFinished
        '
        Me.LabelFinished.AutoSize = True
        Me.LabelFinished.Location = New System.Drawing.Point(6, 39)
        Me.LabelFinished.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelFinished.Name = "LabelFinished"
        Me.LabelFinished.Size = New System.Drawing.Size(377, 25)
        Me.LabelFinished.TabIndex = 0
        Me.LabelFinished.Text = "You have successfully activated a license!"
        '
        'frmSingleLicenseWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(631, 256)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel0)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSingleLicenseWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brimevio License Wizard"
        Me.Panel0.ResumeLayout(False)
        Me.Panel0.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Panel0 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_ActivateFile As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_ActivateActivationKey As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelActivationKey As System.Windows.Forms.Label
    Friend WithEvents TextBox_ActivationKey As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents LabelFileLocation As System.Windows.Forms.Label
    Friend WithEvents TextBox_LicenseFile As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelFinished As System.Windows.Forms.Label
End Class
