<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicenseIsExpiring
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicenseIsExpiring))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.Button_ActivateLicense = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(18, 18)
        Me.lblMessage.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(108, 25)
        Me.lblMessage.TabIndex = 5
        Me.lblMessage.Text = "Message..."
        '
        'Button_ActivateLicense
        '
        Me.Button_ActivateLicense.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_ActivateLicense.Image = CType(resources.GetObject("Button_ActivateLicense.Image"), System.Drawing.Image)
        Me.Button_ActivateLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_ActivateLicense.Location = New System.Drawing.Point(266, 127)
        Me.Button_ActivateLicense.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_ActivateLicense.Name = "Button_ActivateLicense"
        Me.Button_ActivateLicense.Size = New System.Drawing.Size(353, 42)
        Me.Button_ActivateLicense.TabIndex = 7
        Me.Button_ActivateLicense.Text = "Activate Existing"
        Me.Button_ActivateLicense.UseVisualStyleBackColor = True
        '
        'frmLicenseIsExpiring
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 184)
        Me.Controls.Add(Me.Button_ActivateLicense)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicenseIsExpiring"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents Button_ActivateLicense As System.Windows.Forms.Button
End Class
