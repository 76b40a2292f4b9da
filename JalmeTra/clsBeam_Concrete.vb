' Models a reinforced concrete beam by storing its reinforcement and design inputs, picking out
' the bars present at one analysis point, and building line segments that draw the longitudinal
' bars and stirrups. The main bars live in parallel lists indexed by bar. TopBars, BottomBars and
' ShearReinforcementFactor are indexed by the moment points of Results(0), and both methods read
' them with those indices. GetRebarsByPoint gives the bar layout at a single point.
' AddGDIReiforcements walks the member length and appends clsReinforcementBar segments to a
' caller-owned array, returning the next free slot. clsBeamResults holds per-beam analysis output,
' and its MomentPoints positions drive the drawing.
Option Strict On
Imports ZenneVan

''' <summary>
''' Adds concrete inputs to clsBeam; the methods below use the inherited StartPoint, EndPoint,
''' Length, Section, SpaceBase and Results.
''' </summary>
Public Class clsBeamConcrete
    Inherits clsBeam


    Public DryingTime As Double = 28
    Public CementClass As CementClasses
    Public DryingOutside As Boolean
    ''' <summary>
    ''' Cover, like ShearRebarDiameter and ShearRebarDivision, is scaled by 0.001 wherever it enters
    ''' geometry, whereas main bar diameters and positions are used as stored.
    ''' </summary>
    Public ConcreteCover As Double = 20
    Public ShortTermLoad As Double = -1
    Public RebarMaterial As clsMaterial
    Public SecondOrderMethod As clsUIConcreteMember.SecondOrderMethods
    Public NumberOfColumnsY As Integer = 2
    Public NumberOfColumnsZ As Integer = 1
    Public DuctilityClass As String
    Public AutomaticDistributions As Boolean
    Public Agregate As clsUIConcreteMember.Agregates
    Public ExposureClass As DesignCode.ExposureClasses
    ''' <summary>
    ''' MainRebarDiameters, MainRebarY, MainRebarZ and MainBarTypes are parallel lists: entry i of
    ''' each describes the same bar, so they must keep equal counts and be edited together.
    ''' </summary>
    Public MainRebarDiameters As New List(Of Double)
    Public MainRebarY As New List(Of Double)
    Public MainRebarZ As New List(Of Double)
    Public MainBarTypes As New List(Of clsUIConcreteMember.RebarType)
    ''' <summary>
    ''' TopBars and BottomBars hold one flag per moment point of Results(0), saying whether top or
    ''' bottom bars exist there; AddGDIReiforcements assumes TopBars.Count equals that moment point
    ''' count.
    ''' </summary>
    Public TopBars As New List(Of Boolean)
    Public BottomBars As New List(Of Boolean)
    ''' <summary>
    ''' One stirrup spacing multiplier per moment point, where a value below 1 packs stirrups
    ''' closer; AddGDIReiforcements reads it by moment point index whenever TopBars is non-empty.
    ''' </summary>
    Public ShearReinforcementFactor As New List(Of Double)
    ''' <summary>
    ''' When set, each stirrup position gets two overlapping closed loops instead of one, and
    ''' GetRebarsByPoint reports four legs instead of two.
    ''' </summary>
    Public doubleShearRebars As Boolean
    Public ShearWithConcentratedLoad As Boolean
    Public Theta As Double = 45
    Public ShearRebarDiameter As Double = 8
    ''' <summary>
    ''' Base stirrup spacing, scaled by 0.001 and multiplied by the local factor; a value of zero or
    ''' less turns off stirrup drawing entirely.
    ''' </summary>
    Public ShearRebarDivision As Double = 100

    ''' <summary>
    ''' Builds the bar layout at moment point index Point. Side, corner and Other bars are always
    ''' kept; top and bottom bars are kept only where their flag at Point is set. For example, with
    ''' types [TopBar, BottomBar, SideBar], TopBars(Point) true and BottomBars(Point) false, the
    ''' result holds bars 0 and 2. Point must be a valid index into TopBars and BottomBars whenever
    ''' top or bottom bars exist.
    ''' </summary>
    Public Function GetRebarsByPoint(ByVal Point As Integer) As clsRebarCrossSection
        Dim nResult As New clsRebarCrossSection
        Dim bIncluded As Boolean

        For nCnt1 As Integer = 0 To MainRebarDiameters.Count - 1
            bIncluded = False
            If MainBarTypes(nCnt1) = clsUIConcreteMember.RebarType.TopBar AndAlso TopBars(Point) Then bIncluded = True
            If MainBarTypes(nCnt1) = clsUIConcreteMember.RebarType.BottomBar AndAlso BottomBars(Point) Then bIncluded = True
            If MainBarTypes(nCnt1) = clsUIConcreteMember.RebarType.SideBar Or MainBarTypes(nCnt1) = clsUIConcreteMember.RebarType.CornerBar Or MainBarTypes(nCnt1) = clsUIConcreteMember.RebarType.Other Then bIncluded = True

            If bIncluded Then
                nResult.MainRebarDiameters.Add(MainRebarDiameters(nCnt1))
                nResult.MainRebarY.Add(MainRebarY(nCnt1))
                nResult.MainRebarZ.Add(MainRebarZ(nCnt1))
                nResult.MainRebarTypes.Add(MainBarTypes(nCnt1))
                ' Zeroed slots keep Stresses, Forces and Strains index-aligned with the bar lists
                ' of the result.
                nResult.Stresses.Add(0)
                nResult.Forces.Add(0)
                nResult.Strains.Add(0)
            End If
        Next

        ' With ShearRebarDivision 100, a factor of 1.5 at Point gives a spacing of 0.15; a Point
        ' beyond the factor list uses factor 1 and gives 0.1.
        If Point < ShearReinforcementFactor.Count Then
            nResult.ShearRebarSpacing = ShearRebarDivision * ShearReinforcementFactor(Point) * 0.001
        Else
            nResult.ShearRebarSpacing = ShearRebarDivision * 0.001
        End If

        nResult.ShearRebarDiameter = ShearRebarDiameter * 0.001

        ' Matches the drawing below: one closed loop has two legs along Z, and two overlapping
        ' loops have four.
        If doubleShearRebars Then nResult.ShearRebarQuantity = 4
        If Not doubleShearRebars Then nResult.ShearRebarQuantity = 2

        Return nResult
    End Function

    ''' <summary>
    ''' Appends segments to aPolygons starting at slot nNextIndex and returns the next free slot, so
    ''' several calls can share one array. ReDim Preserve grows the array one slot per segment,
    ''' which replaces the caller's array through ByRef. Each segment gets ModelElementReference =
    ''' Me, so a drawn bar can be traced back to this beam.
    ''' </summary>
    Public Function AddGDIReiforcements(ByRef aPolygons() As clsGDIDrawObject, ByVal nNextIndex As Integer) As Integer

        ' A section without a web thickness is treated as solid over its full width; the value is
        ' written into Section, so it persists after the call.
        If Section.tw = 0 Then Section.tw = Section.w
        ' SpaceBase supplies the local axes, X along the member and Y, Z across it; every point
        ' below is StartPoint plus offsets along them.
        Dim vAxisX As clsVector3D = SpaceBase(0)
        Dim vAxisY As clsVector3D = SpaceBase(1)
        Dim vAxisZ As clsVector3D = SpaceBase(2)

        Dim bInsertStartBars As Boolean = False
        Dim bInsertFinishBar As Boolean = False
        ' rStartPoint holds the open end of a bar run between passes, and Nothing means no run is
        ' open. It is shared across bars, which is why it is reset after each finished run.
        Dim rStartPoint As clsPoint3D = Nothing
        Dim this_point As clsPoint3D
        ' Each bar is split into runs over the moment points. A top or bottom bar opens a run at
        ' the point just before its flag turns on, and closes it at the first point where the flag
        ' is off or at the last point. With TopBars = [F,T,T,F,F], a top bar opens at point 0
        ' because flag 1 is set, then closes at point 3. Side, corner and Other bars run from
        ' point 0 to the last point.
        For nCntM As Integer = 0 To MainRebarDiameters.Count - 1
            For nCntVertices As Integer = 0 To TopBars.Count - 1
                If rStartPoint Is Nothing Then
                    ' The start test looks one point ahead, so it is skipped at the last point to
                    ' keep nCntVertices + 1 in range.
                    If nCntVertices < TopBars.Count - 1 Then
                        If MainBarTypes(nCntM) = clsUIConcreteMember.RebarType.TopBar And TopBars(nCntVertices + 1) Then bInsertStartBars = True
                        If MainBarTypes(nCntM) = clsUIConcreteMember.RebarType.BottomBar And BottomBars(nCntVertices + 1) Then bInsertStartBars = True
                    End If
                    If MainBarTypes(nCntM) = clsUIConcreteMember.RebarType.SideBar Or MainBarTypes(nCntM) = clsUIConcreteMember.RebarType.CornerBar Or MainBarTypes(nCntM) = clsUIConcreteMember.RebarType.Other Then bInsertStartBars = True
                End If

                ' On the pass that flags a run to open, rStartPoint is still Nothing here, so a
                ' run never opens and closes at the same point.
                If rStartPoint IsNot Nothing Then
                    If MainBarTypes(nCntM) = clsUIConcreteMember.RebarType.TopBar And Not TopBars(nCntVertices) Then bInsertFinishBar = True
                    If MainBarTypes(nCntM) = clsUIConcreteMember.RebarType.BottomBar And Not BottomBars(nCntVertices) Then bInsertFinishBar = True
                    ' Closes any open run at the last moment point, so no run is carried into the
                    ' next bar.
                    If nCntVertices = Results(0).MomentPoints.Count - 1 Then bInsertFinishBar = True
                End If

                If bInsertStartBars Or bInsertFinishBar Then
                    ' Position along X comes from the moment point, and the bar's own Y and Z
                    ' offsets place it in the section.
                    this_point = StartPoint + Results(0).MomentPoints(nCntVertices).Position * vAxisX + MainRebarY(nCntM) * vAxisY + MainRebarZ(nCntM) * vAxisZ
                    If bInsertStartBars Then
                        rStartPoint = New clsPoint3D() With {.x = this_point.x, .y = this_point.y, .z = this_point.z}
                        bInsertStartBars = False
                    End If
                    If bInsertFinishBar Then
                        bInsertFinishBar = False
                        Dim rPolygonVertices As New List(Of clsPoint3D)
                        rPolygonVertices.Add(rStartPoint)
                        rPolygonVertices.Add(this_point)
                        Dim oOutputObject As clsReinforcementBar
                        oOutputObject = New clsReinforcementBar(rPolygonVertices)
                        ' Main diameters are multiplied by 1000, while stirrup diameters below are
                        ' passed as stored, so Diameter receives both in ShearRebarDiameter's
                        ' unit.
                        oOutputObject.Diameter = MainRebarDiameters(nCntM) * 1000

                        ' Grows the array so index nNextIndex exists; earlier entries are kept.
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject
                        nNextIndex += 1

                        rStartPoint = Nothing
                    End If

                End If

            Next
        Next


        ' With no per-point flags, the run loop above had no points to walk, so each bar is drawn
        ' as one straight segment from StartPoint to EndPoint at its Y and Z offset.
        If TopBars.Count = 0 Then
            For nCntM As Integer = 0 To MainRebarDiameters.Count - 1
                Dim rPoint As clsPoint3D = StartPoint + MainRebarY(nCntM) * vAxisY + MainRebarZ(nCntM) * vAxisZ
                Dim rPoint2 As clsPoint3D = EndPoint + MainRebarY(nCntM) * vAxisY + MainRebarZ(nCntM) * vAxisZ

                Dim rPolygonVertices As New List(Of clsPoint3D)
                rPolygonVertices.Add(rPoint)
                rPolygonVertices.Add(rPoint2)
                Dim oOutputObject As clsReinforcementBar
                oOutputObject = New clsReinforcementBar(rPolygonVertices)
                oOutputObject.Diameter = MainRebarDiameters(nCntM) * 1000

                ReDim Preserve aPolygons(nNextIndex)
                oOutputObject.ModelElementReference = Me
                aPolygons(nNextIndex) = oOutputObject
                nNextIndex += 1
            Next
        End If


        Dim dShearRebarDivision As Double
        ' Stirrups start one spacing in from StartPoint, so none is placed at the start itself,
        ' and they continue while the position is below Length.
        If ShearRebarDivision > 0 Then
            Dim dShearFailureFactor As Double = 1
            If TopBars.Count > 0 Then
                ' For example, spacing 100 with a factor of 0.8 at point 0 puts the first stirrup
                ' 0.08 along X.
                dShearRebarDivision = ShearRebarDivision * 0.001 * ShearReinforcementFactor(0)
            Else
                dShearRebarDivision = ShearRebarDivision * 0.001
            End If


            ' Moment point cursor for both stirrup loops. It only moves forward, which relies on
            ' MomentPoints positions being in ascending order.
            Dim nCntVertices As Integer = 0

            Dim dLength As Double = Length
            ' r1 to r4 are stirrup centreline offsets: the section edge minus cover minus half the
            ' stirrup diameter. With tw 0.3, cover 20 and diameter 8, r1 = 0.15 - 0.02 - 0.004 =
            ' 0.126 and r2 = -0.126.
            Dim r1 As Double = Section.tw * 0.5 - ConcreteCover * 0.001 - ShearRebarDiameter * 0.001 * 0.5
            Dim r2 As Double = -r1
            ' r3 sits inside epZ on the +Z side and r4 inside -enZ on the -Z side, so the stirrup
            ' spans the full section depth less cover.
            Dim r3 As Double = Section.epZ - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001
            Dim r4 As Double = -(Section.enZ - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001)
            ' Half offsets put the inner legs of double stirrups midway between the centre and the
            ' outer legs; for example, r1 = 0.126 gives 0.063.
            Dim r1_ As Double = r1 * 0.5
            Dim r2_ As Double = r2 * 0.5


            ' These five section types get rectangular stirrup loops, CircularConcrete gets rings
            ' below, and any other type gets no stirrups.
            If Section.SectionType = clsSection.SectionTypes.TConcrete Or Section.SectionType = clsSection.SectionTypes.RectangleConcrete Or Section.SectionType = clsSection.SectionTypes.LConcrete Or Section.SectionType = clsSection.SectionTypes.ITConcrete Or Section.SectionType = clsSection.SectionTypes.ITSConcrete Then
                While dShearRebarDivision < dLength

                    If TopBars.Count > 0 Then
                        ' Stops at the first moment point at or beyond this stirrup, and the
                        ' factor there sets the gap to the next stirrup. The moment points must
                        ' therefore reach every stirrup position below Length.
                        Do Until Results(0).MomentPoints(nCntVertices).Position >= dShearRebarDivision
                            nCntVertices += 1
                        Loop
                        dShearFailureFactor = ShearReinforcementFactor(nCntVertices)
                    Else
                        dShearFailureFactor = 1
                    End If

                    ' Corners of one stirrup in the section plane at this X: nP1 (r2, r4), nP2
                    ' (r1, r4), nP3 (r1, r3) and nP4 (r2, r3).
                    Dim nP1 As clsPoint3D = StartPoint + vAxisX * dShearRebarDivision + r2 * vAxisY + r4 * vAxisZ
                    Dim nP2 As clsPoint3D = StartPoint + vAxisX * dShearRebarDivision + r1 * vAxisY + r4 * vAxisZ
                    Dim nP3 As clsPoint3D = StartPoint + vAxisX * dShearRebarDivision + r1 * vAxisY + r3 * vAxisZ
                    Dim nP4 As clsPoint3D = StartPoint + vAxisX * dShearRebarDivision + r2 * vAxisY + r3 * vAxisZ
                    Dim nP5 As clsPoint3D
                    Dim nP6 As clsPoint3D
                    Dim nP7 As clsPoint3D
                    Dim nP8 As clsPoint3D

                    ' For double stirrups, the -Y outer corners and the +Y inner points move one
                    ' stirrup diameter along X, so the two loops lie side by side instead of in
                    ' the same plane.
                    If doubleShearRebars Then
                        nP1 += vAxisX * ShearRebarDiameter * 0.001
                        nP4 += vAxisX * ShearRebarDiameter * 0.001

                        nP5 = StartPoint + vAxisX * dShearRebarDivision + r2_ * vAxisY + r4 * vAxisZ
                        nP6 = StartPoint + vAxisX * dShearRebarDivision + r2_ * vAxisY + r3 * vAxisZ
                        nP7 = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 0.001) + r1_ * vAxisY + r4 * vAxisZ
                        nP8 = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 0.001) + r1_ * vAxisY + r3 * vAxisZ
                    End If

                    ' A single stirrup is the closed loop nP1 to nP4 to nP3 to nP2 and back to
                    ' nP1, with one segment per side.
                    If Not doubleShearRebars Then

                        Dim rPolygonVertices1 As New List(Of clsPoint3D)
                        rPolygonVertices1.Add(nP1)
                        rPolygonVertices1.Add(nP4)
                        Dim oOutputObject1 As clsReinforcementBar
                        oOutputObject1 = New clsReinforcementBar(rPolygonVertices1)
                        oOutputObject1.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject1.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject1
                        nNextIndex += 1

                        Dim rPolygonVertices2 As New List(Of clsPoint3D)
                        rPolygonVertices2.Add(nP4)
                        rPolygonVertices2.Add(nP3)
                        Dim oOutputObject2 As clsReinforcementBar
                        oOutputObject2 = New clsReinforcementBar(rPolygonVertices2)
                        oOutputObject2.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject2.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject2
                        nNextIndex += 1

                        Dim rPolygonVertices3 As New List(Of clsPoint3D)
                        rPolygonVertices3.Add(nP3)
                        rPolygonVertices3.Add(nP2)
                        Dim oOutputObject3 As clsReinforcementBar
                        oOutputObject3 = New clsReinforcementBar(rPolygonVertices3)
                        oOutputObject3.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject3.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject3
                        nNextIndex += 1

                        Dim rPolygonVertices4 As New List(Of clsPoint3D)
                        rPolygonVertices4.Add(nP2)
                        rPolygonVertices4.Add(nP1)
                        Dim oOutputObject4 As clsReinforcementBar
                        oOutputObject4 = New clsReinforcementBar(rPolygonVertices4)
                        oOutputObject4.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject4.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject4
                        nNextIndex += 1

                    End If

                    ' The first loop joins the shifted -Y outer leg (nP1, nP4) to the shifted +Y
                    ' inner leg (nP8, nP7). The second, unshifted loop joins the -Y inner leg
                    ' (nP5, nP6) to the +Y outer leg (nP3, nP2). The two loops overlap across the
                    ' middle of the web.
                    If doubleShearRebars Then
                        Dim rPolygonVertices1 As New List(Of clsPoint3D)
                        rPolygonVertices1.Add(nP1)
                        rPolygonVertices1.Add(nP4)
                        Dim oOutputObject1 As clsReinforcementBar
                        oOutputObject1 = New clsReinforcementBar(rPolygonVertices1)
                        oOutputObject1.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject1.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject1
                        nNextIndex += 1

                        Dim rPolygonVertices2 As New List(Of clsPoint3D)
                        rPolygonVertices2.Add(nP4)
                        rPolygonVertices2.Add(nP8)
                        Dim oOutputObject2 As clsReinforcementBar
                        oOutputObject2 = New clsReinforcementBar(rPolygonVertices2)
                        oOutputObject2.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject2.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject2
                        nNextIndex += 1

                        Dim rPolygonVertices3 As New List(Of clsPoint3D)
                        rPolygonVertices3.Add(nP8)
                        rPolygonVertices3.Add(nP7)
                        Dim oOutputObject3 As clsReinforcementBar
                        oOutputObject3 = New clsReinforcementBar(rPolygonVertices3)
                        oOutputObject3.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject3.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject3
                        nNextIndex += 1

                        Dim rPolygonVertices4 As New List(Of clsPoint3D)
                        rPolygonVertices4.Add(nP7)
                        rPolygonVertices4.Add(nP1)
                        Dim oOutputObject4 As clsReinforcementBar
                        oOutputObject4 = New clsReinforcementBar(rPolygonVertices4)
                        oOutputObject4.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject4.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject4
                        nNextIndex += 1

                        Dim rPolygonVertices5 As New List(Of clsPoint3D)
                        rPolygonVertices5.Add(nP5)
                        rPolygonVertices5.Add(nP6)
                        Dim oOutputObject5 As clsReinforcementBar
                        oOutputObject5 = New clsReinforcementBar(rPolygonVertices5)
                        oOutputObject5.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject5.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject5
                        nNextIndex += 1

                        Dim rPolygonVertices6 As New List(Of clsPoint3D)
                        rPolygonVertices6.Add(nP6)
                        rPolygonVertices6.Add(nP3)
                        Dim oOutputObject6 As clsReinforcementBar
                        oOutputObject6 = New clsReinforcementBar(rPolygonVertices6)
                        oOutputObject6.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject6.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject6
                        nNextIndex += 1

                        Dim rPolygonVertices7 As New List(Of clsPoint3D)
                        rPolygonVertices7.Add(nP3)
                        rPolygonVertices7.Add(nP2)
                        Dim oOutputObject7 As clsReinforcementBar
                        oOutputObject7 = New clsReinforcementBar(rPolygonVertices7)
                        oOutputObject7.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject7.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject7
                        nNextIndex += 1

                        Dim rPolygonVertices8 As New List(Of clsPoint3D)
                        rPolygonVertices8.Add(nP2)
                        rPolygonVertices8.Add(nP5)
                        Dim oOutputObject8 As clsReinforcementBar
                        oOutputObject8 = New clsReinforcementBar(rPolygonVertices8)
                        oOutputObject8.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject8.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject8
                        nNextIndex += 1

                    End If

                    ' This section type also gets a flange hoop across the full width w, from
                    ' cover above -enZ to cover below -enZ + tf. It is set 2.5 stirrup diameters
                    ' further along X so it stays clear of the web stirrup.
                    If Section.SectionType = clsSection.SectionTypes.ITConcrete Then
                        Dim nFlangeP1 As clsPoint3D = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 2.5 * 0.001) + (-Section.w * 0.5 + ConcreteCover * 0.001 + ShearRebarDiameter * 0.5 * 0.001) * vAxisY + (-Section.enZ + ConcreteCover * 0.001 + ShearRebarDiameter * 0.5 * 0.001) * vAxisZ
                        Dim nFlangeP2 As clsPoint3D = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 2.5 * 0.001) + (-Section.w * 0.5 + ConcreteCover * 0.001 + ShearRebarDiameter * 0.5 * 0.001) * vAxisY + (-Section.enZ + Section.tf - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001) * vAxisZ
                        Dim nFlangeP3 As clsPoint3D = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 2.5 * 0.001) + (Section.w * 0.5 - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001) * vAxisY + (-Section.enZ + Section.tf - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001) * vAxisZ
                        Dim nFlangeP4 As clsPoint3D = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 2.5 * 0.001) + (Section.w * 0.5 - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001) * vAxisY + (-Section.enZ + ConcreteCover * 0.001 + ShearRebarDiameter * 0.5 * 0.001) * vAxisZ

                        Dim rPolygonVertices1 As New List(Of clsPoint3D)
                        rPolygonVertices1.Add(nFlangeP1)
                        rPolygonVertices1.Add(nFlangeP2)
                        Dim oOutputObject1 As clsReinforcementBar
                        oOutputObject1 = New clsReinforcementBar(rPolygonVertices1)
                        oOutputObject1.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject1.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject1
                        nNextIndex += 1

                        Dim rPolygonVertices2 As New List(Of clsPoint3D)
                        rPolygonVertices2.Add(nFlangeP2)
                        rPolygonVertices2.Add(nFlangeP3)
                        Dim oOutputObject2 As clsReinforcementBar
                        oOutputObject2 = New clsReinforcementBar(rPolygonVertices2)
                        oOutputObject2.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject2.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject2
                        nNextIndex += 1

                        Dim rPolygonVertices3 As New List(Of clsPoint3D)
                        rPolygonVertices3.Add(nFlangeP3)
                        rPolygonVertices3.Add(nFlangeP4)
                        Dim oOutputObject3 As clsReinforcementBar
                        oOutputObject3 = New clsReinforcementBar(rPolygonVertices3)
                        oOutputObject3.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject3.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject3
                        nNextIndex += 1

                        Dim rPolygonVertices4 As New List(Of clsPoint3D)
                        rPolygonVertices4.Add(nFlangeP4)
                        rPolygonVertices4.Add(nFlangeP1)
                        Dim oOutputObject4 As clsReinforcementBar
                        oOutputObject4 = New clsReinforcementBar(rPolygonVertices4)
                        oOutputObject4.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject4.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject4
                        nNextIndex += 1

                    End If

                    ' This flange hoop runs from the -Y web face to tw/2 + (w - tw) on +Y, so the
                    ' flange projects only on the +Y side. With tw 0.3 and w 1.0, the outer edge
                    ' is at 0.85 before cover.
                    If Section.SectionType = clsSection.SectionTypes.ITSConcrete Then
                        Dim nFlangeP1 As clsPoint3D = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 2.5 * 0.001) + (-Section.tw * 0.5 + ConcreteCover * 0.001 + ShearRebarDiameter * 0.5 * 0.001) * vAxisY + (-Section.enZ + ConcreteCover * 0.001 + ShearRebarDiameter * 0.5 * 0.001) * vAxisZ
                        Dim nFlangeP2 As clsPoint3D = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 2.5 * 0.001) + (-Section.tw * 0.5 + ConcreteCover * 0.001 + ShearRebarDiameter * 0.5 * 0.001) * vAxisY + (-Section.enZ + Section.tf - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001) * vAxisZ
                        Dim nFlangeP3 As clsPoint3D = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 2.5 * 0.001) + (Section.tw * 0.5 + Section.w - Section.tw - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001) * vAxisY + (-Section.enZ + Section.tf - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001) * vAxisZ
                        Dim nFlangeP4 As clsPoint3D = StartPoint + vAxisX * (dShearRebarDivision + ShearRebarDiameter * 2.5 * 0.001) + (Section.tw * 0.5 + Section.w - Section.tw - ConcreteCover * 0.001 - ShearRebarDiameter * 0.5 * 0.001) * vAxisY + (-Section.enZ + ConcreteCover * 0.001 + ShearRebarDiameter * 0.5 * 0.001) * vAxisZ

                        Dim rPolygonVertices1 As New List(Of clsPoint3D)
                        rPolygonVertices1.Add(nFlangeP1)
                        rPolygonVertices1.Add(nFlangeP2)
                        Dim oOutputObject1 As clsReinforcementBar
                        oOutputObject1 = New clsReinforcementBar(rPolygonVertices1)
                        oOutputObject1.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject1.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject1
                        nNextIndex += 1

                        Dim rPolygonVertices2 As New List(Of clsPoint3D)
                        rPolygonVertices2.Add(nFlangeP2)
                        rPolygonVertices2.Add(nFlangeP3)
                        Dim oOutputObject2 As clsReinforcementBar
                        oOutputObject2 = New clsReinforcementBar(rPolygonVertices2)
                        oOutputObject2.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject2.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject2
                        nNextIndex += 1

                        Dim rPolygonVertices3 As New List(Of clsPoint3D)
                        rPolygonVertices3.Add(nFlangeP3)
                        rPolygonVertices3.Add(nFlangeP4)
                        Dim oOutputObject3 As clsReinforcementBar
                        oOutputObject3 = New clsReinforcementBar(rPolygonVertices3)
                        oOutputObject3.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject3.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject3
                        nNextIndex += 1

                        Dim rPolygonVertices4 As New List(Of clsPoint3D)
                        rPolygonVertices4.Add(nFlangeP4)
                        rPolygonVertices4.Add(nFlangeP1)
                        Dim oOutputObject4 As clsReinforcementBar
                        oOutputObject4 = New clsReinforcementBar(rPolygonVertices4)
                        oOutputObject4.Diameter = ShearRebarDiameter
                        ReDim Preserve aPolygons(nNextIndex)
                        oOutputObject4.ModelElementReference = Me
                        aPolygons(nNextIndex) = oOutputObject4
                        nNextIndex += 1

                    End If

                    ' The next stirrup lies one base spacing times the local factor further on;
                    ' for example, spacing 100 with a factor of 0.5 advances 0.05.
                    dShearRebarDivision += ShearRebarDivision * 0.001 * dShearFailureFactor

                End While
            End If

            ' Ring stirrups are drawn as 18 chords of 20 degrees each, at a radius of half of w
            ' less cover and half the stirrup diameter.
            If Section.SectionType = clsSection.SectionTypes.CircularConcrete Then
                If ShearRebarDivision > 0 Then
                    Dim nMaxCnt As Double = 18
                    Dim dAngle As Double = 2 * Math.PI / nMaxCnt
                    Dim dAngle2 As Double = dAngle
                    Dim dAngle3 As Double = 0
                    Dim dCenterLineRadius As Double = Section.w * 0.5 - ConcreteCover * 0.001 - ShearRebarDiameter * 0.001 * 0.5

                    While dShearRebarDivision < dLength
                        If TopBars.Count > 0 Then
                            Do Until Results(0).MomentPoints(nCntVertices).Position >= dShearRebarDivision
                                nCntVertices += 1
                            Loop
                            dShearFailureFactor = ShearReinforcementFactor(nCntVertices)
                        Else
                            dShearFailureFactor = 1
                        End If

                        ' Each chord joins angle dAngle3 to dAngle2, and then both step by one
                        ' increment. The angles are not reset between rings: the carried values
                        ' differ from the first ring's by whole turns or wrap back to 2*dAngle, so
                        ' each ring still closes on itself.
                        For nCntArc As Double = 0 To nMaxCnt - 1
                            Dim nP1 As clsPoint3D = StartPoint + vAxisX * dShearRebarDivision + vAxisY * dCenterLineRadius * Math.Cos(dAngle3) + vAxisZ * dCenterLineRadius * Math.Sin(dAngle3)
                            Dim nP2 As clsPoint3D = StartPoint + vAxisX * dShearRebarDivision + vAxisY * dCenterLineRadius * Math.Cos(dAngle2) + vAxisZ * dCenterLineRadius * Math.Sin(dAngle2)
                            Dim rPolygonVertices1 As New List(Of clsPoint3D)
                            rPolygonVertices1.Add(nP1)
                            rPolygonVertices1.Add(nP2)
                            Dim oOutputObject1 As clsReinforcementBar
                            oOutputObject1 = New clsReinforcementBar(rPolygonVertices1)
                            oOutputObject1.Diameter = ShearRebarDiameter
                            ReDim Preserve aPolygons(nNextIndex)
                            oOutputObject1.ModelElementReference = Me
                            aPolygons(nNextIndex) = oOutputObject1
                            nNextIndex += 1

                            dAngle3 = dAngle2
                            dAngle2 = (nCntArc + 2) * dAngle
                        Next

                        ' Same advance rule as for the rectangular loops, using the factor at the
                        ' current moment point.
                        dShearRebarDivision += ShearRebarDivision * 0.001 * dShearFailureFactor

                    End While
                End If
            End If
        End If


        ' Index just past the last segment written; it equals the input nNextIndex when nothing
        ' was drawn.
        Return nNextIndex
    End Function

    Public Enum CementClasses
        S
        N
        R
        ''' <summary>
        ''' CementClassN is an alias with the same underlying value as N, so the two compare equal.
        ''' </summary>
        CementClassN = N
    End Enum
End Class

''' <summary>
''' Analysis output for one beam; AddGDIReiforcements reads MomentPoints positions as distances
''' along the member, in ascending order.
''' </summary>
Public Class clsBeamResults
    ''' <summary>
    ''' Declared with upper bound 11, so each of these arrays holds 12 values.
    ''' </summary>
    Public LocalDeformations(11) As Double
    Public LocalForces(11) As Double
    Public ForcePoints As New List(Of clsResultVector)
    Public MomentPoints As New List(Of clsResultVector)
    Public Deformations As New List(Of clsResultVector)
    Public TiltedDeformations As New List(Of clsResultVector)
    Public Property GlobalDeformations As New List(Of clsResultVector)
End Class
