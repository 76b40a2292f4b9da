<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSectionDatabase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSectionDatabase))
        Me.GroupBox_SelectedSection = New System.Windows.Forms.GroupBox()
        Me.PictureEvaluation = New System.Windows.Forms.PictureBox()
        Me.PictureBox_SectionPlot = New System.Windows.Forms.PictureBox()
        Me.ListView_Properties = New System.Windows.Forms.ListView()
        Me.ColumnHeader_Property = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Value = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Description = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox_SectionLibraries = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Type = New System.Windows.Forms.ComboBox()
        Me.TreeView_Sections = New System.Windows.Forms.TreeView()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Label_CurrentSection = New System.Windows.Forms.Label()
        Me.TextBox_CurrentSection = New System.Windows.Forms.TextBox()
        Me.Button_SectionPlus = New System.Windows.Forms.Button()
        Me.Button_SectionMinus = New System.Windows.Forms.Button()
        Me.GroupBox_SelectedSection.SuspendLayout()
        CType(Me.PictureEvaluation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_SectionPlot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SectionLibraries.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_SelectedSection
        '
        Me.GroupBox_SelectedSection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox_SelectedSection.Controls.Add(Me.PictureEvaluation)
        Me.GroupBox_SelectedSection.Controls.Add(Me.PictureBox_SectionPlot)
        Me.GroupBox_SelectedSection.Controls.Add(Me.ListView_Properties)
        Me.GroupBox_SelectedSection.Location = New System.Drawing.Point(405, 22)
        Me.GroupBox_SelectedSection.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SelectedSection.MinimumSize = New System.Drawing.Size(367, 0)
        Me.GroupBox_SelectedSection.Name = "GroupBox_SelectedSection"
        Me.GroupBox_SelectedSection.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SelectedSection.Size = New System.Drawing.Size(997, 643)
        Me.GroupBox_SelectedSection.TabIndex = 5
        Me.GroupBox_SelectedSection.TabStop = False
        Me.GroupBox_SelectedSection.Text = "Selected Section"
        '
        'PictureEvaluation
        '
        Me.PictureEvaluation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureEvaluation.BackColor = System.Drawing.Color.White
        Me.PictureEvaluation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureEvaluation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureEvaluation.Location = New System.Drawing.Point(463, 369)
        Me.PictureEvaluation.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureEvaluation.Name = "PictureEvaluation"
        Me.PictureEvaluation.Size = New System.Drawing.Size(521, 259)
        Me.PictureEvaluation.TabIndex = 4
        Me.PictureEvaluation.TabStop = False
        '
        'PictureBox_SectionPlot
        '
        Me.PictureBox_SectionPlot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PictureBox_SectionPlot.BackColor = System.Drawing.Color.White
        Me.PictureBox_SectionPlot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_SectionPlot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_SectionPlot.Location = New System.Drawing.Point(463, 34)
        Me.PictureBox_SectionPlot.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_SectionPlot.Name = "PictureBox_SectionPlot"
        Me.PictureBox_SectionPlot.Size = New System.Drawing.Size(522, 323)
        Me.PictureBox_SectionPlot.TabIndex = 1
        Me.PictureBox_SectionPlot.TabStop = False
        '
        'ListView_Properties
        '
        Me.ListView_Properties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView_Properties.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Property, Me.ColumnHeader_Value, Me.ColumnHeader_Description})
        Me.ListView_Properties.Location = New System.Drawing.Point(9, 34)
        Me.ListView_Properties.Margin = New System.Windows.Forms.Padding(6)
        Me.ListView_Properties.MultiSelect = False
        Me.ListView_Properties.Name = "ListView_Properties"
        Me.ListView_Properties.Size = New System.Drawing.Size(442, 594)
        Me.ListView_Properties.TabIndex = 0
        Me.ListView_Properties.UseCompatibleStateImageBehavior = False
        Me.ListView_Properties.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_Property
        '
        Me.ColumnHeader_Property.Text = "Property"
        Me.ColumnHeader_Property.Width = 56
        '
        'ColumnHeader_Value
        '
        Me.ColumnHeader_Value.Text = "Value"
        Me.ColumnHeader_Value.Width = 72
        '
        'ColumnHeader_Description
        '
        Me.ColumnHeader_Description.Text = "Description"
        Me.ColumnHeader_Description.Width = 176
        '
        'GroupBox_SectionLibraries
        '
        Me.GroupBox_SectionLibraries.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_SectionLibraries.Controls.Add(Me.ComboBox_Type)
        Me.GroupBox_SectionLibraries.Controls.Add(Me.TreeView_Sections)
        Me.GroupBox_SectionLibraries.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox_SectionLibraries.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SectionLibraries.Name = "GroupBox_SectionLibraries"
        Me.GroupBox_SectionLibraries.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SectionLibraries.Size = New System.Drawing.Size(371, 643)
        Me.GroupBox_SectionLibraries.TabIndex = 6
        Me.GroupBox_SectionLibraries.TabStop = False
        Me.GroupBox_SectionLibraries.Text = "Section Libraries"
        '
        'ComboBox_Type
        '
        Me.ComboBox_Type.FormattingEnabled = True
        Me.ComboBox_Type.Items.AddRange(New Object() {"Finland"})
        Me.ComboBox_Type.Location = New System.Drawing.Point(13, 39)
        Me.ComboBox_Type.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_Type.Name = "ComboBox_Type"
        Me.ComboBox_Type.Size = New System.Drawing.Size(344, 32)
        Me.ComboBox_Type.TabIndex = 4
        '
        'TreeView_Sections
        '
        Me.TreeView_Sections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView_Sections.Location = New System.Drawing.Point(13, 90)
        Me.TreeView_Sections.Margin = New System.Windows.Forms.Padding(6)
        Me.TreeView_Sections.Name = "TreeView_Sections"
        Me.TreeView_Sections.Size = New System.Drawing.Size(344, 538)
        Me.TreeView_Sections.TabIndex = 1
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.Image = CType(resources.GetObject("Button_OK.Image"), System.Drawing.Image)
        Me.Button_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_OK.Location = New System.Drawing.Point(1202, 687)
        Me.Button_OK.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(200, 42)
        Me.Button_OK.TabIndex = 2
        Me.Button_OK.Text = "Change"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Label_CurrentSection
        '
        Me.Label_CurrentSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_CurrentSection.AutoSize = True
        Me.Label_CurrentSection.Location = New System.Drawing.Point(741, 696)
        Me.Label_CurrentSection.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_CurrentSection.Name = "Label_CurrentSection"
        Me.Label_CurrentSection.Size = New System.Drawing.Size(83, 25)
        Me.Label_CurrentSection.TabIndex = 7
        Me.Label_CurrentSection.Text = "Current:"
        Me.Label_CurrentSection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox_CurrentSection
        '
        Me.TextBox_CurrentSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_CurrentSection.Location = New System.Drawing.Point(891, 693)
        Me.TextBox_CurrentSection.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_CurrentSection.Name = "TextBox_CurrentSection"
        Me.TextBox_CurrentSection.ReadOnly = True
        Me.TextBox_CurrentSection.Size = New System.Drawing.Size(272, 29)
        Me.TextBox_CurrentSection.TabIndex = 8
        '
        'Button_SectionPlus
        '
        Me.Button_SectionPlus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_SectionPlus.Image = CType(resources.GetObject("Button_SectionPlus.Image"), System.Drawing.Image)
        Me.Button_SectionPlus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_SectionPlus.Location = New System.Drawing.Point(22, 687)
        Me.Button_SectionPlus.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SectionPlus.Name = "Button_SectionPlus"
        Me.Button_SectionPlus.Size = New System.Drawing.Size(242, 42)
        Me.Button_SectionPlus.TabIndex = 11
        Me.Button_SectionPlus.Text = "Add Section"
        Me.Button_SectionPlus.UseVisualStyleBackColor = True
        '
        'Button_SectionMinus
        '
        Me.Button_SectionMinus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_SectionMinus.Image = CType(resources.GetObject("Button_SectionMinus.Image"), System.Drawing.Image)
        Me.Button_SectionMinus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_SectionMinus.Location = New System.Drawing.Point(314, 687)
        Me.Button_SectionMinus.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_SectionMinus.Name = "Button_SectionMinus"
        Me.Button_SectionMinus.Size = New System.Drawing.Size(237, 42)
        Me.Button_SectionMinus.TabIndex = 12
        Me.Button_SectionMinus.Text = "RemoveSection"
        Me.Button_SectionMinus.UseVisualStyleBackColor = True
        '
        'frmSectionDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1417, 748)
        Me.Controls.Add(Me.Button_SectionMinus)
        Me.Controls.Add(Me.Button_SectionPlus)
        Me.Controls.Add(Me.TextBox_CurrentSection)
        Me.Controls.Add(Me.Label_CurrentSection)
        Me.Controls.Add(Me.GroupBox_SectionLibraries)
        Me.Controls.Add(Me.GroupBox_SelectedSection)
        Me.Controls.Add(Me.Button_OK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "frmSectionDatabase"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Section"
        Me.GroupBox_SelectedSection.ResumeLayout(False)
        CType(Me.PictureEvaluation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_SectionPlot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SectionLibraries.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox_SelectedSection As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox_SectionPlot As System.Windows.Forms.PictureBox
    Friend WithEvents ListView_Properties As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader_Property As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox_SectionLibraries As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView_Sections As System.Windows.Forms.TreeView
    Friend WithEvents ComboBox_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label_CurrentSection As System.Windows.Forms.Label
    Friend WithEvents TextBox_CurrentSection As System.Windows.Forms.TextBox
    Friend WithEvents Button_SectionPlus As System.Windows.Forms.Button
    Friend WithEvents Button_SectionMinus As System.Windows.Forms.Button
    Friend WithEvents PictureEvaluation As System.Windows.Forms.PictureBox
End Class
