<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialDataBase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaterialDataBase))
        Me.GroupBox_MaterialLibraries = New System.Windows.Forms.GroupBox()
        Me.ListBox_Materials = New System.Windows.Forms.ListBox()
        Me.ComboBox_Type = New System.Windows.Forms.ComboBox()
        Me.GroupBox_SelectedMaterial = New System.Windows.Forms.GroupBox()
        Me.PictureBox_MaterialPlot = New System.Windows.Forms.PictureBox()
        Me.ListView_Properties = New System.Windows.Forms.ListView()
        Me.ColumnHeader_Property = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Value = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader_Description = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Label_CurrentMaterial = New System.Windows.Forms.Label()
        Me.TextBox_CurrentMaterial = New System.Windows.Forms.TextBox()
        Me.GroupBox_MaterialLibraries.SuspendLayout()
        Me.GroupBox_SelectedMaterial.SuspendLayout()
        CType(Me.PictureBox_MaterialPlot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox_MaterialLibraries
        '
        Me.GroupBox_MaterialLibraries.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_MaterialLibraries.Controls.Add(Me.ListBox_Materials)
        Me.GroupBox_MaterialLibraries.Controls.Add(Me.ComboBox_Type)
        Me.GroupBox_MaterialLibraries.Location = New System.Drawing.Point(22, 22)
        Me.GroupBox_MaterialLibraries.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_MaterialLibraries.Name = "GroupBox_MaterialLibraries"
        Me.GroupBox_MaterialLibraries.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_MaterialLibraries.Size = New System.Drawing.Size(398, 582)
        Me.GroupBox_MaterialLibraries.TabIndex = 8
        Me.GroupBox_MaterialLibraries.TabStop = False
        Me.GroupBox_MaterialLibraries.Text = "Material Libraries"
        '
        'ListBox_Materials
        '
        Me.ListBox_Materials.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBox_Materials.FormattingEnabled = True
        Me.ListBox_Materials.ItemHeight = 24
        Me.ListBox_Materials.Location = New System.Drawing.Point(11, 105)
        Me.ListBox_Materials.Margin = New System.Windows.Forms.Padding(6)
        Me.ListBox_Materials.Name = "ListBox_Materials"
        Me.ListBox_Materials.Size = New System.Drawing.Size(372, 460)
        Me.ListBox_Materials.TabIndex = 5
        '
        'ComboBox_Type
        '
        Me.ComboBox_Type.FormattingEnabled = True
        Me.ComboBox_Type.Items.AddRange(New Object() {"Finland"})
        Me.ComboBox_Type.Location = New System.Drawing.Point(12, 46)
        Me.ComboBox_Type.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBox_Type.Name = "ComboBox_Type"
        Me.ComboBox_Type.Size = New System.Drawing.Size(371, 32)
        Me.ComboBox_Type.TabIndex = 4
        '
        'GroupBox_SelectedMaterial
        '
        Me.GroupBox_SelectedMaterial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_SelectedMaterial.Controls.Add(Me.PictureBox_MaterialPlot)
        Me.GroupBox_SelectedMaterial.Controls.Add(Me.ListView_Properties)
        Me.GroupBox_SelectedMaterial.Location = New System.Drawing.Point(432, 22)
        Me.GroupBox_SelectedMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SelectedMaterial.MinimumSize = New System.Drawing.Size(367, 0)
        Me.GroupBox_SelectedMaterial.Name = "GroupBox_SelectedMaterial"
        Me.GroupBox_SelectedMaterial.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SelectedMaterial.Size = New System.Drawing.Size(780, 582)
        Me.GroupBox_SelectedMaterial.TabIndex = 7
        Me.GroupBox_SelectedMaterial.TabStop = False
        Me.GroupBox_SelectedMaterial.Text = "Selected Material"
        '
        'PictureBox_MaterialPlot
        '
        Me.PictureBox_MaterialPlot.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_MaterialPlot.BackColor = System.Drawing.Color.White
        Me.PictureBox_MaterialPlot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_MaterialPlot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_MaterialPlot.Location = New System.Drawing.Point(459, 35)
        Me.PictureBox_MaterialPlot.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox_MaterialPlot.Name = "PictureBox_MaterialPlot"
        Me.PictureBox_MaterialPlot.Size = New System.Drawing.Size(309, 530)
        Me.PictureBox_MaterialPlot.TabIndex = 1
        Me.PictureBox_MaterialPlot.TabStop = False
        '
        'ListView_Properties
        '
        Me.ListView_Properties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView_Properties.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Property, Me.ColumnHeader_Value, Me.ColumnHeader_Description})
        Me.ListView_Properties.Location = New System.Drawing.Point(15, 34)
        Me.ListView_Properties.Margin = New System.Windows.Forms.Padding(6)
        Me.ListView_Properties.MultiSelect = False
        Me.ListView_Properties.Name = "ListView_Properties"
        Me.ListView_Properties.Size = New System.Drawing.Size(432, 531)
        Me.ListView_Properties.TabIndex = 0
        Me.ListView_Properties.UseCompatibleStateImageBehavior = False
        Me.ListView_Properties.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_Property
        '
        Me.ColumnHeader_Property.Text = "Property"
        Me.ColumnHeader_Property.Width = 64
        '
        'ColumnHeader_Value
        '
        Me.ColumnHeader_Value.Text = "Value"
        Me.ColumnHeader_Value.Width = 85
        '
        'ColumnHeader_Description
        '
        Me.ColumnHeader_Description.Text = "Description"
        Me.ColumnHeader_Description.Width = 165
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.Image = CType(resources.GetObject("Button_OK.Image"), System.Drawing.Image)
        Me.Button_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button_OK.Location = New System.Drawing.Point(1012, 630)
        Me.Button_OK.Margin = New System.Windows.Forms.Padding(6)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(200, 42)
        Me.Button_OK.TabIndex = 4
        Me.Button_OK.Text = "Change"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Label_CurrentMaterial
        '
        Me.Label_CurrentMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_CurrentMaterial.AutoSize = True
        Me.Label_CurrentMaterial.Location = New System.Drawing.Point(575, 639)
        Me.Label_CurrentMaterial.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_CurrentMaterial.Name = "Label_CurrentMaterial"
        Me.Label_CurrentMaterial.Size = New System.Drawing.Size(122, 25)
        Me.Label_CurrentMaterial.TabIndex = 9
        Me.Label_CurrentMaterial.Text = "Tämänhetk.:"
        Me.Label_CurrentMaterial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox_CurrentMaterial
        '
        Me.TextBox_CurrentMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_CurrentMaterial.Location = New System.Drawing.Point(709, 636)
        Me.TextBox_CurrentMaterial.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox_CurrentMaterial.Name = "TextBox_CurrentMaterial"
        Me.TextBox_CurrentMaterial.ReadOnly = True
        Me.TextBox_CurrentMaterial.Size = New System.Drawing.Size(272, 29)
        Me.TextBox_CurrentMaterial.TabIndex = 10
        '
        'frmMaterialDataBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1227, 687)
        Me.Controls.Add(Me.TextBox_CurrentMaterial)
        Me.Controls.Add(Me.Label_CurrentMaterial)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.GroupBox_MaterialLibraries)
        Me.Controls.Add(Me.GroupBox_SelectedMaterial)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "frmMaterialDataBase"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Materials"
        Me.GroupBox_MaterialLibraries.ResumeLayout(False)
        Me.GroupBox_SelectedMaterial.ResumeLayout(False)
        CType(Me.PictureBox_MaterialPlot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_MaterialLibraries As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_SelectedMaterial As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox_MaterialPlot As System.Windows.Forms.PictureBox
    Friend WithEvents ListView_Properties As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader_Property As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents ComboBox_Type As System.Windows.Forms.ComboBox
    Friend WithEvents ListBox_Materials As System.Windows.Forms.ListBox
    Friend WithEvents Label_CurrentMaterial As System.Windows.Forms.Label
    Friend WithEvents TextBox_CurrentMaterial As System.Windows.Forms.TextBox
End Class
