' Works out the reinforcement geometry of a concrete section for one bending axis: bar area,
' effective depth, smallest bar diameter, a weighted bar diameter, bar spacing and the depth to
' the farthest bar. CalculateSurfaceRebarAreaAndDAndSpacingAndRadius does all the work. It sorts
' the main rebars into tension, approximation-zone and compression groups by their position and
' the sign of MomentY or MomentZ, then takes its measures from one chosen group. The short
' wrappers each run that whole calculation again and pick one element of the six-value result.
' CalculateIsColumn separately tests the sign of the combined axial and bending stress at one
' edge.
Imports System.Math
Imports JalmeTra

Partial Public Class ConcreteSection

    ''' <summary>
    ''' Lever arm from the effective depth of CalculateD: 0.77·d for steel-reinforced concrete
    ''' columns, otherwise 0.9·d; for example d = 0.5 gives 0.385 or 0.45.
    ''' </summary>
    Public Function CalculateZ(ByVal Axis As Double)

        Dim d As Double
        d = CalculateD(Axis)

        Dim z As Double
        If Section.SectionType = clsSection.SectionTypes.SteelReinforcedConcreteColumn Then
            z = 0.77 * d
        Else
            z = 0.9 * d
        End If

        Return z

    End Function

    ''' <summary>
    ''' Element 0 of the result, the summed bar area (a quarter of it for steel-reinforced concrete
    ''' columns).
    ''' </summary>
    Public Function CalculateSurfaceRebarArea(ByVal Axis As Integer, Optional ByVal Face As Integer = CursiveSection.Face.Undefined, Optional ByVal UseOnlyPrimarySolution As Boolean = False) As Double

        Return CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(Axis, Face, UseOnlyPrimarySolution)(0)

    End Function

    ''' <summary>
    ''' Element 1 of the result, the effective depth DRe, not element 0.
    ''' </summary>
    Public Function CalculateD(ByVal Axis As Integer, Optional ByVal Face As Integer = CursiveSection.Face.Undefined, Optional ByVal UseOnlyPrimarySolution As Boolean = False) As Double

        Return CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(Axis, Face, UseOnlyPrimarySolution)(1)

    End Function

    ''' <summary>
    ''' Element 5, zMax, the depth to the farthest bar of the chosen group.
    ''' </summary>
    Public Function CalculateDMax(ByVal Axis As Integer, Optional ByVal Face As Integer = CursiveSection.Face.Undefined, Optional ByVal UseOnlyPrimarySolution As Boolean = False) As Double

        Return CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(Axis, Face, UseOnlyPrimarySolution)(5)

    End Function

    ''' <summary>
    ''' Element 2, the smallest diameter in the chosen bar group.
    ''' </summary>
    Public Function CalculateSurfaceRebarDiameter(ByVal Axis As Integer, Optional ByVal Face As Integer = CursiveSection.Face.Undefined, Optional ByVal UseOnlyPrimarySolution As Boolean = False) As Double

        Return CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(Axis, Face, UseOnlyPrimarySolution)(2)

    End Function

    ''' <summary>
    ''' Returns {area, effective depth, smallest diameter, weighted diameter, bar spacing, depth to
    ''' farthest bar}. Face temporarily overrides the moment signs to pick which side counts as
    ''' tension. Without Face the current MomentY/MomentZ signs decide.
    ''' </summary>
    Public Function CalculateSurfaceRebarAreaAndDAndSpacingAndRadius(ByVal Axis As Integer, Optional ByVal Face As Integer = CursiveSection.Face.Undefined, Optional ByVal UseOnlyPrimarySolution As Boolean = False) As Double()

        Dim SurfaceRebarDiameter As Double = 0

        Dim D As Double
        Dim dTmp As Double
        Dim A As Double
        Dim dA As Double
        Dim Z As Double

        Dim DsTensionRebars As New List(Of Double)
        Dim DsInApproximationZone As New List(Of Double)
        Dim DsCompressionRebars As New List(Of Double)
        Dim zTensionRebars As New List(Of Double)
        Dim zInApproximationZone As New List(Of Double)
        Dim zCompressionRebars As New List(Of Double)
        Dim xTensionRebars As New List(Of Double)
        Dim xInApproximationZone As New List(Of Double)
        Dim xCompressionRebars As New List(Of Double)

        Dim DsAllRebars As New List(Of Double)
        Dim zAllRebars As New List(Of Double)
        Dim xAllRebars As New List(Of Double)

        Dim zSingleMainCase As New List(Of Double)
        Dim xSingleMainCase As New List(Of Double)
        Dim DsSingleMainCase As New List(Of Double)

        Dim DRe As Double
        Dim DsMax As Double
        Dim DsRe As Double
        Dim zMax As Double
        Dim zRebarMax As Double
        Dim zMin As Double
        Dim zRe As Double

        Dim DsSum As Double

        ' MomentY and MomentZ are class state that the classification reads; they are saved here
        ' and written back before the return, so a Face override does not last past this call
        ' unless an exception escapes first.
        Dim MomentYStore As Double = MomentY
        Dim MomentZStore As Double = MomentZ

        ' Only the signs matter to the branches below, so ±1 is enough to force the tension side
        ' for the chosen face.
        If Face = CursiveSection.Face.PositiveYZ Then
            MomentY = -1
            MomentZ = 1
        End If

        If Face = CursiveSection.Face.NegativeYZ Then
            MomentY = 1
            MomentZ = -1
        End If

        'categorization, sorting the rebars, collecting
        '-in approximation zone
        '-not in approximation zone:
        '--at compression
        '--at tension

        If Section.SectionType = clsSection.SectionTypes.SteelReinforcedConcreteColumn Then

            ' For steel-reinforced concrete columns every main bar is treated as tension
            ' reinforcement, with no position test.
            For i = 0 To Rebars.MainRebarDiameters.Count - 1 Step 1
                DsTensionRebars.Add(Rebars.MainRebarDiameters.Item(i))
            Next

        Else

            If Axis = 1 Then

                ' Example: epZ = 0.3 and h = 0.6 give borders -0.1 and 0.1. Bars between them count
                ' as the approximation zone.
                Dim zBorderBottom As Double = Section.epZ - 2 / 3 * Section.h
                Dim zBorderTop As Double = Section.epZ - 1 / 3 * Section.h

                ' With a non-negative MomentY the bars at or below the lower border are in
                ' tension; the branch below mirrors this, with the top bars in tension.
                If MomentY >= 0 Then

                    For i = 0 To Rebars.MainRebarDiameters.Count - 1 Step 1

                        ' Shear rebars never enter any list; transverse rebars are kept out of the
                        ' three zone lists but still reach the all-bars list.
                        If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.ShearRebar Then

                            If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.TransverseRebar And Rebars.MainRebarZ(i) <= zBorderBottom Then

                                DsTensionRebars.Add(Rebars.MainRebarDiameters.Item(i))
                                zTensionRebars.Add(Rebars.MainRebarZ.Item(i))
                                xTensionRebars.Add(Rebars.MainRebarY.Item(i))

                            End If

                            If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.TransverseRebar And Rebars.MainRebarZ(i) > zBorderBottom And Rebars.MainRebarZ(i) < zBorderTop Then

                                DsInApproximationZone.Add(Rebars.MainRebarDiameters.Item(i))
                                zInApproximationZone.Add(Rebars.MainRebarZ.Item(i))
                                xInApproximationZone.Add(Rebars.MainRebarY.Item(i))

                            End If

                            If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.TransverseRebar And Rebars.MainRebarZ(i) > zBorderTop Then

                                DsCompressionRebars.Add(Rebars.MainRebarDiameters.Item(i))
                                zCompressionRebars.Add(Rebars.MainRebarZ.Item(i))
                                xCompressionRebars.Add(Rebars.MainRebarY.Item(i))

                            End If

                            DsAllRebars.Add(Rebars.MainRebarDiameters.Item(i))
                            zAllRebars.Add(Rebars.MainRebarZ.Item(i))
                            xAllRebars.Add(Rebars.MainRebarY.Item(i))

                        End If

                    Next

                ElseIf MomentY < 0 Then

                    For i = 0 To Rebars.MainRebarDiameters.Count - 1 Step 1

                        If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.ShearRebar Then

                            If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.TransverseRebar And Rebars.MainRebarZ(i) <= zBorderBottom Then

                                DsCompressionRebars.Add(Rebars.MainRebarDiameters.Item(i))
                                zCompressionRebars.Add(Rebars.MainRebarZ.Item(i))
                                xCompressionRebars.Add(Rebars.MainRebarY.Item(i))

                            End If

                            If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.TransverseRebar And Rebars.MainRebarZ(i) > zBorderBottom And Rebars.MainRebarZ(i) < zBorderTop Then

                                DsInApproximationZone.Add(Rebars.MainRebarDiameters.Item(i))
                                zInApproximationZone.Add(Rebars.MainRebarZ.Item(i))
                                xInApproximationZone.Add(Rebars.MainRebarY.Item(i))

                            End If

                            If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.TransverseRebar And Rebars.MainRebarZ(i) > zBorderTop Then

                                DsTensionRebars.Add(Rebars.MainRebarDiameters.Item(i))
                                zTensionRebars.Add(Rebars.MainRebarZ.Item(i))
                                xTensionRebars.Add(Rebars.MainRebarY.Item(i))

                            End If

                            DsAllRebars.Add(Rebars.MainRebarDiameters.Item(i))
                            zAllRebars.Add(Rebars.MainRebarZ.Item(i))
                            xAllRebars.Add(Rebars.MainRebarY.Item(i))

                        End If

                    Next

                End If

            End If

            If Axis = 2 Then

                ' The web is split into thirds: borders at -tw/6 and +tw/6; for example tw = 0.6
                ' gives -0.1 and 0.1.
                Dim yBorderLeft As Double = -Section.tw * 0.5 + 1 / 3 * Section.tw
                Dim yBorderRight As Double = +Section.tw * 0.5 - 1 / 3 * Section.tw

                If MomentZ >= 0 Then

                    For i = 0 To Rebars.MainRebarDiameters.Count - 1 Step 1

                        If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.ShearRebar Then

                            If Rebars.MainRebarY(i) <= yBorderLeft Then

                                DsCompressionRebars.Add(Rebars.MainRebarDiameters.Item(i))
                                ' For Axis 2 the z lists hold Y coordinates, the position across
                                ' the bending axis, and the x lists hold Z, the position along the
                                ' face, so the later processing is the same for both axes.
                                zCompressionRebars.Add(Rebars.MainRebarY.Item(i))
                                xCompressionRebars.Add(Rebars.MainRebarZ.Item(i))

                            End If

                            If Rebars.MainRebarY(i) < yBorderRight And Rebars.MainRebarY(i) > yBorderLeft Then

                                DsInApproximationZone.Add(Rebars.MainRebarDiameters.Item(i))
                                zInApproximationZone.Add(Rebars.MainRebarY.Item(i))
                                xInApproximationZone.Add(Rebars.MainRebarZ.Item(i))

                            End If

                            If Rebars.MainRebarY(i) >= yBorderRight Then

                                DsTensionRebars.Add(Rebars.MainRebarDiameters.Item(i))
                                zTensionRebars.Add(Rebars.MainRebarY.Item(i))
                                xTensionRebars.Add(Rebars.MainRebarZ.Item(i))

                            End If

                            DsAllRebars.Add(Rebars.MainRebarDiameters.Item(i))
                            zAllRebars.Add(Rebars.MainRebarY.Item(i))
                            xAllRebars.Add(Rebars.MainRebarZ.Item(i))

                        End If

                    Next

                ElseIf MomentZ < 0 Then

                    For i = 0 To Rebars.MainRebarDiameters.Count - 1 Step 1

                        If Not Rebars.MainRebarTypes(i) = clsUIConcreteMember.RebarType.ShearRebar Then

                            If Rebars.MainRebarY(i) <= yBorderLeft Then

                                DsTensionRebars.Add(Rebars.MainRebarDiameters.Item(i))
                                zTensionRebars.Add(Rebars.MainRebarY.Item(i))
                                xTensionRebars.Add(Rebars.MainRebarZ.Item(i))

                            End If

                            If Rebars.MainRebarY(i) < yBorderRight And Rebars.MainRebarY(i) > yBorderLeft Then

                                DsInApproximationZone.Add(Rebars.MainRebarDiameters.Item(i))
                                zInApproximationZone.Add(Rebars.MainRebarY.Item(i))
                                xInApproximationZone.Add(Rebars.MainRebarZ.Item(i))

                            End If

                            If Rebars.MainRebarY(i) >= yBorderRight Then

                                DsCompressionRebars.Add(Rebars.MainRebarDiameters.Item(i))
                                zCompressionRebars.Add(Rebars.MainRebarY.Item(i))
                                xCompressionRebars.Add(Rebars.MainRebarZ.Item(i))

                            End If

                            DsAllRebars.Add(Rebars.MainRebarDiameters.Item(i))
                            zAllRebars.Add(Rebars.MainRebarY.Item(i))
                            xAllRebars.Add(Rebars.MainRebarZ.Item(i))

                        End If

                    Next

                End If

            End If

        End If

        'processing
        Dim t As Double

        If Section.SectionType = clsSection.SectionTypes.SteelReinforcedConcreteColumn Then

            ' The column case ignores the groups and uses the full diameter list.
            For Each DsTmp In DsTensionRebars
                A += PI * (DsTmp * 0.5) ^ 2
            Next

            D = A / 4

            ' ConcreteCover is scaled by 0.001, so it is given in millimetres while the section
            ' sizes are in metres.
            t = Section.w * 0.5 - ConcreteCover * 0.001 - Rebars.ShearRebarDiameter * 0.5
            ' Example: w = 0.4, cover 30, stirrup 0.01 give t = 0.165 and DRe = 0.2·(1 +
            ' 0.33/(π·0.2)) ≈ 0.305.
            DRe = Section.w * 0.5 * (1 + 2 * t / (PI * Section.w * 0.5))

            SurfaceRebarDiameter = Rebars.MainRebarDiameters.Item(0)
            DsRe = Rebars.MainRebarDiameters.Item(0)

            ' Spacing is the straight distance between the first two main bars, so at least two
            ' bars are required here.
            zRe = Sqrt((Rebars.MainRebarZ.Item(1) - Rebars.MainRebarZ.Item(0)) ^ 2 + (Rebars.MainRebarY.Item(1) - Rebars.MainRebarY.Item(0)) ^ 2)

            ' Example: w = 0.4, cover 30, bar 0.02 give 0.36, reduced to 0.35 when stirrups of
            ' 0.01 are present (ShearRebarSpacing > 0).
            zMax = Section.w - ConcreteCover * 0.001 - SurfaceRebarDiameter * 0.5

            If Rebars.ShearRebarSpacing > 0 Then

                zMax -= Rebars.ShearRebarDiameter

            End If

        Else

            ' Groups are chosen by priority: tension bars, otherwise the approximation zone,
            ' otherwise compression, otherwise every collected bar. These assignments share the
            ' list objects rather than copying them.
            If DsTensionRebars.Count > 0 Then

                zSingleMainCase = zTensionRebars
                DsSingleMainCase = DsTensionRebars
                xSingleMainCase = xTensionRebars

            End If

            If DsTensionRebars.Count = 0 And DsInApproximationZone.Count > 0 Then

                zSingleMainCase = zInApproximationZone
                DsSingleMainCase = DsInApproximationZone
                xSingleMainCase = xInApproximationZone

            End If

            If DsTensionRebars.Count = 0 And DsInApproximationZone.Count = 0 And DsCompressionRebars.Count > 0 Then

                zSingleMainCase = zCompressionRebars
                DsSingleMainCase = DsCompressionRebars
                xSingleMainCase = xCompressionRebars

            End If

            If DsTensionRebars.Count = 0 And DsInApproximationZone.Count = 0 And DsCompressionRebars.Count = 0 Then

                zSingleMainCase = zAllRebars
                DsSingleMainCase = DsAllRebars
                xSingleMainCase = xAllRebars

            End If

            ' Forces the tension group even when it is empty; with no bars A stays 0, so Z, DRe
            ' and DsRe come out as NaN and the diameter is 0.
            If UseOnlyPrimarySolution = True Then

                DsSingleMainCase = DsTensionRebars
                zSingleMainCase = zTensionRebars

            End If

            'the most important calculations:
            If DsSingleMainCase.Count = 0 Then
                SurfaceRebarDiameter = 0
            Else
                SurfaceRebarDiameter = DsSingleMainCase.Item(0)
            End If

            ' A single pass takes the smallest diameter, the total area and the area-weighted sum
            ' of the z positions.
            For i = 0 To DsSingleMainCase.Count - 1 Step 1

                If DsSingleMainCase.Item(i) < SurfaceRebarDiameter Then

                    SurfaceRebarDiameter = DsSingleMainCase.Item(i)

                End If

                dA = PI * (DsSingleMainCase.Item(i) / 2) ^ 2
                A += dA

                dTmp += zSingleMainCase.Item(i) * dA

                If zSingleMainCase.Item(i) >= zRebarMax Then

                    zRebarMax = zSingleMainCase.Item(i)

                End If

                If zSingleMainCase.Item(i) <= zMin Then

                    zMin = zSingleMainCase.Item(i)

                End If

            Next

            D = A

            ' Area-weighted centroid of the group; for example two equal bars at z = -0.25 and
            ' -0.20 give Z = -0.225.
            Z = dTmp / A

            If Axis = 1 Then

                If MomentY >= 0 Then

                    ' Depth is measured from the compressed edge at +epZ; with epZ = 0.3 and Z =
                    ' -0.225 this gives DRe = 0.525. The other branch measures from the opposite
                    ' edge through enZ.
                    DRe = -Z + Section.epZ
                    zMax = -zMin + Section.epZ

                Else

                    DRe = Z + Section.enZ
                    zMax = zRebarMax + Section.enZ

                End If

            End If

            If Axis = 2 Then

                If MomentZ >= 0 Then

                    ' For Axis 2 the depth is measured from the web edge on the compressed side,
                    ' at -tw/2 when MomentZ ≥ 0 and at +tw/2 otherwise.
                    DRe = Z + Section.tw * 0.5
                    zMax = zRebarMax + Section.tw * 0.5

                Else

                    DRe = -Z + Section.tw * 0.5
                    zMax = -zMin + Section.tw * 0.5

                End If

            End If

            ' A single bar has no neighbour, so its spacing is half the section width in the other
            ' direction.
            If zSingleMainCase.Count = 1 Then

                If Axis = 1 Then
                    zRe = Section.tw * 0.5
                End If

                If Axis = 2 Then
                    zRe = Section.h * 0.5
                End If

            Else

                ' The spacing is the largest gap between neighbouring bars along the face; for
                ' example x = 0.2, -0.2, 0 sorts to -0.2, 0, 0.2 and gives 0.2.
                xSingleMainCase.Sort()

                Dim zTmp As Double
                Dim zRebarTmp As Double = 0

                For i = 0 To xSingleMainCase.Count - 2 Step 1

                    zTmp = Abs(xSingleMainCase(i) - xSingleMainCase(i + 1))

                    If zTmp > zRebarTmp Then

                        zRebarTmp = zTmp

                    End If

                Next

                zRe = zRebarTmp

            End If

            ' DsRe = Σd²/Σd weights larger bars more heavily; for example 0.02, 0.02, 0.016 give
            ' 0.001056/0.056 ≈ 0.0189.
            For Each DsTmp In DsSingleMainCase

                DsMax += DsTmp ^ 2
                DsSum += DsTmp

            Next

            DsRe = DsMax / DsSum

        End If

        'in case of undefined zRe
        If zRe = 0 Then

            ' A zero spacing happens with an empty group, with coinciding bars, or with a column
            ' whose first two bars coincide; it falls back to half the section width as above.
            If Axis = 1 Then
                zRe = Section.tw * 0.5
            End If

            If Axis = 2 Then
                zRe = Section.h * 0.5
            End If

        End If

        MomentY = MomentYStore
        MomentZ = MomentZStore

        ' The order of this array is the contract the wrappers rely on through their fixed
        ' indices.
        Return {D, DRe, SurfaceRebarDiameter, DsRe, zRe, zMax}

    End Function

    ''' <summary>
    ''' True when the stress N/A + M·e/I at the checked edge is below zero. The bending term is
    ''' added as a positive magnitude in both moment branches, so it is the edge where bending
    ''' raises the stress that must still stay negative. Axis values other than 1 or 2 return False.
    ''' </summary>
    Public Function CalculateIsColumn(ByVal Axis As Integer) As Boolean

        Dim Output As Boolean = False

        If Axis = 1 Then

            If MomentY >= 0 Then

                ' Example: N = -100, A = 0.1, MomentY = 10, enZ = 0.3, Iy = 0.01 give -1000 + 300
                ' = -700, so the result is True.
                If (NormalForce / Section.Area + MomentY * Section.enZ / Section.Iy) < 0 Then

                    Output = True

                End If

            ElseIf MomentY < 0 Then

                If (NormalForce / Section.Area + -MomentY * Section.epZ / Section.Iy) < 0 Then

                    Output = True

                End If

            End If

        ElseIf Axis = 2 Then

            If MomentZ >= 0 Then

                If (NormalForce / Section.Area + MomentZ * Section.epY / Section.Iz) < 0 Then

                    Output = True

                End If

            ElseIf MomentZ < 0 Then

                If (NormalForce / Section.Area + -MomentZ * Section.enY / Section.Iz) < 0 Then

                    Output = True

                End If

            End If

        End If

        Return Output

    End Function

End Class
