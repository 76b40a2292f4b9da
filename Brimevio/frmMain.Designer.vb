<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	
	Public Sub New()
		MyBase.New()
        My.Application.MinimumSplashScreenDisplayTime = 5000
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
	Friend WithEvents ImageList_General As System.Windows.Forms.ImageList
    Friend WithEvents TabControl_Documents As System.Windows.Forms.TabControl
#End Region
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ImageList_General = New System.Windows.Forms.ImageList(components)
        Me.TabControl_Documents = New System.Windows.Forms.TabControl()
        Me.SuspendLayout()
        '
        'ImageList_General
        '
        Me.ImageList_General.ImageStream = CType(resources.GetObject("ImageList_General.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_General.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_General.Images.SetKeyName(0, "Static3D16.png")
        Me.ImageList_General.Images.SetKeyName(1, "TrussJoint16.png")
        '
        'TabControl_Documents
        '
        Me.TabControl_Documents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Documents.ImageList = Me.ImageList_General
        Me.TabControl_Documents.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Documents.Margin = New System.Windows.Forms.Padding(6)
        Me.TabControl_Documents.Name = "TabControl_Documents"
        Me.TabControl_Documents.SelectedIndex = 0
        Me.TabControl_Documents.Size = New System.Drawing.Size(1437, 1222)
        Me.TabControl_Documents.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1437, 1222)
        Me.Controls.Add(Me.TabControl_Documents)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brimevio 2015"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
End Class
