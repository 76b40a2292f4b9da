' Holds the user-interface data for joints, reinforced concrete members and member loads in a
' structural model. The centre of the file is UpdateRebarTable, which reads the member's section
' shape and its quantity, diameter and cover fields. From these it rebuilds four parallel lists
' that give the diameter, Y, Z and type of each main bar. Cover and bar diameters are multiplied
' by 0.001 to bring them to the scale of the section dimensions. Each Clone makes a shallow
' MemberwiseClone and then gives the copy its own cloned tree node, whose UIObject points back at
' the copy, so the two objects do not share a tree entry.
Imports ZenneVan
Imports BrimevioFileIO
Imports BrimevioParser

Partial Public MustInherit Class clsUIJoint
    Inherits clsUIObject


    ' This variable contains the tree view to which the joint 
    ' container tree node has been added.
    Public Shared TreeViewObject As System.Windows.Forms.TreeView

    ''' <summary>
    ''' Gets or sets the joint container tree node.
    ''' </summary>
    ''' <remarks>This property works only inside the main form.</remarks>
    Public Overloads Property TreeNode() As clsUITreeNodeJoint
        Get
            Return Me._oTreeNode
        End Get
        Set(value As clsUITreeNodeJoint)
            Me._oTreeNode = value
        End Set
    End Property

    ''' <summary>
    ''' Protected, so instances come only from subclasses of this MustInherit class.
    ''' </summary>
    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Joints always report the Joint element type, whatever the subclass.
    ''' </summary>
    Public Overrides ReadOnly Property ElementType() As clsObjectSelection.ElementTypes
        Get
            Return clsObjectSelection.ElementTypes.Joint
        End Get
    End Property


End Class

