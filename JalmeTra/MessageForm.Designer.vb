<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessageForm))
        Me.TextBox_Message = New System.Windows.Forms.TextBox()
        Me.btnAction = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBox_Message
        '
        Me.TextBox_Message.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Message.Location = New System.Drawing.Point(15, 15)
        Me.TextBox_Message.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_Message.Multiline = True
        Me.TextBox_Message.Name = "TextBox_Message"
        Me.TextBox_Message.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_Message.ShortcutsEnabled = False
        Me.TextBox_Message.Size = New System.Drawing.Size(542, 241)
        Me.TextBox_Message.TabIndex = 24
        Me.TextBox_Message.Text = "Error Description..."
        '
        'btnAction
        '
        Me.btnAction.Image = CType(resources.GetObject("btnAction.Image"), System.Drawing.Image)
        Me.btnAction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAction.Location = New System.Drawing.Point(333, 268)
        Me.btnAction.Margin = New System.Windows.Forms.Padding(6)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(224, 42)
        Me.btnAction.TabIndex = 25
        Me.btnAction.Text = "OK"
        Me.btnAction.UseVisualStyleBackColor = True
        '
        'MessageForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(572, 325)
        Me.Controls.Add(Me.btnAction)
        Me.Controls.Add(Me.TextBox_Message)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessageForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_Message As System.Windows.Forms.TextBox
    Friend WithEvents btnAction As System.Windows.Forms.Button
End Class
