<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrussJointDesignControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrussJointDesignControl))
        Me.GroupBox_Ratio = New System.Windows.Forms.GroupBox()
        Me.PictureBox_IsOK = New System.Windows.Forms.PictureBox()
        Me.Label_MaxRatio = New System.Windows.Forms.Label()
        Me.ComboBox_SteelRatio = New System.Windows.Forms.ComboBox()
        Me.PictureBox_Ratios = New System.Windows.Forms.PictureBox()
        Me.ImageList_OK_notOK = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox_Ratio.SuspendLayout()
        CType(Me.PictureBox_IsOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Ratios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_Ratio
        '
        Me.GroupBox_Ratio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Ratio.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox_Ratio.Controls.Add(Me.PictureBox_IsOK)
        Me.GroupBox_Ratio.Controls.Add(Me.Label_MaxRatio)
        Me.GroupBox_Ratio.Controls.Add(Me.ComboBox_SteelRatio)
        Me.GroupBox_Ratio.Controls.Add(Me.PictureBox_Ratios)
        Me.GroupBox_Ratio.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox_Ratio.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Ratio.Name = "GroupBox_Ratio"
        Me.GroupBox_Ratio.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Ratio.Size = New System.Drawing.Size(492, 323)
        Me.GroupBox_Ratio.TabIndex = 26
        Me.GroupBox_Ratio.TabStop = False
        Me.GroupBox_Ratio.Text = "Ratio"
        '
        'PictureBox_IsOK
        '
        Me.PictureBox_IsOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_IsOK.ErrorImage = CType(resources.GetObject("PictureBox_IsOK.ErrorImage"), System.Drawing.Image)
        Me.PictureBox_IsOK.Location = New System.Drawing.Point(437, 30)
        Me.PictureBox_IsOK.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_IsOK.Name = "PictureBox_IsOK"
        Me.PictureBox_IsOK.Size = New System.Drawing.Size(40, 41)
        Me.PictureBox_IsOK.TabIndex = 19
        Me.PictureBox_IsOK.TabStop = False
        '
        'Label_MaxRatio
        '
        Me.Label_MaxRatio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_MaxRatio.Location = New System.Drawing.Point(355, 26)
        Me.Label_MaxRatio.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MaxRatio.Name = "Label_MaxRatio"
        Me.Label_MaxRatio.Size = New System.Drawing.Size(70, 42)
        Me.Label_MaxRatio.TabIndex = 3
        Me.Label_MaxRatio.Text = "100 %"
        Me.Label_MaxRatio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox_SteelRatio
        '
        Me.ComboBox_SteelRatio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_SteelRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_SteelRatio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_SteelRatio.FormattingEnabled = True
        Me.ComboBox_SteelRatio.Location = New System.Drawing.Point(15, 30)
        Me.ComboBox_SteelRatio.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_SteelRatio.Name = "ComboBox_SteelRatio"
        Me.ComboBox_SteelRatio.Size = New System.Drawing.Size(326, 32)
        Me.ComboBox_SteelRatio.TabIndex = 18
        '
        'PictureBox_Ratios
        '
        Me.PictureBox_Ratios.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Ratios.BackColor = System.Drawing.Color.White
        Me.PictureBox_Ratios.Location = New System.Drawing.Point(9, 74)
        Me.PictureBox_Ratios.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_Ratios.Name = "PictureBox_Ratios"
        Me.PictureBox_Ratios.Size = New System.Drawing.Size(472, 230)
        Me.PictureBox_Ratios.TabIndex = 16
        Me.PictureBox_Ratios.TabStop = False
        '
        'ImageList_OK_notOK
        '
        Me.ImageList_OK_notOK.ImageStream = CType(resources.GetObject("ImageList_OK_notOK.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_OK_notOK.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_OK_notOK.Images.SetKeyName(0, "NotOK.png")
        Me.ImageList_OK_notOK.Images.SetKeyName(1, "OK.png")
        '
        'TrussJointDesignControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_Ratio)
        Me.Name = "TrussJointDesignControl"
        Me.Size = New System.Drawing.Size(504, 700)
        Me.GroupBox_Ratio.ResumeLayout(False)
        CType(Me.PictureBox_IsOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Ratios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_Ratio As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox_IsOK As System.Windows.Forms.PictureBox
    Friend WithEvents Label_MaxRatio As System.Windows.Forms.Label
    Friend WithEvents ComboBox_SteelRatio As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox_Ratios As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList_OK_notOK As System.Windows.Forms.ImageList

End Class