Partial Public Class clsUIConcreteMember
    Inherits clsUIMember

    Public Shared AgregateNames As Integer() = New Integer() {390, 391, 392, 393}
    ''' <summary>
    ''' The three named cement grades reuse the values 0, 1 and 2 of S, N and R. Once a value is
    ''' stored, CEMIIIA cannot be told apart from N, and the same holds for the other two aliases.
    ''' </summary>
    Public Enum CementClasses
        S = 0
        N = 1
        R = 2
        CEMIIBV = S
        CEMIIIA = N
        CEMIIICB = R
    End Enum


    Public Enum Agregates
        Quartzite = 0
        Limestone = 1
        Sandstone = 2
        Basalt = 3
    End Enum

    Public Enum RebarStyles
        Simple
        Manual
    End Enum

    ''' <summary>
    ''' ConstantCurvature is an alias, so choosing it is the same as choosing NominalCurvature.
    ''' </summary>
    Public Enum SecondOrderMethods
        NominalStiffness
        NominalCurvature
        ConstantCurvature = NominalCurvature
    End Enum

    ''' <summary>
    ''' Only values 0 to 6 are distinct, and the later names are aliases of them. UpdateRebarTable
    ''' tags bars with CornerBar, BottomBar, TopBar, SideBar and Other.
    ''' </summary>
    Public Enum RebarType
        TopBar = 0
        BottomBar = 1
        SideBar = 2
        CornerBar = 3
        Other = 4
        ShearRebar = 5
        TransverseRebar = 6
        enTop = TopBar
        enSide = SideBar
        TopAndBack = TopBar
        TopAndBackas = BottomBar
        Back = SideBar
        SideFlex = CornerBar
    End Enum

    'Columns data
    Public RebarMaterial As clsMaterial
    Public DuctilityClass As String = "B"
    Public Agregate As Agregates = Agregates.Quartzite
    Public ExposureClass As DesignCode.ExposureClasses = DesignCode.ExposureClasses.X0
    ''' <summary>
    ''' UpdateRebarTable measures every bar position inward from the section faces by this cover
    ''' times 0.001.
    ''' </summary>
    Public ConcreteCover As Double = 35
    Public DryingTime As Double = 28
    Public NumberOfColumnsY As Integer = 2
    Public NumberOfColumnsZ As Integer = 1
    Public SecondOrderMethod As SecondOrderMethods = SecondOrderMethods.NominalCurvature
    Public AutomaticDistributions As Boolean = True
    Public AutoConcreteCover As Boolean = True
    Public RebarStyle As RebarStyles = RebarStyles.Manual
    Public CementClass As CementClasses = CementClasses.N
    Public DryingOutside As Boolean = True
    Public ShortTermLoad As Boolean = True
    Public Theta As Double = 45

    ' Additional parameters for EN1992005
    Public ShearWithconcentratedLoad As Boolean = False
    ''' <summary>
    ''' This diameter is added to the cover when bars are placed, but only while ShearRebarDivision
    ''' is nonzero.
    ''' </summary>
    Public ShearRebarDiameter As Double = 8
    ''' <summary>
    ''' A value of 0 makes UpdateRebarTable treat the shear bar diameter as 0. Bars then sit
    ''' directly at the cover, and no IT or ITS flange bars are added.
    ''' </summary>
    Public ShearRebarDivision As Double = 250
    Public DoubleShearRebars As Boolean = False

    'table reinforcement
    Public MainRebarDiameters As New List(Of Double)
    ''' <summary>
    ''' These lists and MainRebarDiameters are parallel: index i in all four describes one bar.
    ''' UpdateRebarTable always adds to all four in step.
    ''' </summary>
    Public MainRebarY As New List(Of Double)
    Public MainRebarZ As New List(Of Double)
    Public MainBarTypes As New List(Of RebarType)

    ''' <summary>
    ''' This is the number of rows of intermediate bars. The first row skips its two end positions
    ''' because corner bars already fill them.
    ''' </summary>
    Public TopLayers As Integer = 1
    Public BottomLayers As Integer = 1

    ''' <summary>
    ''' Only the values 1, 2 and 3 place corner bars. With any other value the corner blocks add
    ''' nothing, and the distribution starts with no inward offset.
    ''' </summary>
    Public TopCornersQuantity As Integer = 1
    Public BottomCornersQuantity As Integer = 1
    Public TopQuantity As Integer = 4
    Public BottomQuantity As Integer = 4
    Public SideQuantity As Integer = 0
    Public SideDiameter As Double = 12.0
    Public TopDiameter As Integer = 12
    Public BottomDiameter As Integer = 12

    Public TopCornerDiameter As Double = 20
    Public BottomCornerDiameter As Double = 20

    ' Circular column
    Public CircularQuantity As Integer = 6
    Public CircularDiameter As Double = 12.0

    ''' <summary>
    ''' Clears and refills the four rebar lists from the current section and fields. The order is
    ''' corner bars (bottom, then top), intermediate bottom and top rows, side bars, flange bars for
    ''' IT and ITS sections, and finally the ring for circular sections. Clearing first means that
    ''' repeated calls replace the table rather than add to it.
    ''' </summary>
    Public Sub UpdateRebarTable()
        MainRebarDiameters.Clear()
        MainRebarY.Clear()
        MainRebarZ.Clear()
        MainBarTypes.Clear()

        ' A local copy, so that zeroing it for a zero division does not change the stored
        ' ShearRebarDiameter.
        Dim dShearRebarDiameter = Me.ShearRebarDiameter
        If Me.ShearRebarDivision = 0.0 Then dShearRebarDiameter = 0

        ' corner bars
        If Section.SectionType = clsSection.SectionTypes.RectangleConcrete Or
            Section.SectionType = clsSection.SectionTypes.TConcrete Or Section.SectionType = clsSection.SectionTypes.LConcrete _
             Or Section.SectionType = clsSection.SectionTypes.ITConcrete Or Section.SectionType = clsSection.SectionTypes.ITSConcrete Then
            ' bottom reinforcement

            If Section.tw = 0 Then
                ' This writes into the shared Section, so every later use of tw sees the full
                ' width w when no web width was set.
                Section.tw = Section.w
            End If

            ' Corner bars are placed only when the bottom row has at least one bar.
            If BottomQuantity > 0 Then
                If BottomCornersQuantity = 1 Then
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    ' Example: enZ 0.25, cover 35, corner diameter 20, shear diameter 8 gives Z =
                    ' -(0.25 - 0.035 - 0.010 - 0.008) = -0.197. With tw 0.30, Y = ±(0.15 - 0.053)
                    ' = ±0.097.
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.CornerBar)
                End If

                ' Two corners per side add a second bar one diameter further inward in Y (factor
                ' 1.5 instead of 0.5), on the same level. These extra bars are typed BottomBar.
                If BottomCornersQuantity = 2 Then
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001))
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.BottomBar)
                    MainBarTypes.Add(RebarType.BottomBar)
                End If

                ' Three per side form an L at each corner. Bars 3 and 4 sit one diameter above the
                ' corner bars at the same Y, and bars 5 and 6 sit one diameter inward at the
                ' corner level.
                If BottomCornersQuantity = 3 Then
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarDiameters.Add(BottomCornerDiameter * 0.001)
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarZ.Add(-(Section.enZ - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001))
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.BottomBar)
                    MainBarTypes.Add(RebarType.BottomBar)
                    MainBarTypes.Add(RebarType.BottomBar)
                    MainBarTypes.Add(RebarType.BottomBar)
                End If


            End If


            ' top reinforcement
            If TopQuantity > 0 Then

                ' This mirrors the bottom block, using epZ measured upward from zero. Here Z is
                ' positive, and the stacked bar for three corners moves down by one diameter.
                If TopCornersQuantity = 1 Then
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.CornerBar)
                End If

                If TopCornersQuantity = 2 Then
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001))
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.TopBar)
                    MainBarTypes.Add(RebarType.TopBar)
                End If

                If TopCornersQuantity = 3 Then
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarDiameters.Add(TopCornerDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarZ.Add(Section.epZ - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001))
                    MainRebarY.Add(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001)
                    MainRebarY.Add(-(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * 1.5 - dShearRebarDiameter * 0.001))
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.CornerBar)
                    MainBarTypes.Add(RebarType.TopBar)
                    MainBarTypes.Add(RebarType.TopBar)
                    MainBarTypes.Add(RebarType.TopBar)
                    MainBarTypes.Add(RebarType.TopBar)
                End If


            End If
        End If

        ' rebar distribution
        If Section.SectionType = clsSection.SectionTypes.RectangleConcrete Or
            Section.SectionType = clsSection.SectionTypes.TConcrete Or Section.SectionType = clsSection.SectionTypes.LConcrete _
             Or Section.SectionType = clsSection.SectionTypes.ITConcrete Or Section.SectionType = clsSection.SectionTypes.ITSConcrete Then
            ' These variables are shared by the bottom and top distributions. dY is the bar pitch
            ' across the width, dZ the current row level and dUp the pitch between rows.
            Dim dY, dZ, dUp, dLow As Double
            Dim dYStart As Double
            Dim iStart As Integer

            ' iStart shifts the ends of the row inward by one corner diameter when two or three
            ' corners already occupy the position next to the corner. If BottomCornersQuantity is
            ' not 1, 2 or 3, the default 0 stays.
            If BottomCornersQuantity = 1 Then
                iStart = 0
            End If
            If BottomCornersQuantity = 2 Then
                iStart = 1
            End If
            If BottomCornersQuantity = 3 Then
                iStart = 1
            End If

            ' Example: tw 0.30, cover 35, corner 20, shear 8 gives -(0.15 - 0.035 - 0.010 - 0.008)
            ' = -0.097 for one corner. It gives -0.077 for two or three corners, where the factor
            ' is 1.5.
            dYStart = -(Section.tw * 0.5 - ConcreteCover * 0.001 - BottomCornerDiameter * 0.001 * (0.5 + iStart) - dShearRebarDiameter * 0.001)
            ' distribution above the lower reinforcement
            If BottomQuantity > 0 Then
                ' The row runs symmetrically from dYStart to -dYStart across BottomQuantity - 1
                ' gaps. Example: 4 bars with dYStart -0.097 give dY ≈ 0.0647 and bars at about
                ' -0.097, -0.032, 0.032 and 0.097.
                dY = Math.Abs(dYStart) * 2.0 / (BottomQuantity - 1)
                ' The first row is centred on the intermediate bar diameter, not the corner
                ' diameter. With a 12 bar and the numbers above, dZ = -0.25 + 0.035 + 0.006 +
                ' 0.008 = -0.201, while the corner bars sit at -0.197.
                dZ = -Section.enZ + ConcreteCover * 0.001 + BottomDiameter * 0.001 * 0.5 + dShearRebarDiameter * 0.001
                ' The row pitch is the clear minimum spacing plus one bar diameter. For a 12 bar
                ' this is (20 + 12) × 0.001 = 0.032.
                dUp = CalculateMinimumSpacing(BottomDiameter) * 0.001 + BottomDiameter * 0.001

                ' creating reinforcement as bottom reinforcement
                For i = 0 To BottomLayers - 1
                    For j = 0 To BottomQuantity - 1
                        ' On the first row, positions 0 and BottomQuantity - 1 are skipped because
                        ' corner bars stand there. The first row therefore adds BottomQuantity - 2
                        ' bars, while later rows add all BottomQuantity.
                        If Not (((j = 0) Or (j = BottomQuantity - 1)) And (i = 0)) Then
                            dLow = dYStart + j * dY
                            MainRebarDiameters.Add(BottomDiameter * 0.001)
                            MainRebarZ.Add(dZ)
                            MainRebarY.Add(dLow)
                            MainBarTypes.Add(RebarType.BottomBar)
                        End If
                    Next
                    ' Each further bottom row moves up, into the section.
                    dZ += dUp
                Next

            End If

            ' distribution of the top reinforcement
            If TopQuantity > 0 Then

                ' iStart is recomputed from the top corner count, because the bottom value may
                ' differ.
                If TopCornersQuantity = 1 Then
                    iStart = 0
                End If
                If TopCornersQuantity = 2 Then
                    iStart = 1
                End If
                If TopCornersQuantity = 3 Then
                    iStart = 1
                End If
                dYStart = -(Section.tw * 0.5 - ConcreteCover * 0.001 - TopCornerDiameter * 0.001 * (0.5 + iStart) - dShearRebarDiameter * 0.001)


                dY = Math.Abs(dYStart) * 2.0 / (TopQuantity - 1)
                dZ = Section.epZ - ConcreteCover * 0.001 - TopDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001
                dUp = CalculateMinimumSpacing(TopDiameter) * 0.001 + TopDiameter * 0.001
                For i = 0 To TopLayers - 1
                    For j = 0 To TopQuantity - 1
                        If Not (((j = 0) Or (j = TopQuantity - 1)) And (i = 0)) Then
                            dLow = dYStart + j * dY
                            MainRebarDiameters.Add(TopDiameter * 0.001)
                            MainRebarZ.Add(dZ)
                            MainRebarY.Add(dLow)
                            MainBarTypes.Add(RebarType.TopBar)
                        End If
                    Next
                    ' Top rows step downward, into the section, which is the opposite direction to
                    ' the bottom rows.
                    dZ -= dUp
                Next

            End If

            'creating side bars
            If SideQuantity > 0 Then
                ' The side bars span the height left between the corner bars. One corner diameter
                ' is half a bar, plus a full extra diameter when three corners stack a bar. When
                ' there is no top row, nothing is reserved.
                Dim sdTopCorner As Double
                If TopQuantity > 0 Then
                    sdTopCorner = TopCornerDiameter * 0.5
                    If TopCornersQuantity = 3 Then
                        sdTopCorner += TopCornerDiameter
                    End If
                Else
                    sdTopCorner = 0
                End If

                Dim sdBotCorner As Double
                If BottomQuantity > 0 Then
                    sdBotCorner = BottomCornerDiameter * 0.5
                    If BottomCornersQuantity = 3 Then
                        sdBotCorner += BottomCornerDiameter
                    End If
                Else
                    sdBotCorner = 0
                End If

                ' Example: enZ = epZ = 0.25, cover 35, single corners of 20 give a range from
                ' -0.205 to 0.205. Two side bars then get a step of 0.41 / 3 ≈ 0.137 and sit at
                ' about ±0.068. Dividing by SideQuantity + 1 keeps bars off both ends.
                Dim sdNegativeZ = -Section.enZ + ConcreteCover * 0.001 + sdBotCorner * 0.001
                Dim sdStepZ As Double = (Section.epZ - ConcreteCover * 0.001 - sdTopCorner * 0.001 - sdNegativeZ) / (SideQuantity + 1)

                ' Side bars sit on both faces, at ±sdY, and each iteration adds one pair at the
                ' same height.
                Dim sdY As Double = Section.tw * 0.5 - ConcreteCover * 0.001 - SideDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001
                Dim sdYNegative As Double = -sdY
                Dim sdCurentZ As Double
                For iRebar = 1 To SideQuantity
                    sdCurentZ = sdNegativeZ + sdStepZ * iRebar
                    MainRebarDiameters.Add(SideDiameter * 0.001)
                    MainRebarDiameters.Add(SideDiameter * 0.001)
                    MainRebarZ.Add(sdCurentZ)
                    MainRebarZ.Add(sdCurentZ)
                    MainRebarY.Add(sdY)
                    MainRebarY.Add(sdYNegative)
                    MainBarTypes.Add(RebarType.SideBar)
                    MainBarTypes.Add(RebarType.SideBar)
                Next


            End If

            ' For IT sections with stirrups, four Other bars are added: two near the bottom face
            ' and two near the top of the bottom flange, both at ±Y near the full width w. Each is
            ' offset by cover plus 1.5 shear bar diameters.
            If Section.SectionType = clsSection.SectionTypes.ITConcrete Then

                If ShearRebarDivision > 0 Then


                    Dim TopX = Section.w * 0.5 - ConcreteCover * 0.001 - dShearRebarDiameter * 1.5 * 0.001
                    Dim BottomZ = -(Section.enZ - ConcreteCover * 0.001 - dShearRebarDiameter * 1.5 * 0.001)
                    ' This equals -enZ + tf - cover - 1.5 × shear diameter, a level inside the
                    ' flange of depth tf. Example: enZ 0.25, tf 0.15, cover 35, shear 8 gives
                    ' BottomZ -0.203 and BottomZflange -0.147.
                    Dim BottomZflange = -(Section.enZ - Section.tf + ConcreteCover * 0.001 + dShearRebarDiameter * 1.5 * 0.001)
                    Dim BottomY = -(Section.w * 0.5 - ConcreteCover * 0.001 - dShearRebarDiameter * 1.5 * 0.001)


                    MainRebarDiameters.Add(dShearRebarDiameter * 0.001)
                    MainRebarDiameters.Add(dShearRebarDiameter * 0.001)
                    MainRebarDiameters.Add(dShearRebarDiameter * 0.001)
                    MainRebarDiameters.Add(dShearRebarDiameter * 0.001)

                    MainRebarZ.Add(BottomZ)
                    MainRebarZ.Add(BottomZ)
                    MainRebarZ.Add(BottomZflange)
                    MainRebarZ.Add(BottomZflange)

                    MainRebarY.Add(TopX)
                    MainRebarY.Add(BottomY)
                    MainRebarY.Add(TopX)
                    MainRebarY.Add(BottomY)

                    MainBarTypes.Add(RebarType.Other)
                    MainBarTypes.Add(RebarType.Other)
                    MainBarTypes.Add(RebarType.Other)
                    MainBarTypes.Add(RebarType.Other)
                End If
            End If

            ' ITS sections get only two such bars, both on the positive Y side, where the flange
            ' projects w - tw beyond the web.
            If Section.SectionType = clsSection.SectionTypes.ITSConcrete Then

                If ShearRebarDivision > 0 Then

                    ' Example: tw 0.30 and w 0.60 give 0.15 + 0.30 = 0.45, before the cover and
                    ' 1.5 shear diameters are subtracted.
                    Dim TopX = Section.tw * 0.5 + (Section.w - Section.tw) - ConcreteCover * 0.001 - dShearRebarDiameter * 1.5 * 0.001
                    Dim BottomZ = -(Section.enZ - ConcreteCover * 0.001 - dShearRebarDiameter * 1.5 * 0.001)
                    Dim BottomZflange = -(Section.enZ - Section.tf + ConcreteCover * 0.001 + dShearRebarDiameter * 1.5 * 0.001)

                    MainRebarDiameters.Add(dShearRebarDiameter * 0.001)
                    MainRebarDiameters.Add(dShearRebarDiameter * 0.001)

                    MainRebarZ.Add(BottomZ)
                    MainRebarZ.Add(BottomZflange)

                    MainRebarY.Add(TopX)
                    MainRebarY.Add(TopX)

                    MainBarTypes.Add(RebarType.Other)
                    MainBarTypes.Add(RebarType.Other)
                End If
            End If
        End If

        ' rebar distribution for circular concrete cross-section
        If Section.SectionType = clsSection.SectionTypes.CircularConcrete Then
            ' The bars are spaced evenly on a ring of radius dR. Angle 0 lies on +Y, and the angle
            ' increases toward +Z. All bars are typed SideBar, and no corner or row logic applies
            ' to circular sections.
            Dim dAngle As Double = 2.0 * Math.PI / CircularQuantity
            Dim dAngleCurent As Double
            Dim dY As Double, dZ As Double
            ' Example: w 0.5, cover 35, bar 12, shear 8 gives dR = 0.25 - 0.035 - 0.006 - 0.008 =
            ' 0.201. Six bars sit 60° apart, and the second one lands at about (0.1005, 0.1741).
            Dim dR = Section.w * 0.5 - ConcreteCover * 0.001 - CircularDiameter * 0.001 * 0.5 - dShearRebarDiameter * 0.001
            For iRebar = 0 To CircularQuantity - 1
                dAngleCurent = iRebar * dAngle
                dY = dR * Math.Cos(dAngleCurent)
                dZ = dR * Math.Sin(dAngleCurent)
                MainRebarDiameters.Add(CircularDiameter * 0.001)
                MainRebarY.Add(dY)
                MainRebarZ.Add(dZ)
                MainBarTypes.Add(RebarType.SideBar)

            Next

        End If


    End Sub

    ''' <summary>
    ''' The copy gets its own tree node pointing back at it and an empty IntermediateNodes list.
    ''' MemberwiseClone copies references only, so Section and RebarMaterial stay shared with the
    ''' original; the four rebar lists are copied, so UpdateRebarTable on one leaves the other's lists.
    ''' </summary>
    Public Overrides Function Clone() As clsUIObject
        Dim objReturn = DirectCast(MyBase.MemberwiseClone, clsUIConcreteMember)
        Dim oTreeNodeNew = CType(Me.TreeNode.Clone, clsUITreeNodeMember)
        oTreeNodeNew.UIObject = objReturn
        objReturn.TreeNode = oTreeNodeNew
        objReturn.IntermediateNodes = New SortedList(Of Double, clsNode)
        objReturn.MainRebarDiameters = New List(Of Double)(Me.MainRebarDiameters)
        objReturn.MainRebarY = New List(Of Double)(Me.MainRebarY)
        objReturn.MainRebarZ = New List(Of Double)(Me.MainRebarZ)
        objReturn.MainBarTypes = New List(Of RebarType)(Me.MainBarTypes)
        Return objReturn
    End Function

    ''' <summary>
    ''' Returns the larger of the bar diameter and 20, in the same units as the argument. For
    ''' example, 25 gives 25 and 12 gives 20. UpdateRebarTable adds the diameter to this value to
    ''' get the row pitch.
    ''' </summary>
    Public Shared Function CalculateMinimumSpacing(BarDiameter As Double) As Double

        If BarDiameter > 20 Then
            CalculateMinimumSpacing = BarDiameter
        Else
            CalculateMinimumSpacing = 20
        End If
    End Function


End Class

''' <summary>
''' This is the base for loads spread along a member between a start and an end position. Being
''' MustInherit with a protected constructor, it is created only through subclasses such as
''' clsUIContinuousTrapezoidalLoad.
''' </summary>
Public MustInherit Class clsUIContinuousLoad
    Inherits clsUILoad

    ''' <summary>
    ''' The member or member segment that is loaded by this trapezoidal load.
    ''' </summary>
    Public Member As clsUIMember
    Public StartPosition As Double
    Public EndPosition As Double
    Public StartNode As clsNode
    Public EndNode As clsNode

    Public PositionFrom As clsMember.MemberEnds = clsMember.MemberEnds.MemberStart

    ''' <summary>
    ''' Gets or sets the value indicating whether the load defined by this load
    ''' is a projected load.
    ''' </summary>
    ''' <remarks>
    ''' This property indicates whether the load defined by this load has to be
    ''' treated as projected load. For projected loads the values of the force
    ''' transversal to the element axis is corrected by the element length
    ''' before and after finite element analysis. The correction before the
    ''' analysis is made so the resultant force on the member equals the load
    ''' acting on the member. After the analysis, the load is corrected so the
    ''' obtained values of shear, moment and rotation equal those of the actual
    ''' load.  
    ''' When calculating projected member-end action, the projected
    ''' lenght of the member should be used. 2D concentrated projected forces
    ''' transformed to 3D member loads, preserves the horizontal projections of
    ''' the load value
    ''' </remarks>
    Public IsProjectedLoad As Boolean = False
    ''' <summary>
    ''' Gets or sets the value indicating whether the load extend over the full
    ''' lenght of the loaded element.
    ''' </summary>
    Public FullLenght As Boolean = True
    ''' <summary>
    ''' Gets or sets the coordinate system in which the values for the load force
    ''' vectors are defined.
    ''' </summary>
    Public CoordinateSystem As clsLoad.LoadCoordinateSystems

    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Returns Load, the same element type that clsUILoad reports.
    ''' </summary>
    Public ReadOnly Property ElementType() As clsObjectSelection.ElementTypes
        Get
            Return clsObjectSelection.ElementTypes.Load
        End Get
    End Property
