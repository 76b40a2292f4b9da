<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCombinations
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCombinations))
        Me.DataGridViewCombinations = New System.Windows.Forms.DataGridView()
        CType(Me.DataGridViewCombinations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewCombinations
        '
        Me.DataGridViewCombinations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewCombinations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewCombinations.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewCombinations.Name = "DataGridViewCombinations"
        Me.DataGridViewCombinations.RowTemplate.Height = 28
        Me.DataGridViewCombinations.Size = New System.Drawing.Size(1251, 787)
        Me.DataGridViewCombinations.TabIndex = 3
        '
        'frmCombinations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1251, 787)
        Me.Controls.Add(Me.DataGridViewCombinations)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmCombinations"
        Me.ShowInTaskbar = False
        Me.Text = " Load Combinations"
        CType(Me.DataGridViewCombinations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewCombinations As System.Windows.Forms.DataGridView
End Class
