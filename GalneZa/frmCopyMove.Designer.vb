<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopyMove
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
        Me.CheckBoxCopy = New System.Windows.Forms.CheckBox()
        Me.Label_Repetitions = New System.Windows.Forms.Label()
        Me.ComboBoxRepetitons = New System.Windows.Forms.ComboBox()
        Me.TabControl_Methods = New System.Windows.Forms.TabControl()
        Me.TabPage_Translate = New System.Windows.Forms.TabPage()
        Me.TabPage_Rotate = New System.Windows.Forms.TabPage()
        Me.TabPage_Scale = New System.Windows.Forms.TabPage()
        Me.TabPage_Symmetry = New System.Windows.Forms.TabPage()
        Me.TabPage_RotateProject = New System.Windows.Forms.TabPage()
        Me.TabPage_Trim = New System.Windows.Forms.TabPage()
        Me.Button_TranslateMethod1 = New System.Windows.Forms.Button()
        Me.Label_TranslateMethod2 = New System.Windows.Forms.Label()
        Me.TranslateMethod2TestBox = New System.Windows.Forms.TextBox()
        Me.Button_TranslateMethod2 = New System.Windows.Forms.Button()
        Me.Label_TranslateMethod3dX = New System.Windows.Forms.Label()
        Me.TranslateMethod3dX = New System.Windows.Forms.TextBox()
        Me.Label_TranslateMethod3dY = New System.Windows.Forms.Label()
        Me.TranslateMethod3dY = New System.Windows.Forms.TextBox()
        Me.Label_TranslateMethod3dZ = New System.Windows.Forms.Label()
        Me.TranslateMethod3dZ = New System.Windows.Forms.TextBox()
        Me.Button_TranslateMethod3 = New System.Windows.Forms.Button()
        Me.Label_RotateMethod1 = New System.Windows.Forms.Label()
        Me.RotateMethod1TextBox = New System.Windows.Forms.TextBox()
        Me.Button_RotateMethod1 = New System.Windows.Forms.Button()
        Me.GroupBox_RotateMethod2 = New System.Windows.Forms.GroupBox()
        Me.Label_RotateMethod2 = New System.Windows.Forms.Label()
        Me.RotateMethod2Textbox = New System.Windows.Forms.TextBox()
        Me.RotateMethod2RadioX = New System.Windows.Forms.RadioButton()
        Me.RotateMethod2RadioY = New System.Windows.Forms.RadioButton()
        Me.RotateMethod2RadioBZ = New System.Windows.Forms.RadioButton()
        Me.Button_RotateMethod2 = New System.Windows.Forms.Button()
        Me.Button_RotateMethod3 = New System.Windows.Forms.Button()
        Me.ScaleRadioButton3D = New System.Windows.Forms.RadioButton()
        Me.ScaleRadioButton1D = New System.Windows.Forms.RadioButton()
        Me.Label_ScaleMethod1 = New System.Windows.Forms.Label()
        Me.ScaleMethod1Textbox = New System.Windows.Forms.TextBox()
        Me.Button_ScaleMethod1 = New System.Windows.Forms.Button()
        Me.Label_ScaleMethod2 = New System.Windows.Forms.Label()
        Me.ScaleMethod2TextBox = New System.Windows.Forms.TextBox()
        Me.Button_ScaleMethod2 = New System.Windows.Forms.Button()
        Me.GroupBox_SymmetryMethod1 = New System.Windows.Forms.GroupBox()
        Me.SymmetryMethod1XY = New System.Windows.Forms.RadioButton()
        Me.SymmetryMethod1XZ = New System.Windows.Forms.RadioButton()
        Me.SymmetryMethod1YZ = New System.Windows.Forms.RadioButton()
        Me.Button_SymmetryMethod1 = New System.Windows.Forms.Button()
        Me.Button_SymmetryMethod2 = New System.Windows.Forms.Button()
        Me.Label_RotateProjectMethod1 = New System.Windows.Forms.Label()
        Me.RotateProjectMethod1TextBox = New System.Windows.Forms.TextBox()
        Me.RotateProjectMethod1RBX = New System.Windows.Forms.RadioButton()
        Me.RotateProjectMethod1RBY = New System.Windows.Forms.RadioButton()
        Me.RotateProjectMethod1RBZ = New System.Windows.Forms.RadioButton()
        Me.Button_RotateProjectMethod1 = New System.Windows.Forms.Button()
        Me.GroupBox_TrimMethod1Mode = New System.Windows.Forms.GroupBox()
        Me.TRimMethod1RBDistance = New System.Windows.Forms.RadioButton()
        Me.TrimMethod1TextBoxDist = New System.Windows.Forms.TextBox()
        Me.TrimMethod1RBDivision = New System.Windows.Forms.RadioButton()
        Me.TrimMethod1TextBoxDiv = New System.Windows.Forms.TextBox()
        Me.GroupBox_TrimMethod1Result = New System.Windows.Forms.GroupBox()
        Me.TrimMethod1RBSplit = New System.Windows.Forms.RadioButton()
        Me.TrimMethod1RBNodes = New System.Windows.Forms.RadioButton()
        Me.Button_TrimMethod1 = New System.Windows.Forms.Button()
        Me.Button_TrimMethod2 = New System.Windows.Forms.Button()
        Me.TabControl_Methods.SuspendLayout()
        Me.TabPage_Translate.SuspendLayout()
        Me.TabPage_Rotate.SuspendLayout()
        Me.TabPage_Scale.SuspendLayout()
        Me.TabPage_Symmetry.SuspendLayout()
        Me.TabPage_RotateProject.SuspendLayout()
        Me.TabPage_Trim.SuspendLayout()
        Me.GroupBox_RotateMethod2.SuspendLayout()
        Me.GroupBox_SymmetryMethod1.SuspendLayout()
        Me.GroupBox_TrimMethod1Mode.SuspendLayout()
        Me.GroupBox_TrimMethod1Result.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBoxCopy
        '
        Me.CheckBoxCopy.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxCopy.Name = "CheckBoxCopy"
        Me.CheckBoxCopy.Size = New System.Drawing.Size(120, 24)
        Me.CheckBoxCopy.TabIndex = 0
        Me.CheckBoxCopy.Text = "Copy"
        Me.CheckBoxCopy.UseVisualStyleBackColor = True
        '
        'Label_Repetitions
        '
        Me.Label_Repetitions.Location = New System.Drawing.Point(150, 15)
        Me.Label_Repetitions.Name = "Label_Repetitions"
        Me.Label_Repetitions.Size = New System.Drawing.Size(90, 20)
        Me.Label_Repetitions.TabIndex = 1
        Me.Label_Repetitions.Text = "Repetitions"
        '
        'ComboBoxRepetitons
        '
        Me.ComboBoxRepetitons.Location = New System.Drawing.Point(245, 12)
        Me.ComboBoxRepetitons.Name = "ComboBoxRepetitons"
        Me.ComboBoxRepetitons.Size = New System.Drawing.Size(70, 24)
        Me.ComboBoxRepetitons.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRepetitons.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.ComboBoxRepetitons.SelectedIndex = 0
        Me.ComboBoxRepetitons.TabIndex = 2
        '
        'TabControl_Methods
        '
        Me.TabControl_Methods.Controls.Add(Me.TabPage_Translate)
        Me.TabControl_Methods.Controls.Add(Me.TabPage_Rotate)
        Me.TabControl_Methods.Controls.Add(Me.TabPage_Scale)
        Me.TabControl_Methods.Controls.Add(Me.TabPage_Symmetry)
        Me.TabControl_Methods.Controls.Add(Me.TabPage_RotateProject)
        Me.TabControl_Methods.Controls.Add(Me.TabPage_Trim)
        Me.TabControl_Methods.Location = New System.Drawing.Point(12, 45)
        Me.TabControl_Methods.Name = "TabControl_Methods"
        Me.TabControl_Methods.Size = New System.Drawing.Size(420, 330)
        Me.TabControl_Methods.SelectedIndex = 0
        Me.TabControl_Methods.TabIndex = 3
        '
        'TabPage_Translate
        '
        Me.TabPage_Translate.Controls.Add(Me.Button_TranslateMethod1)
        Me.TabPage_Translate.Controls.Add(Me.Label_TranslateMethod2)
        Me.TabPage_Translate.Controls.Add(Me.TranslateMethod2TestBox)
        Me.TabPage_Translate.Controls.Add(Me.Button_TranslateMethod2)
        Me.TabPage_Translate.Controls.Add(Me.Label_TranslateMethod3dX)
        Me.TabPage_Translate.Controls.Add(Me.TranslateMethod3dX)
        Me.TabPage_Translate.Controls.Add(Me.Label_TranslateMethod3dY)
        Me.TabPage_Translate.Controls.Add(Me.TranslateMethod3dY)
        Me.TabPage_Translate.Controls.Add(Me.Label_TranslateMethod3dZ)
        Me.TabPage_Translate.Controls.Add(Me.TranslateMethod3dZ)
        Me.TabPage_Translate.Controls.Add(Me.Button_TranslateMethod3)
        Me.TabPage_Translate.Name = "TabPage_Translate"
        Me.TabPage_Translate.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Translate.UseVisualStyleBackColor = True
        Me.TabPage_Translate.TabIndex = 0
        Me.TabPage_Translate.Text = "Move"
        '
        'TabPage_Rotate
        '
        Me.TabPage_Rotate.Controls.Add(Me.Label_RotateMethod1)
        Me.TabPage_Rotate.Controls.Add(Me.RotateMethod1TextBox)
        Me.TabPage_Rotate.Controls.Add(Me.Button_RotateMethod1)
        Me.TabPage_Rotate.Controls.Add(Me.GroupBox_RotateMethod2)
        Me.TabPage_Rotate.Controls.Add(Me.Button_RotateMethod3)
        Me.TabPage_Rotate.Name = "TabPage_Rotate"
        Me.TabPage_Rotate.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Rotate.UseVisualStyleBackColor = True
        Me.TabPage_Rotate.TabIndex = 1
        Me.TabPage_Rotate.Text = "Rotate"
        '
        'TabPage_Scale
        '
        Me.TabPage_Scale.Controls.Add(Me.ScaleRadioButton3D)
        Me.TabPage_Scale.Controls.Add(Me.ScaleRadioButton1D)
        Me.TabPage_Scale.Controls.Add(Me.Label_ScaleMethod1)
        Me.TabPage_Scale.Controls.Add(Me.ScaleMethod1Textbox)
        Me.TabPage_Scale.Controls.Add(Me.Button_ScaleMethod1)
        Me.TabPage_Scale.Controls.Add(Me.Label_ScaleMethod2)
        Me.TabPage_Scale.Controls.Add(Me.ScaleMethod2TextBox)
        Me.TabPage_Scale.Controls.Add(Me.Button_ScaleMethod2)
        Me.TabPage_Scale.Name = "TabPage_Scale"
        Me.TabPage_Scale.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Scale.UseVisualStyleBackColor = True
        Me.TabPage_Scale.TabIndex = 2
        Me.TabPage_Scale.Text = "Scale"
        '
        'TabPage_Symmetry
        '
        Me.TabPage_Symmetry.Controls.Add(Me.GroupBox_SymmetryMethod1)
        Me.TabPage_Symmetry.Controls.Add(Me.Button_SymmetryMethod2)
        Me.TabPage_Symmetry.Name = "TabPage_Symmetry"
        Me.TabPage_Symmetry.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Symmetry.UseVisualStyleBackColor = True
        Me.TabPage_Symmetry.TabIndex = 3
        Me.TabPage_Symmetry.Text = "Mirror"
        '
        'TabPage_RotateProject
        '
        Me.TabPage_RotateProject.Controls.Add(Me.Label_RotateProjectMethod1)
        Me.TabPage_RotateProject.Controls.Add(Me.RotateProjectMethod1TextBox)
        Me.TabPage_RotateProject.Controls.Add(Me.RotateProjectMethod1RBX)
        Me.TabPage_RotateProject.Controls.Add(Me.RotateProjectMethod1RBY)
        Me.TabPage_RotateProject.Controls.Add(Me.RotateProjectMethod1RBZ)
        Me.TabPage_RotateProject.Controls.Add(Me.Button_RotateProjectMethod1)
        Me.TabPage_RotateProject.Name = "TabPage_RotateProject"
        Me.TabPage_RotateProject.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_RotateProject.UseVisualStyleBackColor = True
        Me.TabPage_RotateProject.TabIndex = 4
        Me.TabPage_RotateProject.Text = "Skew"
        '
        'TabPage_Trim
        '
        Me.TabPage_Trim.Controls.Add(Me.GroupBox_TrimMethod1Mode)
        Me.TabPage_Trim.Controls.Add(Me.GroupBox_TrimMethod1Result)
        Me.TabPage_Trim.Controls.Add(Me.Button_TrimMethod1)
        Me.TabPage_Trim.Controls.Add(Me.Button_TrimMethod2)
        Me.TabPage_Trim.Name = "TabPage_Trim"
        Me.TabPage_Trim.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Trim.UseVisualStyleBackColor = True
        Me.TabPage_Trim.TabIndex = 5
        Me.TabPage_Trim.Text = "Split"
        '
        'Button_TranslateMethod1
        '
        Me.Button_TranslateMethod1.Location = New System.Drawing.Point(10, 10)
        Me.Button_TranslateMethod1.Name = "Button_TranslateMethod1"
        Me.Button_TranslateMethod1.Size = New System.Drawing.Size(390, 28)
        Me.Button_TranslateMethod1.TabIndex = 0
        Me.Button_TranslateMethod1.Text = "Pick start point and end point"
        Me.Button_TranslateMethod1.UseVisualStyleBackColor = True
        '
        'Label_TranslateMethod2
        '
        Me.Label_TranslateMethod2.Location = New System.Drawing.Point(10, 55)
        Me.Label_TranslateMethod2.Name = "Label_TranslateMethod2"
        Me.Label_TranslateMethod2.Size = New System.Drawing.Size(90, 20)
        Me.Label_TranslateMethod2.TabIndex = 1
        Me.Label_TranslateMethod2.Text = "Distance"
        '
        'TranslateMethod2TestBox
        '
        Me.TranslateMethod2TestBox.Location = New System.Drawing.Point(105, 52)
        Me.TranslateMethod2TestBox.Name = "TranslateMethod2TestBox"
        Me.TranslateMethod2TestBox.Size = New System.Drawing.Size(80, 22)
        Me.TranslateMethod2TestBox.TabIndex = 2
        Me.TranslateMethod2TestBox.Text = "0"
        '
        'Button_TranslateMethod2
        '
        Me.Button_TranslateMethod2.Location = New System.Drawing.Point(195, 50)
        Me.Button_TranslateMethod2.Name = "Button_TranslateMethod2"
        Me.Button_TranslateMethod2.Size = New System.Drawing.Size(205, 28)
        Me.Button_TranslateMethod2.TabIndex = 3
        Me.Button_TranslateMethod2.Text = "Pick direction (2 points)"
        Me.Button_TranslateMethod2.UseVisualStyleBackColor = True
        '
        'Label_TranslateMethod3dX
        '
        Me.Label_TranslateMethod3dX.Location = New System.Drawing.Point(10, 100)
        Me.Label_TranslateMethod3dX.Name = "Label_TranslateMethod3dX"
        Me.Label_TranslateMethod3dX.Size = New System.Drawing.Size(30, 20)
        Me.Label_TranslateMethod3dX.TabIndex = 4
        Me.Label_TranslateMethod3dX.Text = "dX"
        '
        'TranslateMethod3dX
        '
        Me.TranslateMethod3dX.Location = New System.Drawing.Point(40, 97)
        Me.TranslateMethod3dX.Name = "TranslateMethod3dX"
        Me.TranslateMethod3dX.Size = New System.Drawing.Size(60, 22)
        Me.TranslateMethod3dX.TabIndex = 5
        Me.TranslateMethod3dX.Text = "0"
        '
        'Label_TranslateMethod3dY
        '
        Me.Label_TranslateMethod3dY.Location = New System.Drawing.Point(105, 100)
        Me.Label_TranslateMethod3dY.Name = "Label_TranslateMethod3dY"
        Me.Label_TranslateMethod3dY.Size = New System.Drawing.Size(30, 20)
        Me.Label_TranslateMethod3dY.TabIndex = 6
        Me.Label_TranslateMethod3dY.Text = "dY"
        '
        'TranslateMethod3dY
        '
        Me.TranslateMethod3dY.Location = New System.Drawing.Point(135, 97)
        Me.TranslateMethod3dY.Name = "TranslateMethod3dY"
        Me.TranslateMethod3dY.Size = New System.Drawing.Size(60, 22)
        Me.TranslateMethod3dY.TabIndex = 7
        Me.TranslateMethod3dY.Text = "0"
        '
        'Label_TranslateMethod3dZ
        '
        Me.Label_TranslateMethod3dZ.Location = New System.Drawing.Point(200, 100)
        Me.Label_TranslateMethod3dZ.Name = "Label_TranslateMethod3dZ"
        Me.Label_TranslateMethod3dZ.Size = New System.Drawing.Size(30, 20)
        Me.Label_TranslateMethod3dZ.TabIndex = 8
        Me.Label_TranslateMethod3dZ.Text = "dZ"
        '
        'TranslateMethod3dZ
        '
        Me.TranslateMethod3dZ.Location = New System.Drawing.Point(230, 97)
        Me.TranslateMethod3dZ.Name = "TranslateMethod3dZ"
        Me.TranslateMethod3dZ.Size = New System.Drawing.Size(60, 22)
        Me.TranslateMethod3dZ.TabIndex = 9
        Me.TranslateMethod3dZ.Text = "0"
        '
        'Button_TranslateMethod3
        '
        Me.Button_TranslateMethod3.Location = New System.Drawing.Point(300, 95)
        Me.Button_TranslateMethod3.Name = "Button_TranslateMethod3"
        Me.Button_TranslateMethod3.Size = New System.Drawing.Size(100, 28)
        Me.Button_TranslateMethod3.TabIndex = 10
        Me.Button_TranslateMethod3.Text = "Apply"
        Me.Button_TranslateMethod3.UseVisualStyleBackColor = True
        '
        'Label_RotateMethod1
        '
        Me.Label_RotateMethod1.Location = New System.Drawing.Point(10, 15)
        Me.Label_RotateMethod1.Name = "Label_RotateMethod1"
        Me.Label_RotateMethod1.Size = New System.Drawing.Size(90, 20)
        Me.Label_RotateMethod1.TabIndex = 0
        Me.Label_RotateMethod1.Text = "Angle [deg]"
        '
        'RotateMethod1TextBox
        '
        Me.RotateMethod1TextBox.Location = New System.Drawing.Point(105, 12)
        Me.RotateMethod1TextBox.Name = "RotateMethod1TextBox"
        Me.RotateMethod1TextBox.Size = New System.Drawing.Size(80, 22)
        Me.RotateMethod1TextBox.TabIndex = 1
        Me.RotateMethod1TextBox.Text = "0"
        '
        'Button_RotateMethod1
        '
        Me.Button_RotateMethod1.Location = New System.Drawing.Point(195, 10)
        Me.Button_RotateMethod1.Name = "Button_RotateMethod1"
        Me.Button_RotateMethod1.Size = New System.Drawing.Size(205, 28)
        Me.Button_RotateMethod1.TabIndex = 2
        Me.Button_RotateMethod1.Text = "Pick axis (2 points)"
        Me.Button_RotateMethod1.UseVisualStyleBackColor = True
        '
        'GroupBox_RotateMethod2
        '
        Me.GroupBox_RotateMethod2.Controls.Add(Me.Label_RotateMethod2)
        Me.GroupBox_RotateMethod2.Controls.Add(Me.RotateMethod2Textbox)
        Me.GroupBox_RotateMethod2.Controls.Add(Me.RotateMethod2RadioX)
        Me.GroupBox_RotateMethod2.Controls.Add(Me.RotateMethod2RadioY)
        Me.GroupBox_RotateMethod2.Controls.Add(Me.RotateMethod2RadioBZ)
        Me.GroupBox_RotateMethod2.Controls.Add(Me.Button_RotateMethod2)
        Me.GroupBox_RotateMethod2.Location = New System.Drawing.Point(10, 50)
        Me.GroupBox_RotateMethod2.Name = "GroupBox_RotateMethod2"
        Me.GroupBox_RotateMethod2.Size = New System.Drawing.Size(390, 90)
        Me.GroupBox_RotateMethod2.TabIndex = 3
        Me.GroupBox_RotateMethod2.Text = "Axis through a point"
        '
        'Label_RotateMethod2
        '
        Me.Label_RotateMethod2.Location = New System.Drawing.Point(10, 25)
        Me.Label_RotateMethod2.Name = "Label_RotateMethod2"
        Me.Label_RotateMethod2.Size = New System.Drawing.Size(85, 20)
        Me.Label_RotateMethod2.TabIndex = 0
        Me.Label_RotateMethod2.Text = "Angle [deg]"
        '
        'RotateMethod2Textbox
        '
        Me.RotateMethod2Textbox.Location = New System.Drawing.Point(95, 22)
        Me.RotateMethod2Textbox.Name = "RotateMethod2Textbox"
        Me.RotateMethod2Textbox.Size = New System.Drawing.Size(80, 22)
        Me.RotateMethod2Textbox.TabIndex = 1
        Me.RotateMethod2Textbox.Text = "0"
        '
        'RotateMethod2RadioX
        '
        Me.RotateMethod2RadioX.Location = New System.Drawing.Point(10, 55)
        Me.RotateMethod2RadioX.Name = "RotateMethod2RadioX"
        Me.RotateMethod2RadioX.Size = New System.Drawing.Size(45, 24)
        Me.RotateMethod2RadioX.TabIndex = 2
        Me.RotateMethod2RadioX.Text = "X"
        Me.RotateMethod2RadioX.UseVisualStyleBackColor = True
        '
        'RotateMethod2RadioY
        '
        Me.RotateMethod2RadioY.Location = New System.Drawing.Point(60, 55)
        Me.RotateMethod2RadioY.Name = "RotateMethod2RadioY"
        Me.RotateMethod2RadioY.Size = New System.Drawing.Size(45, 24)
        Me.RotateMethod2RadioY.TabIndex = 3
        Me.RotateMethod2RadioY.Text = "Y"
        Me.RotateMethod2RadioY.UseVisualStyleBackColor = True
        '
        'RotateMethod2RadioBZ
        '
        Me.RotateMethod2RadioBZ.Location = New System.Drawing.Point(110, 55)
        Me.RotateMethod2RadioBZ.Name = "RotateMethod2RadioBZ"
        Me.RotateMethod2RadioBZ.Size = New System.Drawing.Size(45, 24)
        Me.RotateMethod2RadioBZ.TabIndex = 4
        Me.RotateMethod2RadioBZ.Text = "Z"
        Me.RotateMethod2RadioBZ.Checked = True
        Me.RotateMethod2RadioBZ.UseVisualStyleBackColor = True
        '
        'Button_RotateMethod2
        '
        Me.Button_RotateMethod2.Location = New System.Drawing.Point(185, 20)
        Me.Button_RotateMethod2.Name = "Button_RotateMethod2"
        Me.Button_RotateMethod2.Size = New System.Drawing.Size(195, 28)
        Me.Button_RotateMethod2.TabIndex = 5
        Me.Button_RotateMethod2.Text = "Pick point"
        Me.Button_RotateMethod2.UseVisualStyleBackColor = True
        '
        'Button_RotateMethod3
        '
        Me.Button_RotateMethod3.Location = New System.Drawing.Point(10, 150)
        Me.Button_RotateMethod3.Name = "Button_RotateMethod3"
        Me.Button_RotateMethod3.Size = New System.Drawing.Size(390, 28)
        Me.Button_RotateMethod3.TabIndex = 4
        Me.Button_RotateMethod3.Text = "Pick axis, reference and target (4 points)"
        Me.Button_RotateMethod3.UseVisualStyleBackColor = True
        '
        'ScaleRadioButton3D
        '
        Me.ScaleRadioButton3D.Location = New System.Drawing.Point(10, 10)
        Me.ScaleRadioButton3D.Name = "ScaleRadioButton3D"
        Me.ScaleRadioButton3D.Size = New System.Drawing.Size(120, 24)
        Me.ScaleRadioButton3D.TabIndex = 0
        Me.ScaleRadioButton3D.Text = "3D"
        Me.ScaleRadioButton3D.Checked = True
        Me.ScaleRadioButton3D.UseVisualStyleBackColor = True
        '
        'ScaleRadioButton1D
        '
        Me.ScaleRadioButton1D.Location = New System.Drawing.Point(140, 10)
        Me.ScaleRadioButton1D.Name = "ScaleRadioButton1D"
        Me.ScaleRadioButton1D.Size = New System.Drawing.Size(120, 24)
        Me.ScaleRadioButton1D.TabIndex = 1
        Me.ScaleRadioButton1D.Text = "1D"
        Me.ScaleRadioButton1D.UseVisualStyleBackColor = True
        '
        'Label_ScaleMethod1
        '
        Me.Label_ScaleMethod1.Location = New System.Drawing.Point(10, 50)
        Me.Label_ScaleMethod1.Name = "Label_ScaleMethod1"
        Me.Label_ScaleMethod1.Size = New System.Drawing.Size(90, 20)
        Me.Label_ScaleMethod1.TabIndex = 2
        Me.Label_ScaleMethod1.Text = "Length"
        '
        'ScaleMethod1Textbox
        '
        Me.ScaleMethod1Textbox.Location = New System.Drawing.Point(105, 47)
        Me.ScaleMethod1Textbox.Name = "ScaleMethod1Textbox"
        Me.ScaleMethod1Textbox.Size = New System.Drawing.Size(80, 22)
        Me.ScaleMethod1Textbox.TabIndex = 3
        Me.ScaleMethod1Textbox.Text = "1"
        '
        'Button_ScaleMethod1
        '
        Me.Button_ScaleMethod1.Location = New System.Drawing.Point(195, 45)
        Me.Button_ScaleMethod1.Name = "Button_ScaleMethod1"
        Me.Button_ScaleMethod1.Size = New System.Drawing.Size(205, 28)
        Me.Button_ScaleMethod1.TabIndex = 4
        Me.Button_ScaleMethod1.Text = "Pick 2 points"
        Me.Button_ScaleMethod1.UseVisualStyleBackColor = True
        '
        'Label_ScaleMethod2
        '
        Me.Label_ScaleMethod2.Location = New System.Drawing.Point(10, 90)
        Me.Label_ScaleMethod2.Name = "Label_ScaleMethod2"
        Me.Label_ScaleMethod2.Size = New System.Drawing.Size(90, 20)
        Me.Label_ScaleMethod2.TabIndex = 5
        Me.Label_ScaleMethod2.Text = "Factor"
        '
        'ScaleMethod2TextBox
        '
        Me.ScaleMethod2TextBox.Location = New System.Drawing.Point(105, 87)
        Me.ScaleMethod2TextBox.Name = "ScaleMethod2TextBox"
        Me.ScaleMethod2TextBox.Size = New System.Drawing.Size(80, 22)
        Me.ScaleMethod2TextBox.TabIndex = 6
        Me.ScaleMethod2TextBox.Text = "1"
        '
        'Button_ScaleMethod2
        '
        Me.Button_ScaleMethod2.Location = New System.Drawing.Point(195, 85)
        Me.Button_ScaleMethod2.Name = "Button_ScaleMethod2"
        Me.Button_ScaleMethod2.Size = New System.Drawing.Size(205, 28)
        Me.Button_ScaleMethod2.TabIndex = 7
        Me.Button_ScaleMethod2.Text = "Pick centre and direction"
        Me.Button_ScaleMethod2.UseVisualStyleBackColor = True
        '
        'GroupBox_SymmetryMethod1
        '
        Me.GroupBox_SymmetryMethod1.Controls.Add(Me.SymmetryMethod1XY)
        Me.GroupBox_SymmetryMethod1.Controls.Add(Me.SymmetryMethod1XZ)
        Me.GroupBox_SymmetryMethod1.Controls.Add(Me.SymmetryMethod1YZ)
        Me.GroupBox_SymmetryMethod1.Controls.Add(Me.Button_SymmetryMethod1)
        Me.GroupBox_SymmetryMethod1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox_SymmetryMethod1.Name = "GroupBox_SymmetryMethod1"
        Me.GroupBox_SymmetryMethod1.Size = New System.Drawing.Size(390, 90)
        Me.GroupBox_SymmetryMethod1.TabIndex = 0
        Me.GroupBox_SymmetryMethod1.Text = "Plane through a point"
        '
        'SymmetryMethod1XY
        '
        Me.SymmetryMethod1XY.Location = New System.Drawing.Point(10, 25)
        Me.SymmetryMethod1XY.Name = "SymmetryMethod1XY"
        Me.SymmetryMethod1XY.Size = New System.Drawing.Size(55, 24)
        Me.SymmetryMethod1XY.TabIndex = 0
        Me.SymmetryMethod1XY.Text = "XY"
        Me.SymmetryMethod1XY.UseVisualStyleBackColor = True
        '
        'SymmetryMethod1XZ
        '
        Me.SymmetryMethod1XZ.Location = New System.Drawing.Point(70, 25)
        Me.SymmetryMethod1XZ.Name = "SymmetryMethod1XZ"
        Me.SymmetryMethod1XZ.Size = New System.Drawing.Size(55, 24)
        Me.SymmetryMethod1XZ.TabIndex = 1
        Me.SymmetryMethod1XZ.Text = "XZ"
        Me.SymmetryMethod1XZ.UseVisualStyleBackColor = True
        '
        'SymmetryMethod1YZ
        '
        Me.SymmetryMethod1YZ.Location = New System.Drawing.Point(130, 25)
        Me.SymmetryMethod1YZ.Name = "SymmetryMethod1YZ"
        Me.SymmetryMethod1YZ.Size = New System.Drawing.Size(55, 24)
        Me.SymmetryMethod1YZ.TabIndex = 2
        Me.SymmetryMethod1YZ.Text = "YZ"
        Me.SymmetryMethod1YZ.Checked = True
        Me.SymmetryMethod1YZ.UseVisualStyleBackColor = True
        '
        'Button_SymmetryMethod1
        '
        Me.Button_SymmetryMethod1.Location = New System.Drawing.Point(195, 22)
        Me.Button_SymmetryMethod1.Name = "Button_SymmetryMethod1"
        Me.Button_SymmetryMethod1.Size = New System.Drawing.Size(185, 28)
        Me.Button_SymmetryMethod1.TabIndex = 3
        Me.Button_SymmetryMethod1.Text = "Pick point"
        Me.Button_SymmetryMethod1.UseVisualStyleBackColor = True
        '
        'Button_SymmetryMethod2
        '
        Me.Button_SymmetryMethod2.Location = New System.Drawing.Point(10, 110)
        Me.Button_SymmetryMethod2.Name = "Button_SymmetryMethod2"
        Me.Button_SymmetryMethod2.Size = New System.Drawing.Size(390, 28)
        Me.Button_SymmetryMethod2.TabIndex = 1
        Me.Button_SymmetryMethod2.Text = "Pick plane (3 points)"
        Me.Button_SymmetryMethod2.UseVisualStyleBackColor = True
        '
        'Label_RotateProjectMethod1
        '
        Me.Label_RotateProjectMethod1.Location = New System.Drawing.Point(10, 15)
        Me.Label_RotateProjectMethod1.Name = "Label_RotateProjectMethod1"
        Me.Label_RotateProjectMethod1.Size = New System.Drawing.Size(90, 20)
        Me.Label_RotateProjectMethod1.TabIndex = 0
        Me.Label_RotateProjectMethod1.Text = "Angle [deg]"
        '
        'RotateProjectMethod1TextBox
        '
        Me.RotateProjectMethod1TextBox.Location = New System.Drawing.Point(105, 12)
        Me.RotateProjectMethod1TextBox.Name = "RotateProjectMethod1TextBox"
        Me.RotateProjectMethod1TextBox.Size = New System.Drawing.Size(80, 22)
        Me.RotateProjectMethod1TextBox.TabIndex = 1
        Me.RotateProjectMethod1TextBox.Text = "0"
        '
        'RotateProjectMethod1RBX
        '
        Me.RotateProjectMethod1RBX.Location = New System.Drawing.Point(10, 50)
        Me.RotateProjectMethod1RBX.Name = "RotateProjectMethod1RBX"
        Me.RotateProjectMethod1RBX.Size = New System.Drawing.Size(45, 24)
        Me.RotateProjectMethod1RBX.TabIndex = 2
        Me.RotateProjectMethod1RBX.Text = "X"
        Me.RotateProjectMethod1RBX.UseVisualStyleBackColor = True
        '
        'RotateProjectMethod1RBY
        '
        Me.RotateProjectMethod1RBY.Location = New System.Drawing.Point(60, 50)
        Me.RotateProjectMethod1RBY.Name = "RotateProjectMethod1RBY"
        Me.RotateProjectMethod1RBY.Size = New System.Drawing.Size(45, 24)
        Me.RotateProjectMethod1RBY.TabIndex = 3
        Me.RotateProjectMethod1RBY.Text = "Y"
        Me.RotateProjectMethod1RBY.UseVisualStyleBackColor = True
        '
        'RotateProjectMethod1RBZ
        '
        Me.RotateProjectMethod1RBZ.Location = New System.Drawing.Point(110, 50)
        Me.RotateProjectMethod1RBZ.Name = "RotateProjectMethod1RBZ"
        Me.RotateProjectMethod1RBZ.Size = New System.Drawing.Size(45, 24)
        Me.RotateProjectMethod1RBZ.TabIndex = 4
        Me.RotateProjectMethod1RBZ.Text = "Z"
        Me.RotateProjectMethod1RBZ.Checked = True
        Me.RotateProjectMethod1RBZ.UseVisualStyleBackColor = True
        '
        'Button_RotateProjectMethod1
        '
        Me.Button_RotateProjectMethod1.Location = New System.Drawing.Point(195, 10)
        Me.Button_RotateProjectMethod1.Name = "Button_RotateProjectMethod1"
        Me.Button_RotateProjectMethod1.Size = New System.Drawing.Size(205, 28)
        Me.Button_RotateProjectMethod1.TabIndex = 5
        Me.Button_RotateProjectMethod1.Text = "Pick 2 points"
        Me.Button_RotateProjectMethod1.UseVisualStyleBackColor = True
        '
        'GroupBox_TrimMethod1Mode
        '
        Me.GroupBox_TrimMethod1Mode.Controls.Add(Me.TRimMethod1RBDistance)
        Me.GroupBox_TrimMethod1Mode.Controls.Add(Me.TrimMethod1TextBoxDist)
        Me.GroupBox_TrimMethod1Mode.Controls.Add(Me.TrimMethod1RBDivision)
        Me.GroupBox_TrimMethod1Mode.Controls.Add(Me.TrimMethod1TextBoxDiv)
        Me.GroupBox_TrimMethod1Mode.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox_TrimMethod1Mode.Name = "GroupBox_TrimMethod1Mode"
        Me.GroupBox_TrimMethod1Mode.Size = New System.Drawing.Size(390, 90)
        Me.GroupBox_TrimMethod1Mode.TabIndex = 0
        Me.GroupBox_TrimMethod1Mode.Text = "Position"
        '
        'TRimMethod1RBDistance
        '
        Me.TRimMethod1RBDistance.Location = New System.Drawing.Point(10, 22)
        Me.TRimMethod1RBDistance.Name = "TRimMethod1RBDistance"
        Me.TRimMethod1RBDistance.Size = New System.Drawing.Size(120, 24)
        Me.TRimMethod1RBDistance.TabIndex = 0
        Me.TRimMethod1RBDistance.Text = "Distance"
        Me.TRimMethod1RBDistance.Checked = True
        Me.TRimMethod1RBDistance.UseVisualStyleBackColor = True
        '
        'TrimMethod1TextBoxDist
        '
        Me.TrimMethod1TextBoxDist.Location = New System.Drawing.Point(140, 22)
        Me.TrimMethod1TextBoxDist.Name = "TrimMethod1TextBoxDist"
        Me.TrimMethod1TextBoxDist.Size = New System.Drawing.Size(80, 22)
        Me.TrimMethod1TextBoxDist.TabIndex = 1
        Me.TrimMethod1TextBoxDist.Text = "1"
        '
        'TrimMethod1RBDivision
        '
        Me.TrimMethod1RBDivision.Location = New System.Drawing.Point(10, 55)
        Me.TrimMethod1RBDivision.Name = "TrimMethod1RBDivision"
        Me.TrimMethod1RBDivision.Size = New System.Drawing.Size(120, 24)
        Me.TrimMethod1RBDivision.TabIndex = 2
        Me.TrimMethod1RBDivision.Text = "Divisions"
        Me.TrimMethod1RBDivision.UseVisualStyleBackColor = True
        '
        'TrimMethod1TextBoxDiv
        '
        Me.TrimMethod1TextBoxDiv.Location = New System.Drawing.Point(140, 55)
        Me.TrimMethod1TextBoxDiv.Name = "TrimMethod1TextBoxDiv"
        Me.TrimMethod1TextBoxDiv.Size = New System.Drawing.Size(80, 22)
        Me.TrimMethod1TextBoxDiv.TabIndex = 3
        Me.TrimMethod1TextBoxDiv.Text = "2"
        '
        'GroupBox_TrimMethod1Result
        '
        Me.GroupBox_TrimMethod1Result.Controls.Add(Me.TrimMethod1RBSplit)
        Me.GroupBox_TrimMethod1Result.Controls.Add(Me.TrimMethod1RBNodes)
        Me.GroupBox_TrimMethod1Result.Location = New System.Drawing.Point(10, 105)
        Me.GroupBox_TrimMethod1Result.Name = "GroupBox_TrimMethod1Result"
        Me.GroupBox_TrimMethod1Result.Size = New System.Drawing.Size(390, 60)
        Me.GroupBox_TrimMethod1Result.TabIndex = 1
        Me.GroupBox_TrimMethod1Result.Text = "Result"
        '
        'TrimMethod1RBSplit
        '
        Me.TrimMethod1RBSplit.Location = New System.Drawing.Point(10, 25)
        Me.TrimMethod1RBSplit.Name = "TrimMethod1RBSplit"
        Me.TrimMethod1RBSplit.Size = New System.Drawing.Size(150, 24)
        Me.TrimMethod1RBSplit.TabIndex = 0
        Me.TrimMethod1RBSplit.Text = "Split members"
        Me.TrimMethod1RBSplit.Checked = True
        Me.TrimMethod1RBSplit.UseVisualStyleBackColor = True
        '
        'TrimMethod1RBNodes
        '
        Me.TrimMethod1RBNodes.Location = New System.Drawing.Point(170, 25)
        Me.TrimMethod1RBNodes.Name = "TrimMethod1RBNodes"
        Me.TrimMethod1RBNodes.Size = New System.Drawing.Size(150, 24)
        Me.TrimMethod1RBNodes.TabIndex = 1
        Me.TrimMethod1RBNodes.Text = "Nodes only"
        Me.TrimMethod1RBNodes.UseVisualStyleBackColor = True
        '
        'Button_TrimMethod1
        '
        Me.Button_TrimMethod1.Location = New System.Drawing.Point(10, 175)
        Me.Button_TrimMethod1.Name = "Button_TrimMethod1"
        Me.Button_TrimMethod1.Size = New System.Drawing.Size(390, 28)
        Me.Button_TrimMethod1.TabIndex = 2
        Me.Button_TrimMethod1.Text = "Apply"
        Me.Button_TrimMethod1.UseVisualStyleBackColor = True
        '
        'Button_TrimMethod2
        '
        Me.Button_TrimMethod2.Location = New System.Drawing.Point(10, 210)
        Me.Button_TrimMethod2.Name = "Button_TrimMethod2"
        Me.Button_TrimMethod2.Size = New System.Drawing.Size(390, 28)
        Me.Button_TrimMethod2.TabIndex = 3
        Me.Button_TrimMethod2.Text = "Pick split point"
        Me.Button_TrimMethod2.UseVisualStyleBackColor = True
        '
        'frmCopyMove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 387)
        Me.Controls.Add(Me.CheckBoxCopy)
        Me.Controls.Add(Me.Label_Repetitions)
        Me.Controls.Add(Me.ComboBoxRepetitons)
        Me.Controls.Add(Me.TabControl_Methods)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCopyMove"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy / Move"
        Me.GroupBox_TrimMethod1Result.ResumeLayout(False)
        Me.GroupBox_TrimMethod1Result.PerformLayout()
        Me.GroupBox_TrimMethod1Mode.ResumeLayout(False)
        Me.GroupBox_TrimMethod1Mode.PerformLayout()
        Me.GroupBox_SymmetryMethod1.ResumeLayout(False)
        Me.GroupBox_SymmetryMethod1.PerformLayout()
        Me.GroupBox_RotateMethod2.ResumeLayout(False)
        Me.GroupBox_RotateMethod2.PerformLayout()
        Me.TabPage_Trim.ResumeLayout(False)
        Me.TabPage_Trim.PerformLayout()
        Me.TabPage_RotateProject.ResumeLayout(False)
        Me.TabPage_RotateProject.PerformLayout()
        Me.TabPage_Symmetry.ResumeLayout(False)
        Me.TabPage_Symmetry.PerformLayout()
        Me.TabPage_Scale.ResumeLayout(False)
        Me.TabPage_Scale.PerformLayout()
        Me.TabPage_Rotate.ResumeLayout(False)
        Me.TabPage_Rotate.PerformLayout()
        Me.TabPage_Translate.ResumeLayout(False)
        Me.TabPage_Translate.PerformLayout()
        Me.TabControl_Methods.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxCopy As System.Windows.Forms.CheckBox
    Friend WithEvents Label_Repetitions As System.Windows.Forms.Label
    Friend WithEvents ComboBoxRepetitons As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl_Methods As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Translate As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Rotate As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Scale As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Symmetry As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_RotateProject As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Trim As System.Windows.Forms.TabPage
    Friend WithEvents Button_TranslateMethod1 As System.Windows.Forms.Button
    Friend WithEvents Label_TranslateMethod2 As System.Windows.Forms.Label
    Friend WithEvents TranslateMethod2TestBox As System.Windows.Forms.TextBox
    Friend WithEvents Button_TranslateMethod2 As System.Windows.Forms.Button
    Friend WithEvents Label_TranslateMethod3dX As System.Windows.Forms.Label
    Friend WithEvents TranslateMethod3dX As System.Windows.Forms.TextBox
    Friend WithEvents Label_TranslateMethod3dY As System.Windows.Forms.Label
    Friend WithEvents TranslateMethod3dY As System.Windows.Forms.TextBox
    Friend WithEvents Label_TranslateMethod3dZ As System.Windows.Forms.Label
    Friend WithEvents TranslateMethod3dZ As System.Windows.Forms.TextBox
    Friend WithEvents Button_TranslateMethod3 As System.Windows.Forms.Button
    Friend WithEvents Label_RotateMethod1 As System.Windows.Forms.Label
    Friend WithEvents RotateMethod1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button_RotateMethod1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox_RotateMethod2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_RotateMethod2 As System.Windows.Forms.Label
    Friend WithEvents RotateMethod2Textbox As System.Windows.Forms.TextBox
    Friend WithEvents RotateMethod2RadioX As System.Windows.Forms.RadioButton
    Friend WithEvents RotateMethod2RadioY As System.Windows.Forms.RadioButton
    Friend WithEvents RotateMethod2RadioBZ As System.Windows.Forms.RadioButton
    Friend WithEvents Button_RotateMethod2 As System.Windows.Forms.Button
    Friend WithEvents Button_RotateMethod3 As System.Windows.Forms.Button
    Friend WithEvents ScaleRadioButton3D As System.Windows.Forms.RadioButton
    Friend WithEvents ScaleRadioButton1D As System.Windows.Forms.RadioButton
    Friend WithEvents Label_ScaleMethod1 As System.Windows.Forms.Label
    Friend WithEvents ScaleMethod1Textbox As System.Windows.Forms.TextBox
    Friend WithEvents Button_ScaleMethod1 As System.Windows.Forms.Button
    Friend WithEvents Label_ScaleMethod2 As System.Windows.Forms.Label
    Friend WithEvents ScaleMethod2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button_ScaleMethod2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox_SymmetryMethod1 As System.Windows.Forms.GroupBox
    Friend WithEvents SymmetryMethod1XY As System.Windows.Forms.RadioButton
    Friend WithEvents SymmetryMethod1XZ As System.Windows.Forms.RadioButton
    Friend WithEvents SymmetryMethod1YZ As System.Windows.Forms.RadioButton
    Friend WithEvents Button_SymmetryMethod1 As System.Windows.Forms.Button
    Friend WithEvents Button_SymmetryMethod2 As System.Windows.Forms.Button
    Friend WithEvents Label_RotateProjectMethod1 As System.Windows.Forms.Label
    Friend WithEvents RotateProjectMethod1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents RotateProjectMethod1RBX As System.Windows.Forms.RadioButton
    Friend WithEvents RotateProjectMethod1RBY As System.Windows.Forms.RadioButton
    Friend WithEvents RotateProjectMethod1RBZ As System.Windows.Forms.RadioButton
    Friend WithEvents Button_RotateProjectMethod1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox_TrimMethod1Mode As System.Windows.Forms.GroupBox
    Friend WithEvents TRimMethod1RBDistance As System.Windows.Forms.RadioButton
    Friend WithEvents TrimMethod1TextBoxDist As System.Windows.Forms.TextBox
    Friend WithEvents TrimMethod1RBDivision As System.Windows.Forms.RadioButton
    Friend WithEvents TrimMethod1TextBoxDiv As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox_TrimMethod1Result As System.Windows.Forms.GroupBox
    Friend WithEvents TrimMethod1RBSplit As System.Windows.Forms.RadioButton
    Friend WithEvents TrimMethod1RBNodes As System.Windows.Forms.RadioButton
    Friend WithEvents Button_TrimMethod1 As System.Windows.Forms.Button
    Friend WithEvents Button_TrimMethod2 As System.Windows.Forms.Button
End Class
