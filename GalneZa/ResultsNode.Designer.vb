<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsNode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsNode))
        Me.Label_Node = New System.Windows.Forms.Label
        Me.Label_Name = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label_RotationZmaxLocal = New System.Windows.Forms.Label
        Me.Label_RotationYmaxLocal = New System.Windows.Forms.Label
        Me.Label_RotationXmaxLocal = New System.Windows.Forms.Label
        Me.Label_TranslationZmaxLocal = New System.Windows.Forms.Label
        Me.Label_TranslationYmaxLocal = New System.Windows.Forms.Label
        Me.Label_TranslationXmaxLocal = New System.Windows.Forms.Label
        Me.Label_RotationZmax = New System.Windows.Forms.Label
        Me.Label_RotationYmax = New System.Windows.Forms.Label
        Me.Label_RotationXmax = New System.Windows.Forms.Label
        Me.Label_TranslationZmax = New System.Windows.Forms.Label
        Me.Label_TranslationYmax = New System.Windows.Forms.Label
        Me.Label_TranslationXmax = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox_selected_Case = New System.Windows.Forms.GroupBox
        Me.Label_selectedC = New System.Windows.Forms.Label
        Me.Label_CombinationName = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.GroupBox_AllCombinations = New System.Windows.Forms.GroupBox
        Me.Label_RotationZminC = New System.Windows.Forms.Label
        Me.Label_RotationYminC = New System.Windows.Forms.Label
        Me.Label_RotationXminC = New System.Windows.Forms.Label
        Me.Label_TranslationZminC = New System.Windows.Forms.Label
        Me.Label_TranslationYminC = New System.Windows.Forms.Label
        Me.Label_TranslationXminC = New System.Windows.Forms.Label
        Me.Label_RotationZmaxC = New System.Windows.Forms.Label
        Me.Label_RotationYmaxC = New System.Windows.Forms.Label
        Me.Label_RotationXmaxC = New System.Windows.Forms.Label
        Me.Label_TranslationZmaxC = New System.Windows.Forms.Label
        Me.Label_TranslationYmaxC = New System.Windows.Forms.Label
        Me.Label_TranslationXmaxC = New System.Windows.Forms.Label
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label_RotationZmin = New System.Windows.Forms.Label
        Me.Label_RotationYmin = New System.Windows.Forms.Label
        Me.Label_RotationXmin = New System.Windows.Forms.Label
        Me.Label_TranslationZmin = New System.Windows.Forms.Label
        Me.Label_TranslationYmin = New System.Windows.Forms.Label
        Me.Label_TranslationXmin = New System.Windows.Forms.Label
        Me.Label_Min = New System.Windows.Forms.Label
        Me.Label_Max = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox_selected_Case.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_AllCombinations.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Node
        '
        Me.Label_Node.AutoSize = True
        Me.Label_Node.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Node.Location = New System.Drawing.Point(13, 11)
        Me.Label_Node.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Node.Name = "Label_Node"
        Me.Label_Node.Size = New System.Drawing.Size(65, 25)
        Me.Label_Node.TabIndex = 0
        Me.Label_Node.Text = "Node:"
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Name.Location = New System.Drawing.Point(90, 11)
        Me.Label_Name.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(133, 25)
        Me.Label_Name.TabIndex = 1
        Me.Label_Name.Text = "Label_Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 79)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 25)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Tx:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 111)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 25)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Ty:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 142)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 25)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Tz:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(40, 251)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 25)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Rz:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(40, 222)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 25)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Ry:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(40, 190)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 25)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Rx:"
        '
        'Label_RotationZmaxLocal
        '
        Me.Label_RotationZmaxLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_RotationZmaxLocal.AutoSize = True
        Me.Label_RotationZmaxLocal.Location = New System.Drawing.Point(92, 251)
        Me.Label_RotationZmaxLocal.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationZmaxLocal.Name = "Label_RotationZmaxLocal"
        Me.Label_RotationZmaxLocal.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationZmaxLocal.TabIndex = 14
        Me.Label_RotationZmaxLocal.Text = "Text..."
        '
        'Label_RotationYmaxLocal
        '
        Me.Label_RotationYmaxLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_RotationYmaxLocal.AutoSize = True
        Me.Label_RotationYmaxLocal.Location = New System.Drawing.Point(92, 222)
        Me.Label_RotationYmaxLocal.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationYmaxLocal.Name = "Label_RotationYmaxLocal"
        Me.Label_RotationYmaxLocal.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationYmaxLocal.TabIndex = 13
        Me.Label_RotationYmaxLocal.Text = "Text..."
        '
        'Label_RotationXmaxLocal
        '
        Me.Label_RotationXmaxLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_RotationXmaxLocal.AutoSize = True
        Me.Label_RotationXmaxLocal.Location = New System.Drawing.Point(92, 190)
        Me.Label_RotationXmaxLocal.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationXmaxLocal.Name = "Label_RotationXmaxLocal"
        Me.Label_RotationXmaxLocal.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationXmaxLocal.TabIndex = 12
        Me.Label_RotationXmaxLocal.Text = "Text..."
        '
        'Label_TranslationZmaxLocal
        '
        Me.Label_TranslationZmaxLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_TranslationZmaxLocal.AutoSize = True
        Me.Label_TranslationZmaxLocal.Location = New System.Drawing.Point(92, 142)
        Me.Label_TranslationZmaxLocal.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationZmaxLocal.Name = "Label_TranslationZmaxLocal"
        Me.Label_TranslationZmaxLocal.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationZmaxLocal.TabIndex = 11
        Me.Label_TranslationZmaxLocal.Text = "Text..."
        '
        'Label_TranslationYmaxLocal
        '
        Me.Label_TranslationYmaxLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_TranslationYmaxLocal.AutoSize = True
        Me.Label_TranslationYmaxLocal.Location = New System.Drawing.Point(92, 111)
        Me.Label_TranslationYmaxLocal.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationYmaxLocal.Name = "Label_TranslationYmaxLocal"
        Me.Label_TranslationYmaxLocal.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationYmaxLocal.TabIndex = 10
        Me.Label_TranslationYmaxLocal.Text = "Text..."
        '
        'Label_TranslationXmaxLocal
        '
        Me.Label_TranslationXmaxLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_TranslationXmaxLocal.AutoSize = True
        Me.Label_TranslationXmaxLocal.Location = New System.Drawing.Point(92, 79)
        Me.Label_TranslationXmaxLocal.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationXmaxLocal.Name = "Label_TranslationXmaxLocal"
        Me.Label_TranslationXmaxLocal.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationXmaxLocal.TabIndex = 9
        Me.Label_TranslationXmaxLocal.Text = "Text..."
        '
        'Label_RotationZmax
        '
        Me.Label_RotationZmax.AutoSize = True
        Me.Label_RotationZmax.Location = New System.Drawing.Point(92, 264)
        Me.Label_RotationZmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationZmax.Name = "Label_RotationZmax"
        Me.Label_RotationZmax.Size = New System.Drawing.Size(61, 25)
        Me.Label_RotationZmax.TabIndex = 27
        Me.Label_RotationZmax.Text = "Text.."
        '
        'Label_RotationYmax
        '
        Me.Label_RotationYmax.AutoSize = True
        Me.Label_RotationYmax.Location = New System.Drawing.Point(92, 234)
        Me.Label_RotationYmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationYmax.Name = "Label_RotationYmax"
        Me.Label_RotationYmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationYmax.TabIndex = 26
        Me.Label_RotationYmax.Text = "Text..."
        '
        'Label_RotationXmax
        '
        Me.Label_RotationXmax.AutoSize = True
        Me.Label_RotationXmax.Location = New System.Drawing.Point(92, 203)
        Me.Label_RotationXmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationXmax.Name = "Label_RotationXmax"
        Me.Label_RotationXmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationXmax.TabIndex = 25
        Me.Label_RotationXmax.Text = "Text..."
        '
        'Label_TranslationZmax
        '
        Me.Label_TranslationZmax.AutoSize = True
        Me.Label_TranslationZmax.Location = New System.Drawing.Point(92, 150)
        Me.Label_TranslationZmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationZmax.Name = "Label_TranslationZmax"
        Me.Label_TranslationZmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationZmax.TabIndex = 24
        Me.Label_TranslationZmax.Text = "Text..."
        '
        'Label_TranslationYmax
        '
        Me.Label_TranslationYmax.AutoSize = True
        Me.Label_TranslationYmax.Location = New System.Drawing.Point(92, 118)
        Me.Label_TranslationYmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationYmax.Name = "Label_TranslationYmax"
        Me.Label_TranslationYmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationYmax.TabIndex = 23
        Me.Label_TranslationYmax.Text = "Text..."
        '
        'Label_TranslationXmax
        '
        Me.Label_TranslationXmax.AutoSize = True
        Me.Label_TranslationXmax.Location = New System.Drawing.Point(92, 87)
        Me.Label_TranslationXmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationXmax.Name = "Label_TranslationXmax"
        Me.Label_TranslationXmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationXmax.TabIndex = 22
        Me.Label_TranslationXmax.Text = "Text..."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(40, 264)
        Me.Label15.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 25)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Rz:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(40, 234)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 25)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Ry:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(40, 203)
        Me.Label17.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 25)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "Rx:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(40, 150)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 25)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Tz:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(40, 118)
        Me.Label19.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 25)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "Ty:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(40, 87)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 25)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "Tx:"
        '
        'GroupBox_selected_Case
        '
        Me.GroupBox_selected_Case.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_selectedC)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_CombinationName)
        Me.GroupBox_selected_Case.Controls.Add(Me.PictureBox8)
        Me.GroupBox_selected_Case.Controls.Add(Me.PictureBox9)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label3)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label4)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label5)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label8)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label7)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label6)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_TranslationXmaxLocal)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_TranslationYmaxLocal)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_TranslationZmaxLocal)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_RotationXmaxLocal)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_RotationYmaxLocal)
        Me.GroupBox_selected_Case.Controls.Add(Me.Label_RotationZmaxLocal)
        Me.GroupBox_selected_Case.Location = New System.Drawing.Point(13, 375)
        Me.GroupBox_selected_Case.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_selected_Case.Name = "GroupBox_selected_Case"
        Me.GroupBox_selected_Case.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_selected_Case.Size = New System.Drawing.Size(669, 294)
        Me.GroupBox_selected_Case.TabIndex = 28
        Me.GroupBox_selected_Case.TabStop = False
        Me.GroupBox_selected_Case.Text = "Selected Combination"
        '
        'Label_selectedC
        '
        Me.Label_selectedC.AutoSize = True
        Me.Label_selectedC.Location = New System.Drawing.Point(94, 39)
        Me.Label_selectedC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_selectedC.Name = "Label_selectedC"
        Me.Label_selectedC.Size = New System.Drawing.Size(241, 25)
        Me.Label_selectedC.TabIndex = 43
        Me.Label_selectedC.Text = "Combination Name Here..."
        '
        'Label_CombinationName
        '
        Me.Label_CombinationName.AutoSize = True
        Me.Label_CombinationName.Location = New System.Drawing.Point(13, 39)
        Me.Label_CombinationName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_CombinationName.Name = "Label_CombinationName"
        Me.Label_CombinationName.Size = New System.Drawing.Size(70, 25)
        Me.Label_CombinationName.TabIndex = 42
        Me.Label_CombinationName.Text = "Name:"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(11, 190)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox8.TabIndex = 41
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(11, 79)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox9.TabIndex = 40
        Me.PictureBox9.TabStop = False
        '
        'GroupBox_AllCombinations
        '
        Me.GroupBox_AllCombinations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationZminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationYminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationXminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationZminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationYminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationXminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationZmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationYmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationXmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationZmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationYmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationXmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox7)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox6)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox5)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox4)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox3)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox2)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationZmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationYmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationXmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationZmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationYmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationXmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_Min)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_Max)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label15)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationZmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label16)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationYmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label17)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_RotationXmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label18)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationZmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label19)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationYmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label20)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_TranslationXmax)
        Me.GroupBox_AllCombinations.Location = New System.Drawing.Point(13, 54)
        Me.GroupBox_AllCombinations.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_AllCombinations.Name = "GroupBox_AllCombinations"
        Me.GroupBox_AllCombinations.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox_AllCombinations.Size = New System.Drawing.Size(669, 310)
        Me.GroupBox_AllCombinations.TabIndex = 29
        Me.GroupBox_AllCombinations.TabStop = False
        Me.GroupBox_AllCombinations.Text = "All Combinations"
        '
        'Label_RotationZminC
        '
        Me.Label_RotationZminC.AutoSize = True
        Me.Label_RotationZminC.Location = New System.Drawing.Point(468, 264)
        Me.Label_RotationZminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationZminC.Name = "Label_RotationZminC"
        Me.Label_RotationZminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationZminC.TabIndex = 53
        Me.Label_RotationZminC.Text = "Text..."
        '
        'Label_RotationYminC
        '
        Me.Label_RotationYminC.AutoSize = True
        Me.Label_RotationYminC.Location = New System.Drawing.Point(468, 234)
        Me.Label_RotationYminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationYminC.Name = "Label_RotationYminC"
        Me.Label_RotationYminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationYminC.TabIndex = 52
        Me.Label_RotationYminC.Text = "Text..."
        '
        'Label_RotationXminC
        '
        Me.Label_RotationXminC.AutoSize = True
        Me.Label_RotationXminC.Location = New System.Drawing.Point(468, 203)
        Me.Label_RotationXminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationXminC.Name = "Label_RotationXminC"
        Me.Label_RotationXminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationXminC.TabIndex = 51
        Me.Label_RotationXminC.Text = "Text..."
        '
        'Label_TranslationZminC
        '
        Me.Label_TranslationZminC.AutoSize = True
        Me.Label_TranslationZminC.Location = New System.Drawing.Point(468, 150)
        Me.Label_TranslationZminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationZminC.Name = "Label_TranslationZminC"
        Me.Label_TranslationZminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationZminC.TabIndex = 50
        Me.Label_TranslationZminC.Text = "Text..."
        '
        'Label_TranslationYminC
        '
        Me.Label_TranslationYminC.AutoSize = True
        Me.Label_TranslationYminC.Location = New System.Drawing.Point(468, 118)
        Me.Label_TranslationYminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationYminC.Name = "Label_TranslationYminC"
        Me.Label_TranslationYminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationYminC.TabIndex = 49
        Me.Label_TranslationYminC.Text = "Text..."
        '
        'Label_TranslationXminC
        '
        Me.Label_TranslationXminC.AutoSize = True
        Me.Label_TranslationXminC.Location = New System.Drawing.Point(468, 87)
        Me.Label_TranslationXminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationXminC.Name = "Label_TranslationXminC"
        Me.Label_TranslationXminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationXminC.TabIndex = 48
        Me.Label_TranslationXminC.Text = "Text..."
        '
        'Label_RotationZmaxC
        '
        Me.Label_RotationZmaxC.AutoSize = True
        Me.Label_RotationZmaxC.Location = New System.Drawing.Point(215, 264)
        Me.Label_RotationZmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationZmaxC.Name = "Label_RotationZmaxC"
        Me.Label_RotationZmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationZmaxC.TabIndex = 47
        Me.Label_RotationZmaxC.Text = "Text..."
        '
        'Label_RotationYmaxC
        '
        Me.Label_RotationYmaxC.AutoSize = True
        Me.Label_RotationYmaxC.Location = New System.Drawing.Point(215, 234)
        Me.Label_RotationYmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationYmaxC.Name = "Label_RotationYmaxC"
        Me.Label_RotationYmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationYmaxC.TabIndex = 46
        Me.Label_RotationYmaxC.Text = "Text..."
        '
        'Label_RotationXmaxC
        '
        Me.Label_RotationXmaxC.AutoSize = True
        Me.Label_RotationXmaxC.Location = New System.Drawing.Point(215, 203)
        Me.Label_RotationXmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationXmaxC.Name = "Label_RotationXmaxC"
        Me.Label_RotationXmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationXmaxC.TabIndex = 45
        Me.Label_RotationXmaxC.Text = "Text..."
        '
        'Label_TranslationZmaxC
        '
        Me.Label_TranslationZmaxC.AutoSize = True
        Me.Label_TranslationZmaxC.Location = New System.Drawing.Point(215, 150)
        Me.Label_TranslationZmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationZmaxC.Name = "Label_TranslationZmaxC"
        Me.Label_TranslationZmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationZmaxC.TabIndex = 44
        Me.Label_TranslationZmaxC.Text = "Text..."
        '
        'Label_TranslationYmaxC
        '
        Me.Label_TranslationYmaxC.AutoSize = True
        Me.Label_TranslationYmaxC.Location = New System.Drawing.Point(215, 118)
        Me.Label_TranslationYmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationYmaxC.Name = "Label_TranslationYmaxC"
        Me.Label_TranslationYmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationYmaxC.TabIndex = 43
        Me.Label_TranslationYmaxC.Text = "Text..."
        '
        'Label_TranslationXmaxC
        '
        Me.Label_TranslationXmaxC.AutoSize = True
        Me.Label_TranslationXmaxC.Location = New System.Drawing.Point(215, 87)
        Me.Label_TranslationXmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationXmaxC.Name = "Label_TranslationXmaxC"
        Me.Label_TranslationXmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationXmaxC.TabIndex = 42
        Me.Label_TranslationXmaxC.Text = "Text..."
        '
        'PictureBox7
        '
        Me.PictureBox7.ErrorImage = CType(resources.GetObject("PictureBox7.ErrorImage"), System.Drawing.Image)
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(473, 37)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox7.TabIndex = 41
        Me.PictureBox7.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.ErrorImage = CType(resources.GetObject("PictureBox6.ErrorImage"), System.Drawing.Image)
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(220, 37)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox6.TabIndex = 40
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(11, 203)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox5.TabIndex = 39
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(11, 87)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox4.TabIndex = 38
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(348, 37)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox3.TabIndex = 37
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(97, 37)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox2.TabIndex = 36
        Me.PictureBox2.TabStop = False
        '
        'Label_RotationZmin
        '
        Me.Label_RotationZmin.AutoSize = True
        Me.Label_RotationZmin.Location = New System.Drawing.Point(343, 264)
        Me.Label_RotationZmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationZmin.Name = "Label_RotationZmin"
        Me.Label_RotationZmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationZmin.TabIndex = 35
        Me.Label_RotationZmin.Text = "Text..."
        '
        'Label_RotationYmin
        '
        Me.Label_RotationYmin.AutoSize = True
        Me.Label_RotationYmin.Location = New System.Drawing.Point(343, 234)
        Me.Label_RotationYmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationYmin.Name = "Label_RotationYmin"
        Me.Label_RotationYmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationYmin.TabIndex = 34
        Me.Label_RotationYmin.Text = "Text..."
        '
        'Label_RotationXmin
        '
        Me.Label_RotationXmin.AutoSize = True
        Me.Label_RotationXmin.Location = New System.Drawing.Point(343, 203)
        Me.Label_RotationXmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_RotationXmin.Name = "Label_RotationXmin"
        Me.Label_RotationXmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_RotationXmin.TabIndex = 33
        Me.Label_RotationXmin.Text = "Text..."
        '
        'Label_TranslationZmin
        '
        Me.Label_TranslationZmin.AutoSize = True
        Me.Label_TranslationZmin.Location = New System.Drawing.Point(343, 150)
        Me.Label_TranslationZmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationZmin.Name = "Label_TranslationZmin"
        Me.Label_TranslationZmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationZmin.TabIndex = 32
        Me.Label_TranslationZmin.Text = "Text..."
        '
        'Label_TranslationYmin
        '
        Me.Label_TranslationYmin.AutoSize = True
        Me.Label_TranslationYmin.Location = New System.Drawing.Point(343, 118)
        Me.Label_TranslationYmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationYmin.Name = "Label_TranslationYmin"
        Me.Label_TranslationYmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationYmin.TabIndex = 31
        Me.Label_TranslationYmin.Text = "Text..."
        '
        'Label_TranslationXmin
        '
        Me.Label_TranslationXmin.AutoSize = True
        Me.Label_TranslationXmin.Location = New System.Drawing.Point(343, 87)
        Me.Label_TranslationXmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_TranslationXmin.Name = "Label_TranslationXmin"
        Me.Label_TranslationXmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_TranslationXmin.TabIndex = 30
        Me.Label_TranslationXmin.Text = "Text..."
        '
        'Label_Min
        '
        Me.Label_Min.AutoSize = True
        Me.Label_Min.Location = New System.Drawing.Point(380, 37)
        Me.Label_Min.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Min.Name = "Label_Min"
        Me.Label_Min.Size = New System.Drawing.Size(44, 25)
        Me.Label_Min.TabIndex = 29
        Me.Label_Min.Text = "Min"
        '
        'Label_Max
        '
        Me.Label_Max.AutoSize = True
        Me.Label_Max.Location = New System.Drawing.Point(125, 37)
        Me.Label_Max.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Max.Name = "Label_Max"
        Me.Label_Max.Size = New System.Drawing.Size(55, 25)
        Me.Label_Max.TabIndex = 28
        Me.Label_Max.Text = "Max."
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(627, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'ResultsNode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label_Name)
        Me.Controls.Add(Me.Label_Node)
        Me.Controls.Add(Me.GroupBox_selected_Case)
        Me.Controls.Add(Me.GroupBox_AllCombinations)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "ResultsNode"
        Me.Size = New System.Drawing.Size(691, 687)
        Me.GroupBox_selected_Case.ResumeLayout(False)
        Me.GroupBox_selected_Case.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_AllCombinations.ResumeLayout(False)
        Me.GroupBox_AllCombinations.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Node As System.Windows.Forms.Label
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label_RotationZmaxLocal As System.Windows.Forms.Label
    Friend WithEvents Label_RotationYmaxLocal As System.Windows.Forms.Label
    Friend WithEvents Label_RotationXmaxLocal As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationZmaxLocal As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationYmaxLocal As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationXmaxLocal As System.Windows.Forms.Label
    Friend WithEvents Label_RotationZmax As System.Windows.Forms.Label
    Friend WithEvents Label_RotationYmax As System.Windows.Forms.Label
    Friend WithEvents Label_RotationXmax As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationZmax As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationYmax As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationXmax As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox_selected_Case As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_AllCombinations As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Min As System.Windows.Forms.Label
    Friend WithEvents Label_Max As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_RotationZmin As System.Windows.Forms.Label
    Friend WithEvents Label_RotationYmin As System.Windows.Forms.Label
    Friend WithEvents Label_RotationXmin As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationZmin As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationYmin As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationXmin As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_selectedC As System.Windows.Forms.Label
    Friend WithEvents Label_CombinationName As System.Windows.Forms.Label
    Friend WithEvents Label_RotationZminC As System.Windows.Forms.Label
    Friend WithEvents Label_RotationYminC As System.Windows.Forms.Label
    Friend WithEvents Label_RotationXminC As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationZminC As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationYminC As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationXminC As System.Windows.Forms.Label
    Friend WithEvents Label_RotationZmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_RotationYmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_RotationXmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationZmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationYmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_TranslationXmaxC As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox

End Class
