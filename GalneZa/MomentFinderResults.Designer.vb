<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MomentFinderResults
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer_Results = New System.Windows.Forms.SplitContainer()
        Me.TextBox_ResultsY = New System.Windows.Forms.TextBox()
        Me.TextBox_resultsZ = New System.Windows.Forms.TextBox()
        Me.SplitContainer_Results.Panel1.SuspendLayout()
        Me.SplitContainer_Results.Panel2.SuspendLayout()
        Me.SplitContainer_Results.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer_Results
        '
        Me.SplitContainer_Results.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Results.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Results.Name = "SplitContainer_Results"
        Me.SplitContainer_Results.Panel1.Controls.Add(Me.TextBox_ResultsY)
        Me.SplitContainer_Results.Panel2.Controls.Add(Me.TextBox_resultsZ)
        Me.SplitContainer_Results.Size = New System.Drawing.Size(784, 461)
        Me.SplitContainer_Results.SplitterDistance = 390
        Me.SplitContainer_Results.TabIndex = 0
        '
        'TextBox_ResultsY
        '
        Me.TextBox_ResultsY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_ResultsY.Multiline = True
        Me.TextBox_ResultsY.Name = "TextBox_ResultsY"
        Me.TextBox_ResultsY.ReadOnly = True
        Me.TextBox_ResultsY.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_ResultsY.TabIndex = 0
        '
        'TextBox_resultsZ
        '
        Me.TextBox_resultsZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox_resultsZ.Multiline = True
        Me.TextBox_resultsZ.Name = "TextBox_resultsZ"
        Me.TextBox_resultsZ.ReadOnly = True
        Me.TextBox_resultsZ.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox_resultsZ.TabIndex = 1
        '
        'MomentFinderResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.SplitContainer_Results)
        Me.Name = "MomentFinderResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Moment Finder"
        Me.SplitContainer_Results.Panel1.ResumeLayout(False)
        Me.SplitContainer_Results.Panel1.PerformLayout()
        Me.SplitContainer_Results.Panel2.ResumeLayout(False)
        Me.SplitContainer_Results.Panel2.PerformLayout()
        Me.SplitContainer_Results.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer_Results As System.Windows.Forms.SplitContainer
    Friend WithEvents TextBox_ResultsY As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_resultsZ As System.Windows.Forms.TextBox
End Class
