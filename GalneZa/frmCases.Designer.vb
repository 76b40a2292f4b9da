<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCases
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCases))
        Me.DataGridViewCases = New System.Windows.Forms.DataGridView()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Psi0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Psi1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Psi2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridViewCases, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewCases
        '
        Me.DataGridViewCases.AllowUserToAddRows = False
        Me.DataGridViewCases.AllowUserToDeleteRows = False
        Me.DataGridViewCases.AllowUserToResizeColumns = False
        Me.DataGridViewCases.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCases.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewCases.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewCases.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Description, Me.Psi0, Me.Psi1, Me.Psi2})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCases.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewCases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewCases.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewCases.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DataGridViewCases.Name = "DataGridViewCases"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCases.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewCases.RowHeadersWidth = 100
        Me.DataGridViewCases.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridViewCases.Size = New System.Drawing.Size(1345, 665)
        Me.DataGridViewCases.TabIndex = 1
        '
        'Description
        '
        Me.Description.FillWeight = 300.0!
        Me.Description.HeaderText = "Description"
        Me.Description.MinimumWidth = 300
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Description.Width = 300
        '
        'Psi0
        '
        Me.Psi0.HeaderText = "Psi 0"
        Me.Psi0.Name = "Psi0"
        '
        'Psi1
        '
        Me.Psi1.HeaderText = "Psi 1"
        Me.Psi1.Name = "Psi1"
        '
        'Psi2
        '
        Me.Psi2.HeaderText = "Psi 2"
        Me.Psi2.Name = "Psi2"
        '
        'frmCases
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(1345, 665)
        Me.Controls.Add(Me.DataGridViewCases)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Name = "frmCases"
        Me.ShowInTaskbar = False
        Me.Text = "Load Cases"
        CType(Me.DataGridViewCases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewCases As DataGridView
    Friend WithEvents Description As DataGridViewTextBoxColumn
    Friend WithEvents Psi0 As DataGridViewTextBoxColumn
    Friend WithEvents Psi1 As DataGridViewTextBoxColumn
    Friend WithEvents Psi2 As DataGridViewTextBoxColumn
End Class
