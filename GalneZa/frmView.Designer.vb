<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmView))
        Me.CheckBoxNames = New System.Windows.Forms.CheckBox()
        Me.GroupBoxResults = New System.Windows.Forms.GroupBox()
        Me.TabControlREsults = New System.Windows.Forms.TabControl()
        Me.TabPageForces = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButtonMy = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMz = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMx = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFz = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFy = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFx = New System.Windows.Forms.RadioButton()
        Me.SliderForces = New System.Windows.Forms.TrackBar()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPageReactions = New System.Windows.Forms.TabPage()
        Me.RadioButtonReactionMz = New System.Windows.Forms.RadioButton()
        Me.RadioButtonReactionMy = New System.Windows.Forms.RadioButton()
        Me.RadioButtonReactionMx = New System.Windows.Forms.RadioButton()
        Me.RadioButtonReactionFZ = New System.Windows.Forms.RadioButton()
        Me.RadioButtonReactionFY = New System.Windows.Forms.RadioButton()
        Me.RadioButtonReactionFX = New System.Windows.Forms.RadioButton()
        Me.SliderReactions = New System.Windows.Forms.TrackBar()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.TabPageDeformations = New System.Windows.Forms.TabPage()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Slider_Deformations = New System.Windows.Forms.TrackBar()
        Me.LabelLoadCombination = New System.Windows.Forms.Label()
        Me.ComboBoxCombination = New System.Windows.Forms.ComboBox()
        Me.GroupBoxView = New System.Windows.Forms.GroupBox()
        Me.PictureBox3DHelp = New System.Windows.Forms.PictureBox()
        Me.PictureBox2DHelp = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.ButtonZoomExtends = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LabelGrid = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxGrid = New System.Windows.Forms.TextBox()
        Me.LabelElevation = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxElevation = New System.Windows.Forms.TextBox()
        Me.RadioButtonXY = New System.Windows.Forms.RadioButton()
        Me.RadioButtonYZ = New System.Windows.Forms.RadioButton()
        Me.CheckBoxAnalysisDetails = New System.Windows.Forms.CheckBox()
        Me.RadioButton3D = New System.Windows.Forms.RadioButton()
        Me.RadioButtonXZ = New System.Windows.Forms.RadioButton()
        Me.CheckBoxCrossSections = New System.Windows.Forms.CheckBox()
        Me.TrackBar_FontSize = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBoxResults.SuspendLayout
        Me.TabControlREsults.SuspendLayout
        Me.TabPageForces.SuspendLayout
        CType(Me.SliderForces,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPageReactions.SuspendLayout
        CType(Me.SliderReactions,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox6,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPageDeformations.SuspendLayout
        CType(Me.PictureBox7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Slider_Deformations,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBoxView.SuspendLayout
        CType(Me.PictureBox3DHelp,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox2DHelp,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureBox2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TrackBar_FontSize,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'CheckBoxNames
        '
        Me.CheckBoxNames.AutoSize = true
        Me.CheckBoxNames.Location = New System.Drawing.Point(98, 303)
        Me.CheckBoxNames.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBoxNames.Name = "CheckBoxNames"
        Me.CheckBoxNames.Size = New System.Drawing.Size(85, 24)
        Me.CheckBoxNames.TabIndex = 0
        Me.CheckBoxNames.Text = "Names"
        Me.CheckBoxNames.UseVisualStyleBackColor = true
        '
        'GroupBoxResults
        '
        Me.GroupBoxResults.Controls.Add(Me.TabControlREsults)
        Me.GroupBoxResults.Controls.Add(Me.LabelLoadCombination)
        Me.GroupBoxResults.Controls.Add(Me.ComboBoxCombination)
        Me.GroupBoxResults.Location = New System.Drawing.Point(14, 447)
        Me.GroupBoxResults.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBoxResults.Name = "GroupBoxResults"
        Me.GroupBoxResults.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBoxResults.Size = New System.Drawing.Size(416, 435)
        Me.GroupBoxResults.TabIndex = 3
        Me.GroupBoxResults.TabStop = false
        Me.GroupBoxResults.Text = "Results"
        '
        'TabControlREsults
        '
        Me.TabControlREsults.Controls.Add(Me.TabPageForces)
        Me.TabControlREsults.Controls.Add(Me.TabPageReactions)
        Me.TabControlREsults.Controls.Add(Me.TabPageDeformations)
        Me.TabControlREsults.Location = New System.Drawing.Point(9, 71)
        Me.TabControlREsults.Margin = New System.Windows.Forms.Padding(5)
        Me.TabControlREsults.Name = "TabControlREsults"
        Me.TabControlREsults.SelectedIndex = 0
        Me.TabControlREsults.Size = New System.Drawing.Size(396, 355)
        Me.TabControlREsults.TabIndex = 17
        '
        'TabPageForces
        '
        Me.TabPageForces.Controls.Add(Me.Label6)
        Me.TabPageForces.Controls.Add(Me.Label5)
        Me.TabPageForces.Controls.Add(Me.RadioButtonMy)
        Me.TabPageForces.Controls.Add(Me.RadioButtonMz)
        Me.TabPageForces.Controls.Add(Me.RadioButtonMx)
        Me.TabPageForces.Controls.Add(Me.RadioButtonFz)
        Me.TabPageForces.Controls.Add(Me.RadioButtonFy)
        Me.TabPageForces.Controls.Add(Me.RadioButtonFx)
        Me.TabPageForces.Controls.Add(Me.SliderForces)
        Me.TabPageForces.Controls.Add(Me.PictureBox1)
        Me.TabPageForces.Location = New System.Drawing.Point(4, 29)
        Me.TabPageForces.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPageForces.Name = "TabPageForces"
        Me.TabPageForces.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPageForces.Size = New System.Drawing.Size(388, 322)
        Me.TabPageForces.TabIndex = 0
        Me.TabPageForces.Text = "Forces"
        Me.TabPageForces.UseVisualStyleBackColor = true
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(30, 169)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 20)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "+"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(92, 217)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "-"
        '
        'RadioButtonMy
        '
        Me.RadioButtonMy.AutoSize = true
        Me.RadioButtonMy.Location = New System.Drawing.Point(275, 91)
        Me.RadioButtonMy.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonMy.Name = "RadioButtonMy"
        Me.RadioButtonMy.Size = New System.Drawing.Size(54, 24)
        Me.RadioButtonMy.TabIndex = 18
        Me.RadioButtonMy.Text = "My"
        Me.RadioButtonMy.UseVisualStyleBackColor = true
        '
        'RadioButtonMz
        '
        Me.RadioButtonMz.AutoSize = true
        Me.RadioButtonMz.Location = New System.Drawing.Point(248, 54)
        Me.RadioButtonMz.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonMz.Name = "RadioButtonMz"
        Me.RadioButtonMz.Size = New System.Drawing.Size(55, 24)
        Me.RadioButtonMz.TabIndex = 19
        Me.RadioButtonMz.Text = "Mz"
        Me.RadioButtonMz.UseVisualStyleBackColor = true
        '
        'RadioButtonMx
        '
        Me.RadioButtonMx.AutoSize = true
        Me.RadioButtonMx.Location = New System.Drawing.Point(141, 203)
        Me.RadioButtonMx.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonMx.Name = "RadioButtonMx"
        Me.RadioButtonMx.Size = New System.Drawing.Size(54, 24)
        Me.RadioButtonMx.TabIndex = 17
        Me.RadioButtonMx.Text = "Mx"
        Me.RadioButtonMx.UseVisualStyleBackColor = true
        '
        'RadioButtonFz
        '
        Me.RadioButtonFz.AutoSize = true
        Me.RadioButtonFz.Location = New System.Drawing.Point(227, 5)
        Me.RadioButtonFz.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonFz.Name = "RadioButtonFz"
        Me.RadioButtonFz.Size = New System.Drawing.Size(52, 24)
        Me.RadioButtonFz.TabIndex = 16
        Me.RadioButtonFz.Text = "Fz"
        Me.RadioButtonFz.UseVisualStyleBackColor = true
        '
        'RadioButtonFy
        '
        Me.RadioButtonFy.AutoSize = true
        Me.RadioButtonFy.Location = New System.Drawing.Point(294, 162)
        Me.RadioButtonFy.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonFy.Name = "RadioButtonFy"
        Me.RadioButtonFy.Size = New System.Drawing.Size(51, 24)
        Me.RadioButtonFy.TabIndex = 15
        Me.RadioButtonFy.Text = "Fy"
        Me.RadioButtonFy.UseVisualStyleBackColor = true
        '
        'RadioButtonFx
        '
        Me.RadioButtonFx.AutoSize = true
        Me.RadioButtonFx.Location = New System.Drawing.Point(45, 146)
        Me.RadioButtonFx.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonFx.Name = "RadioButtonFx"
        Me.RadioButtonFx.Size = New System.Drawing.Size(51, 24)
        Me.RadioButtonFx.TabIndex = 14
        Me.RadioButtonFx.Text = "Fx"
        Me.RadioButtonFx.UseVisualStyleBackColor = true
        '
        'SliderForces
        '
        Me.SliderForces.BackColor = System.Drawing.SystemColors.Window
        Me.SliderForces.Location = New System.Drawing.Point(3, 246)
        Me.SliderForces.Margin = New System.Windows.Forms.Padding(5)
        Me.SliderForces.Maximum = 100
        Me.SliderForces.Name = "SliderForces"
        Me.SliderForces.Size = New System.Drawing.Size(378, 69)
        Me.SliderForces.TabIndex = 13
        Me.SliderForces.TickFrequency = 2
        Me.SliderForces.Value = 50
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"),System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(25, 15)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(336, 223)
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = false
        '
        'TabPageReactions
        '
        Me.TabPageReactions.Controls.Add(Me.RadioButtonReactionMz)
        Me.TabPageReactions.Controls.Add(Me.RadioButtonReactionMy)
        Me.TabPageReactions.Controls.Add(Me.RadioButtonReactionMx)
        Me.TabPageReactions.Controls.Add(Me.RadioButtonReactionFZ)
        Me.TabPageReactions.Controls.Add(Me.RadioButtonReactionFY)
        Me.TabPageReactions.Controls.Add(Me.RadioButtonReactionFX)
        Me.TabPageReactions.Controls.Add(Me.SliderReactions)
        Me.TabPageReactions.Controls.Add(Me.PictureBox6)
        Me.TabPageReactions.Location = New System.Drawing.Point(4, 29)
        Me.TabPageReactions.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPageReactions.Name = "TabPageReactions"
        Me.TabPageReactions.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPageReactions.Size = New System.Drawing.Size(388, 322)
        Me.TabPageReactions.TabIndex = 1
        Me.TabPageReactions.Text = "Reactions"
        Me.TabPageReactions.UseVisualStyleBackColor = true
        '
        'RadioButtonReactionMz
        '
        Me.RadioButtonReactionMz.AutoSize = true
        Me.RadioButtonReactionMz.Location = New System.Drawing.Point(196, 69)
        Me.RadioButtonReactionMz.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonReactionMz.Name = "RadioButtonReactionMz"
        Me.RadioButtonReactionMz.Size = New System.Drawing.Size(57, 24)
        Me.RadioButtonReactionMz.TabIndex = 25
        Me.RadioButtonReactionMz.Text = "MZ"
        Me.RadioButtonReactionMz.UseVisualStyleBackColor = true
        '
        'RadioButtonReactionMy
        '
        Me.RadioButtonReactionMy.AutoSize = true
        Me.RadioButtonReactionMy.Location = New System.Drawing.Point(234, 111)
        Me.RadioButtonReactionMy.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonReactionMy.Name = "RadioButtonReactionMy"
        Me.RadioButtonReactionMy.Size = New System.Drawing.Size(58, 24)
        Me.RadioButtonReactionMy.TabIndex = 24
        Me.RadioButtonReactionMy.Text = "MY"
        Me.RadioButtonReactionMy.UseVisualStyleBackColor = true
        '
        'RadioButtonReactionMx
        '
        Me.RadioButtonReactionMx.AutoSize = true
        Me.RadioButtonReactionMx.Location = New System.Drawing.Point(60, 105)
        Me.RadioButtonReactionMx.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonReactionMx.Name = "RadioButtonReactionMx"
        Me.RadioButtonReactionMx.Size = New System.Drawing.Size(58, 24)
        Me.RadioButtonReactionMx.TabIndex = 23
        Me.RadioButtonReactionMx.Text = "MX"
        Me.RadioButtonReactionMx.UseVisualStyleBackColor = true
        '
        'RadioButtonReactionFZ
        '
        Me.RadioButtonReactionFZ.AutoSize = true
        Me.RadioButtonReactionFZ.Checked = true
        Me.RadioButtonReactionFZ.Location = New System.Drawing.Point(160, 9)
        Me.RadioButtonReactionFZ.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonReactionFZ.Name = "RadioButtonReactionFZ"
        Me.RadioButtonReactionFZ.Size = New System.Drawing.Size(54, 24)
        Me.RadioButtonReactionFZ.TabIndex = 22
        Me.RadioButtonReactionFZ.TabStop = true
        Me.RadioButtonReactionFZ.Text = "FZ"
        Me.RadioButtonReactionFZ.UseVisualStyleBackColor = true
        '
        'RadioButtonReactionFY
        '
        Me.RadioButtonReactionFY.AutoSize = true
        Me.RadioButtonReactionFY.Location = New System.Drawing.Point(259, 166)
        Me.RadioButtonReactionFY.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonReactionFY.Name = "RadioButtonReactionFY"
        Me.RadioButtonReactionFY.Size = New System.Drawing.Size(55, 24)
        Me.RadioButtonReactionFY.TabIndex = 21
        Me.RadioButtonReactionFY.Text = "FY"
        Me.RadioButtonReactionFY.UseVisualStyleBackColor = true
        '
        'RadioButtonReactionFX
        '
        Me.RadioButtonReactionFX.AutoSize = true
        Me.RadioButtonReactionFX.Location = New System.Drawing.Point(47, 182)
        Me.RadioButtonReactionFX.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonReactionFX.Name = "RadioButtonReactionFX"
        Me.RadioButtonReactionFX.Size = New System.Drawing.Size(55, 24)
        Me.RadioButtonReactionFX.TabIndex = 20
        Me.RadioButtonReactionFX.Text = "FX"
        Me.RadioButtonReactionFX.UseVisualStyleBackColor = true
        '
        'SliderReactions
        '
        Me.SliderReactions.BackColor = System.Drawing.SystemColors.Window
        Me.SliderReactions.Location = New System.Drawing.Point(3, 246)
        Me.SliderReactions.Margin = New System.Windows.Forms.Padding(5)
        Me.SliderReactions.Maximum = 100
        Me.SliderReactions.Name = "SliderReactions"
        Me.SliderReactions.Size = New System.Drawing.Size(378, 69)
        Me.SliderReactions.TabIndex = 14
        Me.SliderReactions.TickFrequency = 2
        Me.SliderReactions.Value = 50
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"),System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(88, 38)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(241, 192)
        Me.PictureBox6.TabIndex = 26
        Me.PictureBox6.TabStop = false
        '
        'TabPageDeformations
        '
        Me.TabPageDeformations.Controls.Add(Me.PictureBox7)
        Me.TabPageDeformations.Controls.Add(Me.Slider_Deformations)
        Me.TabPageDeformations.Location = New System.Drawing.Point(4, 29)
        Me.TabPageDeformations.Margin = New System.Windows.Forms.Padding(5)
        Me.TabPageDeformations.Name = "TabPageDeformations"
        Me.TabPageDeformations.Size = New System.Drawing.Size(388, 322)
        Me.TabPageDeformations.TabIndex = 2
        Me.TabPageDeformations.Text = "Deformations"
        Me.TabPageDeformations.UseVisualStyleBackColor = true
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"),System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(29, 12)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(336, 223)
        Me.PictureBox7.TabIndex = 28
        Me.PictureBox7.TabStop = false
        '
        'Slider_Deformations
        '
        Me.Slider_Deformations.BackColor = System.Drawing.SystemColors.Window
        Me.Slider_Deformations.Location = New System.Drawing.Point(3, 246)
        Me.Slider_Deformations.Margin = New System.Windows.Forms.Padding(5)
        Me.Slider_Deformations.Maximum = 100
        Me.Slider_Deformations.Name = "Slider_Deformations"
        Me.Slider_Deformations.Size = New System.Drawing.Size(378, 69)
        Me.Slider_Deformations.TabIndex = 12
        Me.Slider_Deformations.TickFrequency = 2
        Me.Slider_Deformations.Value = 50
        '
        'LabelLoadCombination
        '
        Me.LabelLoadCombination.AutoSize = true
        Me.LabelLoadCombination.Location = New System.Drawing.Point(11, 34)
        Me.LabelLoadCombination.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelLoadCombination.Name = "LabelLoadCombination"
        Me.LabelLoadCombination.Size = New System.Drawing.Size(138, 20)
        Me.LabelLoadCombination.TabIndex = 14
        Me.LabelLoadCombination.Text = "Load Combination"
        '
        'ComboBoxCombination
        '
        Me.ComboBoxCombination.FormattingEnabled = true
        Me.ComboBoxCombination.Location = New System.Drawing.Point(183, 29)
        Me.ComboBoxCombination.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBoxCombination.Name = "ComboBoxCombination"
        Me.ComboBoxCombination.Size = New System.Drawing.Size(217, 28)
        Me.ComboBoxCombination.TabIndex = 13
        '
        'GroupBoxView
        '
        Me.GroupBoxView.Controls.Add(Me.Label3)
        Me.GroupBoxView.Controls.Add(Me.Label2)
        Me.GroupBoxView.Controls.Add(Me.TrackBar_FontSize)
        Me.GroupBoxView.Controls.Add(Me.PictureBox3DHelp)
        Me.GroupBoxView.Controls.Add(Me.PictureBox2DHelp)
        Me.GroupBoxView.Controls.Add(Me.PictureBox5)
        Me.GroupBoxView.Controls.Add(Me.PictureBox4)
        Me.GroupBoxView.Controls.Add(Me.ButtonZoomExtends)
        Me.GroupBoxView.Controls.Add(Me.PictureBox3)
        Me.GroupBoxView.Controls.Add(Me.PictureBox2)
        Me.GroupBoxView.Controls.Add(Me.LabelGrid)
        Me.GroupBoxView.Controls.Add(Me.Label4)
        Me.GroupBoxView.Controls.Add(Me.TextBoxGrid)
        Me.GroupBoxView.Controls.Add(Me.LabelElevation)
        Me.GroupBoxView.Controls.Add(Me.Label1)
        Me.GroupBoxView.Controls.Add(Me.TextBoxElevation)
        Me.GroupBoxView.Controls.Add(Me.RadioButtonXY)
        Me.GroupBoxView.Controls.Add(Me.RadioButtonYZ)
        Me.GroupBoxView.Controls.Add(Me.CheckBoxAnalysisDetails)
        Me.GroupBoxView.Controls.Add(Me.RadioButton3D)
        Me.GroupBoxView.Controls.Add(Me.RadioButtonXZ)
        Me.GroupBoxView.Controls.Add(Me.CheckBoxCrossSections)
        Me.GroupBoxView.Controls.Add(Me.CheckBoxNames)
        Me.GroupBoxView.Location = New System.Drawing.Point(18, 18)
        Me.GroupBoxView.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBoxView.Name = "GroupBoxView"
        Me.GroupBoxView.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBoxView.Size = New System.Drawing.Size(416, 419)
        Me.GroupBoxView.TabIndex = 4
        Me.GroupBoxView.TabStop = false
        Me.GroupBoxView.Text = "View"
        '
        'PictureBox3DHelp
        '
        Me.PictureBox3DHelp.Image = CType(resources.GetObject("PictureBox3DHelp.Image"),System.Drawing.Image)
        Me.PictureBox3DHelp.Location = New System.Drawing.Point(310, 242)
        Me.PictureBox3DHelp.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox3DHelp.Name = "PictureBox3DHelp"
        Me.PictureBox3DHelp.Size = New System.Drawing.Size(92, 82)
        Me.PictureBox3DHelp.TabIndex = 20
        Me.PictureBox3DHelp.TabStop = false
        '
        'PictureBox2DHelp
        '
        Me.PictureBox2DHelp.Image = CType(resources.GetObject("PictureBox2DHelp.Image"),System.Drawing.Image)
        Me.PictureBox2DHelp.Location = New System.Drawing.Point(310, 242)
        Me.PictureBox2DHelp.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox2DHelp.Name = "PictureBox2DHelp"
        Me.PictureBox2DHelp.Size = New System.Drawing.Size(92, 82)
        Me.PictureBox2DHelp.TabIndex = 19
        Me.PictureBox2DHelp.TabStop = false
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"),System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(11, 21)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(74, 42)
        Me.PictureBox5.TabIndex = 18
        Me.PictureBox5.TabStop = false
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"),System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(12, 67)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(74, 42)
        Me.PictureBox4.TabIndex = 17
        Me.PictureBox4.TabStop = false
        '
        'ButtonZoomExtends
        '
        Me.ButtonZoomExtends.Image = CType(resources.GetObject("ButtonZoomExtends.Image"),System.Drawing.Image)
        Me.ButtonZoomExtends.Location = New System.Drawing.Point(10, 242)
        Me.ButtonZoomExtends.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonZoomExtends.Name = "ButtonZoomExtends"
        Me.ButtonZoomExtends.Size = New System.Drawing.Size(72, 74)
        Me.ButtonZoomExtends.TabIndex = 14
        Me.ButtonZoomExtends.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonZoomExtends.UseVisualStyleBackColor = true
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"),System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(12, 112)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(74, 42)
        Me.PictureBox3.TabIndex = 16
        Me.PictureBox3.TabStop = false
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"),System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(11, 174)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(74, 42)
        Me.PictureBox2.TabIndex = 15
        Me.PictureBox2.TabStop = false
        '
        'LabelGrid
        '
        Me.LabelGrid.AutoSize = true
        Me.LabelGrid.Location = New System.Drawing.Point(210, 95)
        Me.LabelGrid.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelGrid.Name = "LabelGrid"
        Me.LabelGrid.Size = New System.Drawing.Size(39, 20)
        Me.LabelGrid.TabIndex = 13
        Me.LabelGrid.Text = "Grid"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(375, 95)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 20)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "[m]"
        '
        'TextBoxGrid
        '
        Me.TextBoxGrid.Location = New System.Drawing.Point(301, 91)
        Me.TextBoxGrid.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBoxGrid.Name = "TextBoxGrid"
        Me.TextBoxGrid.Size = New System.Drawing.Size(63, 26)
        Me.TextBoxGrid.TabIndex = 11
        '
        'LabelElevation
        '
        Me.LabelElevation.AutoSize = true
        Me.LabelElevation.Location = New System.Drawing.Point(210, 55)
        Me.LabelElevation.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LabelElevation.Name = "LabelElevation"
        Me.LabelElevation.Size = New System.Drawing.Size(74, 20)
        Me.LabelElevation.TabIndex = 10
        Me.LabelElevation.Text = "Elevation"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(375, 55)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "[m]"
        '
        'TextBoxElevation
        '
        Me.TextBoxElevation.Location = New System.Drawing.Point(301, 51)
        Me.TextBoxElevation.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBoxElevation.Name = "TextBoxElevation"
        Me.TextBoxElevation.Size = New System.Drawing.Size(63, 26)
        Me.TextBoxElevation.TabIndex = 8
        '
        'RadioButtonXY
        '
        Me.RadioButtonXY.AutoSize = true
        Me.RadioButtonXY.Location = New System.Drawing.Point(97, 122)
        Me.RadioButtonXY.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonXY.Name = "RadioButtonXY"
        Me.RadioButtonXY.Size = New System.Drawing.Size(100, 24)
        Me.RadioButtonXY.TabIndex = 7
        Me.RadioButtonXY.TabStop = true
        Me.RadioButtonXY.Text = "XY Plane"
        Me.RadioButtonXY.UseVisualStyleBackColor = true
        '
        'RadioButtonYZ
        '
        Me.RadioButtonYZ.AutoSize = true
        Me.RadioButtonYZ.Location = New System.Drawing.Point(97, 77)
        Me.RadioButtonYZ.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonYZ.Name = "RadioButtonYZ"
        Me.RadioButtonYZ.Size = New System.Drawing.Size(99, 24)
        Me.RadioButtonYZ.TabIndex = 6
        Me.RadioButtonYZ.TabStop = true
        Me.RadioButtonYZ.Text = "YZ Plane"
        Me.RadioButtonYZ.UseVisualStyleBackColor = true
        '
        'CheckBoxAnalysisDetails
        '
        Me.CheckBoxAnalysisDetails.AutoSize = true
        Me.CheckBoxAnalysisDetails.Location = New System.Drawing.Point(98, 268)
        Me.CheckBoxAnalysisDetails.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBoxAnalysisDetails.Name = "CheckBoxAnalysisDetails"
        Me.CheckBoxAnalysisDetails.Size = New System.Drawing.Size(190, 24)
        Me.CheckBoxAnalysisDetails.TabIndex = 5
        Me.CheckBoxAnalysisDetails.Text = "Analysis model details"
        Me.CheckBoxAnalysisDetails.UseVisualStyleBackColor = true
        '
        'RadioButton3D
        '
        Me.RadioButton3D.AutoSize = true
        Me.RadioButton3D.Location = New System.Drawing.Point(97, 176)
        Me.RadioButton3D.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButton3D.Name = "RadioButton3D"
        Me.RadioButton3D.Size = New System.Drawing.Size(93, 24)
        Me.RadioButton3D.TabIndex = 3
        Me.RadioButton3D.TabStop = true
        Me.RadioButton3D.Text = "3D View"
        Me.RadioButton3D.UseVisualStyleBackColor = true
        '
        'RadioButtonXZ
        '
        Me.RadioButtonXZ.AutoSize = true
        Me.RadioButtonXZ.Location = New System.Drawing.Point(97, 30)
        Me.RadioButtonXZ.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioButtonXZ.Name = "RadioButtonXZ"
        Me.RadioButtonXZ.Size = New System.Drawing.Size(99, 24)
        Me.RadioButtonXZ.TabIndex = 2
        Me.RadioButtonXZ.TabStop = true
        Me.RadioButtonXZ.Text = "XZ Plane"
        Me.RadioButtonXZ.UseVisualStyleBackColor = true
        '
        'CheckBoxCrossSections
        '
        Me.CheckBoxCrossSections.AutoSize = true
        Me.CheckBoxCrossSections.Location = New System.Drawing.Point(98, 232)
        Me.CheckBoxCrossSections.Margin = New System.Windows.Forms.Padding(5)
        Me.CheckBoxCrossSections.Name = "CheckBoxCrossSections"
        Me.CheckBoxCrossSections.Size = New System.Drawing.Size(157, 24)
        Me.CheckBoxCrossSections.TabIndex = 1
        Me.CheckBoxCrossSections.Text = "Structural Details"
        Me.CheckBoxCrossSections.UseVisualStyleBackColor = true
        '
        'TrackBar_FontSize
        '
        Me.TrackBar_FontSize.AccessibleName = ""
        Me.TrackBar_FontSize.LargeChange = 1
        Me.TrackBar_FontSize.Location = New System.Drawing.Point(97, 342)
        Me.TrackBar_FontSize.Maximum = 32
        Me.TrackBar_FontSize.Minimum = 8
        Me.TrackBar_FontSize.Name = "TrackBar_FontSize"
        Me.TrackBar_FontSize.Size = New System.Drawing.Size(305, 69)
        Me.TrackBar_FontSize.TabIndex = 21
        Me.TrackBar_FontSize.Value = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 342)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "ABC"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(42, 359)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 25)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "ABC"
        '
        'frmView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9!, 20!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = true
        Me.ClientSize = New System.Drawing.Size(452, 896)
        Me.Controls.Add(Me.GroupBoxView)
        Me.Controls.Add(Me.GroupBoxResults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(900, 150)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmView"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "View"
        Me.GroupBoxResults.ResumeLayout(false)
        Me.GroupBoxResults.PerformLayout
        Me.TabControlREsults.ResumeLayout(false)
        Me.TabPageForces.ResumeLayout(false)
        Me.TabPageForces.PerformLayout
        CType(Me.SliderForces,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPageReactions.ResumeLayout(false)
        Me.TabPageReactions.PerformLayout
        CType(Me.SliderReactions,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox6,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPageDeformations.ResumeLayout(false)
        Me.TabPageDeformations.PerformLayout
        CType(Me.PictureBox7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Slider_Deformations,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBoxView.ResumeLayout(false)
        Me.GroupBoxView.PerformLayout
        CType(Me.PictureBox3DHelp,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox2DHelp,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.TrackBar_FontSize,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents CheckBoxNames As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxResults As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxView As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxCrossSections As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton3D As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonXZ As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxAnalysisDetails As System.Windows.Forms.CheckBox
    Friend WithEvents Slider_Deformations As System.Windows.Forms.TrackBar
    Friend WithEvents RadioButtonXY As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonYZ As System.Windows.Forms.RadioButton
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGrid As System.Windows.Forms.TextBox
    Friend WithEvents LabelElevation As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxElevation As System.Windows.Forms.TextBox
    Friend WithEvents ButtonZoomExtends As System.Windows.Forms.Button
    Friend WithEvents ComboBoxCombination As System.Windows.Forms.ComboBox
    Friend WithEvents LabelLoadCombination As System.Windows.Forms.Label
    Friend WithEvents TabControlREsults As System.Windows.Forms.TabControl
    Friend WithEvents TabPageForces As System.Windows.Forms.TabPage
    Friend WithEvents TabPageReactions As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDeformations As System.Windows.Forms.TabPage
    Friend WithEvents RadioButtonMz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMy As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMx As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFy As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFx As System.Windows.Forms.RadioButton
    Friend WithEvents SliderForces As System.Windows.Forms.TrackBar
    Friend WithEvents SliderReactions As System.Windows.Forms.TrackBar
    Friend WithEvents RadioButtonReactionMz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonReactionMy As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonReactionMx As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonReactionFZ As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonReactionFY As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonReactionFX As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2DHelp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3DHelp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TrackBar_FontSize As System.Windows.Forms.TrackBar
End Class
