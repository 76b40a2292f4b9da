' Holds the input data for a concrete pad footing under a column: the slab's plan size and
' thickness, the pier's size, soil and ground parameters, materials and the bar layout.
' UpdateRebarTable turns the per-layer diameters, spacings and counts into parallel lists of bar
' diameters, positions and RebarType values, in metres and measured from the centre of the
' section. Nothing in this class refreshes those lists when an input field changes, so they keep
' their old values until UpdateRebarTable runs again. Clone returns a copy that has its own tree
' node and its own copies of those lists.
Partial Public Class clsUIColumnFooting
    Inherits clsUIObject

    Public DryingTime As Double = 28

    Public Support As clsUISupport

    Public AllowedPressure As Double = 0.25

    Public UseAllowedPressure As Boolean = False

    Public Soil As Soils = Soils.Gravel_Coarse

    Public Shared SoilNames() As Integer = New Integer() {1064, 1065, 1066, 1067, 1068, 1069}

    Public Enum Soils
        Gravel_Coarse
        Gravel_Fine
        Sand_Coarse
        Sand_Fine
        Silt
        Clay
        ''' <summary>
        ''' These aliases share values with the underscored names, so GravelCoarse and Gravel_Coarse
        ''' are both 0 and either spelling selects the same soil.
        ''' </summary>
        GravelCoarse = Gravel_Coarse
        GravelFine = Gravel_Fine
        SandCoarse = Sand_Coarse
        SandFine = Sand_Fine
    End Enum


    Public Width As Double = 1.2
    Public Material As clsMaterial

    Public Lenght As Double = 1.5
    Public Thickness As Double = 0.3
    Public PierWidth As Double = 0.3
    Public PierLenght As Double = 0.3
    Public X As Double = 0
    Public Y As Double = 0
    Private _Height As Double = 0.4
    Public Rotation As Double = 0
    Public RebarMaterial As clsMaterial
    Public DuctilityClass As String = "C"
    Public ShortTermLoad As Boolean = True
    Public ExposureClass As DesignCode.ExposureClasses = DesignCode.ExposureClasses.X0
    ''' <summary>
    ''' Given in millimetres: UpdateRebarTable divides it by 1000 before combining it with the
    ''' metre-valued Width, Thickness and pier sizes.
    ''' </summary>
    Public ConcreteCover As Double = 35
    Public EarthDensity As Double = 1950
    Public FillHeight As Double = 0.5
    Public GroundLoading As Double = 0

    Public Theta As Double = 45
    Public DyingTime As Double = 28
    Public DryingOutside As Boolean = True

    Public Friction As Double = 0.78
    Public Cohesion As Double = 0
    Public FrictionAngle As Double = 38
    Public Cu As Double = 0.01
    Public BedRock As Double = 0.0
    Public Drained As Boolean = True

    ''' <summary>
    ''' Bar diameters and spacings are in millimetres. A spacing of zero or less leaves that layer
    ''' with no bars, because UpdateRebarTable skips both the count and the loop for it.
    ''' </summary>
    Public SlabXTopDiameter As Double = 8
    Public SlabXBottomDiameter As Double = 10
    Public SlabXTopSpacing As Double = 250
    Public SlabXBottomSpacing As Double = 250
    Public SlabYTopDiameter As Double = 8
    Public SlabYBottomDiameter As Double = 10
    Public SlabYTopSpacing As Double = 250
    Public SlabYBottomSpacing As Double = 250

    Public PierDiameter As Double = 12
    Public PierNx As Integer = 2
    Public PierNy As Integer = 2
    Public PierShearRebarDiameter As Double = 8
    Public PierShearRebarSpacing As Double = 200.0

    ''' <summary>
    ''' These are parallel lists, where index k in each list describes the same bar. The SlabY lists
    ''' store each bar's position along the other plan axis in their "Y" list (taken from SlabYTopX0
    ''' or SlabYBottomX0), so the name does not match the axis.
    ''' </summary>
    Public SlabXRebarDiameters As New List(Of Double)
    Public SlabXRebarY As New List(Of Double)
    Public SlabXRebarZ As New List(Of Double)
    Public SlabXBarTypes As New List(Of clsUIConcreteMember.RebarType)

    Public SlabYRebarDiameters As New List(Of Double)
    Public SlabYRebarY As New List(Of Double)
    Public SlabYRebarZ As New List(Of Double)
    Public SlabYBarTypes As New List(Of clsUIConcreteMember.RebarType)

    ''' <summary>
    ''' These are parallel lists for the pier section. Y runs across PierWidth and Z runs across
    ''' PierLenght.
    ''' </summary>
    Public PierRebarDiameters As New List(Of Double)
    Public PierRebarY As New List(Of Double)
    Public PierRebarZ As New List(Of Double)
    Public PierBarTypes As New List(Of clsUIConcreteMember.RebarType)


    Public Overrides ReadOnly Property ElementType As clsObjectSelection.ElementTypes
        Get
            Return clsObjectSelection.ElementTypes.ColumnFooting
        End Get
    End Property

    Public Overrides Property TreeNode As clsUITreeNode
        Get
            Return _oTreeNode
        End Get
        Set(value As clsUITreeNode)
            _oTreeNode = value
        End Set
    End Property

    Public Property Height As Double
        Get
            Return _Height
        End Get
        Set(value As Double)
            _Height = value
        End Set
    End Property

    ''' <summary>
    ''' Every list is cleared first, so calling this again rebuilds the table instead of adding bars
    ''' after the old ones.
    ''' </summary>
    Public Sub UpdateRebarTable()

        SlabXRebarDiameters.Clear()
        SlabYRebarDiameters.Clear()
        SlabXRebarY.Clear()
        SlabXRebarZ.Clear()
        SlabYRebarY.Clear()
        SlabYRebarZ.Clear()

        PierRebarDiameters.Clear()
        PierRebarY.Clear()
        PierRebarZ.Clear()

        SlabXBarTypes.Clear()
        SlabYBarTypes.Clear()
        PierBarTypes.Clear()

        ' The top bars of the first layer sit one cover plus half a bar below the top face. With
        ' Thickness 0.3, cover 35 and an 8 mm bar: 0.15 - 0.035 - 0.004 = 0.111.
        Dim SlabXTopZ As Double = Me.Thickness / 2 - Me.ConcreteCover / 1000 - _
                                Me.SlabXTopDiameter / 2 / 1000

        Dim SlabXBottomZ As Double = -Me.Thickness / 2 + Me.ConcreteCover / 1000 + _
                                        Me.SlabXBottomDiameter / 2 / 1000


        ' The second layer lies inside the first, so a full first-layer diameter is also
        ' subtracted. With the defaults: 0.15 - 0.035 - 0.008 - 0.004 = 0.103.
        Dim SlabYTopZ As Double = Me.Thickness / 2 - Me.ConcreteCover / 1000 - _
                                Me.SlabXTopDiameter / 1000 - _
                                Me.SlabYTopDiameter / 1000 / 2

        Dim SlabYBottomZ As Double = -Me.Thickness / 2 + Me.ConcreteCover / 1000 + _
                                        Me.SlabXBottomDiameter / 1000 + _
                                        Me.SlabYBottomDiameter / 1000 / 2


        Dim nXTop As Integer
        Dim nXBottom As Integer
        Dim nYTop As Integer
        Dim nYBottom As Integer

        ' Gives the number of bars that fit across the width inside the cover, plus one for the
        ' starting bar. With Width 1.2, cover 35 and spacing 250: floor(1.13 / 0.25) + 1 = 5. An
        ' Integer that is never assigned stays 0.
        If Me.SlabXTopSpacing > 0 Then nXTop = (Math.Floor((Me.Width - 2 * Me.ConcreteCover / 1000) / (Me.SlabXTopSpacing / 1000)) + 1)
        If Me.SlabXBottomSpacing > 0 Then nXBottom = (Math.Floor((Me.Width - 2 * Me.ConcreteCover / 1000) / (Me.SlabXBottomSpacing / 1000)) + 1)
        If Me.SlabYTopSpacing > 0 Then nYTop = (Math.Floor((Me.Lenght - 2 * Me.ConcreteCover / 1000) / (Me.SlabYTopSpacing / 1000)) + 1)
        If Me.SlabYBottomSpacing > 0 Then nYBottom = (Math.Floor((Me.Lenght - 2 * Me.ConcreteCover / 1000) / (Me.SlabYBottomSpacing / 1000)) + 1)



        ' Centres the row on the footing. With 5 bars at 0.25, the start is -(4 × 0.25) / 2 =
        ' -0.5, which gives bars at -0.5, -0.25, 0, 0.25 and 0.5.
        Dim SlabXTopY0 As Double = -((nXTop - 1) * Me.SlabXTopSpacing / 1000) / 2
        Dim SlabXBottomY0 As Double = -((nXBottom - 1) * Me.SlabXBottomSpacing / 1000) / 2
        Dim SlabYTopX0 As Double = -((nYTop - 1) * Me.SlabYTopSpacing / 1000) / 2
        Dim SlabYBottomX0 As Double = -((nYBottom - 1) * Me.SlabYBottomSpacing / 1000) / 2

        '### Add Slab Rebar Table

        If Me.SlabXTopSpacing > 0 Then
            For i = 0 To nXTop - 1
                SlabXRebarDiameters.Add(Me.SlabXTopDiameter / 1000)
                SlabXRebarZ.Add(SlabXTopZ)
                SlabXRebarY.Add(SlabXTopY0 + i * Me.SlabXTopSpacing / 1000)
                SlabXBarTypes.Add(clsUIConcreteMember.RebarType.TopBar)
            Next
        End If

        If Me.SlabXBottomSpacing > 0 Then
            For i = 0 To nXBottom - 1
                SlabXRebarDiameters.Add(Me.SlabXBottomDiameter / 1000)
                SlabXRebarZ.Add(SlabXBottomZ)
                SlabXRebarY.Add(SlabXBottomY0 + i * Me.SlabXBottomSpacing / 1000)
                SlabXBarTypes.Add(clsUIConcreteMember.RebarType.BottomBar)
            Next
        End If

        If Me.SlabYTopSpacing > 0 Then
            For i = 0 To nYTop - 1
                SlabYRebarDiameters.Add(Me.SlabYTopDiameter / 1000)
                SlabYRebarZ.Add(SlabYTopZ)
                SlabYRebarY.Add(SlabYTopX0 + i * Me.SlabYTopSpacing / 1000)
                SlabYBarTypes.Add(clsUIConcreteMember.RebarType.TopBar)
            Next
        End If

        If Me.SlabYBottomSpacing > 0 Then
            For i = 0 To nYBottom - 1
                SlabYRebarDiameters.Add(Me.SlabYBottomDiameter / 1000)
                SlabYRebarZ.Add(SlabYBottomZ)
                SlabYRebarY.Add(SlabYBottomX0 + i * Me.SlabYBottomSpacing / 1000)
                SlabYBarTypes.Add(clsUIConcreteMember.RebarType.BottomBar)
            Next
        End If

        '### Add Pier Rebar Table
        Dim YTopLeft As Double = -Me.PierWidth / 2 + Me.ConcreteCover / 1000 + Me.PierShearRebarDiameter / 1000 + 0.5 * Me.PierDiameter / 1000
        ' Gives the centre of the first corner bar. With the defaults: -0.15 + 0.035 + 0.008 +
        ' 0.006 = -0.101.
        Dim XTopLeft As Double = -Me.PierLenght / 2 + Me.ConcreteCover / 1000 + Me.PierShearRebarDiameter / 1000 + 0.5 * Me.PierDiameter / 1000

        ' Spreads the PierNx bars evenly between the two corner-bar centres. With the defaults:
        ' (0.3 - 0.07 - 0.016 - 0.012) / 1 = 0.202, so the bars sit at -0.101 and 0.101.
        Dim dx As Double = (Me.PierWidth - Me.ConcreteCover * 2 / 1000 - Me.PierShearRebarDiameter * 2 / 1000 - Me.PierDiameter / 1000) / (Me.PierNx - 1)
        Dim dz As Double = (Me.PierLenght - Me.ConcreteCover * 2 / 1000 - Me.PierShearRebarDiameter * 2 / 1000 - Me.PierDiameter / 1000) / (Me.PierNy - 1)

        ' Gives the two faces along PierLenght. Each is set in from the edge by the cover, the
        ' shear-bar diameter and half a main bar, which is ±0.101 with the defaults.
        Dim PierTopZ As Double = Me.PierLenght / 2 - Me.ConcreteCover / 1000 - (Me.PierDiameter / 1000) / 2 - Me.PierShearRebarDiameter / 1000
        Dim PierBottomZ As Double = -Me.PierLenght / 2 + Me.ConcreteCover / 1000 + Me.PierDiameter / 2 / 1000 + Me.PierShearRebarDiameter / 1000


        Dim PierLeftY As Double = Me.PierWidth / 2 - Me.ConcreteCover / 1000 - Me.PierDiameter / 2 / 1000 - Me.PierShearRebarDiameter / 1000
        Dim PierRightY As Double = -Me.PierWidth / 2 + Me.ConcreteCover / 1000 + Me.PierDiameter / 1000 * 0.5 + Me.PierShearRebarDiameter / 1000


        ' Each pass adds one bar on the top face and one on the bottom face at the same Y. The bar
        ' type is added in the same order, so the four lists stay aligned.
        For i = 0 To Me.PierNx - 1
            PierRebarZ.Add(PierTopZ)
            PierRebarY.Add(YTopLeft + i * dx)
            PierRebarDiameters.Add(Me.PierDiameter / 1000)

            PierRebarZ.Add(PierBottomZ)
            PierRebarY.Add(YTopLeft + i * dx)
            PierRebarDiameters.Add(Me.PierDiameter / 1000)

            ' The first and last positions are the corners of the section, so both bars added in
            ' those passes are CornerBar.
            If i = 0 Or i = Me.PierNx - 1 Then
                PierBarTypes.Add(clsUIConcreteMember.RebarType.CornerBar)
                PierBarTypes.Add(clsUIConcreteMember.RebarType.CornerBar)
            Else
                PierBarTypes.Add(clsUIConcreteMember.RebarType.TopBar)
                PierBarTypes.Add(clsUIConcreteMember.RebarType.BottomBar)
            End If

        Next

        ' The corners were already placed by the loop above, so only the inner rows add a pair of
        ' side bars, one on each face. With PierNy = 2 this adds nothing, which leaves four bars
        ' in total.
        For j = 0 To Me.PierNy - 1
            If Not (j = 0 Or j = Me.PierNy - 1) Then
                PierRebarY.Add(PierLeftY)
                PierRebarZ.Add(XTopLeft + j * dz)
                PierRebarDiameters.Add(Me.PierDiameter / 1000)

                PierRebarY.Add(PierRightY)
                PierRebarZ.Add(XTopLeft + j * dz)
                PierRebarDiameters.Add(Me.PierDiameter / 1000)

                PierBarTypes.Add(clsUIConcreteMember.RebarType.SideBar)
                PierBarTypes.Add(clsUIConcreteMember.RebarType.SideBar)


            End If
        Next

    End Sub

    Public Overrides Function Clone() As clsUIObject


        '## Clone Column Footing
        Dim oNewColumnFooting As clsUIColumnFooting = MyBase.MemberwiseClone

        ' MemberwiseClone copies fields shallowly, so the copy still points at this footing's tree
        ' node and shares its lists, Support and materials. The node is cloned and both links are
        ' reset so the copy has its own node, and the rebar lists are copied into new lists.
        Dim oNewTreeNode As clsUITreeNodeColumnFooting = TreeNode.Clone
        oNewTreeNode.UIObject = oNewColumnFooting
        oNewColumnFooting.TreeNode = oNewTreeNode

        ' Each rebar list gets a new List built from the source list. Without this,
        ' UpdateRebarTable on either footing would clear and refill lists that both footings
        ' share.
        oNewColumnFooting.SlabXRebarDiameters = New List(Of Double)(SlabXRebarDiameters)
        oNewColumnFooting.SlabXRebarY = New List(Of Double)(SlabXRebarY)
        oNewColumnFooting.SlabXRebarZ = New List(Of Double)(SlabXRebarZ)
        oNewColumnFooting.SlabXBarTypes = New List(Of clsUIConcreteMember.RebarType)(SlabXBarTypes)
        oNewColumnFooting.SlabYRebarDiameters = New List(Of Double)(SlabYRebarDiameters)
        oNewColumnFooting.SlabYRebarY = New List(Of Double)(SlabYRebarY)
        oNewColumnFooting.SlabYRebarZ = New List(Of Double)(SlabYRebarZ)
        oNewColumnFooting.SlabYBarTypes = New List(Of clsUIConcreteMember.RebarType)(SlabYBarTypes)
        oNewColumnFooting.PierRebarDiameters = New List(Of Double)(PierRebarDiameters)
        oNewColumnFooting.PierRebarY = New List(Of Double)(PierRebarY)
        oNewColumnFooting.PierRebarZ = New List(Of Double)(PierRebarZ)
        oNewColumnFooting.PierBarTypes = New List(Of clsUIConcreteMember.RebarType)(PierBarTypes)


        ' The result is typed as clsUIObject, so callers that need footing fields have to cast it
        ' back to clsUIColumnFooting.
        Return oNewColumnFooting


    End Function

End Class
