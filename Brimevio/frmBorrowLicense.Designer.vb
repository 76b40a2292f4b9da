<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBorrowLicense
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBorrowLicense))
        Me.btnNext = New System.Windows.Forms.Button
        Me.Panel0 = New System.Windows.Forms.Panel
        Me.LabelReturnDate = New System.Windows.Forms.Label
        Me.DateTimePicker_Borrow = New System.Windows.Forms.DateTimePicker
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelMessage = New System.Windows.Forms.Label
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.Panel0.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNext.Location = New System.Drawing.Point(359, 166)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(260, 42)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'Panel0
        '
        Me.Panel0.Controls.Add(Me.LabelReturnDate)
        Me.Panel0.Controls.Add(Me.DateTimePicker_Borrow)
        Me.Panel0.Location = New System.Drawing.Point(22, 22)
        Me.Panel0.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Panel0.Name = "Panel0"
        Me.Panel0.Size = New System.Drawing.Size(601, 96)
        Me.Panel0.TabIndex = 4
        '
        'LabelReturnDate
        '
        Me.LabelReturnDate.AutoSize = True
        Me.LabelReturnDate.Location = New System.Drawing.Point(6, 0)
        Me.LabelReturnDate.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelReturnDate.Name = "LabelReturnDate"
        Me.LabelReturnDate.Size = New System.Drawing.Size(179, 25)
        Me.LabelReturnDate.TabIndex = 5
        Me.LabelReturnDate.Text = "Borrow license until"
        '
        'DateTimePicker_Borrow
        '
        Me.DateTimePicker_Borrow.Location = New System.Drawing.Point(6, 42)
        Me.DateTimePicker_Borrow.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DateTimePicker_Borrow.Name = "DateTimePicker_Borrow"
        Me.DateTimePicker_Borrow.Size = New System.Drawing.Size(591, 29)
        Me.DateTimePicker_Borrow.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelMessage)
        Me.Panel1.Location = New System.Drawing.Point(22, 155)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(601, 90)
        Me.Panel1.TabIndex = 5
        Me.Panel1.Visible = False
        '
        'LabelMessage
        '
        Me.LabelMessage.AutoSize = True
        Me.LabelMessage.Location = New System.Drawing.Point(6, 22)
        Me.LabelMessage.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(342, 25)
        Me.LabelMessage.TabIndex = 0
        Me.LabelMessage.Text = "License was checked out successfully"
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrevious.Location = New System.Drawing.Point(12, 166)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(260, 42)
        Me.btnPrevious.TabIndex = 6
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'frmBorrowLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(631, 237)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBorrowLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Borrow a license"
        Me.Panel0.ResumeLayout(False)
        Me.Panel0.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Panel0 As System.Windows.Forms.Panel
    Friend WithEvents LabelReturnDate As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker_Borrow As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
End Class
