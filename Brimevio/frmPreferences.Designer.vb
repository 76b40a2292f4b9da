<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreferences))
        Me.GroupBox_DesignCode = New System.Windows.Forms.GroupBox()
        Me.LabelReliabilityClass = New System.Windows.Forms.Label()
        Me.ComboBoxReliabilityClass = New System.Windows.Forms.ComboBox()
        Me.LabelAnnex = New System.Windows.Forms.Label()
        Me.ComboBoxNationalAnnex = New System.Windows.Forms.ComboBox()
        Me.Label_Code = New System.Windows.Forms.Label()
        Me.ComboBox_Codes = New System.Windows.Forms.ComboBox()
        Me.GroupBox_Statics = New System.Windows.Forms.GroupBox()
        Me.ComboBox_tolerance = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label_GeometryTolerance = New System.Windows.Forms.Label()
        Me.CheckBox_UseWeakSprings = New System.Windows.Forms.CheckBox()
        Me.ComboBox_AnalysisType = New System.Windows.Forms.ComboBox()
        Me.Label_AnalysisType = New System.Windows.Forms.Label()
        Me.ComboBox_UILanguage = New System.Windows.Forms.ComboBox()
        Me.Label_UILanguage = New System.Windows.Forms.Label()
        Me.GroupBox_Language = New System.Windows.Forms.GroupBox()
        Me.ComboBox_ReportLanguages = New System.Windows.Forms.ComboBox()
        Me.Label_ReportLanguage = New System.Windows.Forms.Label()
        Me.GroupBox_DesignCode.SuspendLayout()
        Me.GroupBox_Statics.SuspendLayout()
        Me.GroupBox_Language.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_DesignCode
        '
        Me.GroupBox_DesignCode.Controls.Add(Me.LabelReliabilityClass)
        Me.GroupBox_DesignCode.Controls.Add(Me.ComboBoxReliabilityClass)
        Me.GroupBox_DesignCode.Controls.Add(Me.LabelAnnex)
        Me.GroupBox_DesignCode.Controls.Add(Me.ComboBoxNationalAnnex)
        Me.GroupBox_DesignCode.Controls.Add(Me.Label_Code)
        Me.GroupBox_DesignCode.Controls.Add(Me.ComboBox_Codes)
        Me.GroupBox_DesignCode.Location = New System.Drawing.Point(24, 414)
        Me.GroupBox_DesignCode.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_DesignCode.Name = "GroupBox_DesignCode"
        Me.GroupBox_DesignCode.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_DesignCode.Size = New System.Drawing.Size(587, 209)
        Me.GroupBox_DesignCode.TabIndex = 4
        Me.GroupBox_DesignCode.TabStop = False
        Me.GroupBox_DesignCode.Text = "Design Code"
        '
        'LabelReliabilityClass
        '
        Me.LabelReliabilityClass.AutoSize = True
        Me.LabelReliabilityClass.Location = New System.Drawing.Point(29, 140)
        Me.LabelReliabilityClass.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelReliabilityClass.Name = "LabelReliabilityClass"
        Me.LabelReliabilityClass.Size = New System.Drawing.Size(148, 25)
        Me.LabelReliabilityClass.TabIndex = 5
        Me.LabelReliabilityClass.Text = "Reliability Class"
        '
        'ComboBoxReliabilityClass
        '
        Me.ComboBoxReliabilityClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxReliabilityClass.FormattingEnabled = True
        Me.ComboBoxReliabilityClass.Location = New System.Drawing.Point(257, 135)
        Me.ComboBoxReliabilityClass.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBoxReliabilityClass.Name = "ComboBoxReliabilityClass"
        Me.ComboBoxReliabilityClass.Size = New System.Drawing.Size(299, 32)
        Me.ComboBoxReliabilityClass.TabIndex = 4
        '
        'LabelAnnex
        '
        Me.LabelAnnex.AutoSize = True
        Me.LabelAnnex.Location = New System.Drawing.Point(31, 90)
        Me.LabelAnnex.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.LabelAnnex.Name = "LabelAnnex"
        Me.LabelAnnex.Size = New System.Drawing.Size(145, 25)
        Me.LabelAnnex.TabIndex = 3
        Me.LabelAnnex.Text = "National Annex"
        '
        'ComboBoxNationalAnnex
        '
        Me.ComboBoxNationalAnnex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxNationalAnnex.FormattingEnabled = True
        Me.ComboBoxNationalAnnex.Location = New System.Drawing.Point(259, 85)
        Me.ComboBoxNationalAnnex.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBoxNationalAnnex.Name = "ComboBoxNationalAnnex"
        Me.ComboBoxNationalAnnex.Size = New System.Drawing.Size(299, 32)
        Me.ComboBoxNationalAnnex.TabIndex = 2
        '
        'Label_Code
        '
        Me.Label_Code.AutoSize = True
        Me.Label_Code.Location = New System.Drawing.Point(31, 41)
        Me.Label_Code.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Code.Name = "Label_Code"
        Me.Label_Code.Size = New System.Drawing.Size(60, 25)
        Me.Label_Code.TabIndex = 1
        Me.Label_Code.Text = "Code"
        '
        'ComboBox_Codes
        '
        Me.ComboBox_Codes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Codes.FormattingEnabled = True
        Me.ComboBox_Codes.Location = New System.Drawing.Point(259, 35)
        Me.ComboBox_Codes.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox_Codes.Name = "ComboBox_Codes"
        Me.ComboBox_Codes.Size = New System.Drawing.Size(299, 32)
        Me.ComboBox_Codes.TabIndex = 0
        '
        'GroupBox_Statics
        '
        Me.GroupBox_Statics.Controls.Add(Me.ComboBox_tolerance)
        Me.GroupBox_Statics.Controls.Add(Me.Label4)
        Me.GroupBox_Statics.Controls.Add(Me.Label_GeometryTolerance)
        Me.GroupBox_Statics.Controls.Add(Me.CheckBox_UseWeakSprings)
        Me.GroupBox_Statics.Controls.Add(Me.ComboBox_AnalysisType)
        Me.GroupBox_Statics.Controls.Add(Me.Label_AnalysisType)
        Me.GroupBox_Statics.Location = New System.Drawing.Point(22, 183)
        Me.GroupBox_Statics.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_Statics.Name = "GroupBox_Statics"
        Me.GroupBox_Statics.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_Statics.Size = New System.Drawing.Size(587, 220)
        Me.GroupBox_Statics.TabIndex = 3
        Me.GroupBox_Statics.TabStop = False
        Me.GroupBox_Statics.Text = "Statics"
        '
        'ComboBox_tolerance
        '
        Me.ComboBox_tolerance.FormattingEnabled = True
        Me.ComboBox_tolerance.Items.AddRange(New Object() {"0.5", "1", "2", "5", "10", "15", "20", "30", "50", "100", "150", "200"})
        Me.ComboBox_tolerance.Location = New System.Drawing.Point(273, 157)
        Me.ComboBox_tolerance.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox_tolerance.Name = "ComboBox_tolerance"
        Me.ComboBox_tolerance.Size = New System.Drawing.Size(158, 32)
        Me.ComboBox_tolerance.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(446, 162)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 25)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "mm"
        '
        'Label_GeometryTolerance
        '
        Me.Label_GeometryTolerance.AutoSize = True
        Me.Label_GeometryTolerance.Location = New System.Drawing.Point(31, 162)
        Me.Label_GeometryTolerance.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_GeometryTolerance.Name = "Label_GeometryTolerance"
        Me.Label_GeometryTolerance.Size = New System.Drawing.Size(190, 25)
        Me.Label_GeometryTolerance.TabIndex = 6
        Me.Label_GeometryTolerance.Text = "Geometry Tolerance"
        '
        'CheckBox_UseWeakSprings
        '
        Me.CheckBox_UseWeakSprings.AutoSize = True
        Me.CheckBox_UseWeakSprings.Location = New System.Drawing.Point(37, 105)
        Me.CheckBox_UseWeakSprings.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.CheckBox_UseWeakSprings.Name = "CheckBox_UseWeakSprings"
        Me.CheckBox_UseWeakSprings.Size = New System.Drawing.Size(504, 29)
        Me.CheckBox_UseWeakSprings.TabIndex = 5
        Me.CheckBox_UseWeakSprings.Text = "Use weak springs in zero stiffness degree of freedoms"
        Me.CheckBox_UseWeakSprings.UseVisualStyleBackColor = True
        '
        'ComboBox_AnalysisType
        '
        Me.ComboBox_AnalysisType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_AnalysisType.FormattingEnabled = True
        Me.ComboBox_AnalysisType.Items.AddRange(New Object() {"Linear static"})
        Me.ComboBox_AnalysisType.Location = New System.Drawing.Point(191, 42)
        Me.ComboBox_AnalysisType.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox_AnalysisType.Name = "ComboBox_AnalysisType"
        Me.ComboBox_AnalysisType.Size = New System.Drawing.Size(360, 32)
        Me.ComboBox_AnalysisType.TabIndex = 4
        '
        'Label_AnalysisType
        '
        Me.Label_AnalysisType.AutoSize = True
        Me.Label_AnalysisType.Location = New System.Drawing.Point(31, 48)
        Me.Label_AnalysisType.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_AnalysisType.Name = "Label_AnalysisType"
        Me.Label_AnalysisType.Size = New System.Drawing.Size(136, 25)
        Me.Label_AnalysisType.TabIndex = 3
        Me.Label_AnalysisType.Text = "Analysis Type"
        '
        'ComboBox_UILanguage
        '
        Me.ComboBox_UILanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_UILanguage.FormattingEnabled = True
        Me.ComboBox_UILanguage.Items.AddRange(New Object() {"English", "Finnish", "Swedish"})
        Me.ComboBox_UILanguage.Location = New System.Drawing.Point(301, 35)
        Me.ComboBox_UILanguage.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox_UILanguage.Name = "ComboBox_UILanguage"
        Me.ComboBox_UILanguage.Size = New System.Drawing.Size(253, 32)
        Me.ComboBox_UILanguage.TabIndex = 1
        '
        'Label_UILanguage
        '
        Me.Label_UILanguage.AutoSize = True
        Me.Label_UILanguage.Location = New System.Drawing.Point(20, 41)
        Me.Label_UILanguage.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_UILanguage.Name = "Label_UILanguage"
        Me.Label_UILanguage.Size = New System.Drawing.Size(133, 25)
        Me.Label_UILanguage.TabIndex = 0
        Me.Label_UILanguage.Text = "User Interface"
        '
        'GroupBox_Language
        '
        Me.GroupBox_Language.Controls.Add(Me.ComboBox_ReportLanguages)
        Me.GroupBox_Language.Controls.Add(Me.Label_ReportLanguage)
        Me.GroupBox_Language.Controls.Add(Me.Label_UILanguage)
        Me.GroupBox_Language.Controls.Add(Me.ComboBox_UILanguage)
        Me.GroupBox_Language.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox_Language.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_Language.Name = "GroupBox_Language"
        Me.GroupBox_Language.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_Language.Size = New System.Drawing.Size(587, 150)
        Me.GroupBox_Language.TabIndex = 0
        Me.GroupBox_Language.TabStop = False
        Me.GroupBox_Language.Text = "Language"
        '
        'ComboBox_ReportLanguages
        '
        Me.ComboBox_ReportLanguages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ReportLanguages.FormattingEnabled = True
        Me.ComboBox_ReportLanguages.Location = New System.Drawing.Point(299, 85)
        Me.ComboBox_ReportLanguages.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox_ReportLanguages.Name = "ComboBox_ReportLanguages"
        Me.ComboBox_ReportLanguages.Size = New System.Drawing.Size(253, 32)
        Me.ComboBox_ReportLanguages.TabIndex = 1
        '
        'Label_ReportLanguage
        '
        Me.Label_ReportLanguage.AutoSize = True
        Me.Label_ReportLanguage.Location = New System.Drawing.Point(20, 90)
        Me.Label_ReportLanguage.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ReportLanguage.Name = "Label_ReportLanguage"
        Me.Label_ReportLanguage.Size = New System.Drawing.Size(79, 25)
        Me.Label_ReportLanguage.TabIndex = 0
        Me.Label_ReportLanguage.Text = "Reports"
        '
        'frmPreferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(633, 644)
        Me.Controls.Add(Me.GroupBox_Language)
        Me.Controls.Add(Me.GroupBox_DesignCode)
        Me.Controls.Add(Me.GroupBox_Statics)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.GroupBox_DesignCode.ResumeLayout(False)
        Me.GroupBox_DesignCode.PerformLayout()
        Me.GroupBox_Statics.ResumeLayout(False)
        Me.GroupBox_Statics.PerformLayout()
        Me.GroupBox_Language.ResumeLayout(False)
        Me.GroupBox_Language.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox_DesignCode As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Codes As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox_Statics As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_UseWeakSprings As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_AnalysisType As System.Windows.Forms.ComboBox
    Friend WithEvents Label_AnalysisType As System.Windows.Forms.Label
    Friend WithEvents GroupBox_Language As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_ReportLanguages As System.Windows.Forms.ComboBox
    Friend WithEvents Label_ReportLanguage As System.Windows.Forms.Label
    Friend WithEvents Label_GeometryTolerance As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox_tolerance As ComboBox
    Friend WithEvents ComboBox_UILanguage As ComboBox
    Friend WithEvents Label_UILanguage As Label
    Friend WithEvents Label_Code As Label
    Friend WithEvents LabelAnnex As Label
    Friend WithEvents ComboBoxNationalAnnex As ComboBox
    Friend WithEvents LabelReliabilityClass As Label
    Friend WithEvents ComboBoxReliabilityClass As ComboBox
End Class
