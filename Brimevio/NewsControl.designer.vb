<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewsControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewsControl))
        Me.PanelBrowser = New System.Windows.Forms.Panel()
        Me.ToolStripDesingModuleButtoms = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonMainMenu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDesingModuleButtoms.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBrowser
        '
        Me.PanelBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelBrowser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBrowser.Location = New System.Drawing.Point(4, 133)
        Me.PanelBrowser.Name = "PanelBrowser"
        Me.PanelBrowser.Size = New System.Drawing.Size(1709, 653)
        Me.PanelBrowser.TabIndex = 0
        '
        'ToolStripDesingModuleButtoms
        '
        Me.ToolStripDesingModuleButtoms.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripDesingModuleButtoms.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStripDesingModuleButtoms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonMainMenu, Me.ToolStripButtonClose})
        Me.ToolStripDesingModuleButtoms.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripDesingModuleButtoms.Name = "ToolStripDesingModuleButtoms"
        Me.ToolStripDesingModuleButtoms.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStripDesingModuleButtoms.Size = New System.Drawing.Size(1716, 85)
        Me.ToolStripDesingModuleButtoms.TabIndex = 2
        Me.ToolStripDesingModuleButtoms.Text = "ToolStrip1"
        '
        'ToolStripButtonMainMenu
        '
        Me.ToolStripButtonMainMenu.Image = CType(resources.GetObject("ToolStripButtonMainMenu.Image"), System.Drawing.Image)
        Me.ToolStripButtonMainMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonMainMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMainMenu.Margin = New System.Windows.Forms.Padding(0, 1, 50, 2)
        Me.ToolStripButtonMainMenu.Name = "ToolStripButtonMainMenu"
        Me.ToolStripButtonMainMenu.Size = New System.Drawing.Size(124, 82)
        Me.ToolStripButtonMainMenu.Text = "Main Menu"
        Me.ToolStripButtonMainMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonClose.Enabled = False
        Me.ToolStripButtonClose.Image = CType(resources.GetObject("ToolStripButtonClose.Image"), System.Drawing.Image)
        Me.ToolStripButtonClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(67, 82)
        Me.ToolStripButtonClose.Text = "Close"
        Me.ToolStripButtonClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButtonClose.ToolTipText = "Close"
        '
        'NewsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStripDesingModuleButtoms)
        Me.Controls.Add(Me.PanelBrowser)
        Me.Name = "NewsControl"
        Me.Size = New System.Drawing.Size(1716, 775)
        Me.ToolStripDesingModuleButtoms.ResumeLayout(False)
        Me.ToolStripDesingModuleButtoms.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelBrowser As System.Windows.Forms.Panel
    Friend WithEvents ToolStripDesingModuleButtoms As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonMainMenu As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton

End Class