End Class

''' <summary>Generic trapezoidal load defined starting at given x1 and y1 values at
''' which the loading function has the values fx1 and fy1 and ending at x2, y2 at
''' which the loading function has the values fx2 and fy2. The length of the
''' loaded element is 1.</summary>
Public Class clsUIContinuousTrapezoidalLoad
    Inherits clsUIContinuousLoad

    ''' <summary>
    ''' These are load components at the start and at the end of the loaded length, interpreted in
    ''' CoordinateSystem. The class summary describes the load as varying between the two ends.
    ''' </summary>
    Public XDirectionStart As Double
    Public YDirectionStart As Double
    Public ZDirectionStart As Double
    Public XDirectionEnd As Double
    Public YDirectionEnd As Double
    Public ZDirectionEnd As Double

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The shallow copy keeps the same Member, StartNode, EndNode, LoadCase and DesignCode
    ''' references as the original. Only the tree node is new, and it is linked back to the copy.
    ''' </summary>
    Public Overrides Function Clone() As clsUIObject

        Dim objReturn = DirectCast(MyBase.MemberwiseClone, clsUIContinuousTrapezoidalLoad)
        Dim oTreeNodeNew = CType(Me.TreeNode.Clone, clsUITreeNodeContinuousTrapezoidalLoad)
        oTreeNodeNew.UIObject = objReturn
        objReturn.TreeNode = oTreeNodeNew

        Return objReturn

    End Function

