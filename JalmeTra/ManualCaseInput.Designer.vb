<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManualCaseInput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManualCaseInput))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox_Number = New System.Windows.Forms.TextBox()
        Me.Label_Number = New System.Windows.Forms.Label()
        Me.TextBox_Name = New System.Windows.Forms.TextBox()
        Me.Label_Name = New System.Windows.Forms.Label()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.Button_Add = New System.Windows.Forms.Button()
        Me.TextBox_Description = New System.Windows.Forms.TextBox()
        Me.Description_label = New System.Windows.Forms.Label()
        Me.TextBox_Psi2 = New System.Windows.Forms.TextBox()
        Me.TextBox_Psi1 = New System.Windows.Forms.TextBox()
        Me.TextBoxPsi0 = New System.Windows.Forms.TextBox()
        Me.ComboBox_PsiTry = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox_ReductionFactors = New System.Windows.Forms.GroupBox()
        Me.Label_DefineAccordingTo = New System.Windows.Forms.Label()
        Me.GroupBox_GeneralData = New System.Windows.Forms.GroupBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_ReductionFactors.SuspendLayout()
        Me.GroupBox_GeneralData.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(20, 35)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 66)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'TextBox_Number
        '
        Me.TextBox_Number.Location = New System.Drawing.Point(185, 83)
        Me.TextBox_Number.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_Number.Name = "TextBox_Number"
        Me.TextBox_Number.Size = New System.Drawing.Size(233, 29)
        Me.TextBox_Number.TabIndex = 9
        '
        'Label_Number
        '
        Me.Label_Number.AutoSize = True
        Me.Label_Number.Location = New System.Drawing.Point(94, 83)
        Me.Label_Number.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Number.Name = "Label_Number"
        Me.Label_Number.Size = New System.Drawing.Size(81, 25)
        Me.Label_Number.TabIndex = 8
        Me.Label_Number.Text = "Number"
        '
        'TextBox_Name
        '
        Me.TextBox_Name.Location = New System.Drawing.Point(185, 35)
        Me.TextBox_Name.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_Name.Name = "TextBox_Name"
        Me.TextBox_Name.Size = New System.Drawing.Size(233, 29)
        Me.TextBox_Name.TabIndex = 7
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Location = New System.Drawing.Point(94, 35)
        Me.Label_Name.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(64, 25)
        Me.Label_Name.TabIndex = 6
        Me.Label_Name.Text = "Name"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Image = CType(resources.GetObject("Button_Cancel.Image"), System.Drawing.Image)
        Me.Button_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Cancel.Location = New System.Drawing.Point(288, 393)
        Me.Button_Cancel.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(156, 42)
        Me.Button_Cancel.TabIndex = 11
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'Button_Add
        '
        Me.Button_Add.Image = CType(resources.GetObject("Button_Add.Image"), System.Drawing.Image)
        Me.Button_Add.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_Add.Location = New System.Drawing.Point(121, 393)
        Me.Button_Add.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Button_Add.Name = "Button_Add"
        Me.Button_Add.Size = New System.Drawing.Size(156, 42)
        Me.Button_Add.TabIndex = 10
        Me.Button_Add.Text = "OK"
        Me.Button_Add.UseVisualStyleBackColor = True
        '
        'TextBox_Description
        '
        Me.TextBox_Description.Location = New System.Drawing.Point(185, 133)
        Me.TextBox_Description.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_Description.Name = "TextBox_Description"
        Me.TextBox_Description.Size = New System.Drawing.Size(233, 29)
        Me.TextBox_Description.TabIndex = 13
        '
        'Description_label
        '
        Me.Description_label.AutoSize = True
        Me.Description_label.Location = New System.Drawing.Point(64, 138)
        Me.Description_label.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Description_label.Name = "Description_label"
        Me.Description_label.Size = New System.Drawing.Size(109, 25)
        Me.Description_label.TabIndex = 12
        Me.Description_label.Text = "Description"
        '
        'TextBox_Psi2
        '
        Me.TextBox_Psi2.Location = New System.Drawing.Point(312, 113)
        Me.TextBox_Psi2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_Psi2.Name = "TextBox_Psi2"
        Me.TextBox_Psi2.Size = New System.Drawing.Size(107, 29)
        Me.TextBox_Psi2.TabIndex = 16
        '
        'TextBox_Psi1
        '
        Me.TextBox_Psi1.Location = New System.Drawing.Point(174, 113)
        Me.TextBox_Psi1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox_Psi1.Name = "TextBox_Psi1"
        Me.TextBox_Psi1.Size = New System.Drawing.Size(101, 29)
        Me.TextBox_Psi1.TabIndex = 15
        '
        'TextBoxPsi0
        '
        Me.TextBoxPsi0.Location = New System.Drawing.Point(22, 113)
        Me.TextBoxPsi0.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBoxPsi0.Name = "TextBoxPsi0"
        Me.TextBoxPsi0.Size = New System.Drawing.Size(101, 29)
        Me.TextBoxPsi0.TabIndex = 14
        '
        'ComboBox_PsiTry
        '
        Me.ComboBox_PsiTry.FormattingEnabled = True
        Me.ComboBox_PsiTry.Location = New System.Drawing.Point(204, 35)
        Me.ComboBox_PsiTry.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox_PsiTry.Name = "ComboBox_PsiTry"
        Me.ComboBox_PsiTry.Size = New System.Drawing.Size(215, 32)
        Me.ComboBox_PsiTry.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 83)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 25)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Psi 0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(169, 79)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 25)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Psi 1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(306, 79)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 25)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Psi 2"
        '
        'GroupBox_ReductionFactors
        '
        Me.GroupBox_ReductionFactors.Controls.Add(Me.Label_DefineAccordingTo)
        Me.GroupBox_ReductionFactors.Controls.Add(Me.Label5)
        Me.GroupBox_ReductionFactors.Controls.Add(Me.ComboBox_PsiTry)
        Me.GroupBox_ReductionFactors.Controls.Add(Me.Label4)
        Me.GroupBox_ReductionFactors.Controls.Add(Me.TextBoxPsi0)
        Me.GroupBox_ReductionFactors.Controls.Add(Me.TextBox_Psi2)
        Me.GroupBox_ReductionFactors.Controls.Add(Me.Label3)
        Me.GroupBox_ReductionFactors.Controls.Add(Me.TextBox_Psi1)
        Me.GroupBox_ReductionFactors.Location = New System.Drawing.Point(22, 218)
        Me.GroupBox_ReductionFactors.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_ReductionFactors.Name = "GroupBox_ReductionFactors"
        Me.GroupBox_ReductionFactors.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_ReductionFactors.Size = New System.Drawing.Size(440, 164)
        Me.GroupBox_ReductionFactors.TabIndex = 21
        Me.GroupBox_ReductionFactors.TabStop = False
        Me.GroupBox_ReductionFactors.Text = "Reduction factors"
        '
        'Label_DefineAccordingTo
        '
        Me.Label_DefineAccordingTo.AutoSize = True
        Me.Label_DefineAccordingTo.Location = New System.Drawing.Point(15, 41)
        Me.Label_DefineAccordingTo.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_DefineAccordingTo.Name = "Label_DefineAccordingTo"
        Me.Label_DefineAccordingTo.Size = New System.Drawing.Size(173, 25)
        Me.Label_DefineAccordingTo.TabIndex = 22
        Me.Label_DefineAccordingTo.Text = "Define according..."
        '
        'GroupBox_GeneralData
        '
        Me.GroupBox_GeneralData.Controls.Add(Me.PictureBox1)
        Me.GroupBox_GeneralData.Controls.Add(Me.Label_Name)
        Me.GroupBox_GeneralData.Controls.Add(Me.TextBox_Description)
        Me.GroupBox_GeneralData.Controls.Add(Me.TextBox_Name)
        Me.GroupBox_GeneralData.Controls.Add(Me.Description_label)
        Me.GroupBox_GeneralData.Controls.Add(Me.Label_Number)
        Me.GroupBox_GeneralData.Controls.Add(Me.TextBox_Number)
        Me.GroupBox_GeneralData.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox_GeneralData.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_GeneralData.Name = "GroupBox_GeneralData"
        Me.GroupBox_GeneralData.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_GeneralData.Size = New System.Drawing.Size(440, 185)
        Me.GroupBox_GeneralData.TabIndex = 22
        Me.GroupBox_GeneralData.TabStop = False
        Me.GroupBox_GeneralData.Text = "General Data"
        '
        'ManualCaseInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(484, 458)
        Me.Controls.Add(Me.GroupBox_GeneralData)
        Me.Controls.Add(Me.GroupBox_ReductionFactors)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Add)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ManualCaseInput"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manual Case"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_ReductionFactors.ResumeLayout(False)
        Me.GroupBox_ReductionFactors.PerformLayout()
        Me.GroupBox_GeneralData.ResumeLayout(False)
        Me.GroupBox_GeneralData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_Number As System.Windows.Forms.TextBox
    Friend WithEvents Label_Number As System.Windows.Forms.Label
    Friend WithEvents TextBox_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Button_Add As System.Windows.Forms.Button
    Friend WithEvents TextBox_Description As System.Windows.Forms.TextBox
    Friend WithEvents Description_label As System.Windows.Forms.Label
    Friend WithEvents TextBox_Psi2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Psi1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPsi0 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox_PsiTry As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_ReductionFactors As System.Windows.Forms.GroupBox
    Friend WithEvents Label_DefineAccordingTo As System.Windows.Forms.Label
    Friend WithEvents GroupBox_GeneralData As System.Windows.Forms.GroupBox
End Class
