<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportTable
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView_Beams = New System.Windows.Forms.DataGridView()
        Me.GroupBox_General = New System.Windows.Forms.GroupBox()
        Me.DataGridView_General = New System.Windows.Forms.DataGridView()
        Me.Column_Reports = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox_Design = New System.Windows.Forms.GroupBox()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column_Select = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DataGridView_Beams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_General.SuspendLayout()
        CType(Me.DataGridView_General, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_Design.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView_Beams
        '
        Me.DataGridView_Beams.AllowUserToAddRows = False
        Me.DataGridView_Beams.AllowUserToDeleteRows = False
        Me.DataGridView_Beams.AllowUserToResizeRows = False
        Me.DataGridView_Beams.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView_Beams.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView_Beams.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_Beams.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView_Beams.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView_Beams.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView_Beams.Location = New System.Drawing.Point(11, 35)
        Me.DataGridView_Beams.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DataGridView_Beams.MultiSelect = False
        Me.DataGridView_Beams.Name = "DataGridView_Beams"
        Me.DataGridView_Beams.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView_Beams.RowHeadersVisible = False
        Me.DataGridView_Beams.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_Beams.Size = New System.Drawing.Size(656, 440)
        Me.DataGridView_Beams.TabIndex = 0
        '
        'GroupBox_General
        '
        Me.GroupBox_General.Controls.Add(Me.DataGridView_General)
        Me.GroupBox_General.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox_General.Margin = New System.Windows.Forms.Padding(6, 6, 6, 11)
        Me.GroupBox_General.Name = "GroupBox_General"
        Me.GroupBox_General.Padding = New System.Windows.Forms.Padding(11, 11, 11, 11)
        Me.GroupBox_General.Size = New System.Drawing.Size(678, 384)
        Me.GroupBox_General.TabIndex = 1
        Me.GroupBox_General.TabStop = False
        Me.GroupBox_General.Text = "General"
        '
        'DataGridView_General
        '
        Me.DataGridView_General.AllowUserToAddRows = False
        Me.DataGridView_General.AllowUserToDeleteRows = False
        Me.DataGridView_General.AllowUserToResizeRows = False
        Me.DataGridView_General.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView_General.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView_General.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView_General.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView_General.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView_General.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_Reports, Me.Column_Select})
        Me.DataGridView_General.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView_General.Location = New System.Drawing.Point(11, 35)
        Me.DataGridView_General.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DataGridView_General.MultiSelect = False
        Me.DataGridView_General.Name = "DataGridView_General"
        Me.DataGridView_General.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView_General.RowHeadersVisible = False
        Me.DataGridView_General.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.DataGridView_General.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_General.Size = New System.Drawing.Size(656, 338)
        Me.DataGridView_General.TabIndex = 1
        '
        'Column_Reports
        '
        Me.Column_Reports.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column_Reports.HeaderText = "Report"
        Me.Column_Reports.MinimumWidth = 100
        Me.Column_Reports.Name = "Column_Reports"
        Me.Column_Reports.ReadOnly = True
        '
        'GroupBox_Design
        '
        Me.GroupBox_Design.Controls.Add(Me.DataGridView_Beams)
        Me.GroupBox_Design.Location = New System.Drawing.Point(0, 384)
        Me.GroupBox_Design.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_Design.Name = "GroupBox_Design"
        Me.GroupBox_Design.Padding = New System.Windows.Forms.Padding(11, 11, 11, 11)
        Me.GroupBox_Design.Size = New System.Drawing.Size(667, 492)
        Me.GroupBox_Design.TabIndex = 2
        Me.GroupBox_Design.TabStop = False
        Me.GroupBox_Design.Text = "Member reports"
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Select"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 150
        '
        'Column_Select
        '
        Me.Column_Select.HeaderText = "Select"
        Me.Column_Select.Name = "Column_Select"
        Me.Column_Select.Width = 150
        '
        'ReportTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox_Design)
        Me.Controls.Add(Me.GroupBox_General)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "ReportTable"
        Me.Size = New System.Drawing.Size(678, 882)
        CType(Me.DataGridView_Beams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_General.ResumeLayout(False)
        CType(Me.DataGridView_General, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_Design.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView_Beams As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox_General As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_Design As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView_General As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column_Reports As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Select As System.Windows.Forms.DataGridViewCheckBoxColumn

End Class