End Class


''' <summary>
''' Defines a concentrated force on a member, or a concentrated momentum
''' on a member or a combination of both.
''' </summary>
Public Class clsUIForceOnMember
    Inherits clsUILoad

    ''' <summary>
    ''' The loaded member, the position along it and its node. PositionFrom holds which member end
    ''' is given, defaulting to the start.
    ''' </summary>
    Public Member As clsUIMember
    Public Position As Double
    Public Node As clsNode

    Public PositionFrom As clsMember.MemberEnds = clsMember.MemberEnds.MemberStart
    ''' <summary>
    ''' Defaults to World, so the components below are read in world axes unless this is changed.
    ''' </summary>
    Public CoordinateSystem As clsLoad.LoadCoordinateSystems = clsLoad.LoadCoordinateSystems.World

    ''' <summary>
    ''' Forces FX to FZ and moments MX to MZ are held together, so one object can carry a force, a
    ''' moment or both, as the class summary states.
    ''' </summary>
    Public FX As Double
    Public FY As Double
    Public FZ As Double
    Public MX As Double
    Public MY As Double
    Public MZ As Double

    ''' <summary>
    ''' As with the continuous load, only the tree node is renewed. Member, Node and LoadCase stay
    ''' shared with the original.
    ''' </summary>
    Public Overrides Function Clone() As clsUIObject

        Dim objReturn = DirectCast(MyBase.MemberwiseClone, clsUIForceOnMember)
        Dim oTreeNodeNew = CType(Me.TreeNode.Clone, clsUITreeNodeForceOnMember)
        oTreeNodeNew.UIObject = objReturn
        objReturn.TreeNode = oTreeNodeNew

        Return objReturn

    End Function

End Class

''' <summary>
''' This is the common base for the load classes in this file, and each load reports the Load
''' element type.
''' </summary>
Public MustInherit Class clsUILoad
    Inherits clsUIObject

    Public TreeNodeAs As clsUITreeNode
    Public DesignCode As DesignCode
    Public LoadCase As clsLoadCase

    ''' <summary>
    ''' Re-declares Clone as abstract, so each concrete load must supply a copy that builds its own
    ''' typed tree node.
    ''' </summary>
    Public Overrides MustOverride Function Clone() As clsUIObject

    Protected Sub New()

    End Sub

    Public Overrides ReadOnly Property ElementType() As clsObjectSelection.ElementTypes
        Get
            Return clsObjectSelection.ElementTypes.Load
        End Get
    End Property

End Class
