''' <summary>
''' Shows the analysis results of a column footing as a diagram with min/max labels: soil pressures
''' along x and y, slab moments and shears in two directions, and pier moments and shears. Checking
''' a radio button invalidates PictureBox_MemberResponse, and its Paint handler calls DrawResponse.
''' DrawResponse maps the checked button to an index 0–9, has SetMaxMinValues scan every load
''' combination, fills the labels from the resulting properties, and then passes the matching result
''' list to clsBeamStaticsGraph. UIControl and ModelObject must both be set before the first paint,
''' because every step dereferences them.
''' </summary>
Public Class ResultsFooting

    Private Const nViewTopStart As Integer = 70
    Private Const nViewHeight As Integer = 150
    Private Const nVerticalViewInterval As Integer = 200
    Friend WithEvents RadioButton_Fx As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Fy As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Fz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Mx As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_My As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Uz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Uy As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Uy_Global As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Uz_global As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Mz As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Supplies the language lines, the current CombinationNumber and DesignCode.LoadCombinations.
    ''' Painting, loading the form and UpdateLanguage all dereference it without a null check.
    ''' </summary>
    Private _oUIControl As StaticsUI = Nothing
    ''' <summary>
    ''' Supplies the result lists (ResultsXPres, ResultsYPres, ResultsSlabX, ResultsSlabY,
    ''' ResultsPier), the dimensions Lenght, Width and Height, and the displayed Name. A null value
    ''' makes Load and UpdateControl skip their work.
    ''' </summary>
    Private _oModelObject As JalmeTra.clsColumnFooting = Nothing
    ''' <summary>
    ''' Extremes of the selected quantity for the current combination only. SetMaxMinValues
    ''' overwrites them on every paint, and DrawResponse then reads them to build the labels.
    ''' </summary>
    Private _MinValue As Double = 0
    Private _MaxValue As Double = 0
    Private _MinValuePosition As Double = 0
    Private _MaxValuePosition As Double = 0
    ''' <summary>
    ''' Extremes of the selected quantity over all combinations. The Combination fields hold the
    ''' LoadCombinations(i).Nr where each extreme occurred, stored as Double.
    ''' </summary>
    Private _GlobalMinValue As Double = 0
    Private _GlobalMaxValue As Double = 0
    Private _GlobalMinValuePosition As Double = 0
    Private _GlobalMaxValuePosition As Double = 0
    Private _GlobalMinValueCombination As Double = 0
    Private _GlobalMaxValueCombination As Double = 0

    Public Property UIControl() As StaticsUI
        Get
            Return _oUIControl
        End Get
        Set(ByVal value As StaticsUI)
            _oUIControl = value
        End Set
    End Property
    Public Property ModelObject() As JalmeTra.clsColumnFooting
        Get
            Return _oModelObject
        End Get
        Set(ByVal value As JalmeTra.clsColumnFooting)
            _oModelObject = value
        End Set
    End Property
    ''' <summary>
    ''' Raw values are kept unscaled. DrawResponse divides them by 1000 when it shows them.
    ''' </summary>
    Public Property MinValue() As Double
        Get
            Return _MinValue
        End Get
        Set(ByVal value As Double)
            _MinValue = value
        End Set
    End Property
    Public Property MaxValue() As Double
        Get
            Return _MaxValue
        End Get
        Set(ByVal value As Double)
            _MaxValue = value
        End Set
    End Property

    ''' <summary>
    ''' Positions are multiplied by 1000 and shown with an "mm" suffix, so they are treated as
    ''' metres along the member.
    ''' </summary>
    Public Property MinValuePosition() As Double
        Get
            Return _MinValuePosition
        End Get
        Set(ByVal value As Double)
            _MinValuePosition = value
        End Set
    End Property
    Public Property MaxValuePosition() As Double
        Get
            Return _MaxValuePosition
        End Get
        Set(ByVal value As Double)
            _MaxValuePosition = value
        End Set
    End Property
    Public Property GlobalMinValue() As Double
        Get
            Return _GlobalMinValue
        End Get
        Set(ByVal value As Double)
            _GlobalMinValue = value
        End Set
    End Property
    Public Property GlobalMaxValue() As Double
        Get
            Return _GlobalMaxValue
        End Get
        Set(ByVal value As Double)
            _GlobalMaxValue = value
        End Set
    End Property
    Public Property GlobalMinValuePosition() As Double
        Get
            Return _GlobalMinValuePosition
        End Get
        Set(ByVal value As Double)
            _GlobalMinValuePosition = value
        End Set
    End Property
    Public Property GlobalMaxValuePosition() As Double
        Get
            Return _GlobalMaxValuePosition
        End Get
        Set(ByVal value As Double)
            _GlobalMaxValuePosition = value
        End Set
    End Property
    Public Property GlobalMinValueCombination() As Double
        Get
            Return _GlobalMinValueCombination
        End Get
        Set(ByVal value As Double)
            _GlobalMinValueCombination = value
        End Set
    End Property
    Public Property GlobalMaxValueCombination() As Double
        Get
            Return _GlobalMaxValueCombination
        End Get
        Set(ByVal value As Double)
            _GlobalMaxValueCombination = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the checked button to the quantity index shared by SetMaxMinValues,
    ''' GetUnitNameWithIndex and DrawResponse. Select Case True takes the first checked button in
    ''' this order. If none is checked, the function falls off the end and returns the Integer
    ''' default 0, which is the Px index.
    ''' </summary>
    Private Function GetSelectedRadioButtonIndex() As Integer
        Select Case True
            Case RadioButton_Px.Checked
                Return 0
            Case RadioButton_Py.Checked
                Return 1
            Case RadioButton_MyX.Checked
                Return 2
            Case RadioButton_MyY.Checked
                Return 3
            Case RadioButton_MyZ.Checked
                Return 4
            Case RadioButton_MzZ.Checked
                Return 5
            Case RadioButton_VzX.Checked
                Return 6
            Case RadioButton_VzY.Checked
                Return 7
            Case RadioButton_VzZ.Checked
                Return 8
            Case RadioButton_VyZ.Checked
                Return 9
        End Select
    End Function

    Private Function GetSelectedValueDescription() As String
        Select Case True
            Case RadioButton_Px.Checked
                Return UIControl.oLanguage.GiveLine(1160)
            Case RadioButton_Py.Checked
                Return UIControl.oLanguage.GiveLine(1161)
            Case RadioButton_MyX.Checked
                Return UIControl.oLanguage.GiveLine(1162)
            Case RadioButton_MyY.Checked
                Return UIControl.oLanguage.GiveLine(1163)
            Case RadioButton_MyZ.Checked
                Return UIControl.oLanguage.GiveLine(1164)
            Case RadioButton_MzZ.Checked
                Return UIControl.oLanguage.GiveLine(1165)
            Case RadioButton_VzX.Checked
                Return UIControl.oLanguage.GiveLine(1166)
            Case RadioButton_VzY.Checked
                Return UIControl.oLanguage.GiveLine(1167)
            Case RadioButton_VzZ.Checked
                Return UIControl.oLanguage.GiveLine(1168)
            Case RadioButton_VyZ.Checked
                Return UIControl.oLanguage.GiveLine(1169)
            Case Else
                Return UIControl.oLanguage.GiveLine(1159)
        End Select
    End Function
    ''' <summary>
    ''' Index ranges: 0–1 pressures, 2–5 moments, 6–9 shears. Any other index gives an empty unit.
    ''' The unit is appended after the raw value is divided by 1000, so a stored pressure of 25000
    ''' is shown as "25 kPa".
    ''' </summary>
    Private Function GetUnitNameWithIndex(ByVal nIndex As Integer) As String
        Select Case nIndex
            Case 0, 1 '"Px, Py (kPa)"
                Return "kPa"
            Case 2, 3, 4, 5 '"My, Mz (kNm)"
                Return "kNm"
            Case 6, 7, 8, 9 '"Vz, Vy (kN)"
                Return "kN"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Fills the current-combination and global min/max properties for quantity nDof in a single
    ''' pass. The outer loop walks combination i, and the inner loop walks point j of that
    ''' combination's result for this quantity. The point count is read once, from the current
    ''' combination, and reused for every i. The code therefore relies on all combinations having
    ''' the same number of points, and on MomentPoints being at least as long as ForcePoints.
    ''' </summary>
    Private Sub SetMaxMinValues(ByVal nDof As Integer)
        Dim bMinValueCheck As Boolean = False
        Dim bMaxValueCheck As Boolean = False

        Dim bGlobalMaxValueCheck As Boolean = False
        Dim bGlobalMinValueCheck As Boolean = False

        Dim nResultCount As Integer = 0

        ' Pressures and slab quantities take their point count from ResultsSlabX; the pier
        ' quantities 4, 5, 8 and 9 take it from ResultsPier. Count - 1 makes the inner loop's
        ' upper bound inclusive.
        If nDof = 0 Or nDof = 1 Or nDof = 2 Or nDof = 3 Or nDof = 6 Or nDof = 7 Then
            nResultCount = _oModelObject.ResultsSlabX(UIControl.CombinationNumber).ForcePoints.Count - 1
        End If
        If nDof = 4 Or nDof = 5 Or nDof = 8 Or nDof = 9 Then
            nResultCount = _oModelObject.ResultsPier(UIControl.CombinationNumber).ForcePoints.Count - 1
        End If

        Dim dForcePosition As Double
        Dim Res As JalmeTra.clsBeamResults
        Dim dResultValue As Double

        Dim i As Integer
        ' The number of combinations comes from ResultsSlabX. The other result lists and
        ' DesignCode.LoadCombinations must have at least that many entries, indexed the same way.
        For i = 0 To _oModelObject.ResultsSlabX.Count - 1
            Dim j As Integer
            For j = 0 To nResultCount
                ' ResultsSlabX is the default. The following checks replace it with the list that
                ' holds the chosen quantity: slab Y for 3 and 7, the pressure lists for 0 and 1,
                ' and the pier for 4, 5, 8 and 9.
                Res = _oModelObject.ResultsSlabX(i)

                If nDof = 2 Or nDof = 6 Then
                    Res = _oModelObject.ResultsSlabX(i)
                End If
                If nDof = 3 Or nDof = 7 Then
                    Res = _oModelObject.ResultsSlabY(i)
                End If

                'Soil pressure results per strip
                If nDof = 0 Then
                    Res = _oModelObject.ResultsXPres(i)
                End If

                If nDof = 1 Then
                    Res = _oModelObject.ResultsYPres(i)
                End If


                If nDof = 4 Or nDof = 5 Or nDof = 8 Or nDof = 9 Then
                    Res = _oModelObject.ResultsPier(i)
                End If

                ' Pressures (0, 1) and shears 6–8 read vector component 2 of ForcePoints. Shear 9
                ' reads component 1. Slab moments 2–4 read component 1 of MomentPoints, and 5
                ' reads component 2. Each value is paired with the Position of the same point.
                If nDof = 0 Or nDof = 1 Then dResultValue = (Res.ForcePoints.Item(j).Vector.GetComponent(2))
                If nDof = 0 Or nDof = 1 Then dForcePosition = Res.ForcePoints.Item(j).Position

                If nDof = 2 Or nDof = 3 Then dResultValue = Res.MomentPoints.Item(j).Vector.GetComponent(1)
                If nDof = 2 Or nDof = 3 Then dForcePosition = Res.MomentPoints.Item(j).Position

                If nDof = 4 Then dResultValue = Res.MomentPoints.Item(j).Vector.GetComponent(1)
                If nDof = 4 Then dForcePosition = Res.MomentPoints.Item(j).Position
                If nDof = 5 Then dResultValue = Res.MomentPoints.Item(j).Vector.GetComponent(2)
                If nDof = 5 Then dForcePosition = Res.MomentPoints.Item(j).Position

                If nDof = 6 Or nDof = 7 Then dResultValue = (Res.ForcePoints.Item(j).Vector.GetComponent(2))
                If nDof = 6 Or nDof = 7 Then dForcePosition = Res.ForcePoints.Item(j).Position

                If nDof = 8 Then dResultValue = Res.ForcePoints.Item(j).Vector.GetComponent(2)
                If nDof = 8 Then dForcePosition = Res.ForcePoints.Item(j).Position
                If nDof = 9 Then dResultValue = Res.ForcePoints.Item(j).Vector.GetComponent(1)
                If nDof = 9 Then dForcePosition = Res.ForcePoints.Item(j).Position

                ' Local extremes count only the combination currently shown. The two flags seed
                ' both min and max from that combination's first point, so all-negative and
                ' all-positive series are both handled. Example: values 3, −2, 5 at positions 0,
                ' 1, 2 give Min −2 at 1 and Max 5 at 2.
                If i = UIControl.CombinationNumber Then
                    If Not bMaxValueCheck Then
                        MaxValue = dResultValue
                        MaxValuePosition = dForcePosition
                        bMaxValueCheck = True
                    End If
                    If Not bMinValueCheck Then
                        MinValue = dResultValue
                        MinValuePosition = dForcePosition
                        bMinValueCheck = True
                    End If

                    If dResultValue < MinValue Then
                        MinValue = dResultValue
                        MinValuePosition = dForcePosition
                    End If
                    If dResultValue > MaxValue Then
                        MaxValue = dResultValue
                        MaxValuePosition = dForcePosition
                    End If
                End If

                ' The global extremes are seeded from the very first point of combination 0 and
                ' then updated across all combinations. Because < and > are strict, a tie keeps
                ' the earlier point and combination. The combination is recorded as
                ' LoadCombinations(i).Nr, not as i itself.
                If Not bGlobalMaxValueCheck Then
                    GlobalMaxValue = dResultValue
                    GlobalMaxValuePosition = dForcePosition
                    GlobalMaxValueCombination = UIControl.DesignCode.LoadCombinations(i).Nr
                    bGlobalMaxValueCheck = True
                End If

                If Not bGlobalMinValueCheck Then
                    GlobalMinValue = dResultValue
                    GlobalMinValuePosition = dForcePosition
                    GlobalMinValueCombination = UIControl.DesignCode.LoadCombinations(i).Nr
                    bGlobalMinValueCheck = True
                End If

                If dResultValue < GlobalMinValue Then
                    GlobalMinValue = dResultValue
                    GlobalMinValuePosition = dForcePosition
                    GlobalMinValueCombination = UIControl.DesignCode.LoadCombinations(i).Nr
                End If
                If dResultValue > GlobalMaxValue Then
                    GlobalMaxValue = dResultValue
                    GlobalMaxValuePosition = dForcePosition
                    GlobalMaxValueCombination = UIControl.DesignCode.LoadCombinations(i).Nr
                End If

            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs on every paint. SetMaxMinValues must run before the labels are built, because the
    ''' labels read the properties it writes.
    ''' </summary>
    Private Sub DrawResponse(ByVal g As Graphics)
        Dim nSelectedValue As Integer = GetSelectedRadioButtonIndex()
        Dim sUnitName As String = GetUnitNameWithIndex(nSelectedValue)

        Dim oGraphResults As New clsBeamStaticsGraph
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' The heading shows the current combination as "Nr: Name".
        Label_CaseName.Text = _oUIControl.DesignCode.LoadCombinations(UIControl.CombinationNumber).Nr & ": " & _oUIControl.DesignCode.LoadCombinations(UIControl.CombinationNumber).Name
        SetMaxMinValues(nSelectedValue)
        Label_MaxValue.Text = String.Format("{0:0}", MaxValue / 1000) & " " & sUnitName & " " & UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", (MaxValuePosition * 1000)) & " mm"
        Label_MinValue.Text = String.Format("{0:0}", MinValue / 1000) & " " & sUnitName & " " & UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", (MinValuePosition * 1000)) & " mm"
        Label_globalMax.Text = String.Format("{0:0}", GlobalMaxValue / 1000) & " " & sUnitName & " " & UIControl.oLanguage.GiveLine(453) & " " & GlobalMaxValueCombination & " " & UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", (GlobalMaxValuePosition * 1000)) & " mm"
        Label_globalMin.Text = String.Format("{0:0}", GlobalMinValue / 1000) & " " & sUnitName & " " & UIControl.oLanguage.GiveLine(453) & " " & GlobalMinValueCombination & " " & UIControl.oLanguage.GiveLine(454) & " x = " & String.Format("{0:0}", (GlobalMinValuePosition * 1000)) & " mm"
        Dim nDimension As Double
        If nSelectedValue = 0 Or nSelectedValue = 2 Or nSelectedValue = 6 Then
            nDimension = ModelObject.Lenght
        End If
        If nSelectedValue = 1 Or nSelectedValue = 3 Or nSelectedValue = 7 Then
            nDimension = ModelObject.Width
        End If
        If nSelectedValue = 4 Or nSelectedValue = 5 Or nSelectedValue = 8 Or nSelectedValue = 9 Then
            nDimension = ModelObject.Height
        End If

        Dim dResultResolutionPos As Double = 0
        If Math.Abs(MaxValue) > 0 Then
            dResultResolutionPos = nDimension / Math.Abs(MaxValue)
        End If

        Dim dResultResolutionNeg As Double = 0
        If Math.Abs(MinValue) > 0 Then
            dResultResolutionNeg = nDimension / Math.Abs(MinValue)
        End If

        Label_ValueDescription.Text = GetSelectedValueDescription()

        ' The graph call receives False here, so the graph is not forced to draw only positive
        ' values.
        Dim bAlwaysPositive As Boolean = False
        ' A temporary beam carries the chosen result list and a straight axis from the origin
        ' along x. The axis length is the footing length for x-direction quantities, the width for
        ' y-direction ones, and the height for pier ones. This lets clsBeamStaticsGraph treat each
        ' strip or the pier like a beam.
        Dim oClsBeam As New JalmeTra.clsBeam
        Dim nOfSide As Integer = 0
        ' Each case also picks the nOfSide value (2, 4, 5 or 1) that clsBeamStaticsGraph receives
        ' together with the beam.
        Select Case nSelectedValue
            Case 0 '"Px (kPa)"
                oClsBeam.Results = _oModelObject.ResultsXPres
                nOfSide = 2
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Lenght, 0, 0)
            Case 1 '"Py (kPa)"
                oClsBeam.Results = _oModelObject.ResultsYPres
                nOfSide = 2
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Width, 0, 0)
            Case 2 '"My.X (kNm)"
                oClsBeam.Results = _oModelObject.ResultsSlabX
                nOfSide = 4
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Lenght, 0, 0)
            Case 3 '"My.Y (kNm)"
                oClsBeam.Results = _oModelObject.ResultsSlabY
                nOfSide = 4
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Width, 0, 0)
            Case 4 '"My.Z (kNm)"
                oClsBeam.Results = _oModelObject.ResultsPier
                nOfSide = 4
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Height, 0, 0)
            Case 5 '"Mz.Z (kNm)"
                oClsBeam.Results = _oModelObject.ResultsPier
                nOfSide = 5
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Height, 0, 0)
            Case 6 '"Vz.X (kN)"
                oClsBeam.Results = _oModelObject.ResultsSlabX
                nOfSide = 2
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Lenght, 0, 0)
            Case 7 '"Vz.Y (kN)"
                oClsBeam.Results = _oModelObject.ResultsSlabY
                nOfSide = 2
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Width, 0, 0)
            Case 8 '"Vz.Z (kN)"
                oClsBeam.Results = _oModelObject.ResultsPier
                nOfSide = 2
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Height, 0, 0)
            Case 9 '"Vy.Z (kN)"
                oClsBeam.Results = _oModelObject.ResultsPier
                nOfSide = 1
                oClsBeam.StartPoint = New ZenneVan.clsPoint3D(0, 0, 0)
                oClsBeam.EndPoint = New ZenneVan.clsPoint3D(ModelObject.Height, 0, 0)
        End Select
        ' The graph is drawn at the picture box's current size, along with the unit, the factor
        ' 0.001 and the current combination number.
        oGraphResults.CreateBeamStaticsGraph(g, PictureBox_MemberResponse.Width, PictureBox_MemberResponse.Height, oClsBeam, nOfSide, sUnitName, 0.001, bAlwaysPositive, UIControl.CombinationNumber)
    End Sub

#Region "Events"
    ''' <summary>
    ''' Reloads every static caption from the current language object. Call it again after the
    ''' language changes, because captions are not refreshed otherwise.
    ''' </summary>
    Public Sub UpdateLanguage()
        LabelFooting.Text = UIControl.oLanguage.GiveLine(187)
        GroupBox_AllCombinations.Text = UIControl.oLanguage.GiveLine(177)
        Label_Max.Text = UIControl.oLanguage.GiveLine(179)
        Label_Max2.Text = UIControl.oLanguage.GiveLine(179)
        Label_Min.Text = UIControl.oLanguage.GiveLine(180)
        Label_Min2.Text = UIControl.oLanguage.GiveLine(180)
        GroupBox_selected_Case.Text = UIControl.oLanguage.GiveLine(183)
        Label_Name.Text = UIControl.oLanguage.GiveLine(184)
        Label_Value.Text = UIControl.oLanguage.GiveLine(185)
    End Sub
#End Region

    ''' <summary>
    ''' Fills the captions only when a model object is set. UIControl must already be assigned at
    ''' that point, because UpdateLanguage dereferences it.
    ''' </summary>
    Private Sub ResultsMember_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not _oModelObject Is Nothing Then
            Label_MemberName.Text = _oModelObject.Name
            UpdateLanguage()
        End If
    End Sub

    ''' <summary>
    ''' Invalidating the picture box triggers its Paint handler, which recomputes all extremes and
    ''' labels for the current combination and selection. Call this after CombinationNumber or the
    ''' model results change.
    ''' </summary>
    Public Sub UpdateControl()
        If Not _oModelObject Is Nothing Then
            Label_MemberName.Text = _oModelObject.Name
            PictureBox_MemberResponse.Invalidate()
        End If
    End Sub

    Private Sub ResultsMember_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    ''' <summary>
    ''' All result work happens here, so every repaint re-scans every combination.
    ''' </summary>
    Private Sub PictureBox_MemberResponse_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_MemberResponse.Paint
        DrawResponse(e.Graphics)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button that loses its check and for the one that gains it.
    ''' Returning early on the unchecked one keeps a switch to a single invalidate.
    ''' </summary>
    Private Sub RadioButton_Fx_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Fx.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_Fy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Fy.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_Fz_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Fz.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub RadioButton_Mx_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Mx.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub
    Private Sub RadioButton_My_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_My.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_Mz_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Mz.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub PictureBox_Legend_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_Legend.Paint
        Dim oPicture As PictureBox = CType(sender, PictureBox)
        Dim g As Graphics = e.Graphics
        Dim nLine As Integer

        nLine = CInt(oPicture.Width / 2)

        Dim nLetterX As Integer = 20
        If nLetterX < 5 Then
            nLetterX = 5
        End If

        ' The pen is 2 pixels wide and draws a 25-pixel line at y = 5, starting at nLetterX.
        Using oPen As New Pen(Color.FromArgb(255, 255, 117, 2), 2)
            g.DrawLine(oPen, nLetterX, 5, nLetterX + 25, 5)
        End Using
        Using oFormat As New StringFormat, oFont As New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular)
            ' Centering the text vertically on y = 5 lines it up with the legend line. It starts
            ' 30 pixels right of nLetterX, which leaves a 5-pixel gap after the line.
            oFormat.LineAlignment = StringAlignment.Center

            g.DrawString(UIControl.oLanguage.GiveLine(178), oFont, Brushes.Black, nLetterX + 30, 5, oFormat)
        End Using
    End Sub

    Private Sub RadioButton_Uz_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Uz.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_Ux_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Uy.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_Uz_global_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Uz_global.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_Uy_Global_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton_Uy_Global.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    ''' <summary>
    ''' Px through VyZ are the ten buttons that GetSelectedRadioButtonIndex reads. Their handlers
    ''' repeat the early-exit pattern, so a change of selection repaints once.
    ''' </summary>
    Private Sub RadioButton_Px_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Px.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_Py_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Py.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_MyX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_MyX.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_MyY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_MyY.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_MyZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_MyZ.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_MzZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_MzZ.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_VzX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_VzX.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_VzY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_VzY.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_VzZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_VzZ.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub

    Private Sub RadioButton_VyZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_VyZ.CheckedChanged
        Dim oRadio As RadioButton

        oRadio = CType(sender, RadioButton)

        If Not oRadio.Checked Then
            Exit Sub
        End If

        PictureBox_MemberResponse.Invalidate()
    End Sub
End Class
