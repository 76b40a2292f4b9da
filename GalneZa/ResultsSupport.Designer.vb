<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsSupport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsSupport))
        Me.Label_MomentZ = New System.Windows.Forms.Label
        Me.Label_MomentY = New System.Windows.Forms.Label
        Me.Label_MomentX = New System.Windows.Forms.Label
        Me.Label_ForceZ = New System.Windows.Forms.Label
        Me.Label_ForceY = New System.Windows.Forms.Label
        Me.Label_ForceX = New System.Windows.Forms.Label
        Me.Label_Support = New System.Windows.Forms.Label
        Me.Label_MomentZmax = New System.Windows.Forms.Label
        Me.Label_MomentYmax = New System.Windows.Forms.Label
        Me.Label_MomentXmax = New System.Windows.Forms.Label
        Me.Label_ForceZmax = New System.Windows.Forms.Label
        Me.Label_ForceYmax = New System.Windows.Forms.Label
        Me.Label_ForceXmax = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox_AllCombinations = New System.Windows.Forms.GroupBox
        Me.Label_MomentZminC = New System.Windows.Forms.Label
        Me.Label_MomentYminC = New System.Windows.Forms.Label
        Me.Label_MomentXminC = New System.Windows.Forms.Label
        Me.Label_ForceZminC = New System.Windows.Forms.Label
        Me.Label_ForceYminC = New System.Windows.Forms.Label
        Me.Label_ForceXminC = New System.Windows.Forms.Label
        Me.Label_MomentZmaxC = New System.Windows.Forms.Label
        Me.Label_MomentYmaxC = New System.Windows.Forms.Label
        Me.Label_MomentXmaxC = New System.Windows.Forms.Label
        Me.Label_ForceZmaxC = New System.Windows.Forms.Label
        Me.Label_ForceYmaxC = New System.Windows.Forms.Label
        Me.Label_ForceXmaxC = New System.Windows.Forms.Label
        Me.Label_MomentZmin = New System.Windows.Forms.Label
        Me.Label_MomentYmin = New System.Windows.Forms.Label
        Me.Label_MomentXmin = New System.Windows.Forms.Label
        Me.Label_ForceZmin = New System.Windows.Forms.Label
        Me.Label_ForceYmin = New System.Windows.Forms.Label
        Me.Label_ForceXmin = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox_SelectedCombination = New System.Windows.Forms.GroupBox
        Me.Label_selectedC = New System.Windows.Forms.Label
        Me.Label_CombinationName = New System.Windows.Forms.Label
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label_Name = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_AllCombinations.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_SelectedCombination.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_MomentZ
        '
        Me.Label_MomentZ.AutoSize = True
        Me.Label_MomentZ.Location = New System.Drawing.Point(92, 251)
        Me.Label_MomentZ.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentZ.Name = "Label_MomentZ"
        Me.Label_MomentZ.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentZ.TabIndex = 29
        Me.Label_MomentZ.Text = "Text..."
        '
        'Label_MomentY
        '
        Me.Label_MomentY.AutoSize = True
        Me.Label_MomentY.Location = New System.Drawing.Point(92, 222)
        Me.Label_MomentY.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentY.Name = "Label_MomentY"
        Me.Label_MomentY.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentY.TabIndex = 28
        Me.Label_MomentY.Text = "Text..."
        '
        'Label_MomentX
        '
        Me.Label_MomentX.AutoSize = True
        Me.Label_MomentX.Location = New System.Drawing.Point(92, 190)
        Me.Label_MomentX.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentX.Name = "Label_MomentX"
        Me.Label_MomentX.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentX.TabIndex = 27
        Me.Label_MomentX.Text = "Text..."
        '
        'Label_ForceZ
        '
        Me.Label_ForceZ.AutoSize = True
        Me.Label_ForceZ.Location = New System.Drawing.Point(92, 142)
        Me.Label_ForceZ.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceZ.Name = "Label_ForceZ"
        Me.Label_ForceZ.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceZ.TabIndex = 26
        Me.Label_ForceZ.Text = "Text..."
        '
        'Label_ForceY
        '
        Me.Label_ForceY.AutoSize = True
        Me.Label_ForceY.Location = New System.Drawing.Point(92, 111)
        Me.Label_ForceY.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceY.Name = "Label_ForceY"
        Me.Label_ForceY.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceY.TabIndex = 25
        Me.Label_ForceY.Text = "Text..."
        '
        'Label_ForceX
        '
        Me.Label_ForceX.AutoSize = True
        Me.Label_ForceX.Location = New System.Drawing.Point(92, 79)
        Me.Label_ForceX.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceX.Name = "Label_ForceX"
        Me.Label_ForceX.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceX.TabIndex = 24
        Me.Label_ForceX.Text = "Text..."
        '
        'Label_Support
        '
        Me.Label_Support.AutoSize = True
        Me.Label_Support.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Support.Location = New System.Drawing.Point(11, 13)
        Me.Label_Support.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Support.Name = "Label_Support"
        Me.Label_Support.Size = New System.Drawing.Size(87, 25)
        Me.Label_Support.TabIndex = 15
        Me.Label_Support.Text = "Support:"
        '
        'Label_MomentZmax
        '
        Me.Label_MomentZmax.AutoSize = True
        Me.Label_MomentZmax.Location = New System.Drawing.Point(92, 264)
        Me.Label_MomentZmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentZmax.Name = "Label_MomentZmax"
        Me.Label_MomentZmax.Size = New System.Drawing.Size(61, 25)
        Me.Label_MomentZmax.TabIndex = 42
        Me.Label_MomentZmax.Text = "Text.."
        '
        'Label_MomentYmax
        '
        Me.Label_MomentYmax.AutoSize = True
        Me.Label_MomentYmax.Location = New System.Drawing.Point(92, 234)
        Me.Label_MomentYmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentYmax.Name = "Label_MomentYmax"
        Me.Label_MomentYmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentYmax.TabIndex = 41
        Me.Label_MomentYmax.Text = "Text..."
        '
        'Label_MomentXmax
        '
        Me.Label_MomentXmax.AutoSize = True
        Me.Label_MomentXmax.Location = New System.Drawing.Point(92, 203)
        Me.Label_MomentXmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentXmax.Name = "Label_MomentXmax"
        Me.Label_MomentXmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentXmax.TabIndex = 40
        Me.Label_MomentXmax.Text = "Text..."
        '
        'Label_ForceZmax
        '
        Me.Label_ForceZmax.AutoSize = True
        Me.Label_ForceZmax.Location = New System.Drawing.Point(92, 150)
        Me.Label_ForceZmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceZmax.Name = "Label_ForceZmax"
        Me.Label_ForceZmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceZmax.TabIndex = 39
        Me.Label_ForceZmax.Text = "Text..."
        '
        'Label_ForceYmax
        '
        Me.Label_ForceYmax.AutoSize = True
        Me.Label_ForceYmax.Location = New System.Drawing.Point(94, 118)
        Me.Label_ForceYmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceYmax.Name = "Label_ForceYmax"
        Me.Label_ForceYmax.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceYmax.TabIndex = 38
        Me.Label_ForceYmax.Text = "Text..."
        '
        'Label_ForceXmax
        '
        Me.Label_ForceXmax.AutoSize = True
        Me.Label_ForceXmax.Location = New System.Drawing.Point(94, 87)
        Me.Label_ForceXmax.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceXmax.Name = "Label_ForceXmax"
        Me.Label_ForceXmax.Size = New System.Drawing.Size(61, 25)
        Me.Label_ForceXmax.TabIndex = 37
        Me.Label_ForceXmax.Text = "Text.."
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(515, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 59)
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'GroupBox_AllCombinations
        '
        Me.GroupBox_AllCombinations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentZminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentYminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentXminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceZminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceYminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceXminC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentZmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentYmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentXmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceZmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceYmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceXmaxC)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentZmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentYmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentXmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceZmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceYmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceXmin)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox8)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentZmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentYmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox9)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_MomentXmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label15)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceZmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceYmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label16)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label_ForceXmax)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox7)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label17)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox2)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label18)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox6)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label19)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label2)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label20)
        Me.GroupBox_AllCombinations.Controls.Add(Me.PictureBox3)
        Me.GroupBox_AllCombinations.Controls.Add(Me.Label9)
        Me.GroupBox_AllCombinations.Location = New System.Drawing.Point(9, 54)
        Me.GroupBox_AllCombinations.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_AllCombinations.Name = "GroupBox_AllCombinations"
        Me.GroupBox_AllCombinations.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_AllCombinations.Size = New System.Drawing.Size(563, 310)
        Me.GroupBox_AllCombinations.TabIndex = 44
        Me.GroupBox_AllCombinations.TabStop = False
        Me.GroupBox_AllCombinations.Text = "All Combinations"
        '
        'Label_MomentZminC
        '
        Me.Label_MomentZminC.AutoSize = True
        Me.Label_MomentZminC.Location = New System.Drawing.Point(471, 264)
        Me.Label_MomentZminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentZminC.Name = "Label_MomentZminC"
        Me.Label_MomentZminC.Size = New System.Drawing.Size(61, 25)
        Me.Label_MomentZminC.TabIndex = 71
        Me.Label_MomentZminC.Text = "Text.."
        '
        'Label_MomentYminC
        '
        Me.Label_MomentYminC.AutoSize = True
        Me.Label_MomentYminC.Location = New System.Drawing.Point(471, 234)
        Me.Label_MomentYminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentYminC.Name = "Label_MomentYminC"
        Me.Label_MomentYminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentYminC.TabIndex = 70
        Me.Label_MomentYminC.Text = "Text..."
        '
        'Label_MomentXminC
        '
        Me.Label_MomentXminC.AutoSize = True
        Me.Label_MomentXminC.Location = New System.Drawing.Point(471, 203)
        Me.Label_MomentXminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentXminC.Name = "Label_MomentXminC"
        Me.Label_MomentXminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentXminC.TabIndex = 69
        Me.Label_MomentXminC.Text = "Text..."
        '
        'Label_ForceZminC
        '
        Me.Label_ForceZminC.AutoSize = True
        Me.Label_ForceZminC.Location = New System.Drawing.Point(471, 150)
        Me.Label_ForceZminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceZminC.Name = "Label_ForceZminC"
        Me.Label_ForceZminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceZminC.TabIndex = 68
        Me.Label_ForceZminC.Text = "Text..."
        '
        'Label_ForceYminC
        '
        Me.Label_ForceYminC.AutoSize = True
        Me.Label_ForceYminC.Location = New System.Drawing.Point(471, 118)
        Me.Label_ForceYminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceYminC.Name = "Label_ForceYminC"
        Me.Label_ForceYminC.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceYminC.TabIndex = 67
        Me.Label_ForceYminC.Text = "Text..."
        '
        'Label_ForceXminC
        '
        Me.Label_ForceXminC.AutoSize = True
        Me.Label_ForceXminC.Location = New System.Drawing.Point(471, 87)
        Me.Label_ForceXminC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceXminC.Name = "Label_ForceXminC"
        Me.Label_ForceXminC.Size = New System.Drawing.Size(61, 25)
        Me.Label_ForceXminC.TabIndex = 66
        Me.Label_ForceXminC.Text = "Text.."
        '
        'Label_MomentZmaxC
        '
        Me.Label_MomentZmaxC.AutoSize = True
        Me.Label_MomentZmaxC.Location = New System.Drawing.Point(215, 264)
        Me.Label_MomentZmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentZmaxC.Name = "Label_MomentZmaxC"
        Me.Label_MomentZmaxC.Size = New System.Drawing.Size(61, 25)
        Me.Label_MomentZmaxC.TabIndex = 65
        Me.Label_MomentZmaxC.Text = "Text.."
        '
        'Label_MomentYmaxC
        '
        Me.Label_MomentYmaxC.AutoSize = True
        Me.Label_MomentYmaxC.Location = New System.Drawing.Point(215, 234)
        Me.Label_MomentYmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentYmaxC.Name = "Label_MomentYmaxC"
        Me.Label_MomentYmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentYmaxC.TabIndex = 64
        Me.Label_MomentYmaxC.Text = "Text..."
        '
        'Label_MomentXmaxC
        '
        Me.Label_MomentXmaxC.AutoSize = True
        Me.Label_MomentXmaxC.Location = New System.Drawing.Point(215, 203)
        Me.Label_MomentXmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentXmaxC.Name = "Label_MomentXmaxC"
        Me.Label_MomentXmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentXmaxC.TabIndex = 63
        Me.Label_MomentXmaxC.Text = "Text..."
        '
        'Label_ForceZmaxC
        '
        Me.Label_ForceZmaxC.AutoSize = True
        Me.Label_ForceZmaxC.Location = New System.Drawing.Point(215, 150)
        Me.Label_ForceZmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceZmaxC.Name = "Label_ForceZmaxC"
        Me.Label_ForceZmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceZmaxC.TabIndex = 62
        Me.Label_ForceZmaxC.Text = "Text..."
        '
        'Label_ForceYmaxC
        '
        Me.Label_ForceYmaxC.AutoSize = True
        Me.Label_ForceYmaxC.Location = New System.Drawing.Point(215, 118)
        Me.Label_ForceYmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceYmaxC.Name = "Label_ForceYmaxC"
        Me.Label_ForceYmaxC.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceYmaxC.TabIndex = 61
        Me.Label_ForceYmaxC.Text = "Text..."
        '
        'Label_ForceXmaxC
        '
        Me.Label_ForceXmaxC.AutoSize = True
        Me.Label_ForceXmaxC.Location = New System.Drawing.Point(215, 87)
        Me.Label_ForceXmaxC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceXmaxC.Name = "Label_ForceXmaxC"
        Me.Label_ForceXmaxC.Size = New System.Drawing.Size(61, 25)
        Me.Label_ForceXmaxC.TabIndex = 60
        Me.Label_ForceXmaxC.Text = "Text.."
        '
        'Label_MomentZmin
        '
        Me.Label_MomentZmin.AutoSize = True
        Me.Label_MomentZmin.Location = New System.Drawing.Point(347, 264)
        Me.Label_MomentZmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentZmin.Name = "Label_MomentZmin"
        Me.Label_MomentZmin.Size = New System.Drawing.Size(61, 25)
        Me.Label_MomentZmin.TabIndex = 59
        Me.Label_MomentZmin.Text = "Text.."
        '
        'Label_MomentYmin
        '
        Me.Label_MomentYmin.AutoSize = True
        Me.Label_MomentYmin.Location = New System.Drawing.Point(347, 234)
        Me.Label_MomentYmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentYmin.Name = "Label_MomentYmin"
        Me.Label_MomentYmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentYmin.TabIndex = 58
        Me.Label_MomentYmin.Text = "Text..."
        '
        'Label_MomentXmin
        '
        Me.Label_MomentXmin.AutoSize = True
        Me.Label_MomentXmin.Location = New System.Drawing.Point(347, 203)
        Me.Label_MomentXmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_MomentXmin.Name = "Label_MomentXmin"
        Me.Label_MomentXmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_MomentXmin.TabIndex = 57
        Me.Label_MomentXmin.Text = "Text..."
        '
        'Label_ForceZmin
        '
        Me.Label_ForceZmin.AutoSize = True
        Me.Label_ForceZmin.Location = New System.Drawing.Point(347, 150)
        Me.Label_ForceZmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceZmin.Name = "Label_ForceZmin"
        Me.Label_ForceZmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceZmin.TabIndex = 56
        Me.Label_ForceZmin.Text = "Text..."
        '
        'Label_ForceYmin
        '
        Me.Label_ForceYmin.AutoSize = True
        Me.Label_ForceYmin.Location = New System.Drawing.Point(347, 118)
        Me.Label_ForceYmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceYmin.Name = "Label_ForceYmin"
        Me.Label_ForceYmin.Size = New System.Drawing.Size(66, 25)
        Me.Label_ForceYmin.TabIndex = 55
        Me.Label_ForceYmin.Text = "Text..."
        '
        'Label_ForceXmin
        '
        Me.Label_ForceXmin.AutoSize = True
        Me.Label_ForceXmin.Location = New System.Drawing.Point(347, 87)
        Me.Label_ForceXmin.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_ForceXmin.Name = "Label_ForceXmin"
        Me.Label_ForceXmin.Size = New System.Drawing.Size(61, 25)
        Me.Label_ForceXmin.TabIndex = 54
        Me.Label_ForceXmin.Text = "Text.."
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(11, 203)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox8.TabIndex = 53
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(11, 87)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox9.TabIndex = 52
        Me.PictureBox9.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(40, 264)
        Me.Label15.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 25)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "Mz:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(40, 234)
        Me.Label16.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 25)
        Me.Label16.TabIndex = 50
        Me.Label16.Text = "My:"
        '
        'PictureBox7
        '
        Me.PictureBox7.ErrorImage = CType(resources.GetObject("PictureBox7.ErrorImage"), System.Drawing.Image)
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(477, 37)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox7.TabIndex = 47
        Me.PictureBox7.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(40, 203)
        Me.Label17.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 25)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "Mx:"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(97, 37)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox2.TabIndex = 44
        Me.PictureBox2.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(40, 150)
        Me.Label18.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 25)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = "Fz:"
        '
        'PictureBox6
        '
        Me.PictureBox6.ErrorImage = CType(resources.GetObject("PictureBox6.ErrorImage"), System.Drawing.Image)
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(220, 37)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox6.TabIndex = 46
        Me.PictureBox6.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(40, 118)
        Me.Label19.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 25)
        Me.Label19.TabIndex = 47
        Me.Label19.Text = "Fy:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 37)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 25)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Max."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(40, 87)
        Me.Label20.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(40, 25)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "Fx:"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(352, 37)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox3.TabIndex = 45
        Me.PictureBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(383, 37)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 25)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Min"
        '
        'GroupBox_SelectedCombination
        '
        Me.GroupBox_SelectedCombination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label_selectedC)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label_CombinationName)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.PictureBox10)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.PictureBox11)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label3)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label4)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label5)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label_MomentZ)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label6)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label_MomentY)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label7)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label_MomentX)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label8)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label_ForceZ)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label_ForceX)
        Me.GroupBox_SelectedCombination.Controls.Add(Me.Label_ForceY)
        Me.GroupBox_SelectedCombination.Location = New System.Drawing.Point(9, 382)
        Me.GroupBox_SelectedCombination.Margin = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SelectedCombination.Name = "GroupBox_SelectedCombination"
        Me.GroupBox_SelectedCombination.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox_SelectedCombination.Size = New System.Drawing.Size(563, 290)
        Me.GroupBox_SelectedCombination.TabIndex = 45
        Me.GroupBox_SelectedCombination.TabStop = False
        Me.GroupBox_SelectedCombination.Text = "Selected Combination"
        '
        'Label_selectedC
        '
        Me.Label_selectedC.AutoSize = True
        Me.Label_selectedC.Location = New System.Drawing.Point(94, 39)
        Me.Label_selectedC.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_selectedC.Name = "Label_selectedC"
        Me.Label_selectedC.Size = New System.Drawing.Size(241, 25)
        Me.Label_selectedC.TabIndex = 63
        Me.Label_selectedC.Text = "Combination Name Here..."
        '
        'Label_CombinationName
        '
        Me.Label_CombinationName.AutoSize = True
        Me.Label_CombinationName.Location = New System.Drawing.Point(13, 39)
        Me.Label_CombinationName.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_CombinationName.Name = "Label_CombinationName"
        Me.Label_CombinationName.Size = New System.Drawing.Size(70, 25)
        Me.Label_CombinationName.TabIndex = 62
        Me.Label_CombinationName.Text = "Name:"
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(11, 190)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox10.TabIndex = 61
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(11, 79)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(29, 30)
        Me.PictureBox11.TabIndex = 60
        Me.PictureBox11.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 251)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 25)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Mz:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 222)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 25)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "My:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 190)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 25)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Mx:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(40, 142)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 25)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Fz:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(40, 111)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 25)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Fy:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(40, 79)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 25)
        Me.Label8.TabIndex = 54
        Me.Label8.Text = "Fx:"
        '
        'Label_Name
        '
        Me.Label_Name.AutoSize = True
        Me.Label_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Name.Location = New System.Drawing.Point(105, 11)
        Me.Label_Name.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(133, 25)
        Me.Label_Name.TabIndex = 16
        Me.Label_Name.Text = "Label_Name"
        '
        'ResultsSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label_Name)
        Me.Controls.Add(Me.Label_Support)
        Me.Controls.Add(Me.GroupBox_AllCombinations)
        Me.Controls.Add(Me.GroupBox_SelectedCombination)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.Name = "ResultsSupport"
        Me.Size = New System.Drawing.Size(581, 687)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_AllCombinations.ResumeLayout(False)
        Me.GroupBox_AllCombinations.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_SelectedCombination.ResumeLayout(False)
        Me.GroupBox_SelectedCombination.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_MomentZ As System.Windows.Forms.Label
    Friend WithEvents Label_MomentY As System.Windows.Forms.Label
    Friend WithEvents Label_MomentX As System.Windows.Forms.Label
    Friend WithEvents Label_ForceZ As System.Windows.Forms.Label
    Friend WithEvents Label_ForceY As System.Windows.Forms.Label
    Friend WithEvents Label_ForceX As System.Windows.Forms.Label
    Friend WithEvents Label_Support As System.Windows.Forms.Label
    Friend WithEvents Label_MomentZmax As System.Windows.Forms.Label
    Friend WithEvents Label_MomentYmax As System.Windows.Forms.Label
    Friend WithEvents Label_MomentXmax As System.Windows.Forms.Label
    Friend WithEvents Label_ForceZmax As System.Windows.Forms.Label
    Friend WithEvents Label_ForceYmax As System.Windows.Forms.Label
    Friend WithEvents Label_ForceXmax As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox_AllCombinations As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox_SelectedCombination As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label_selectedC As System.Windows.Forms.Label
    Friend WithEvents Label_CombinationName As System.Windows.Forms.Label
    Friend WithEvents Label_MomentZmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_MomentYmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_MomentXmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_ForceZmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_ForceYmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_ForceXmaxC As System.Windows.Forms.Label
    Friend WithEvents Label_MomentZmin As System.Windows.Forms.Label
    Friend WithEvents Label_MomentYmin As System.Windows.Forms.Label
    Friend WithEvents Label_MomentXmin As System.Windows.Forms.Label
    Friend WithEvents Label_ForceZmin As System.Windows.Forms.Label
    Friend WithEvents Label_ForceYmin As System.Windows.Forms.Label
    Friend WithEvents Label_ForceXmin As System.Windows.Forms.Label
    Friend WithEvents Label_MomentZminC As System.Windows.Forms.Label
    Friend WithEvents Label_MomentYminC As System.Windows.Forms.Label
    Friend WithEvents Label_MomentXminC As System.Windows.Forms.Label
    Friend WithEvents Label_ForceZminC As System.Windows.Forms.Label
    Friend WithEvents Label_ForceYminC As System.Windows.Forms.Label
    Friend WithEvents Label_ForceXminC As System.Windows.Forms.Label
    Friend WithEvents Label_Name As System.Windows.Forms.Label

End Class
