<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNetworkLicenseWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNetworkLicenseWizard))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.TextBox_Port = New System.Windows.Forms.TextBox()
        Me.LabelServer = New System.Windows.Forms.Label()
        Me.TextBox_ServerName = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.Button_Next = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelPort)
        Me.Panel1.Controls.Add(Me.TextBox_Port)
        Me.Panel1.Controls.Add(Me.LabelServer)
        Me.Panel1.Controls.Add(Me.TextBox_ServerName)
        Me.Panel1.Location = New System.Drawing.Point(22, 22)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(605, 127)
        Me.Panel1.TabIndex = 6
        '
        'LabelPort
        '
        Me.LabelPort.AutoSize = True
        Me.LabelPort.Location = New System.Drawing.Point(6, 72)
        Me.LabelPort.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(47, 25)
        Me.LabelPort.TabIndex = 7
        Me.LabelPort.Text = "Port"
        '
        'TextBox_Port
        '
        Me.TextBox_Port.Location = New System.Drawing.Point(185, 68)
        Me.TextBox_Port.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Port.Name = "TextBox_Port"
        Me.TextBox_Port.Size = New System.Drawing.Size(398, 29)
        Me.TextBox_Port.TabIndex = 6
        Me.TextBox_Port.Text = "5053"
        '
        'LabelServer
        '
        Me.LabelServer.AutoSize = True
        Me.LabelServer.Location = New System.Drawing.Point(6, 20)
        Me.LabelServer.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelServer.Name = "LabelServer"
        Me.LabelServer.Size = New System.Drawing.Size(124, 25)
        Me.LabelServer.TabIndex = 5
        Me.LabelServer.Text = "Server name"
        '
        'TextBox_ServerName
        '
        Me.TextBox_ServerName.Location = New System.Drawing.Point(185, 17)
        Me.TextBox_ServerName.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_ServerName.Name = "TextBox_ServerName"
        Me.TextBox_ServerName.Size = New System.Drawing.Size(398, 29)
        Me.TextBox_ServerName.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelMessage)
        Me.Panel2.Location = New System.Drawing.Point(22, 161)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(605, 81)
        Me.Panel2.TabIndex = 7
        Me.Panel2.Visible = False
        '
        'LabelMessage
        '
        Me.LabelMessage.AutoSize = True
        Me.LabelMessage.Location = New System.Drawing.Point(6, 22)
        Me.LabelMessage.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(386, 25)
        Me.LabelMessage.TabIndex = 0
        Me.LabelMessage.Text = "Successfully connected to a license server!"
        '
        'Button_Next
        '
        Me.Button_Next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Next.Image = CType(resources.GetObject("Button_Next.Image"), System.Drawing.Image)
        Me.Button_Next.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button_Next.Location = New System.Drawing.Point(356, 199)
        Me.Button_Next.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_Next.Name = "Button_Next"
        Me.Button_Next.Size = New System.Drawing.Size(260, 42)
        Me.Button_Next.TabIndex = 8
        Me.Button_Next.Text = "Next"
        Me.Button_Next.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrevious.Location = New System.Drawing.Point(15, 199)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(6)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(260, 42)
        Me.btnPrevious.TabIndex = 9
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'frmNetworkLicenseWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(631, 256)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.Button_Next)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNetworkLicenseWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Connect to a network license server"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents TextBox_Port As System.Windows.Forms.TextBox
    Friend WithEvents LabelServer As System.Windows.Forms.Label
    Friend WithEvents TextBox_ServerName As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents Button_Next As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
End Class
