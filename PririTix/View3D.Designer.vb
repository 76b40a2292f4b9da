<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class View3D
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(View3D))
        Me.pic = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip_Cancel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_Cancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip_Delete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip_Edit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip_Cancel.SuspendLayout()
        Me.ContextMenuStrip_Delete.SuspendLayout()
        Me.ContextMenuStrip_Edit.SuspendLayout()
        Me.SuspendLayout()
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.White
        Me.pic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic.Location = New System.Drawing.Point(0, 0)
        Me.pic.Margin = New System.Windows.Forms.Padding(6)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(1082, 748)
        Me.pic.TabIndex = 1
        Me.pic.TabStop = False
        '
        'ContextMenuStrip_Cancel
        '
        Me.ContextMenuStrip_Cancel.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.ContextMenuStrip_Cancel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Cancel})
        Me.ContextMenuStrip_Cancel.Name = "ContextMenuStrip_Cancel"
        Me.ContextMenuStrip_Cancel.Size = New System.Drawing.Size(168, 38)
        '
        'ToolStripMenuItem_Cancel
        '
        Me.ToolStripMenuItem_Cancel.Image = CType(resources.GetObject("ToolStripMenuItem_Cancel.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem_Cancel.Name = "ToolStripMenuItem_Cancel"
        Me.ToolStripMenuItem_Cancel.Size = New System.Drawing.Size(167, 34)
        Me.ToolStripMenuItem_Cancel.Text = "Cancel"
        '
        'ContextMenuStrip_Delete
        '
        Me.ContextMenuStrip_Delete.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.ContextMenuStrip_Delete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem})
        Me.ContextMenuStrip_Delete.Name = "ContextMenuStrip_Delete"
        Me.ContextMenuStrip_Delete.Size = New System.Drawing.Size(166, 38)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(165, 34)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ContextMenuStrip_Edit
        '
        Me.ContextMenuStrip_Edit.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.ContextMenuStrip_Edit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem1, Me.ToolStripSeparator1, Me.CopyToolStripMenuItem})
        Me.ContextMenuStrip_Edit.Name = "ContextMenuStrip_Edit"
        Me.ContextMenuStrip_Edit.Size = New System.Drawing.Size(241, 116)
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Image = CType(resources.GetObject("DeleteToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(240, 34)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(237, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(240, 34)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'View3D
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.pic)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "View3D"
        Me.Size = New System.Drawing.Size(1082, 748)
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip_Cancel.ResumeLayout(False)
        Me.ContextMenuStrip_Delete.ResumeLayout(False)
        Me.ContextMenuStrip_Edit.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip_Cancel As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem_Cancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip_Delete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip_Edit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
