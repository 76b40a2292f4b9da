' A user control that shows the static response of one beam for a chosen quantity, both as text
' and as a diagram. Radio buttons pick one of ten quantities: three force components, three moment
' components, two tilted deformation components and two global deformation components. Changing
' the selection or calling UpdateControl invalidates the picture box. Its Paint handler then runs
' DrawResponse, which calls SetMaxMinValues to find the extremes for the selected combination and
' for all result sets, fills the labels, and hands drawing to clsBeamStaticsGraph. UIControl must
' be set before loading or painting, because language lines, the combination number and the design
' code all come from it.
Imports System.Drawing.Drawing2D
Imports JalmeTra

Public Class ResultsMember
    Const nViewTopStart As Integer = 70
    Const nViewHeight As Integer = 150
    Const nVerticalViewInterval As Integer = 200

    ''' <summary>
    ''' Stored as Object, so calls made directly on this field, as in DrawResponse, are resolved at
    ''' run time, while the UIControl property hands it out typed as StaticsUI.
    ''' </summary>
    Private _oUIControl As Object = Nothing '' holds a reference to the StaticsUI control
    ''' <summary>
    ''' Besides being read as a clsBeam for its results, DrawResponse casts this to clsMember to get
    ''' its Length, so at run time it must also be a clsMember.
    ''' </summary>
    Private _oModelObject As JalmeTra.clsBeam = Nothing
    Private _MinValue As Double = 0 'holds the min value of the current member
    Private _MaxValue As Double = 0 'holds the max value of the current mmeber
    Private _MinValuePosition As Double = 0 'holds the position where min value occurs
    Private _MaxValuePosition As Double = 0 'holds the position where max value occurs
    ''' <summary>
    ''' This and the next three fields are filled from every result set of the beam, not only the
    ''' selected combination.
    ''' </summary>
    Private _GlobalMinValue As Double = 0 'holds the min value of the current member
    Private _GlobalMaxValue As Double = 0 'holds the max value of the current mmeber
    Private _GlobalMinValuePosition As Double = 0 'holds the position where min value occurs
    Private _GlobalMaxValuePosition As Double = 0 'holds the position where max value occurs
    ''' <summary>
    ''' Holds the Nr of the load combination where the global minimum occurs, kept as a Double.
    ''' </summary>
    Private _GlobalMinValueCombination As Double = 0
    Private _GlobalMaxValueCombination As Double = 0

#Region "Constructors"
    ''' <summary>
    ''' style constructor
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Get/Set a reference to the base class ui control
    ''' </summary>
    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property
    ''' <summary>
    ''' Get/Set the beam object on which load view should be displayed.
    ''' </summary>
    Public Property ModelObject() As JalmeTra.clsBeam
        Get
            Return _oModelObject
        End Get
        Set(ByVal value As JalmeTra.clsBeam)
            _oModelObject = value
        End Set
    End Property
    ''' <summary>
    ''' Get/Set the minimum value of current response
    ''' </summary>
    Public Property MinValue() As Double
        Get
            Return _MinValue
        End Get
        Set(ByVal value As Double)
            _MinValue = value
        End Set
    End Property
    ''' <summary>
    ''' Get/set the maximum value of the current response
    ''' </summary>
    Public Property MaxValue() As Double
        Get
            Return _MaxValue
        End Get
        Set(ByVal value As Double)
            _MaxValue = value
        End Set
    End Property
    ''' <summary>
    ''' Get/Set the position value of the min response
    ''' </summary>
    Public Property MinValuePosition() As Double
        Get
            Return _MinValuePosition
        End Get
        Set(ByVal value As Double)
            _MinValuePosition = value
        End Set
    End Property
    ''' <summary>
    ''' Get/Set the position value of the max response
    ''' </summary>
    Public Property MaxValuePosition() As Double
        Get
            Return _MaxValuePosition
        End Get
        Set(ByVal value As Double)
            _MaxValuePosition = value
        End Set
    End Property
    ''' <summary>
    ''' Get/Set the global minimum value in all load combinations for current response
    ''' </summary>
    Public Property GlobalMinValue() As Double
        Get
            Return _GlobalMinValue
        End Get
        Set(ByVal value As Double)
            _GlobalMinValue = value
        End Set
    End Property
    ''' <summary>
    ''' Get/Set the global maximum  value in all load combinations for current response
    ''' </summary>
    Public Property GlobalMaxValue() As Double
        Get
            Return _GlobalMaxValue
        End Get
        Set(ByVal value As Double)
            _GlobalMaxValue = value
        End Set
    End Property
    ''' <summary>
    ''' Get/set the position of the global min value
    ''' </summary>
    Public Property GlobalMinValuePosition() As Double
        Get
            Return _GlobalMinValuePosition
        End Get
        Set(ByVal value As Double)
            _GlobalMinValuePosition = value
        End Set
    End Property
    ''' <summary>
    ''' Get/set the position of the global max value
    ''' </summary>
    Public Property GlobalMaxValuePosition() As Double
        Get
            Return _GlobalMaxValuePosition
        End Get
        Set(ByVal value As Double)
            _GlobalMaxValuePosition = value
        End Set
    End Property
    ''' <summary>
    ''' Filled by SetMaxMinValues with the Nr of the combination holding the global minimum; it is
    ''' shown in the global minimum label.
    ''' </summary>
    Public Property GlobalMinValueCombination() As Double
        Get
            Return _GlobalMinValueCombination
        End Get
        Set(ByVal value As Double)
            _GlobalMinValueCombination = value
        End Set
    End Property
    ''' <summary>
    ''' Filled by SetMaxMinValues with the Nr of the combination holding the global maximum; it is
    ''' shown in the global maximum label.
    ''' </summary>
    Public Property GlobalMaxValueCombination() As Double
        Get
            Return _GlobalMaxValueCombination
        End Get
        Set(ByVal value As Double)
            _GlobalMaxValueCombination = value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Turns the checked radio button into an index from 0 to 9, which also serves as the quantity
    ''' selector for SetMaxMinValues, the unit lookup and the graph drawer. If no button is checked,
    ''' nIndex keeps its default of 0, so the Fx behaviour is used.
    ''' </summary>
    Private Function GetSelectedRadioButtonIndex() As Integer
        Dim nIndex As Integer
        ' Each Case compares True with a button's Checked value, and the first match in this order
        ' wins.
        Select Case True
            Case RadioButton_Fx.Checked
                nIndex = 0
            Case RadioButton_Fy.Checked
                nIndex = 1
            Case RadioButton_Fz.Checked
                nIndex = 2
            Case RadioButton_Mx.Checked
                nIndex = 3
            Case RadioButton_My.Checked
                nIndex = 4
            Case RadioButton_Mz.Checked
                nIndex = 5
            Case RadioButton_Uz.Checked
                nIndex = 6
            Case RadioButton_Uy.Checked
                nIndex = 7
            Case RadioButton_Uz_global.Checked
                nIndex = 8
            Case RadioButton_Uy_Global.Checked
                nIndex = 9
        End Select

        Return nIndex
    End Function

    Private Function GetSelectedValueDescription() As String

        Dim sDescription As String

        Select Case True
            Case RadioButton_Fx.Checked
                sDescription = UIControl.oLanguage.GiveLine(1149)
            Case RadioButton_Fy.Checked
                sDescription = UIControl.oLanguage.GiveLine(1150)
            Case RadioButton_Fz.Checked
                sDescription = UIControl.oLanguage.GiveLine(1151)
            Case RadioButton_Mx.Checked
                sDescription = UIControl.oLanguage.GiveLine(1152)
            Case RadioButton_My.Checked
                sDescription = UIControl.oLanguage.GiveLine(1153)
            Case RadioButton_Mz.Checked
                sDescription = UIControl.oLanguage.GiveLine(1154)
            Case RadioButton_Uz.Checked
                sDescription = UIControl.oLanguage.GiveLine(1155)
            Case RadioButton_Uy.Checked
                sDescription = UIControl.oLanguage.GiveLine(1156)
            Case RadioButton_Uz_global.Checked
                sDescription = UIControl.oLanguage.GiveLine(1157)
            Case RadioButton_Uy_Global.Checked
                sDescription = UIControl.oLanguage.GiveLine(1158)
            Case Else
                sDescription = UIControl.oLanguage.GiveLine(1159)
        End Select

        Return sDescription
    End Function

    ''' <summary>
    ''' Returns only the unit text for the labels. Scaling happens in DrawResponse, which divides
    ''' forces and moments by 1000 and multiplies deformations by 1000 before display. Indexes
    ''' outside 0 to 9 get an empty unit.
    ''' </summary>
    Private Function GetUnitNameWithIndex(ByVal nIndex As Integer) As String
        Dim sUnit As String = ""

        Select Case nIndex
            Case 0 To 2
                sUnit = "kN"
            Case 3 To 5
                sUnit = "kNm"
            Case 6 To 7
                sUnit = "mm"
            Case 8 To 9
                sUnit = "mm"
            Case Else
                sUnit = ""
        End Select

        Return sUnit
    End Function

    ''' <summary>
    ''' Works in two passes. The first pass covers the result of the selected combination and fills
    ''' Min/Max with their positions. The second pass covers every result set and fills the Global
    ''' fields plus the combination numbers. If a result has no ForcePoints, its pass sets nothing,
    ''' and the values from the previous call remain.
    ''' </summary>
    Private Sub SetMaxMinValues(ByVal nDof As Integer)

        Dim bMinSet As Boolean = False
        Dim bMaxSet As Boolean = False
        Dim bGlobalMaxSet As Boolean = False
        Dim bGlobalMinSet As Boolean = False
        Dim i As Integer, j As Integer


        Dim dValue As Double
        Dim dPosition As Double
        If _oModelObject IsNot Nothing Then

            ' The loop count comes from ForcePoints even for moments and deformations, and those
            ' lists are read with the same j. They therefore need at least as many entries as
            ' ForcePoints.
            For j = 0 To _oModelObject.Results(UIControl.CombinationNumber).ForcePoints.Count - 1
                With _oModelObject.Results(UIControl.CombinationNumber)
                    ' Maps nDof to a source. 0 to 2 are force components, 3 to 5 are moment
                    ' components nDof-3, 6 and 7 are tilted deformation components 2 and 1, and 8
                    ' and 9 are global deformation components 2 and 1. For example, nDof 4 reads
                    ' MomentPoints(j) component 1.
                    If nDof < 3 Then
                        dValue = .ForcePoints(j).Vector.GetComponent(nDof)
                    End If
                    If nDof >= 3 And nDof < 6 Then
                        dValue = .MomentPoints(j).Vector.GetComponent(nDof - 3)
                    End If
                    If nDof >= 6 And nDof < 8 Then
                        'displacement
                        If nDof = 6 Then
                            dValue = .TiltedDeformations(j).Vector.GetComponent(2)
                        End If
                        If nDof = 7 Then
                            dValue = .TiltedDeformations(j).Vector.GetComponent(1)
                        End If

                    End If

                    If nDof >= 8 And nDof < 10 Then
                        'displacement
                        If nDof = 8 Then
                            dValue = .GlobalDeformations(j).Vector.GetComponent(2)

                        End If
                        If nDof = 9 Then
                            dValue = .GlobalDeformations(j).Vector.GetComponent(1)

                        End If

                    End If

                    ' The position always comes from ForcePoints, whatever quantity is selected.
                    dPosition = .ForcePoints(j).Position
                    ' The first sample seeds both extremes, so data that is all negative or all
                    ' positive still gives correct results instead of being compared against the
                    ' initial 0.
                    If bMaxSet = False Then
                        MaxValue = dValue
                        MaxValuePosition = dPosition
                        bMaxSet = True
                    End If

                    If bMinSet = False Then
                        MinValue = dValue
                        MinValuePosition = dPosition
                        bMinSet = True
                    End If

                    ' The comparisons are strict, so ties keep the first position. For example,
                    ' values 3, -2, 5, 5 at positions 0, 1, 2, 3 give Min -2 at 1 and Max 5 at 2.
                    If dValue < MinValue Then
                        MinValue = dValue
                        MinValuePosition = dPosition
                    End If
                    If dValue > MaxValue Then
                        MaxValue = dValue
                        MaxValuePosition = dPosition
                    End If
                End With


            Next

            ' i is the index of the current result in Results and is used to look up the load
            ' combination at the same index. Results and LoadCombinations must therefore be in the
            ' same order, and LoadCombinations needs at least as many entries.
            i = 0 'This holds the current combination 
            For Each oResult In _oModelObject.Results
                For j = 0 To oResult.ForcePoints.Count - 1
                    If nDof < 3 Then
                        dValue = oResult.ForcePoints(j).Vector.GetComponent(nDof)
                    End If
                    If nDof >= 3 And nDof < 6 Then
                        dValue = oResult.MomentPoints(j).Vector.GetComponent(nDof - 3)
                    End If
                    If nDof >= 6 And nDof < 8 Then
                        'displacement
                        If nDof = 6 Then
                            dValue = oResult.TiltedDeformations(j).Vector.GetComponent(2)
                        End If
                        If nDof = 7 Then
                            dValue = oResult.TiltedDeformations(j).Vector.GetComponent(1)
                        End If

                    End If

                    If nDof >= 8 And nDof < 10 Then
                        'displacement
                        If nDof = 8 Then
                            dValue = oResult.GlobalDeformations(j).Vector.GetComponent(2)

                        End If
                        If nDof = 9 Then
                            dValue = oResult.GlobalDeformations(j).Vector.GetComponent(1)

                        End If

                    End If

                    dPosition = oResult.ForcePoints(j).Position
                    ' The global flags are reset only once per call, so the first sample of the
                    ' first result seeds the global extremes for the whole scan.
                    If bGlobalMaxSet = False Then
                        GlobalMaxValue = dValue
                        GlobalMaxValuePosition = dPosition
                        ' Stores the combination's Nr rather than its index, so the label shows
                        ' the user-facing number.
                        GlobalMaxValueCombination = UIControl.DesignCode.LoadCombinations(i).Nr
                        bGlobalMaxSet = True
                    End If

                    If bGlobalMinSet = False Then
                        GlobalMinValue = dValue
                        GlobalMinValuePosition = dPosition
                        GlobalMinValueCombination = UIControl.DesignCode.LoadCombinations(i).Nr
                        bGlobalMinSet = True
                    End If

                    If dValue < GlobalMinValue Then
                        GlobalMinValue = dValue
                        GlobalMinValuePosition = dPosition
                        GlobalMinValueCombination = UIControl.DesignCode.LoadCombinations(i).Nr
                    End If
                    If dValue > GlobalMaxValue Then
                        GlobalMaxValue = dValue
                        GlobalMaxValuePosition = dPosition
                        GlobalMaxValueCombination = UIControl.DesignCode.LoadCombinations(i).Nr
                    End If
                Next
                ' Advances after all points of one result, keeping i in step with the For Each.
                i += 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Steps run in a fixed order. First the selection index and unit, then the caption, then
    ''' SetMaxMinValues, which must run before the labels because they read the properties it fills.
    ''' Next the description, and last the graph.
    ''' </summary>
    Private Sub DrawResponse(ByVal g As Graphics)
        Dim nRadioButtonIndex As Integer = GetSelectedRadioButtonIndex() 'set the index for the selected radio button
        Dim sUnit As String = GetUnitNameWithIndex(nRadioButtonIndex)

        Dim bFlipGraph As Boolean
        Dim beamGraphDrawer As New clsBeamStaticsGraph

        ' Anti-aliasing is set on the shared Graphics, so it also applies to everything the graph
        ' drawer paints.
        g.SmoothingMode = SmoothingMode.AntiAlias

        ' The caption uses CombinationNumber as an index into LoadCombinations and is only updated
        ' when that list exists and is not empty.
        If _oUIControl.DesignCode.LoadCombinations IsNot Nothing Then
            If _oUIControl.DesignCode.LoadCombinations.count > 0 Then
                Label_CaseName.Text = _oUIControl.DesignCode.LoadCombinations(UIControl.CombinationNumber).Nr & ": " & _oUIControl.DesignCode.LoadCombinations(UIControl.CombinationNumber).Name
            End If
        End If

        Me.SetMaxMinValues(nRadioButtonIndex)

        If nRadioButtonIndex < 6 Then
            Label_MaxValue.Text = String.Format("{0:0}", MaxValue / 1000) & " " & sUnit & " " & Me.UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", MaxValuePosition * 1000) & " mm"
            Label_MinValue.Text = String.Format("{0:0}", MinValue / 1000) & " " & sUnit & " " & Me.UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", MinValuePosition * 1000) & " mm"

            Label_globalMax.Text = String.Format("{0:0}", GlobalMaxValue / 1000) & " " & sUnit & " " & Me.UIControl.oLanguage.GiveLine(453) & " " & GlobalMaxValueCombination & " " & Me.UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", GlobalMaxValuePosition * 1000) & " mm"
            Label_globalMin.Text = String.Format("{0:0}", GlobalMinValue / 1000) & " " & sUnit & " " & Me.UIControl.oLanguage.GiveLine(453) & " " & GlobalMinValueCombination & " " & Me.UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", GlobalMinValuePosition * 1000) & " mm"
        End If

        ' For deformations, values are multiplied by 1000 with one decimal, and the local labels
        ' add the ratio of member length to the absolute value. For example, Length 6 and MaxValue
        ' -0.012 give "-12.0 mm (L / 500)". A zero value shows ratio 0 instead of dividing by
        ' zero.
        If nRadioButtonIndex >= 6 And nRadioButtonIndex < 10 Then
            Dim dLengthRatio As Double
            If Math.Abs(MaxValue) > 0 Then
                dLengthRatio = CType(_oModelObject, JalmeTra.clsMember).Length / Math.Abs(MaxValue)
            Else
                dLengthRatio = 0
            End If

            Label_MaxValue.Text = String.Format("{0:0.0}", MaxValue * 1000) & " " & sUnit & " " & "(L / " & String.Format("{0:0}", dLengthRatio) & ")" & " " & Me.UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", MaxValuePosition * 1000) & " mm"
            ' The global deformation labels carry no length ratio.
            Label_globalMax.Text = String.Format("{0:0.0}", GlobalMaxValue * 1000) & " " & sUnit & " " & Me.UIControl.oLanguage.GiveLine(453) & " " & GlobalMaxValueCombination & " " & Me.UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", GlobalMaxValuePosition * 1000) & " mm"

            If Math.Abs(MinValue) > 0 Then
                dLengthRatio = CType(_oModelObject, JalmeTra.clsMember).Length / Math.Abs(MinValue)
            Else
                dLengthRatio = 0
            End If
            Label_MinValue.Text = String.Format("{0:0.0}", MinValue * 1000) & " " & sUnit & " " & "(L / " & String.Format("{0:0}", dLengthRatio) & ")" & " " & Me.UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", MinValuePosition * 1000) & " mm"
            Label_globalMin.Text = String.Format("{0:0.0}", GlobalMinValue * 1000) & " " & sUnit & " " & Me.UIControl.oLanguage.GiveLine(453) & " " & GlobalMinValueCombination & " " & Me.UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", GlobalMinValuePosition * 1000) & " mm"
        End If

        Label_ValueDescription.Text = GetSelectedValueDescription()

        ' Only index 4 (My) is drawn flipped.
        bFlipGraph = False
        If nRadioButtonIndex = 4 Then bFlipGraph = True
        ' The scale passed to the drawer matches the label scaling: 0.001 for forces and moments
        ' and 1000 for deformations. The combination number is passed so the diagram shows the
        ' same case as the local labels.
        If nRadioButtonIndex < 6 Then
            beamGraphDrawer.CreateBeamStaticsGraph(g, PictureBox_MemberResponse.Width, PictureBox_MemberResponse.Height, _oModelObject, nRadioButtonIndex, sUnit, 0.001, bFlipGraph, _oUIControl.CombinationNumber)
        End If
        If nRadioButtonIndex = 6 Or nRadioButtonIndex = 7 Or nRadioButtonIndex = 8 Or nRadioButtonIndex = 9 Then
            beamGraphDrawer.CreateBeamStaticsGraph(g, PictureBox_MemberResponse.Width, PictureBox_MemberResponse.Height, _oModelObject, nRadioButtonIndex, sUnit, 1000, bFlipGraph, _oUIControl.CombinationNumber)
        End If

    End Sub

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Without a ModelObject, neither the member name nor the language texts are set at load.
    ''' </summary>
    Private Sub ResultsMember_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ModelObject IsNot Nothing Then
            Label_MemberName.Text = ModelObject.Name
            UpdateLanguage()
        End If

    End Sub

    ''' <summary>
    ''' Fills the static captions from language lines and needs UIControl to be set, since every
    ''' line is read through it.
    ''' </summary>
    Public Sub UpdateLanguage()
        Label_Member.Text = Me.UIControl.oLanguage.GiveLine(176)
        GroupBox_AllCombinations.Text = Me.UIControl.oLanguage.GiveLine(177)
        GroupBox_selected_Case.Text = Me.UIControl.oLanguage.GiveLine(183)
        Label_Name.Text = Me.UIControl.oLanguage.GiveLine(184)
        Label_Value.Text = Me.UIControl.oLanguage.GiveLine(185)
        Label_Max.Text = Me.UIControl.oLanguage.GiveLine(179)
        Label_Min.Text = Me.UIControl.oLanguage.GiveLine(180)
    End Sub

    ''' <summary>
    ''' Invalidating the picture box causes a repaint, which recomputes all extremes and labels
    ''' through DrawResponse. Call it after changing ModelObject or the selected combination.
    ''' </summary>
    Public Sub UpdateControl()
        If ModelObject IsNot Nothing Then
            PictureBox_MemberResponse.Invalidate()
            Label_MemberName.Text = ModelObject.Name
        End If
    End Sub

    Private Sub ResultsMember_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'Do nothing
    End Sub
    ''' <summary>
    ''' Every repaint recomputes the extremes and rewrites the labels, so nothing is cached between
    ''' paints.
    ''' </summary>
    Private Sub PictureBox_MemberResponse_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PictureBox_MemberResponse.Paint
        DrawResponse(e.Graphics)
    End Sub
    ''' <summary>
    ''' Only the newly checked button repaints. The event from the button being unchecked is
    ''' ignored, so switching the selection repaints once.
    ''' </summary>
    Private Sub RadioButton_Fx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Fx.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub RadioButton_Fy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Fy.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub RadioButton_Fz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Fz.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub RadioButton_Mx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Mx.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub RadioButton_My_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_My.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub RadioButton_Mz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Mz.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub PictureBox_Legend_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PictureBox_Legend.Paint
        Dim PictureBox_Legend = CType(sender, PictureBox)
        Dim g As Graphics = e.Graphics
        With PictureBox_Legend
            Dim nMiddle As Integer = CInt(.Width / 2)

            Dim nStart As Integer = 20
            If nStart < 5 Then nStart = 5

            Using oPen As New Pen(Color.FromArgb(255, 255, 117, 2), 2)
                g.DrawLine(oPen, New Point(nStart, 5), New Point(nStart + 25, 5))
            End Using
            Using MsgFormat As New StringFormat
                MsgFormat.LineAlignment = StringAlignment.Center
                Using oFont As New System.Drawing.Font("Microsoft Sans Serif", 8.25)
                    g.DrawString(Me.UIControl.oLanguage.GiveLine(178), oFont, Brushes.Black, nStart + 30, 5, MsgFormat)
                End Using
            End Using

        End With

    End Sub
    Private Sub RadioButton_Uz_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Uz.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    ''' <summary>
    ''' Despite its name, this handler is attached to RadioButton_Uy.
    ''' </summary>
    Private Sub RadioButton_Ux_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Uy.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    ''' <summary>
    ''' Both global deformation buttons repaint the same way as the others, so DrawResponse picks
    ''' index 8 or 9.
    ''' </summary>
    Private Sub RadioButton_Uz_global_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Uz_global.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub RadioButton_Uy_Global_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Uy_Global.CheckedChanged
        If CType(sender, RadioButton).Checked Then PictureBox_MemberResponse.Invalidate()
    End Sub

#End Region


End Class
