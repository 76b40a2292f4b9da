' Derives serviceability displacement checks and bearing-rounded design moments for a concrete
' member from its per-combination beam results. CalculateDesignMoments must run first, because it
' fills DesignMomentY/Z. CalculateDeformations divides those moments by StiffnessY/Z to get
' curvatures and integrates them twice into displacement lines. ClearUsageRatios sizes the
' per-point ratio arrays that CalculateDeformations then raises to an envelope. Beam.Results, the
' design moment lists, the displacement lists and DesignCode.LoadCombinations are all matched by
' the same combination index. Since the lists are only appended to, they must start empty for that
' alignment to hold.
Imports System.Math
Imports JalmeTra
Imports JigiFileIO
Imports ZenneVan
Partial Public Class ConcreteMember

    '##################################################################################
    'USAGE RATIOS CRACKING
    '##################################################################################

    '##################################################################################
    'MAX USAGE RATIO DISPLACEMENTS
    '##################################################################################



    Public Structure BearingCheck
        ''' <summary>
        ''' Position along the member, compared directly with moment point positions to find the
        ''' nearest bearing.
        ''' </summary>
        Dim XCoordinate As Double
        Dim ConcentratedLoad As Double
        ''' <summary>
        ''' Full bearing length: a moment point is rounded only when it lies within half of this on
        ''' either side of XCoordinate.
        ''' </summary>
        Dim BearingLenght As Double
        Dim CheckName As String
        Dim UR As Double
        ''' <summary>
        ''' True reduces the j moment component (Y), False reduces the k component (Z).
        ''' </summary>
        Dim Vertical As Boolean
        Dim Combination As Integer
    End Structure

    '###################################################################################################################
    '###################################################################################################################

    Private Sub ClearUsageRatios()
        ' Input is the upper bound, so each array gets ForcePoints.Count elements, taken from the
        ' first result; Beam.Results must not be empty. ReDim without Preserve resets every entry
        ' to zero.
        Dim Input As Integer = CType(_Beam.Results(0).ForcePoints.Count - 1, Integer)
        ReDim URshearZ(Input)
        ReDim URshearY(Input)
        ReDim URTorsion(Input)
        ReDim URY(Input)
        ReDim URZ(Input)
        ReDim URYZ(Input)
        ReDim URNormalForce(Input)
        ReDim URCrackingY(Input)
        ReDim URCrackingZ(Input)
        ReDim CrackWidthsYCh(Input)
        ReDim CrackWidthsZCh(Input)
        ReDim CrackWidthsYFr(Input)
        ReDim CrackWidthsZFr(Input)
        ReDim CrackWidthsYQp(Input)
        ReDim CrackWidthsZQp(Input)
        ReDim URDisplacementZ(Input)
        ReDim URDisplacementY(Input)
        ReDim URMinimumReinforcementY(Input)
        ReDim URMinimumReinforcementZ(Input)
        ReDim URMinimumShearReinforcementY(Input)
        ReDim URMinimumShearReinforcementZ(Input)
        ReDim URConcreteStressYQP(Input)
        ReDim URConcreteStressZQP(Input)
        ReDim URConcreteStressYCH(Input)
        ReDim URConcreteStressZCH(Input)
        ReDim URReinforcementStressYCH(Input)
        ReDim URReinforcementStressZCH(Input)
        ReDim URsmaxSpacingZ(Input)
        ReDim URsmaxSpacingY(Input)
        ReDim URConcreteCover(Input)
        ' These three are sized by the number of results rather than by points, giving
        ' Results.Count + 1 elements each.
        ReDim MaxNormalForce(Beam.Results.Count)
        ReDim MaxMomentY(Beam.Results.Count)
        ReDim MaxMomentZ(Beam.Results.Count)
        ReDim SecondOrderMomentY(Input)
        ReDim SecondOrderMomentZ(Input)
    End Sub


    Private Sub CalculateDeformations()

        ' Type 2 gives a span ratio, e.g. length 6 with divisor 250 gives 0.024. Type 3 takes a
        ' fixed value divided by 1000, e.g. 20 gives 0.02. Any other type leaves the limit as it
        ' already was.
        If Beam.DisplacementLimitZLocalType = 2 Then
            DisplacementLimitZLocal = Beam.Length / Beam.DisplacementLimitZLocalDiv
        End If
        If Beam.DisplacementLimitZLocalType = 3 Then
            DisplacementLimitZLocal = Beam.DisplacementLimitZLocalValue / 1000
        End If
        If Beam.DisplacementLimitYLocalType = 2 Then
            DisplacementLimitYLocal = Beam.Length / Beam.DisplacementLimitYLocalDiv
        End If
        If Beam.DisplacementLimitYLocalType = 3 Then
            DisplacementLimitYLocal = Beam.DisplacementLimitYLocalValue / 1000
        End If
        If Beam.DisplacementLimitZGlobalType = 2 Then
            DisplacementLimitZGlobal = Beam.Length / Beam.DisplacementLimitZGlobalDiv
        End If
        If Beam.DisplacementLimitZGlobalType = 3 Then
            DisplacementLimitZGlobal = Beam.DisplacementLimitZGlobalValue / 1000
        End If
        If Beam.DisplacementLimitYGlobalType = 2 Then
            DisplacementLimitYGlobal = Beam.Length / Beam.DisplacementLimitYGlobalDiv
        End If
        If Beam.DisplacementLimitYGlobalType = 3 Then
            DisplacementLimitYGlobal = Beam.DisplacementLimitYGlobalValue / 1000
        End If


        Dim dx As Double
        Dim dxA As Double
        Dim NormalizedEndBendZ As Double
        Dim NormalizedEndBendY As Double
        Dim NormalizedStartBendZ As Double
        Dim NormalizedStartBendY As Double
        Dim DeflectionZ As Double = 0
        Dim DeflectionY As Double = 0
        Dim DeflectionStartZ As Double = 0
        Dim DeflectionStartY As Double = 0

        Dim AngleEndY As Double
        Dim AngleEndZ As Double
        Dim AngleStartY As Double
        Dim AngleStartZ As Double
        Dim XPoint As Integer = 0
        Dim Inverted As Boolean = False

        ' One pass per result, with XPoint as its combination index; non-SLS combinations still
        ' add empty lists so later indices stay aligned.
        For Each ajs As clsBeamResults In Beam.Results
            Dim ReturnListY As New List(Of Double)
            Dim ReturnListZ As New List(Of Double)
            Dim ReturnListYG As New List(Of Double)
            Dim ReturnListZG As New List(Of Double)
            Dim CombiType = DesignCode.LoadCombinations(XPoint)
            If CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_characteristic Or CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_frequent Or CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_quasipermanent Then
                ' Whichever component (k or j) changes more between the first and last global
                ' deformation decides the orientation. If the end's magnitude is smaller than the
                ' start's, Inverted makes the second integration run from the far end.
                Dim xbegL As Double = Beam.Results(XPoint).GlobalDeformations(0).Vector.k
                Dim xbegY As Double = Beam.Results(XPoint).GlobalDeformations(0).Vector.j
                Dim xendL As Double = Beam.Results(XPoint).GlobalDeformations(Beam.Results(XPoint).TiltedDeformations.Count - 1).Vector.k
                Dim xendY As Double = Beam.Results(XPoint).GlobalDeformations(Beam.Results(XPoint).TiltedDeformations.Count - 1).Vector.j
                Dim xd As Double = xendL - xbegL
                Dim yd As Double = xendY - xbegY
                If Abs(xd) >= Abs(yd) Then

                    If Abs(xendL) >= Abs(xbegL) Then
                        Inverted = False
                    Else
                        Inverted = True
                    End If

                Else
                    If Abs(xendY) >= Abs(xbegY) Then
                        Inverted = False
                    Else
                        Inverted = True
                    End If
                End If

                ' Reset per combination so each result integrates from zero slope and zero
                ' deflection at its origin.
                DeflectionZ = 0
                DeflectionY = 0
                DeflectionStartZ = 0
                DeflectionStartY = 0

                NormalizedEndBendZ = 0
                NormalizedEndBendY = 0
                NormalizedStartBendZ = 0
                NormalizedStartBendY = 0
                ' Both series begin with a zero entry, so each list ends up with one value per
                ' moment point.
                ReturnListZ.Add(DeflectionZ)
                ReturnListY.Add(DeflectionY)
                ReturnListZG.Add(DeflectionZ)
                ReturnListYG.Add(DeflectionY)

                For XPBP2 As Integer = 0 To ajs.MomentPoints.Count - 2
                    Dim EndPoints As Integer = Beam.Results(XPoint).MomentPoints.Count - 1
                    ' Curvature at this point is moment over stiffness; moment about Y drives the
                    ' Z deflection and moment about Z the Y deflection.
                    Dim ActualMomentY As Double = DesignMomentY(XPoint)(XPBP2) / StiffnessY(XPoint)(XPBP2)
                    Dim ActualMomentZ As Double = DesignMomentZ(XPoint)(XPBP2) / StiffnessZ(XPoint)(XPBP2)
                    dx = ajs.MomentPoints(XPBP2 + 1).Position - ajs.MomentPoints(XPBP2).Position
                    Dim AntagonistY As Double
                    Dim AntagonistZ As Double

                    ' When inverted, the second series walks the points from the last one
                    ' backward, using that segment's own length as dxA.
                    If Inverted = False Then
                        AntagonistY = ActualMomentY
                        AntagonistZ = ActualMomentZ
                        dxA = dx
                    Else
                        AntagonistY = DesignMomentY(XPoint)(EndPoints - XPBP2) / StiffnessY(XPoint)(EndPoints - XPBP2)
                        AntagonistZ = DesignMomentZ(XPoint)(EndPoints - XPBP2) / StiffnessZ(XPoint)(EndPoints - XPBP2)
                        dxA = ajs.MomentPoints(EndPoints - XPBP2).Position - ajs.MomentPoints(EndPoints - XPBP2 - 1).Position
                    End If
                    ' Slope at the segment middle is the accumulated slope plus half this
                    ' segment's rotation, and deflection then adds tan(slope)*dx. Example:
                    ' curvature 0.001 over dx 0.5 from rest gives slope 0.00025, deflection
                    ' 0.000125, and an accumulated slope of 0.0005 for the next segment.
                    AngleEndY = NormalizedEndBendY + ActualMomentY * dx * 0.5
                    AngleEndZ = NormalizedEndBendZ + ActualMomentZ * dx * 0.5
                    AngleStartY = NormalizedStartBendY + AntagonistY * dxA * 0.5
                    AngleStartZ = NormalizedStartBendZ + AntagonistZ * dxA * 0.5
                    NormalizedEndBendY = NormalizedEndBendY + ActualMomentY * dx
                    NormalizedEndBendZ = NormalizedEndBendZ + ActualMomentZ * dx
                    NormalizedStartBendY = NormalizedStartBendY + AntagonistY * dxA
                    NormalizedStartBendZ = NormalizedStartBendZ + AntagonistZ * dxA

                    DeflectionZ = DeflectionZ + Tan(AngleEndY) * dx
                    DeflectionY = DeflectionY + Tan(AngleEndZ) * dx
                    DeflectionStartZ = DeflectionStartZ + Tan(AngleStartY) * dxA
                    DeflectionStartY = DeflectionStartY + Tan(AngleStartZ) * dxA

                    ReturnListZ.Add(DeflectionZ)
                    ReturnListY.Add(DeflectionY)
                    ReturnListZG.Add(DeflectionStartZ)
                    ReturnListYG.Add(DeflectionStartY)
                Next


            End If

            DisplacementsY.Add(ReturnListY)
            DisplacementsZ.Add(ReturnListZ)
            ' Reversing puts the far-end series back into the same point order as the moment
            ' points, so index xpoint2 means the same position in every list.
            If Inverted = True Then
                ReturnListZG.Reverse()
                ReturnListYG.Reverse()
            End If
            DisplacementsGY.Add(ReturnListYG)
            DisplacementsGZ.Add(ReturnListZG)

            XPoint = XPoint + 1
        Next

        For XPoint = 0 To DisplacementsZ.Count - 1
            Dim CombiType = DesignCode.LoadCombinations(XPoint)
            If CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_characteristic Or CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_frequent Or CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_quasipermanent Then
                ' The local lines are corrected by subtracting the straight chord from zero to the
                ' end value, making deflection relative to the line joining the ends. Example: end
                ' value 0.01 and raw 0.008 at x = L/2 gives 0.008 - 0.005 = 0.003. The global (G)
                ' lines keep their uncorrected values.
                Dim ServoZ As Double = DisplacementsZ(XPoint).Item(DisplacementsZ(XPoint).Count - 1)
                Dim ServoY As Double = DisplacementsY(XPoint).Item(DisplacementsY(XPoint).Count - 1)
                Dim ServoLength As Double = Beam.Length
                For xpoint2 As Integer = 0 To DisplacementsZ(XPoint).Count - 1
                    DisplacementsZ(XPoint)(xpoint2) = DisplacementsZ(XPoint)(xpoint2) - ServoZ * (Beam.Results(XPoint).MomentPoints(xpoint2).Position / ServoLength)
                    DisplacementsY(XPoint)(xpoint2) = DisplacementsY(XPoint)(xpoint2) - ServoY * (Beam.Results(XPoint).MomentPoints(xpoint2).Position / ServoLength)
                    Dim UR5Z As Double
                    Dim UR5zb As Double
                    ' A non-positive limit skips the ratio, leaving it at zero so that check
                    ' cannot govern.
                    If DisplacementLimitZLocal > 0 Then
                        UR5Z = (Abs(DisplacementsZ(XPoint)(xpoint2)) / DisplacementLimitZLocal)
                    End If
                    If DisplacementLimitZGlobal > 0 Then
                        UR5zb = (Abs(DisplacementsGZ(XPoint)(xpoint2)) / DisplacementLimitZGlobal)
                    End If
                    ' The governing ratio per direction is the larger of the local and global
                    ' ratios.
                    Dim UR5Z_max As Double
                    UR5Z_max = UR5Z
                    If UR5zb > UR5Z_max Then UR5Z_max = UR5zb
                    Dim UR5Y As Double
                    Dim UR5yb As Double
                    If DisplacementLimitYLocal > 0 Then
                        UR5Y = (Abs(DisplacementsY(XPoint)(xpoint2)) / DisplacementLimitYLocal)
                    End If
                    If DisplacementLimitYGlobal > 0 Then
                        UR5yb = (Abs(DisplacementsGY(XPoint)(xpoint2)) / DisplacementLimitYGlobal)
                    End If
                    Dim UR5Y_max As Double
                    UR5Y_max = UR5Y
                    If UR5yb > UR5Y_max Then UR5Y_max = UR5yb
                    ' Slot 0 holds characteristic results, slot 1 frequent and slot 2
                    ' quasi-permanent. Using >= lets a later point with an equal ratio take over
                    ' the recorded combination and point.
                    If CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_characteristic Then
                        If UR5Z_max >= MaxURDisplacementZValue(0) Then
                            MaxURDisplacementZCombination(0) = XPoint
                            MaxURDisplacementZPoint(0) = xpoint2
                            MaxURDisplacementZValue(0) = UR5Z_max
                        End If
                        If UR5Y_max >= MaxURDisplacementYValue(0) Then
                            MaxURDisplacementYCombination(0) = XPoint
                            MaxURDisplacementYPoint(0) = xpoint2
                            MaxURDisplacementYValue(0) = UR5Y_max
                        End If
                        ' Only characteristic combinations feed the per-point envelope, which
                        ' keeps the largest ratio seen at each point across combinations.
                        If URDisplacementZ(xpoint2) < UR5Z_max Then
                            URDisplacementZ(xpoint2) = UR5Z_max
                        End If
                        If URDisplacementY(xpoint2) < UR5Y_max Then
                            URDisplacementY(xpoint2) = UR5Y_max
                        End If

                        ' Each peak keeps the signed displacement with the largest magnitude, so
                        ' its direction is preserved.
                        If Abs(MaxDisplacementLZ) < Abs(DisplacementsZ(XPoint)(xpoint2)) Then MaxDisplacementLZ = DisplacementsZ(XPoint)(xpoint2)
                        If Abs(MaxDisplacementGZ) < Abs(DisplacementsGZ(XPoint)(xpoint2)) Then MaxDisplacementGZ = DisplacementsGZ(XPoint)(xpoint2)
                        If Abs(MaxDisplacementLY) < Abs(DisplacementsY(XPoint)(xpoint2)) Then MaxDisplacementLY = DisplacementsY(XPoint)(xpoint2)
                        If Abs(MaxDisplacementGY) < Abs(DisplacementsGY(XPoint)(xpoint2)) Then MaxDisplacementGY = DisplacementsGY(XPoint)(xpoint2)

                    End If
                    If CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_frequent Then
                        If UR5Z_max >= MaxURDisplacementZValue(1) Then
                            MaxURDisplacementZCombination(1) = XPoint
                            MaxURDisplacementZPoint(1) = xpoint2
                            MaxURDisplacementZValue(1) = UR5Z_max
                        End If
                        If UR5Y_max >= MaxURDisplacementYValue(1) Then
                            MaxURDisplacementYCombination(1) = XPoint
                            MaxURDisplacementYPoint(1) = xpoint2
                            MaxURDisplacementYValue(1) = UR5Y_max
                        End If
                    End If
                    If CombiType.CombinationType = clsLoadCombination.CombinationTypes.SLS_quasipermanent Then
                        If UR5Z_max >= MaxURDisplacementZValue(2) Then
                            MaxURDisplacementZCombination(2) = XPoint
                            MaxURDisplacementZPoint(2) = xpoint2
                            MaxURDisplacementZValue(2) = UR5Z_max
                        End If
                        If UR5Y_max >= MaxURDisplacementYValue(2) Then
                            MaxURDisplacementYCombination(2) = XPoint
                            MaxURDisplacementYPoint(2) = xpoint2
                            MaxURDisplacementYValue(2) = UR5Y_max
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends one list per result to DesignMomentY/Z, with one moment per moment point. Each
    ''' moment is rounded near the closest bearing and otherwise copied from the result vector.
    ''' </summary>
    Private Sub CalculateDesignMoments()
        Dim posc As Double
        Dim Xbear As Double
        Dim dmin As Double
        Dim Lbear As Double
        Dim Found As Boolean = False
        Dim xxx As Object
        Dim MMaxY As Object
        Dim FMaxy As Double
        Dim lch As Double
        Dim Vert As Boolean
        Dim Moy As Double
        Dim MOz As Double

        For Each tubru As clsBeamResults In Beam.Results
            Dim AngleListY As New List(Of Double)
            Dim AngleListZ As New List(Of Double)

            For Each BPoint As clsResultVector In tubru.MomentPoints
                Found = False
                posc = BPoint.Position
                ' Searches for the closest bearing by distance; a strict < means the first of
                ' equally distant bearings is kept. With no bearing checks, Found stays False and
                ' the moments pass through unchanged.
                For Each zabc As BearingCheck In BearingChecks
                    If Found = False Then
                        dmin = Abs(zabc.XCoordinate - posc)
                        Lbear = zabc.BearingLenght
                        Xbear = zabc.XCoordinate
                        FMaxy = zabc.ConcentratedLoad
                        Vert = zabc.Vertical
                        Found = True
                    Else
                        xxx = Abs(zabc.XCoordinate - posc)
                        If xxx < dmin Then
                            Lbear = zabc.BearingLenght
                            Xbear = zabc.XCoordinate
                            dmin = xxx
                            FMaxy = zabc.ConcentratedLoad
                            Vert = zabc.Vertical
                        End If
                    End If
                Next
                If Found = True Then
                    lch = Abs(posc - Xbear)
                    ' Inside the bearing zone the reduction peaks at |F*Lb|/8 at the bearing
                    ' centre and falls off with the fourth power to zero at the edge. Example: F =
                    ' 100 and Lb = 0.4 give 5 at the centre; at lch = 0.1 the factor is
                    ' (0.1/0.2)^4 = 0.0625, giving 0.3125.
                    If lch < Lbear * 0.5 Then
                        MMaxY = (Abs(FMaxy * Lbear) / 8) * ((Abs(lch - (Lbear * 0.5)) / (Lbear * 0.5)) ^ 4)
                        ' The reduction moves the moment toward zero by MMaxY. When its magnitude
                        ' does not exceed the reduction, the moment is left unchanged rather than
                        ' clipped to zero.
                        If Vert = True Then
                            If Abs(BPoint.Vector.j) > MMaxY Then
                                If BPoint.Vector.j >= 0 Then
                                    Moy = BPoint.Vector.j - MMaxY
                                Else
                                    Moy = BPoint.Vector.j + MMaxY
                                End If
                            Else
                                Moy = BPoint.Vector.j
                            End If
                            MOz = BPoint.Vector.k
                        Else
                            If Abs(BPoint.Vector.k) > MMaxY Then
                                If BPoint.Vector.k >= 0 Then
                                    MOz = BPoint.Vector.k - MMaxY
                                Else
                                    MOz = BPoint.Vector.k + MMaxY
                                End If
                            Else
                                MOz = BPoint.Vector.k
                            End If
                            Moy = BPoint.Vector.j
                        End If
                    Else
                        Moy = BPoint.Vector.j
                        MOz = BPoint.Vector.k
                    End If



                Else
                    Moy = BPoint.Vector.j
                    MOz = BPoint.Vector.k
                End If
                AngleListY.Add(Moy)
                AngleListZ.Add(MOz)
            Next
            ' Appended in the same order as Beam.Results, so CalculateDeformations can read them
            ' by combination index.
            DesignMomentY.Add(AngleListY)
            DesignMomentZ.Add(AngleListZ)
        Next
    End Sub


End Class
