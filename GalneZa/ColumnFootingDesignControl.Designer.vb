<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColumnFootingDesignControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ColumnFootingDesignControl))
        Me.ImageList_OK_notOK = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox_Ratios = New System.Windows.Forms.PictureBox()
        Me.ComboBox_FootingRatio = New System.Windows.Forms.ComboBox()
        Me.Label_MaxRatio = New System.Windows.Forms.Label()
        Me.PictureBox_IsOK = New System.Windows.Forms.PictureBox()
        Me.GroupBox_Ratio = New System.Windows.Forms.GroupBox()
        Me.GroupBox_Rebars = New System.Windows.Forms.GroupBox()
        Me.PictureBox_Rebars = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox_Ratios, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_IsOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Rebars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Ratio.SuspendLayout()
        Me.GroupBox_Rebars.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList_OK_notOK
        '
        Me.ImageList_OK_notOK.ImageStream = CType(resources.GetObject("ImageList_OK_notOK.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_OK_notOK.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_OK_notOK.Images.SetKeyName(0, "NotOK.png")
        Me.ImageList_OK_notOK.Images.SetKeyName(1, "OK.png")
        '
        'PictureBox_Ratios
        '
        Me.PictureBox_Ratios.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Ratios.BackColor = System.Drawing.Color.White
        Me.PictureBox_Ratios.Location = New System.Drawing.Point(11, 74)
        Me.PictureBox_Ratios.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_Ratios.Name = "PictureBox_Ratios"
        Me.PictureBox_Ratios.Size = New System.Drawing.Size(472, 230)
        Me.PictureBox_Ratios.TabIndex = 16
        Me.PictureBox_Ratios.TabStop = False
        '
        'ComboBox_FootingRatio
        '
        Me.ComboBox_FootingRatio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_FootingRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_FootingRatio.FormattingEnabled = True
        Me.ComboBox_FootingRatio.Items.AddRange(New Object() {"Slab", "Pier", "Soil and stability"})
        Me.ComboBox_FootingRatio.Location = New System.Drawing.Point(ColumnFootingDesignControl.nArrowExtension, 30)
        Me.ComboBox_FootingRatio.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_FootingRatio.Name = "ComboBox_FootingRatio"
        Me.ComboBox_FootingRatio.Size = New System.Drawing.Size(327, 32)
        Me.ComboBox_FootingRatio.TabIndex = 18
        '
        'Label_MaxRatio
        '
        Me.Label_MaxRatio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_MaxRatio.Location = New System.Drawing.Point(356, 26)
        Me.Label_MaxRatio.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MaxRatio.Name = "Label_MaxRatio"
        Me.Label_MaxRatio.Size = New System.Drawing.Size(70, 42)
        Me.Label_MaxRatio.TabIndex = 3
        Me.Label_MaxRatio.Text = "100 %"
        Me.Label_MaxRatio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox_IsOK
        '
        Me.PictureBox_IsOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_IsOK.Location = New System.Drawing.Point(438, 30)
        Me.PictureBox_IsOK.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_IsOK.Name = "PictureBox_IsOK"
        Me.PictureBox_IsOK.Size = New System.Drawing.Size(40, 41)
        Me.PictureBox_IsOK.TabIndex = 19
        Me.PictureBox_IsOK.TabStop = False
        '
        'GroupBox_Ratio
        '
        Me.GroupBox_Ratio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Ratio.Controls.Add(Me.PictureBox_IsOK)
        Me.GroupBox_Ratio.Controls.Add(Me.Label_MaxRatio)
        Me.GroupBox_Ratio.Controls.Add(Me.ComboBox_FootingRatio)
        Me.GroupBox_Ratio.Controls.Add(Me.PictureBox_Ratios)
        Me.GroupBox_Ratio.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox_Ratio.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Ratio.Name = "GroupBox_Ratio"
        Me.GroupBox_Ratio.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Ratio.Size = New System.Drawing.Size(493, 320)
        Me.GroupBox_Ratio.TabIndex = 18
        Me.GroupBox_Ratio.TabStop = False
        Me.GroupBox_Ratio.Text = "Ratio"
        '
        'PictureBox_Rebars
        '
        Me.PictureBox_Rebars.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Rebars.BackColor = System.Drawing.Color.White
        Me.PictureBox_Rebars.Location = New System.Drawing.Point(11, 30)
        Me.PictureBox_Rebars.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_Rebars.Name = "PictureBox_Rebars"
        Me.PictureBox_Rebars.Size = New System.Drawing.Size(472, 300)
        Me.PictureBox_Rebars.TabIndex = 20
        Me.PictureBox_Rebars.TabStop = False
        '
        'GroupBox_Rebars
        '
        Me.GroupBox_Rebars.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Rebars.Controls.Add(Me.PictureBox_Rebars)
        Me.GroupBox_Rebars.Location = New System.Drawing.Point(6, 338)
        Me.GroupBox_Rebars.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Rebars.Name = "GroupBox_Rebars"
        Me.GroupBox_Rebars.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_Rebars.Size = New System.Drawing.Size(493, 345)
        Me.GroupBox_Rebars.TabIndex = 21
        Me.GroupBox_Rebars.TabStop = False
        Me.GroupBox_Rebars.Text = "Reinforcement"
        '
        'ColumnFootingDesignControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.GroupBox_Rebars)
        Me.Controls.Add(Me.GroupBox_Ratio)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MinimumSize = New System.Drawing.Size(504, 700)
        Me.Name = "ColumnFootingDesignControl"
        Me.Size = New System.Drawing.Size(504, 700)
        CType(Me.PictureBox_Ratios, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_IsOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Rebars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Ratio.ResumeLayout(False)
        Me.GroupBox_Rebars.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList_OK_notOK As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox_Ratios As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox_FootingRatio As System.Windows.Forms.ComboBox
    Friend WithEvents Label_MaxRatio As System.Windows.Forms.Label
    Friend WithEvents PictureBox_IsOK As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_Ratio As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Rebars As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox_Rebars As System.Windows.Forms.PictureBox

End Class
