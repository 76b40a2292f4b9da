' Checks a reinforced concrete cross-section at the ultimate limit state under a normal force and
' bending about one or two axes, and can also write the calculation into an HTML report with
' plots. CalculateReinforcement passes a fixed, ordered list of strain pairs through
' CalculateInternalForcesOfCrossSection to trace an N–M capacity curve for each direction. It then
' clips each curve to the side on which the design moment acts. The design moments are enlarged by
' second-order, shear and torsion terms. Utilization ratios come from where the load ray and the
' load's constant-N line cross the curve segments. IterateNeutralAxis supplies the strain plane
' for the load itself, which the report uses for its stress and force diagrams; results stay in
' members such as URY, URZ, URYM, URZM and URYZ.
Imports ZenneVan
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports BrimevioFileIO

Partial Public Class ConcreteSection

#Region "Main Rebars"



    ''' <summary>
    ''' Runs the whole check in one pass and returns nothing. All results land in members: URY, URZ,
    ''' URYM, URZM, URYZ, URNormalForce and the shear force fields, plus the report when PrintReport
    ''' is set. With UniAxial True only direction 1 is swept, and the z curve, the biaxial exponent
    ''' and the combined ratio are skipped. URZ and URYZ end at 0 in that case.
    ''' </summary>
    Public Sub CalculateReinforcement(Optional ByVal UniAxial As Boolean = False)
        Dim CurY(), CurZ() As Double

        ' Working copies of the design moments, which get enlarged below. MomentY and MomentZ stay
        ' untouched and are still read for sign choices in the sweep and for the printed M_Ed
        ' rows.
        Dim MyEd As Double = MomentY
        Dim MzEd As Double = MomentZ

        Dim myY2ndOrder, mzZ2ndOrder As Double
        Dim URYFirst, URZFirst, URYMFirst, URZMFirst As Double
        Dim A, B, C, D As Double
        Dim YMax, YMin As Double
        URYFirst = 0 : URZFirst = 0 : URYMFirst = 0 : URZMFirst = 0
        Dim NormalForce As Double
        NormalForce = Me.NormalForce
        ' Second-order moments are added to the magnitude and keep the sign: MyEd = −150000 with
        ' SecondOrderMomentY = 20000 gives −170000. With UseSecondOrderEffects off, myY2ndOrder
        ' and mzZ2ndOrder start at 0, and their later values only feed results under that same
        ' flag.
        If UseSecondOrderEffects = True Then 'Use second order effect
            If MyEd >= 0 Then
                myY2ndOrder = MyEd + SecondOrderMomentY
            Else
                myY2ndOrder = MyEd - SecondOrderMomentY
            End If
            If MzEd >= 0 Then
                mzZ2ndOrder = MzEd + SecondOrderMomentZ
            Else
                mzZ2ndOrder = MzEd - SecondOrderMomentZ
            End If
        End If
        ' Both material laws are set before any internal forces are computed below, overriding
        ' whatever these members held from an earlier call.
        ConcreteModel = ConcreteModels.CompressionParabola
        SteelModel = SteelModels.Hardening
        'Material constants
        If Material.fck < 50 Then
            ' Below fck 50 the values are fixed; from 50 up they follow the formulas, which meet
            ' the fixed values at fck = 50 (n ≈ 2.00, ec2 = 0.0020, ecu2 ≈ 0.00350). For fck = 60:
            ' n = 1.4 + 23.4·0.3⁴ ≈ 1.59, ec2 = (2 + 0.085·10^0.53)·0.001 ≈ 0.00229, and ecu2 =
            ' (2.6 + 35·0.0081)·0.001 ≈ 0.00288.
            n = 2
            ec2 = 0.002
            ecu2 = 0.0035
        Else
            n = 1.4 + 23.4 * ((90 - Material.fck) / 100) ^ 4
            ec2 = (2 + 0.085 * (Material.fck - 50) ^ 0.53) * 0.001
            ecu2 = (2.6 + 35 * ((90 - Material.fck) / 100) ^ 4) * 0.001
        End If
        ' eud bounds the tensile side of the strain list below. esy = fyd/Es, with Re in MPa
        ' scaled to Pa to match E: Re = 500, γs = 1.15 and E = 200e9 give 500e6/1.15/200e9 ≈
        ' 0.00217. It is only printed in the report.
        eud = GiveSteelUltimateDesingStrain()
        Dim esy As Double = RebarMaterial.Re * 1000000 / DesignCode.GammaReinforcement / RebarMaterial.E

        ' The strain limits are stored on the instance before any of the force calculations below
        ' run.
        ConcreteMaxStrain = ecu2
        SteelMaxStrain = eud

        ' CurY is replaced by the array IterateNeutralAxis returns. Indices 2 to 9 of it are read
        ' later: the two edge strains, the steel and concrete strain, the steel and concrete force
        ' sums, and the N and M residuals, as the error check and the report use them.
        CurY = New Double(9) {}
        CurZ = New Double(9) {}
        ' One result array per strain pair, in list order. StrainsZ stays empty when UniAxial is
        ' True, and it is only indexed when UniAxial is False.
        Dim StrainsY As New List(Of Double())
        Dim StrainsZ As New List(Of Double())
        ' SpecialPointsY and SpecialPointsZ are parallel lists forming 38 strain pairs, with
        ' compressive strains negative (−ecu2) and tensile ones positive (eud). The first pair is
        ' (−ecu2, +0.4·ecu2). The second strain then drops until both are −ecu2 at the fifth pair,
        ' after which the first relaxes to −0.5·ecu2 and 0. This order becomes the order of points
        ' on the capacity curve, and crossings are built from neighbours, so a new pair must go in
        ' its place along the path.
        Dim SpecialPointsY As New List(Of Double)
        Dim SpecialPointsZ As New List(Of Double)
        SpecialPointsY.Add(-ecu2 * 1)
        SpecialPointsZ.Add(ecu2 * 0.4)
        SpecialPointsY.Add(-ecu2 * 1)
        SpecialPointsZ.Add(-ecu2 * 0)
        SpecialPointsY.Add(-ecu2 * 1)
        SpecialPointsZ.Add(-ecu2 * 0.2)
        SpecialPointsY.Add(-ecu2 * 1)
        SpecialPointsZ.Add(-ecu2 * 0.8)
        SpecialPointsY.Add(-ecu2 * 1)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(-ecu2 * 0.5)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(-ecu2 * 0)
        SpecialPointsZ.Add(-ecu2 * 1)

        ' Second group of 17 pairs: the second strain stays at −ecu2 while the first climbs into
        ' tension, from 0.1·eud to 0.3·eud in steps of 0.1, then to eud in steps of 0.05.
        SpecialPointsY.Add(eud * 0.1)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.2)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.3)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.35)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.4)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.45)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.5)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.55)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.6)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.65)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.7)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.75)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.8)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.85)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.9)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 0.95)
        SpecialPointsZ.Add(-ecu2 * 1)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(-ecu2 * 1)

        ' Third group: the first strain stays at eud while the second relaxes from −0.95·ecu2 to
        ' 0.
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(-ecu2 * 0.95)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(-ecu2 * 0.9)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(-ecu2 * 0.7)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(-ecu2 * 0.5)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(-ecu2 * 0.3)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(-ecu2 * 0.1)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(-ecu2 * 0)

        ' Last group: the second strain enters tension, up to 0.6·eud with the first at eud. Then,
        ' with the second at eud, the first falls from 0.8·eud to −0.2·eud, ending the path in
        ' mostly tensile pairs.
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(eud * 0.2)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(eud * 0.4)
        SpecialPointsY.Add(eud * 1)
        SpecialPointsZ.Add(eud * 0.6)
        SpecialPointsY.Add(eud * 0.8)
        SpecialPointsZ.Add(eud * 1)
        SpecialPointsY.Add(eud * 0.2)
        SpecialPointsZ.Add(eud * 1)
        SpecialPointsY.Add(eud * 0)
        SpecialPointsZ.Add(eud * 1)
        SpecialPointsY.Add(-eud * 0.2)
        SpecialPointsZ.Add(eud * 1)


        ' Each pair yields one result per direction swept. One edge takes the pair's second strain
        ' unchanged and the other takes the value CalculateSteelStrainAtSurface computes from the
        ' whole pair for that axis.
        For i As Integer = 0 To SpecialPointsY.Count - 1

            Dim SpecialPointY1 As Double
            Dim SpecialPointeZ1 As Double
            Dim SpecialPointY2 As Double
            Dim SpecialPointZ2 As Double

            ' For MomentY ≥ 0 the first argument gets the raw second strain and the second gets
            ' the converted value. A negative MomentY swaps them, mirroring the strain plane.
            If MomentY >= 0 Then
                SpecialPointY1 = SpecialPointsZ.Item(i)
                SpecialPointeZ1 = CalculateSteelStrainAtSurface(1, SpecialPointsY(i), SpecialPointsZ.Item(i))
            Else
                SpecialPointY1 = CalculateSteelStrainAtSurface(1, SpecialPointsY(i), SpecialPointsZ.Item(i))
                SpecialPointeZ1 = SpecialPointsZ.Item(i)
            End If

            ' Direction 2 assigns the other way round for a positive moment and uses a strict
            ' test, so MomentZ = 0 takes the Else branch. Below, SignMz likewise defaults to −1
            ' for a zero moment.
            If MomentZ > 0 Then
                SpecialPointY2 = CalculateSteelStrainAtSurface(2, SpecialPointsY(i), SpecialPointsZ.Item(i))
                SpecialPointZ2 = SpecialPointsZ.Item(i)
            Else
                SpecialPointY2 = SpecialPointsZ.Item(i)
                SpecialPointZ2 = CalculateSteelStrainAtSurface(2, SpecialPointsY(i), SpecialPointsZ.Item(i))
            End If

            ' The declared size is not kept, because the variable takes whatever array
            ' CalculateInternalForcesOfCrossSection returns. Only element 0 (normal force) and
            ' element 1 (moment) are read later, as the diagram titles N and M show.
            Dim StrainYandForces(4) As Double
            StrainYandForces = CalculateInternalForcesOfCrossSection(1, SpecialPointY1, SpecialPointeZ1)
            StrainsY.Add(StrainYandForces)
            If UniAxial = False Then
                Dim StrainZandForces(4) As Double
                StrainZandForces = CalculateInternalForcesOfCrossSection(2, SpecialPointY2, SpecialPointZ2)
                StrainsZ.Add(StrainZandForces)
            End If

        Next
        ' Capacity curve points per direction. DiagramY and DiagramYF hold the moment in kNm on
        ' the horizontal axis. DiagramZ and DiagramZF hold −N in kN, so negative normal forces
        ' plot upward.
        Dim DiagramY As New List(Of Double)
        Dim DiagramZ As New List(Of Double)
        Dim DiagramYF As New List(Of Double)
        Dim DiagramZF As New List(Of Double)
        Dim SignMy, SignMz As Integer

        ' The signs flip computed moments so the load's side always plots at positive abscissa. A
        ' zero MomentY counts as positive and a zero MomentZ as negative, matching how the sweep
        ' treated zero moments.
        SignMy = Sign(MomentY)
        SignMz = Sign(MomentZ)
        If SignMy = 0 Then SignMy = 1
        If SignMz = 0 Then SignMz = -1
        ' Reused list of the neighbour indices, previous then next, of the state being clipped.
        Dim AjecentUnits As New List(Of Integer)

        ' YMax and YMin start at 0 and, despite their names, track the smallest and largest normal
        ' force of all swept states in both directions, so YMax ≤ 0 ≤ YMin. Later they give the
        ' axial range the load must lie in (YMax ≤ N ≤ YMin) and the divisor for URNormalForce.
        For i As Integer = 0 To StrainsY.Count - 1
            If StrainsY.Item(i)(0) < YMax Then
                YMax = StrainsY.Item(i)(0)
            End If
            If StrainsY.Item(i)(0) > YMin Then
                YMin = StrainsY.Item(i)(0)
            End If
            ' States whose moment lies on the load's side are kept as they are. A state on the
            ' other side, or with zero moment, is not plotted, but it may add the point where the
            ' curve crosses M = 0.
            If SignMy * StrainsY.Item(i)(1) > 0 Then
                DiagramY.Add(SignMy * StrainsY.Item(i)(1) / 1000)
                DiagramZ.Add(-StrainsY.Item(i)(0) / 1000)
            Else
                ' For a state on the wrong side, the previous state and then the next are tried.
                ' The first one on the load's side forms a segment with the current state, and the
                ' crossing of that segment with the vertical axis is added; neighbour (50, 800)
                ' and current (−30, 900) give (0, 862.5). Exit For allows at most one crossing per
                ' state, and a Nothing result adds nothing. The axis segment spans ±1,000,000 kN.
                AjecentUnits.Clear()
                If i > 0 Then
                    AjecentUnits.Add(i - 1)
                End If
                If i < StrainsY.Count - 1 Then
                    AjecentUnits.Add(i + 1)
                End If
                For Each UnitIndex As Integer In AjecentUnits
                    Dim AdjecentY1, AdjecentZ1, AdjecentY2, AdjecentZ2 As Double
                    AdjecentY1 = SignMy * StrainsY.Item(UnitIndex)(1) / 1000
                    AdjecentZ1 = -StrainsY.Item(UnitIndex)(0) / 1000
                    AdjecentY2 = SignMy * StrainsY.Item(i)(1) / 1000
                    AdjecentZ2 = -StrainsY.Item(i)(0) / 1000
                    If AdjecentY1 > 0 Then
                        Dim PointF1 As ZenneVan.clsPoint2D
                        PointF1 = ZenneVan.clsMath.LineSegmentsIntersection( _
                              New ZenneVan.clsPoint2D(AdjecentY1, AdjecentZ1), New ZenneVan.clsPoint2D(AdjecentY2, AdjecentZ2), _
                              New ZenneVan.clsPoint2D(0.0, -1000000), New ZenneVan.clsPoint2D(0.0, 1000000))
                        If PointF1 Is Nothing Then
                            Exit For
                        End If
                        DiagramY.Add(PointF1.x)
                        DiagramZ.Add(PointF1.y)

                        Exit For
                    End If
                Next
            End If
            ' Same clipping for direction 2 with SignMz, filling DiagramYF and DiagramZF. It
            ' updates the same YMax and YMin range.
            If UniAxial = False Then
                If StrainsZ.Item(i)(0) < YMax Then
                    YMax = StrainsZ.Item(i)(0)
                End If
                If StrainsZ.Item(i)(0) > YMin Then
                    YMin = StrainsZ.Item(i)(0)
                End If
                If SignMz * StrainsZ.Item(i)(1) > 0 Then
                    DiagramYF.Add(SignMz * StrainsZ.Item(i)(1) / 1000)
                    DiagramZF.Add(-StrainsZ.Item(i)(0) / 1000)
                Else

                    AjecentUnits.Clear()
                    If i > 0 Then
                        AjecentUnits.Add(i - 1)
                    End If
                    If i < StrainsZ.Count - 1 Then
                        AjecentUnits.Add(i + 1)
                    End If
                    For Each UnitIndex As Integer In AjecentUnits
                        Dim AdjecentY1, AdjecentZ1, AdjecentY2, AdjecentZ2 As Double
                        AdjecentY1 = SignMz * StrainsZ.Item(UnitIndex)(1) / 1000
                        AdjecentZ1 = -StrainsZ.Item(UnitIndex)(0) / 1000
                        AdjecentY2 = SignMz * StrainsZ.Item(i)(1) / 1000
                        AdjecentZ2 = -StrainsZ.Item(i)(0) / 1000
                        If AdjecentY1 > 0 Then
                            Dim PointF1 As ZenneVan.clsPoint2D
                            PointF1 = ZenneVan.clsMath.LineSegmentsIntersection( _
                                  New ZenneVan.clsPoint2D(AdjecentY1, AdjecentZ1), New ZenneVan.clsPoint2D(AdjecentY2, AdjecentZ2), _
                                  New ZenneVan.clsPoint2D(0.0, -1000000), New ZenneVan.clsPoint2D(0.0, 1000000))
                            If PointF1 Is Nothing Then
                                Exit For
                            End If
                            DiagramYF.Add(PointF1.x)
                            DiagramZF.Add(PointF1.y)
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
        ' The solver must match both the normal force and MyEd. GoalM equals MomentY here, since
        ' no second-order, shear or torsion term has been added yet, so the iterated strain plane
        ' belongs to the first-order load.
        Me.GradientFunction = GradientFunctions.CustomStrain
        Me.InterationGoal = InterationGoals.NormalforceAndMoment
        GoalN = NormalForce
        GoalM = MyEd
        ' Only direction 1 is iterated. CurY(2) and CurY(3) are the edge strains that the report's
        ' neutral axis and recomputed stresses use.
        CurY = Me.IterateNeutralAxis(1, MyEd)

        ' The convergence test runs only when InterationOutputFile is set; otherwise no residual
        ' is checked here.
        If Me.InterationOutputFile = True Then
            Dim ErrorY, ErrorZ As Boolean
            ErrorY = False : ErrorZ = False
            ' An error is flagged only when a residual (CurY(8) for N, CurY(9) for M) exceeds its
            ' accuracy and neither edge strain exactly equals eud or −ecu2. A state pinned at a
            ' strain limit therefore passes whatever its residual.
            If (CurY(8) > Me.AccuracyN Or CurY(9) > Me.AccuracyM) And CurY(2) <> eud And CurY(3) <> eud And CurY(2) <> -ecu2 And CurY(3) <> -ecu2 Then
                ErrorY = True
            End If

            If ErrorY Or ErrorZ Then
                ' The message box appears once per instance. IterationErrorShown is set after the
                ' first error and not cleared here, so later calls stay silent.
                If Me.IterationErrorShown = False Then
                    MsgBox("Iteration error ULS. " & vbNewLine & "curY dN = " & CurY(8) & vbNewLine & "curY dM = " & CurY(9) & vbNewLine & "CurZ dN = " & CurZ(8) & _
                           vbNewLine & "Curz dM = " & CurZ(9))
                End If
                Me.IterationErrorShown = True
            End If
        End If

        ' Extra tensile force from shear, with the angles converted from degrees to radians. With
        ' θ = 45°, a reinforcement angle of 90° and |ShearZ| = 100000, cot 45° = 1 and cot 90° ≈ 0
        ' give 50000. The shear's sign is dropped, and the moment's sign later decides the
        ' direction.
        DeltaFtdMy = Abs(ShearZ) * 0.5 * (Cos(Math.PI * Me.ShearConcreteCompressionAngle / 180) / Sin(Math.PI * Me.ShearConcreteCompressionAngle / 180) - Cos(Math.PI * Me.ShearReinforcementAngle / 180) / Sin(Math.PI * Me.ShearReinforcementAngle / 180))
        Dim Zi, ZCoordZ, DeltaFtTorsionY, DeltaMY, DeltaFtTorsionZ, DeltaMz As Double

        ' The lever arm is 0.9 times the direction 1 depth from CalculateD. With d = 0.5, Zi =
        ' 0.45, and the 50000 force above becomes DeltaMY = 22500 (22.5 kNm). The torsion term
        ' pairs DeltaFTZ with this y lever arm, as the report's ΔF_T rows also do.
        Zi = CalculateD(1, 0, False) * 0.9

        DeltaMY = DeltaFtdMy * Zi
        DeltaFtTorsionY = Me.DeltaFTZ * Zi
        If UniAxial = False Then
            ' Direction 2 mirrors this with ShearY, the axis 2 depth and DeltaFTY. In uniaxial
            ' runs DeltaMz and DeltaFtTorsionZ stay 0 and DeltaFtdMz keeps whatever value it held.
            DeltaFtdMz = Abs(ShearY) * 0.5 * (Cos(Math.PI * Me.ShearConcreteCompressionAngle / 180) / Sin(Math.PI * Me.ShearConcreteCompressionAngle / 180) - Cos(Math.PI * Me.ShearReinforcementAngle / 180) / Sin(Math.PI * Me.ShearReinforcementAngle / 180))
            ZCoordZ = CalculateD(2, 0, False) * 0.9
            DeltaMz = DeltaFtdMz * ZCoordZ
            DeltaFtTorsionZ = Me.DeltaFTY * ZCoordZ
        End If

        'Draw Capacity
        Dim X1, X2 As Double
        Dim M, My2A, Mz2A, My2AZ, Mz2AZ, MaxY, MaxZ, NpointY, NPointZ As Double
        Dim A2Y, B2Y, C2Y, D2Y, A2Z, B2Z, C2Z, D2Z, JY, JZ As Double
        ' Endpoints for the intersection formulas in the segment loop. The load ray runs from (A,
        ' B) = (0, 0) to (|M|, D), and the constant-N line from (A, C) to (M, D). C = D = −N/1000
        ' in kN, matching the curve's −N ordinate.
        A = 0 : B = 0 : C = -NormalForce / 1000 : D = -NormalForce / 1000

        Dim UsePointY As Boolean = False
        Dim Nmax As Boolean = False
        Dim UsePointZ As Boolean = False
        ' The shear term increases the moment's magnitude in the direction of its sign. It is
        ' capped at |MaxMomentY| only when that exceeds 1, so a zero or tiny MaxMomentY disables
        ' the cap. MyEd = 200000, DeltaMY = 22500 and MaxMomentY = 210000 give 210000.
        If MyEd >= 0 Then
            MyEd = MyEd + DeltaMY
            If MyEd > Abs(MaxMomentY) And Abs(MaxMomentY) > 1 Then
                MyEd = Abs(MaxMomentY)
            End If
            myY2ndOrder = myY2ndOrder + DeltaMY
            ' The second-order moment gets the same increase, capped at |MaxMomentY| +
            ' SecondOrderMomentY.
            If myY2ndOrder > Abs(MaxMomentY) + SecondOrderMomentY And Abs(MaxMomentY) + SecondOrderMomentY > 1 Then myY2ndOrder = Abs(MaxMomentY) + SecondOrderMomentY
        Else
            MyEd = MyEd - DeltaMY
            If MyEd < -Abs(MaxMomentY) And Abs(MaxMomentY) > 1 Then
                MyEd = -Abs(MaxMomentY)
            End If
            myY2ndOrder = myY2ndOrder - DeltaMY
            If myY2ndOrder < -Abs(MaxMomentY) - SecondOrderMomentY And Abs(MaxMomentY) + SecondOrderMomentY > 1 Then myY2ndOrder = -Abs(MaxMomentY) - SecondOrderMomentY

        End If
        ' Torsion is added after the caps, so it can take both moments past |MaxMomentY|.
        If MyEd >= 0 Then
            MyEd = MyEd + DeltaFtTorsionY
            myY2ndOrder = myY2ndOrder + DeltaFtTorsionY
        Else
            MyEd = MyEd - DeltaFtTorsionY
            myY2ndOrder = myY2ndOrder - DeltaFtTorsionY
        End If

        ' A zero moment would put the load ray on the axial axis (or, with no axial force, at the
        ' origin), where it meets the curve at both ends. The value 0.1 tilts the ray to the
        ' moment side, so it meets the curve only on the axial force's own side.
        If MyEd = 0 Then MyEd = 0.1
        If UseSecondOrderEffects = True AndAlso myY2ndOrder = 0 Then myY2ndOrder = 0.1


        ' X1, X2 and M are magnitudes in kNm because the curves were clipped to positive abscissa.
        ' X1 sets the load ray, X2 the second-order ray, and M the end of the constant-N line.
        X1 = Abs(MyEd / 1000)
        X2 = Abs(myY2ndOrder / 1000)
        M = Abs(MyEd / 1000)
        If M = 0 Then M = 0.1


        Dim AX1, AY1, AX2, AY2 As Double
        ' Consecutive curve points form segments, and each segment is tested against the three
        ' lines. A later segment that also qualifies overwrites an earlier one's results, so the
        ' last hit in list order wins.
        For i As Integer = 0 To DiagramY.Count - 2
            AX1 = DiagramY.Item(i)
            AY1 = DiagramZ.Item(i)
            AX2 = DiagramY.Item(i + 1)
            AY2 = DiagramZ.Item(i + 1)

            ' Line–line intersection of the infinite line through (A, B) and (X1, D) with the
            ' infinite line through the segment's ends. The shared denominator is 0 for parallel
            ' lines, giving an infinity or NaN in Double arithmetic, which the range test below
            ' rejects.
            NpointY = ((A * D - B * X1) * (AX1 - AX2) - ((A - X1) * (AX1 * AY2 - AY1 * AX2))) / ((A - X1) * (AY1 - AY2) - (B - D) * (AX1 - AX2))
            NPointZ = ((A * D - B * X1) * (AY1 - AY2) - ((B - D) * (AX1 * AY2 - AY1 * AX2))) / ((A - X1) * (AY1 - AY2) - (B - D) * (AX1 - AX2))
            ' Same formula with the horizontal line at the load's −N; MaxY is the moment capacity
            ' at the load's normal force.
            MaxY = ((A * D - C * M) * (AX1 - AX2) - ((A - M) * (AX1 * AY2 - AY1 * AX2))) / ((A - M) * (AY1 - AY2) - (C - D) * (AX1 - AX2))
            MaxZ = ((A * D - C * M) * (AY1 - AY2) - ((C - D) * (AX1 * AY2 - AY1 * AX2))) / ((A - M) * (AY1 - AY2) - (C - D) * (AX1 - AX2))
            If UseSecondOrderEffects = True Then
                ' Second-order variant: the ray through (X2, D), the load point carrying the
                ' second-order moment.
                My2A = ((A * D - B * X2) * (AX1 - AX2) - ((A - X2) * (AX1 * AY2 - AY1 * AX2))) / ((A - X2) * (AY1 - AY2) - (B - D) * (AX1 - AX2))
                Mz2A = ((A * D - B * X2) * (AY1 - AY2) - ((B - D) * (AX1 * AY2 - AY1 * AX2))) / ((A - X2) * (AY1 - AY2) - (B - D) * (AX1 - AX2))
            End If
            ' A hit counts only if its abscissa lies inside the segment's abscissa span, endpoints
            ' included, whichever way the segment runs. Every curve point has abscissa ≥ 0, while
            ' the ray's far side through the origin is negative, so only the crossing on the
            ' load's side passes.
            If AX2 > AX1 Then
                If NpointY <= AX2 And NpointY >= AX1 Then
                    UsePointY = True
                End If
                If MaxY <= AX2 And MaxY >= AX1 Then
                    UsePointZ = True
                End If
            Else
                If NpointY >= AX2 And NpointY <= AX1 Then
                    UsePointY = True
                End If
                If MaxY >= AX2 And MaxY <= AX1 Then
                    UsePointZ = True
                End If
            End If
            If UseSecondOrderEffects = True Then
                If AX2 > AX1 Then
                    If My2A <= AX2 And My2A >= AX1 Then
                        Nmax = True
                    End If
                Else
                    If My2A >= AX2 And My2A <= AX1 Then
                        Nmax = True
                    End If
                End If
            End If
            ' Utilization along the ray is the ratio of distances from the origin. Load (200 kNm,
            ' 1000 kN) and hit (300, 1500) give √(200²+1000²)/√(300²+1500²) ≈ 1019.8/1529.7 ≈
            ' 0.67. URYFirst gets this whenever the hit's distance is positive, and URY only
            ' without second-order effects. A2Y and B2Y keep the hit for drawing the ray.
            If UsePointY = True Then
                Dim MyN, Mysum As Double
                MyN = Sqrt((MyEd * 0.001) ^ 2 + (NormalForce * 0.001) ^ 2)
                Mysum = Sqrt(NpointY ^ 2 + NPointZ ^ 2)
                If Mysum > 0 AndAlso UseSecondOrderEffects = False Then URY = MyN / Mysum

                If Mysum > 0 Then URYFirst = MyN / Mysum
                A2Y = NpointY
                B2Y = NPointZ
                UsePointY = False
            End If
            ' Moment utilization at constant N: |MyEd| over the capacity |MaxY| at the same normal
            ' force, so 200 over 400 gives 0.5. URYM takes the second-order moment's ratio and
            ' falls back to URYMFirst without second-order effects. JY keeps the capacity for the
            ' plot's horizontal line, and a zero capacity leaves all three unchanged.
            If UsePointZ = True Then
                Dim MaY, MaxyMa, MaxZA As Double
                MaY = Abs(MyEd * 0.001)
                MaxyMa = Abs(myY2ndOrder * 0.001)
                MaxZA = Abs(MaxY)
                If MaxZA > 0 Then
                    URYMFirst = MaY / MaxZA
                    URYM = MaxyMa / MaxZA
                    If UseSecondOrderEffects = False Then URYM = URYMFirst
                    JY = MaxY
                End If
                UsePointZ = False
            End If

            ' With second-order effects, URY comes only from the ray through the second-order load
            ' point. C2Y and D2Y keep that hit for the plot's fourth line.
            If UseSecondOrderEffects = True And Nmax Then 'use second order effect
                Dim Mzn, Mzsum As Double
                Mzn = Sqrt((myY2ndOrder * 0.001) ^ 2 + (NormalForce * 0.001) ^ 2)
                Mzsum = Sqrt(My2A ^ 2 + Mz2A ^ 2)
                URY = Mzn / Mzsum

                C2Y = My2A
                D2Y = Mz2A
                Nmax = False
            End If
        Next
        'Z
        If UniAxial = False Then
            ' Direction 2 repeats the amplification, capping and segment search on DiagramYF and
            ' DiagramZF with MzEd, mzZ2ndOrder and MaxMomentZ. A, B, C and D are reused unchanged
            ' because the normal force is the same.
            If MzEd >= 0 Then
                MzEd = MzEd + DeltaMz
                If MzEd > Abs(MaxMomentZ) And Abs(MaxMomentZ) > 1 Then
                    MzEd = Abs(MaxMomentZ)
                End If
                mzZ2ndOrder = mzZ2ndOrder + DeltaMz
                If mzZ2ndOrder > Abs(MaxMomentZ) + SecondOrderMomentZ And Abs(MaxMomentZ) + SecondOrderMomentZ > 1 Then mzZ2ndOrder = Abs(MaxMomentZ) + SecondOrderMomentZ
            Else
                MzEd = MzEd - DeltaMz
                If MzEd < -Abs(MaxMomentZ) And Abs(MaxMomentZ) > 1 Then
                    MzEd = -Abs(MaxMomentZ)
                End If
                mzZ2ndOrder = mzZ2ndOrder - DeltaMz
                If mzZ2ndOrder < -Abs(MaxMomentZ) - SecondOrderMomentZ And Abs(MaxMomentZ) + SecondOrderMomentZ > 1 Then mzZ2ndOrder = -Abs(MaxMomentZ) - SecondOrderMomentZ

            End If
            If MzEd >= 0 Then
                MzEd = MzEd + DeltaFtTorsionZ
                mzZ2ndOrder = mzZ2ndOrder + DeltaFtTorsionZ
            Else
                MzEd = MzEd - DeltaFtTorsionZ
                mzZ2ndOrder = mzZ2ndOrder - DeltaFtTorsionZ
            End If
            ' Same zero-moment nudge as for direction 1.
            If MzEd = 0 Then MzEd = 0.1
            If UseSecondOrderEffects = True AndAlso mzZ2ndOrder = 0 Then mzZ2ndOrder = 0.1
            X1 = Abs(MzEd / 1000)
            X2 = Abs(mzZ2ndOrder / 1000)
            M = Abs(MzEd / 1000)
            If M = 0 Then M = 0.1
            ' The flags are cleared before the second search so nothing carries over from
            ' direction 1. UsePointZ is already false, since each use resets it in the same pass.
            UsePointY = False
            Nmax = False
            For i As Integer = 0 To DiagramYF.Count - 2
                AX1 = DiagramYF.Item(i)
                AY1 = DiagramZF.Item(i)
                AX2 = DiagramYF.Item(i + 1)
                AY2 = DiagramZF.Item(i + 1)

                NpointY = ((A * D - B * X1) * (AX1 - AX2) - ((A - X1) * (AX1 * AY2 - AY1 * AX2))) / ((A - X1) * (AY1 - AY2) - (B - D) * (AX1 - AX2))
                NPointZ = ((A * D - B * X1) * (AY1 - AY2) - ((B - D) * (AX1 * AY2 - AY1 * AX2))) / ((A - X1) * (AY1 - AY2) - (B - D) * (AX1 - AX2))
                MaxY = ((A * D - C * M) * (AX1 - AX2) - ((A - M) * (AX1 * AY2 - AY1 * AX2))) / ((A - M) * (AY1 - AY2) - (C - D) * (AX1 - AX2))
                MaxZ = ((A * D - C * M) * (AY1 - AY2) - ((C - D) * (AX1 * AY2 - AY1 * AX2))) / ((A - M) * (AY1 - AY2) - (C - D) * (AX1 - AX2))
                If UseSecondOrderEffects = True Then
                    My2AZ = ((A * D - B * X2) * (AX1 - AX2) - ((A - X2) * (AX1 * AY2 - AY1 * AX2))) / ((A - X2) * (AY1 - AY2) - (B - D) * (AX1 - AX2))
                    Mz2AZ = ((A * D - B * X2) * (AY1 - AY2) - ((B - D) * (AX1 * AY2 - AY1 * AX2))) / ((A - X2) * (AY1 - AY2) - (B - D) * (AX1 - AX2))
                End If
                If AX2 > AX1 Then
                    If NpointY <= AX2 And NpointY >= AX1 Then
                        UsePointY = True
                    End If
                    If MaxY <= AX2 And MaxY >= AX1 Then
                        UsePointZ = True
                    End If
                Else
                    If NpointY >= AX2 And NpointY <= AX1 Then
                        UsePointY = True
                    End If
                    If MaxY >= AX2 And MaxY <= AX1 Then
                        UsePointZ = True
                    End If
                End If
                If UseSecondOrderEffects = True Then
                    If AX2 > AX1 Then
                        If My2AZ <= AX2 And My2AZ >= AX1 Then
                            Nmax = True
                        End If
                    Else
                        If My2AZ >= AX2 And My2AZ <= AX1 Then
                            Nmax = True
                        End If
                    End If
                End If
                ' Results go to URZ, URZFirst, A2Z and B2Z under the same rules as their direction
                ' 1 counterparts.
                If UsePointY = True Then
                    Dim MyN, Mysum As Double
                    MyN = Sqrt((MzEd * 0.001) ^ 2 + (NormalForce * 0.001) ^ 2)
                    Mysum = Sqrt(NpointY ^ 2 + NPointZ ^ 2)
                    If Mysum > 0 AndAlso UseSecondOrderEffects = False Then URZ = MyN / Mysum
                    If Mysum > 0 Then URZFirst = MyN / Mysum
                    A2Z = NpointY
                    B2Z = NPointZ
                    UsePointY = False
                End If
                ' URZM, URZMFirst and JZ mirror URYM, URYMFirst and JY.
                If UsePointZ = True Then
                    Dim MaY, MaxZA, MaxyMa As Double
                    MaY = Abs(MzEd * 0.001)
                    MaxyMa = Abs(mzZ2ndOrder * 0.001)
                    MaxZA = Abs(MaxY)
                    If MaxZA > 0 Then
                        URZMFirst = MaY / MaxZA
                        URZM = MaxyMa / MaxZA
                        If UseSecondOrderEffects = False Then URZM = URZMFirst
                        JZ = MaxY
                    End If
                    UsePointZ = False
                End If
                If UseSecondOrderEffects = True And Nmax = True Then 'use second order effect
                    Dim Mzn, Mzsum As Double
                    Mzn = Sqrt((mzZ2ndOrder * 0.001) ^ 2 + (NormalForce * 0.001) ^ 2)
                    Mzsum = Sqrt(My2AZ ^ 2 + Mz2AZ ^ 2)
                    URZ = Mzn / Mzsum
                    C2Z = My2AZ
                    D2Z = Mz2AZ
                    Nmax = False
                End If
            Next
        End If


        ' Exponent that combines the two moment ratios. It stays 1 in uniaxial runs, where none of
        ' the rules below apply.
        Dim Alpha As Double = 1

        If UniAxial = False Then
            ' Axial utilization against the swept extreme of the same sign. A positive N is
            ' divided by YMin, the largest swept normal force, and N ≤ 0 by |YMax|, the most
            ' negative. N = −2000000 with YMax = −5000000 gives 0.4.
            If NormalForce > 0 Then
                URNormalForce = Abs(NormalForce) / Abs(YMin)
            End If
            If NormalForce <= 0 Then
                URNormalForce = Abs(NormalForce) / Abs(YMax)
            End If
            ' SectionType 23 uses α = 2 and bypasses the ratio rules and overrides below.
            If Section.SectionType = 23 Then
                Alpha = 2
            Else
                ' α rises linearly from 1 at a ratio of 0.1 to 1.5 at 0.7, then toward 2 at 1.0. A
                ' ratio of 0.4 gives 1 + 0.3/0.6·0.5 = 1.25, and 0.85 gives 1.5 + 0.15/0.3·0.5 =
                ' 1.75.
                If URNormalForce < 0.1 Then
                    Alpha = 1
                Else
                    If URNormalForce >= 0.1 And URNormalForce < 0.7 Then
                        Alpha = 1 + (URNormalForce - 0.1) / 0.6 * 0.5
                    End If
                    If URNormalForce >= 0.7 Then
                        Alpha = 1.5 + (URNormalForce - 0.7) / 0.3 * 0.5
                    End If
                End If
                ' Two overrides follow the ratio rule, in this order. A normal force at or beyond
                ' the most negative swept value sets α = 2, and any positive normal force then
                ' sets α = 1.
                If NormalForce <= YMax Then
                    Alpha = 2
                End If
                If NormalForce > 0 Then
                    Alpha = 1
                End If
            End If
        End If


        ' The combined ratio is formed only when N lies inside the swept range YMax ≤ N ≤ YMin.
        ' Outside it, URYZ is not set here and keeps its prior value apart from the maxima below.
        Dim WriteURYZM, WriteURZYM As Double
        Dim urzym As Double = 0
        If NormalForce <= YMin And NormalForce >= YMax Then
            ' With second-order effects, each direction's second-order ratio is combined with the
            ' other direction's first-order ratio, and the larger sum is kept. In uniaxial runs
            ' both sums stay 0, so urzym becomes 0.
            If UseSecondOrderEffects = True Then
                If UniAxial = False Then WriteURYZM = URYM ^ Alpha + URZMFirst ^ Alpha
                If UniAxial = False Then WriteURZYM = URYMFirst ^ Alpha + URZM ^ Alpha
                If WriteURYZM > WriteURZYM Then
                    urzym = WriteURYZM
                Else
                    urzym = WriteURZYM
                End If
            Else
                ' URYM = 0.6, URZM = 0.5 and α = 1.25 give 0.6^1.25 + 0.5^1.25 ≈ 0.528 + 0.420 =
                ' 0.948.
                urzym = URYM ^ Alpha + URZM ^ Alpha
            End If
            URYZ = urzym
        End If

        ' URYZ ends as the largest of the combined moment ratio and the two ray ratios, and it
        ' decides the pass or fail bar at the end of the report.
        If URY > URYZ Then URYZ = URY
        If URZ > URYZ Then URYZ = URZ
        'uniaxal
        If UniAxial = True Then
            ' Uniaxial runs clear URZ and URYZ after the maxima, leaving URY, URYM and their
            ' first-order companions as the results.
            URZ = 0
            URYZ = 0
        End If

        ' Everything below only builds the report. HTML fragments are appended through
        ' WriteToReport in document order. Images are rendered to files in ReportFolder named with
        ' the PictureID prefix and referenced in the HTML by that relative name. No utilization
        ' ratio changes here, though the section state is recomputed for the iterated strains.
        If PrintReport Then
            WriteToReport("<h3>" & LDB.GiveLine(387) & " EN 1992-1-1 C1, 3.1, 3.2" & " </h3><br/>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' The two material model pictures come from the application's resources folder, not
            ' the report folder.
            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath() & "Report\Cmodel.png' height='" & ImageHeight * 0.8 & "' alt='Cmodel'></td><td><img src='" & clsPaths.GetResourcesPath() & "Report\Smodel.png' height='" & ImageHeight * 0.8 & "' alt='Smodel'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' align='center'><h3>" & LDB.GiveLine(51) & "</h3></td><td align='center'><h3>" & LDB.GiveLine(50) & "</h3></td></tr>")
            ' Re prints directly in MPa while E is divided by 1e9 to give GPa, which matches the
            ' unit scaling used for esy above.
            WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>ck</sub> = " & String.Format("{0:0}", Material.fck) & " MPa</td><td>f<sub>yk</sub> = " & String.Format("{0:0}", RebarMaterial.Re) & " MPa</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>cc</sub> = " & String.Format("{0:0.00}", Me.AlphaCC) & "</td><td>E<sub>s</sub> = " & String.Format("{0:0}", RebarMaterial.E / 1000000000) & " GPa</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>C</sub> = " & String.Format("{0:0.00}", DesignCode.GammaConcrete) & "</td><td>&gamma;<sub>s</sub> = " & String.Format("{0:0.00}", DesignCode.GammaReinforcement) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>cd</sub> = " & String.Format("{0:0}", fcd) & " MPa</td><td>f<sub>yd</sub> = f<sub>yk</sub> / &gamma;<sub>s</sub> = " & String.Format("{0:0}", RebarMaterial.Re / DesignCode.GammaReinforcement) & " MPa</td></tr>")
            ' The formula text for ec2, ecu2 and n is fixed, while the printed numbers come from
            ' whichever branch above produced them. Strains are shown in per mille (×1000).
            WriteToReport("<tr><td height='" & LineHeight & "'>&epsilon;<sub>c2</sub> = 2.0 + 0.085(f<sub>ck</sub> - 50)<sup>0.53</sup> = " & String.Format("{0:0.0}", ec2 * 1000) & " &permil;</td><td>&epsilon;<sub>y</sub>  = f<sub>yd</sub> /  E<sub>s</sub> = " & String.Format("{0:0.0}", esy * 1000) & " &permil;</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&epsilon;<sub>cu2</sub> = 2.6 + 35[(90 - f<sub>ck</sub>) / 100]<sup>4</sup> = " & String.Format("{0:0.0}", ecu2 * 1000) & " &permil;</td><td>&epsilon;<sub>uk</sub>  = " & String.Format("{0:0.0}", GiveUltimateStrain() * 1000) & "&permil;</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>n =  1.4 + 23.4((90 - f<sub>ck</sub>) / 100)<sup>4</sup> = " & String.Format("{0:0.00}", n) & "</td><td>" & LDB.GiveLine(52) & " = " & Me.DucktilityClass & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c</sub>(&epsilon;) = f<sub>ck</sub> [1 - (1 - &epsilon;<sub>c</sub>)<sup>n</sup>]</td><td>&epsilon;<sub>ud</sub>  = " & String.Format("{0:0.0}", GiveSteelUltimateDesingStrain() * 1000) & " &permil;</td></tr>")
            ' k from GiveFtFy, like ε_uk from GiveUltimateStrain, is only printed here and takes
            ' no part in the check.
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td>k =  " & String.Format("{0:0.00}", GiveFtFy()) & " </td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("</table>")
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(55) & " y</h3></td><td><h3>" & LDB.GiveLine(55) & " z</td></tr>")
            ' Rows come in uniaxial and biaxial variants; the uniaxial ones leave the z column
            ' empty. The M_y and M_z rows further down print MyEd and MzEd after all additions and
            ' caps.
            If Not UniAxial Then
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,Ed</sub> = " & String.Format("{0:0}", MomentY / 1000) & " kNm</td><td>M<sub>z,Ed</sub> = " & String.Format("{0:0}", MomentZ / 1000) & " kNm</td><td></td></tr>")
            End If
            If UniAxial = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,Ed</sub> = " & String.Format("{0:0}", MomentY / 1000) & " kNm</td><td></td><td></td></tr>")
            End If
            If UseSecondOrderEffects Then
                If UniAxial = False Then WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>2</sub>(x) = " & String.Format("{0:0}", SecondOrderMomentY / 1000) & " kNm</td><td>M<sub>2</sub>(x) = " & String.Format("{0:0}", SecondOrderMomentZ / 1000) & " kNm</td><td></td></tr>")
                If UniAxial = True Then WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>2</sub>(x) = " & String.Format("{0:0}", SecondOrderMomentY / 1000) & " kNm</td><td></td><td></td></tr>")
            End If
            If UniAxial = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>Ed,max</sub> = " & String.Format("{0:0}", MaxMomentY / 1000) & " kNm</td><td>M<sub>Ed,max</sub> = " & String.Format("{0:0}", MaxMomentZ / 1000) & " kNm</td><td></td></tr>")
            End If
            If UniAxial = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>Ed,max</sub> = " & String.Format("{0:0}", MaxMomentY / 1000) & " kNm</td><td></td><td></td></tr>")
            End If
            If UniAxial = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;F<sub>td</sub> = 0.5 V<sub>Ed</sub> (cot &theta; - cot &alpha;) = " & String.Format("{0:0}", DeltaFtdMy / 1000) & " kN</td><td>&Delta;F<sub>td</sub> = 0.5 V<sub>Ed</sub> (cot &theta; - cot &alpha;) = " & String.Format("{0:0}", DeltaFtdMz / 1000) & " kN</td><td></td></tr>")
            End If
            If UniAxial = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;F<sub>td</sub> = 0.5 V<sub>Ed</sub> (cot &theta; - cot &alpha;) = " & String.Format("{0:0}", DeltaFtdMy / 1000) & " kN</td><td></td><td></td></tr>")
            End If
            If UniAxial = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;F<sub>T</sub> = T<sub>Ed</sub> z<sub>i</sub> cot&theta; / (2A<sub>k</sub> f<sub>yd</sub>) = " & String.Format("{0:0}", Me.DeltaFTZ / 1000) & " kN</td><td>&Delta;F<sub>T</sub> = T<sub>Ed</sub> z<sub>i</sub> cot&theta; / (2A<sub>k</sub> f<sub>yd</sub>) = " & String.Format("{0:0}", Me.DeltaFTY / 1000) & " kN</td><td></td></tr>")
            End If
            If UniAxial = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;F<sub>T</sub> = T<sub>Ed</sub> z<sub>i</sub> cot&theta; / (2A<sub>k</sub> f<sub>yd</sub>) = " & String.Format("{0:0}", Me.DeltaFTZ / 1000) & " kN</td><td></td><td></td></tr>")
            End If
            If UniAxial = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>z<sub>y</sub> = " & String.Format("{0:0}", Zi * 1000) & " mm</td><td>z<sub>z</sub> = " & String.Format("{0:0}", ZCoordZ * 1000) & " mm</td><td></td></tr>")
            End If
            If UniAxial = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>z<sub>y</sub> = " & String.Format("{0:0}", Zi * 1000) & " mm</td><td></td><td></td></tr>")
            End If
            If UniAxial = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;M  = (&Delta;F<sub>td</sub> + &Delta;F<sub>T</sub>) z<sub>y</sub> = " & String.Format("{0:0}", DeltaMY / 1000) & " kNm</td><td>&Delta;M = (&Delta;F<sub>td</sub> + &Delta;F<sub>T</sub>) z<sub>z</sub> = " & String.Format("{0:0}", DeltaMz / 1000) & " kNm</td><td></td></tr>")
            End If
            If UniAxial = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;M  = (&Delta;F<sub>td</sub> + &Delta;F<sub>T</sub>) z<sub>y</sub> = " & String.Format("{0:0}", DeltaMY / 1000) & " kNm</td><td></td><td></td></tr>")
            End If
            If UniAxial = False Then
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y</sub> = M<sub>y,Ed</sub>  + &Delta;M = " & String.Format("{0:0}", MyEd / 1000) & " kNm</td><td>M<sub>z</sub>  = M<sub>z,Ed</sub> + M<sub>2</sub>(x) + &Delta;M = " & String.Format("{0:0}", MzEd / 1000) & " kNm</td><td></td></tr>")
            End If
            If UniAxial = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y</sub> = M<sub>y,Ed</sub>  + &Delta;M = " & String.Format("{0:0}", MyEd / 1000) & " kNm</td><td></td><td></td></tr>")
            End If
            If UseSecondOrderEffects Then
                If UniAxial = False Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,2</sub> = M<sub>y,Ed</sub> + M<sub>2</sub>(x) + &Delta;M =" & String.Format("{0:0}", myY2ndOrder / 1000) & " kNm</td><td>M<sub>z,2</sub>  = M<sub>z,Ed</sub> + M<sub>2</sub>(x) + &Delta;M = " & String.Format("{0:0}", mzZ2ndOrder / 1000) & " kNm</td><td></td></tr>")
                End If
                If UniAxial = True Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,2</sub> = M<sub>y,Ed</sub> + M<sub>2</sub>(x) + &Delta;M =" & String.Format("{0:0}", myY2ndOrder / 1000) & " kNm</td><td></td><td></td></tr>")
                End If
            End If
            WriteToReport("</table>")
            'Plot

            WriteToReport("<h3>" & LDB.GiveLine(54) & " y</h3><br/>")
            ' Cross-section picture for direction 1, 500 by 400, clipped horizontally, with the
            ' neutral axis of the iterated strain plane drawn when one exists.
            Dim Cplot As New LanlaRa.CrossSectionPlot

            Cplot.Section = Section
            Cplot.Rebars = Rebars
            Cplot.ConcreteCover = Me.ConcreteCover
            Cplot.Height = 400
            Cplot.Width = 500
            Cplot.FilePath = ReportFolder & PictureID & "SectionY.png"
            Cplot.ClipHorizontal = True
            Dim z3, Ncur, Zcurr As Double
            Ncur = CurY(2)
            Zcurr = CurY(3)
            ' Equal edge strains mean a uniform strain with no zero line, and skipping it also
            ' avoids a zero divisor. Otherwise, for a linear profile over h from Zcurr at −EnZ to
            ' Ncur at epZ, zero strain lies Zcurr/(Zcurr−Ncur)·h above −EnZ. Ncur = −0.0035, Zcurr
            ' = 0.01 and h = 0.5 give 0.37, so ZNa = 0.37 − EnZ.
            If Ncur = Zcurr Then
                Cplot.DrawNA = False
            Else
                z3 = Zcurr * Me.Section.h / (-Ncur + Zcurr) - Me.Section.EnZ
                Cplot.DrawNA = True
                Cplot.Alpha = 0
                Cplot.ZNa = z3
            End If
            Cplot.DrawAxis = False
            Cplot.Draw()

            ' Called only for its effect on the instance, since the result is discarded. It
            ' recomputes the state for the iterated edge strains before the diagrams below read
            ' StripsZ and Rebars.Stresses and Forces, so it must stay ahead of them.
            CalculateInternalForcesOfCrossSection(1, CurY(2), CurY(3))


            ' Concrete stress per strip in MPa (Pa / 1e6) against the strip coordinate x. It is
            ' plotted over the section height from −EnZ to epZ, with the stress axis fixed from
            ' −fcd to 0.
            Dim SF(0) As List(Of Double), DiagramsY(0) As List(Of Double)
            Dim ForcesY As New List(Of Double), YCoordin As New List(Of Double)
            For Each st As Strip In StripsZ
                ForcesY.Add(st.Stress / 1000000)
                YCoordin.Add(st.x)
            Next
            SF(0) = YCoordin
            DiagramsY(0) = ForcesY
            Dim DY As New LanlaRa.ReportDiagram
            DY.XValues = DiagramsY
            DY.YValues = SF
            DY.Width = 800
            DY.Height = 900


            DY.Scale = 50
            DY.MarginY = False
            DY.MarginX = True
            DY.AutoXMax = False
            DY.AutoXmin = False
            DY.AutoYMax = False
            DY.AutoYmin = False
            DY.MinYValue = -Section.EnZ
            DY.MaxYValue = Section.epZ
            DY.MinXValue = -fcd
            DY.MaxXValue = 0
            DY.ShowYvalues = False
            DY.ShowLegends = False
            DY.ShowVerticalOrigin = False
            DY.FilePath = ReportFolder & PictureID & "ConcreteY.png"
            DY.Draw()



            ' One short line per bar, from stress 0 to the bar's stress at its height MainRebarZ,
            ' 10 wide, on an axis fixed at ±Rm. The same index is used as the same bar across
            ' MainRebarDiameters, Stresses and MainRebarZ.
            Dim SFF(Rebars.MainRebarDiameters.Count - 1) As List(Of Double), DiagramsYF(Rebars.MainRebarDiameters.Count - 1) As List(Of Double)
            Dim LinesWidth As New List(Of Double)
            Dim ForcesYF As List(Of Double), YCoordinF As List(Of Double)
            For i As Integer = 0 To Rebars.MainRebarDiameters.Count - 1
                ForcesYF = New List(Of Double)
                YCoordinF = New List(Of Double)
                ForcesYF.Add(0)
                ForcesYF.Add(Rebars.Stresses(i) / 1000000)
                YCoordinF.Add(Rebars.MainRebarZ(i))
                YCoordinF.Add(Rebars.MainRebarZ(i))

                SFF(i) = YCoordinF
                DiagramsYF(i) = ForcesYF
                LinesWidth.Add(10)

            Next
            Dim DYF As New LanlaRa.ReportDiagram
            DYF.LineWidths = LinesWidth
            DYF.XValues = DiagramsYF
            DYF.YValues = SFF

            DYF.Width = 800
            DYF.Height = 900

            DYF.Scale = 50
            DYF.MarginY = False
            DYF.MarginX = True
            DYF.AutoXMax = False
            DYF.AutoXmin = False
            DYF.AutoYMax = False
            DYF.AutoYmin = False
            DYF.MinYValue = -Section.EnZ
            DYF.MaxYValue = Section.epZ
            DYF.MinXValue = -RebarMaterial.Rm
            DYF.MaxXValue = RebarMaterial.Rm
            DYF.ShowYvalues = False
            DYF.ShowLegends = False
            DYF.ShowVerticalOrigin = False
            DYF.FilePath = ReportFolder & PictureID & "SteelY.png"
            DYF.Draw()


            'Concrete force
            Dim SFF1(0) As List(Of Double), DiagramsYF1(0) As List(Of Double)
            ' Concrete force per strip in kN (N / 1000), captioned kN/m in the report. Only the
            ' upper limit of the force axis is fixed, at 0.
            Dim ForcesYF1 As New List(Of Double), YCoordinF1 As New List(Of Double)
            For Each st As Strip In StripsZ
                ForcesYF1.Add(st.Force / 1000)
                YCoordinF1.Add(st.x)
            Next
            SFF1(0) = YCoordinF1
            DiagramsYF1(0) = ForcesYF1

            Dim DYF1 As New LanlaRa.ReportDiagram
            DYF1.XValues = DiagramsYF1
            DYF1.YValues = SFF1

            DYF1.Width = 800
            DYF1.Height = 900
            DYF1.MarginX = True
            DYF1.MarginY = False
            DYF1.Scale = 50
            DYF1.AutoYMax = False
            DYF1.AutoYmin = False
            DYF1.AutoXMax = False
            DYF1.MaxXValue = 0
            DYF1.MinYValue = -Section.EnZ
            DYF1.MaxYValue = Section.epZ

            DYF1.ShowYvalues = False
            DYF1.ShowLegends = False
            DYF1.ShowVerticalOrigin = False
            DYF1.FilePath = ReportFolder & PictureID & "ConcreteYF.png"
            DYF1.Draw()


            ' Bar forces are grouped into horizontal bands of height h/20, so bars at nearly the
            ' same height appear as one line. YCoordinF3 holds each band's lower edge, YCoordinF4
            ' its upper edge and ForcesYF3 its running sum in kN. Bands start at −EnZ and are
            ' added while the lower edge is below epZ.
            Dim SFF3(0) As List(Of Double), DiagramsYF3(0) As List(Of Double)
            Dim LinesWidth3 As New List(Of Double)
            Dim ForcesYF3, YCoordinF3 As New List(Of Double), YCoordinF4 As New List(Of Double)
            Dim HH As Double
            HH = Me.Section.h / 20
            Dim Yc As Double
            Yc = -Me.Section.EnZ

            Do While (Yc < Me.Section.epZ)
                YCoordinF3.Add(Yc)
                YCoordinF4.Add(Yc + HH)
                ForcesYF3.Add(0)
                Yc = Yc + HH
            Loop


            ' Lower edges are inclusive and upper edges exclusive, so a bar lying on a shared
            ' boundary is counted once, in the upper band.
            For i As Integer = 0 To Rebars.MainRebarDiameters.Count - 1
                For j As Integer = 0 To YCoordinF3.Count - 1
                    If Rebars.MainRebarZ(i) >= YCoordinF3(j) And Rebars.MainRebarZ(i) < YCoordinF4(j) Then
                        ForcesYF3(j) = ForcesYF3(j) + Rebars.Forces(i) / 1000
                    End If
                Next
            Next

            ' Only bands with a nonzero sum become lines, drawn from 0 to the summed force at the
            ' band's mid-height. SFF3 and DiagramsYF3 start with one empty slot, which the first
            ' such band fills. Each later band grows both arrays by one with ReDim Preserve, and
            ' LinesWidth3 gains a matching entry.
            For u As Integer = 0 To ForcesYF3.Count - 1
                If Abs(ForcesYF3(u)) > 0 Then
                    Dim YCoordinsF As New List(Of Double), YCoordinsF3 As New List(Of Double)

                    YCoordinsF.Add(0)
                    YCoordinsF.Add(ForcesYF3(u))


                    YCoordinsF3.Add((YCoordinF3(u) + YCoordinF4(u)) / 2)
                    YCoordinsF3.Add((YCoordinF3(u) + YCoordinF4(u)) / 2)

                    LinesWidth3.Add(10)
                    If (SFF3(0)) Is Nothing Then
                    Else
                        ReDim Preserve SFF3(SFF3.Length)
                        ReDim Preserve DiagramsYF3(DiagramsYF3.Length)
                    End If
                    SFF3(SFF3.Length - 1) = YCoordinsF
                    DiagramsYF3(DiagramsYF3.Length - 1) = YCoordinsF3
                End If

            Next
            Dim DYF3 As New LanlaRa.ReportDiagram
            DYF3.LineWidths = LinesWidth3

            ' Despite their names, SFF3 holds the force pairs and DiagramsYF3 the height pairs.
            ' Forces therefore go on the horizontal axis and heights on the vertical, as in the
            ' other diagrams.
            DYF3.XValues = SFF3
            DYF3.YValues = DiagramsYF3



            DYF3.Width = 800
            DYF3.Height = 900

            DYF3.Scale = 50
            DYF3.MarginX = True
            DYF3.MarginY = False
            DYF3.AutoYMax = False
            DYF3.AutoYmin = False
            DYF3.MinYValue = -Section.EnZ
            DYF3.MaxYValue = Section.epZ
            DYF3.ShowYvalues = False
            DYF3.ShowLegends = False
            DYF3.ShowVerticalOrigin = False
            DYF3.FilePath = ReportFolder & PictureID & "SteelYF.png"
            DYF3.Draw()




            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' Two rows of three images. The section picture appears twice, once beside the stress
            ' diagrams and once beside the force diagrams.
            WriteToReport("<tr><td valign='top'><img src='" & PictureID & "SectionY.png' height='" & ImageHeight * 0.6 & "' alt='CSplot'></td><td valign='top'><img src='" & PictureID & "ConcreteY.png' height='" & ImageHeight * 0.65 & "' alt='CstressY'></td><td valign='top'><img src='" & PictureID & "SteelY.png' height='" & ImageHeight * 0.65 & "' alt='steely'></td> </tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' align='center'></td><td align='center'>&sigma;<sub>c</sub> (MPa)</td><td align='center'>&sigma;<sub>s</sub> (MPa)</td></tr>")



            WriteToReport("<tr><td valign='top'><img src='" & PictureID & "SectionY.png' height='" & ImageHeight * 0.6 & "' alt='CSplot'></td><td valign='top'><img src='" & PictureID & "ConcreteYF.png' height='" & ImageHeight * 0.65 & "' alt='CstressY'></td><td valign='top'><img src='" & PictureID & "SteelYF.png' height='" & ImageHeight * 0.65 & "' alt='steely'></td> </tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' align='center'></td><td align='center'>F<sub>c</sub> (kN / m)</td><td align='center'>F<sub>s</sub> (kN)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' align='center'></td><td align='center'></td><td align='center'></td></tr>")
            ' Totals and peak strains of the iterated state: CurY(7) concrete force, CurY(6) steel
            ' force, CurY(5) concrete strain and CurY(4) steel strain. The strains are also shown
            ' as a percentage of ecu2 and eud.
            WriteToReport("<tr><td height='" & LineHeight & "' align='center'></td><td align='center'>&Sigma; F<sub>c</sub> = " & String.Format("{0:0}", CurY(7) / 1000) & " kN</td><td align='center'>&Sigma; F<sub>s</sub> = " & String.Format("{0:0}", CurY(6) / 1000) & " kN</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "' align='center'></td><td align='center'>&epsilon;<sub>c</sub> = " & String.Format("{0:0.0}", CurY(5) * 1000) & " &permil; </td><td align='center'>&epsilon;<sub>s</sub> = " & String.Format("{0:0.0}", CurY(4) * 1000) & " &permil;</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "' align='center'></td><td align='center'>&epsilon;<sub>c</sub> / &epsilon;<sub>cu2</sub>  = " & String.Format("{0:0}", Abs(CurY(5)) / ecu2 * 100) & " %</td><td align='center'>&epsilon;<sub>s</sub> / &epsilon;<sub>ud</sub>  = " & String.Format("{0:0}", Abs(CurY(4)) / eud * 100) & " %</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td><td></td></tr>")
            WriteToReport("</table>")

            ' A direction's capacity plot is skipped when all its ratios are below 0.01, and with
            ' second-order effects the first-order ratios are checked too. If both would be
            ' skipped, direction 1 is drawn anyway.
            Dim PrintY, PrintZ As Boolean
            PrintY = True
            PrintZ = True
            If Me.UseSecondOrderEffects = False Then
                If URY < 0.01 And URYM < 0.01 Then PrintY = False
                If URZ < 0.01 And URZM < 0.01 Then PrintZ = False
            Else
                If URY < 0.01 And URYM < 0.01 And URYFirst < 0.01 And URYMFirst < 0.01 Then PrintY = False
                If URZ < 0.01 And URZM < 0.01 And URZFirst < 0.01 And URZMFirst < 0.01 Then PrintZ = False
            End If
            If PrintY = False And PrintZ = False Then PrintY = True
            If PrintY = True Then
                Dim Diagram As New LanlaRa.ReportDiagram
                Diagram.Scale = 27
                ' Dots for the load point (|MyEd|, −N) in kNm and kN, plus the second-order point
                ' at the same height when that is enabled.
                Dim Xdots, Ydots As New List(Of Double)
                Xdots.Add(Abs(MyEd) / 1000)
                Ydots.Add(-NormalForce / 1000)
                If Me.UseSecondOrderEffects Then
                    Xdots.Add(Abs(myY2ndOrder) / 1000)
                    Ydots.Add(-NormalForce / 1000)
                End If
                Diagram.DotsX = Xdots
                Diagram.DotsY = Ydots
                Diagram.DotSize = 0.4 * Diagram.Scale


                ' Overlays: the load ray from the origin to its hit (A2Y, B2Y). When N is inside
                ' the swept range, there is also the constant-N line from the axis out to the
                ' capacity JY; otherwise that series is a zero-length line at the origin. If no
                ' segment was hit, A2Y and B2Y are still 0 and the ray collapses too.
                Dim Xvalues, YValues, Xvalues1, YValues2, Xvalues3, YValues3 As New List(Of Double)
                Xvalues.Add(0)
                YValues.Add(0)
                Xvalues.Add(A2Y)
                YValues.Add(B2Y)
                If NormalForce <= YMin And NormalForce >= YMax Then
                    Xvalues3.Add(0)
                    YValues3.Add(-NormalForce / 1000)
                    Xvalues3.Add(JY)
                    YValues3.Add(-NormalForce / 1000)
                Else
                    Xvalues3.Add(0)
                    YValues3.Add(0)
                    Xvalues3.Add(0)
                    YValues3.Add(0)
                End If

                ' Series order pairs with the line types and widths below: the curve first (type
                ' 0, thicker), then the overlays. The second-order ray is appended as a fourth
                ' series, and four types and widths are always supplied.
                Dim Xvalues0(2), YValues0(2) As List(Of Double)
                Xvalues0(0) = DiagramY
                YValues0(0) = DiagramZ
                Xvalues0(1) = Xvalues
                YValues0(1) = YValues
                Xvalues0(2) = Xvalues3
                YValues0(2) = YValues3

                If UseSecondOrderEffects Then
                    ReDim Preserve Xvalues0(3)
                    ReDim Preserve YValues0(3)
                    Xvalues1.Add(0)
                    YValues2.Add(0)
                    Xvalues1.Add(C2Y)
                    YValues2.Add(D2Y)
                    Xvalues0(3) = Xvalues1
                    YValues0(3) = YValues2
                End If


                Diagram.XValues = Xvalues0
                Diagram.YValues = YValues0
                Dim Ltypes As New List(Of LanlaRa.clsLineType.LineTypes)
                Ltypes.Add(0)
                Ltypes.Add(2)
                Ltypes.Add(2)
                Ltypes.Add(2)

                Diagram.LineTypes = Ltypes
                Dim LWidths As New List(Of Double)
                LWidths.Add(0.13 * Diagram.Scale)
                LWidths.Add(0.08 * Diagram.Scale)
                LWidths.Add(0.08 * Diagram.Scale)
                LWidths.Add(0.08 * Diagram.Scale)

                Diagram.LineWidths = LWidths
                Diagram.Height = 750
                Diagram.Width = 750
                Diagram.MarginX = True
                Diagram.AutoXmin = False
                Diagram.MinXValue = 0
                Diagram.VerticalTitle = "N (kN)"
                Diagram.HorizontalTitle = "My (kNm)"
                Diagram.FilePath = ReportFolder & PictureID & "CapacityY.png"
                Diagram.Draw()
            End If


            ' The direction 2 plot repeats the direction 1 construction on the clipped z curve,
            ' using MzEd, mzZ2ndOrder, A2Z and B2Z, JZ, and C2Z and D2Z.
            If UniAxial = False Then
                If PrintZ = True Then
                    Dim Diagram As New LanlaRa.ReportDiagram
                    Diagram.Scale = 27
                    Dim Xdots, Ydots As New List(Of Double)
                    Xdots.Add(Abs(MzEd) / 1000)
                    Ydots.Add(-NormalForce / 1000)
                    If Me.UseSecondOrderEffects Then
                        Xdots.Add(Abs(mzZ2ndOrder) / 1000)
                        Ydots.Add(-NormalForce / 1000)
                    End If
                    Diagram.DotsX = Xdots
                    Diagram.DotsY = Ydots
                    Diagram.DotSize = 0.4 * Diagram.Scale


                    Dim Xvalues, YValues, Xvalues1, YValues2, Xvalues3, YValues3 As New List(Of Double)
                    Xvalues.Add(0)
                    YValues.Add(0)
                    Xvalues.Add(A2Z)
                    YValues.Add(B2Z)
                    If NormalForce <= YMin And NormalForce >= YMax Then
                        Xvalues3.Add(0)
                        YValues3.Add(-NormalForce / 1000)
                        Xvalues3.Add(JZ)
                        YValues3.Add(-NormalForce / 1000)
                    Else
                        Xvalues3.Add(0)
                        YValues3.Add(0)
                        Xvalues3.Add(0)
                        YValues3.Add(0)
                    End If

                    Dim Xvalues0(2), YValues0(2) As List(Of Double)
                    Xvalues0(0) = DiagramYF
                    YValues0(0) = DiagramZF
                    Xvalues0(1) = Xvalues
                    YValues0(1) = YValues
                    Xvalues0(2) = Xvalues3
                    YValues0(2) = YValues3

                    If UseSecondOrderEffects Then
                        ReDim Preserve Xvalues0(3)
                        ReDim Preserve YValues0(3)
                        Xvalues1.Add(0)
                        YValues2.Add(0)
                        Xvalues1.Add(C2Z)
                        YValues2.Add(D2Z)
                        Xvalues0(3) = Xvalues1
                        YValues0(3) = YValues2
                    End If


                    Diagram.XValues = Xvalues0
                    Diagram.YValues = YValues0
                    Dim Ltypes As New List(Of LanlaRa.clsLineType.LineTypes)
                    Ltypes.Add(0)
                    Ltypes.Add(2)
                    Ltypes.Add(2)
                    Ltypes.Add(2)

                    Diagram.LineTypes = Ltypes
                    Dim LWidths As New List(Of Double)
                    LWidths.Add(0.13 * Diagram.Scale)
                    LWidths.Add(0.08 * Diagram.Scale)
                    LWidths.Add(0.08 * Diagram.Scale)
                    LWidths.Add(0.08 * Diagram.Scale)

                    Diagram.LineWidths = LWidths
                    Diagram.Height = 750
                    Diagram.Width = 750
                    Diagram.MarginX = True
                    Diagram.AutoXmin = False
                    Diagram.MinXValue = 0
                    Diagram.VerticalTitle = "N (kN)"
                    Diagram.HorizontalTitle = "Mz (kNm)"
                    Diagram.FilePath = ReportFolder & PictureID & "CapacityZ.png"
                    Diagram.Draw()
                End If
            End If
            ' Both capacity plots sit side by side only when both flags are set in a biaxial run.
            If PrintY = True And PrintZ = True And Not UniAxial Then
                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                WriteToReport("<tr><td align='center'><h3>" & LDB.GiveLine(12) & " y</td><td align='center'><h3>" & LDB.GiveLine(12) & " z</td></tr>")
                WriteToReport("<tr><td><img src='" & PictureID & "CapacityY.png' height='" & ImageHeight * 1 & "' alt='CSplot'></td><td><img src='" & PictureID & "CapacityZ.png' height='" & ImageHeight * 1 & "' alt='CSplot'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "' align='center'>N = " & String.Format("{0:0}", NormalForce / 1000) & " kN</td><td align='center'>N = " & String.Format("{0:0}", NormalForce / 1000) & " kN</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "' align='center'>M<sub>y</sub> = " & String.Format("{0:0}", MyEd / 1000) & " kNm</td><td align='center'>M<sub>z</sub> = " & String.Format("{0:0}", MzEd / 1000) & " kNm</td></tr>")
                If UseSecondOrderEffects = True Then WriteToReport("<tr><td height='" & LineHeight & "' align='center'>M<sub>y,2</sub> = " & String.Format("{0:0}", myY2ndOrder / 1000) & " kNm</td><td align='center'>M<sub>z,2</sub> = " & String.Format("{0:0}", mzZ2ndOrder / 1000) & " kNm</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("</table>")
            End If
            ' Single-column layout, written when at least one plot was skipped. Its z part also
            ' requires a biaxial run.
            If PrintY = False Or PrintZ = False Then
                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                If PrintY = True Then
                    WriteToReport("<tr><td height='" & LineHeight & "' width='50%'><h3>" & LDB.GiveLine(12) & " y</td><td width='50%'></td></tr>")
                    WriteToReport("<tr><td ><img src='" & PictureID & "CapacityY.png' height='" & ImageHeight * 1 & "' alt='CAPY'></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "' align='center'>N = " & String.Format("{0:0}", NormalForce / 1000) & " kN</td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "' align='center'>M<sub>y</sub> = " & String.Format("{0:0}", MyEd / 1000) & " kNm</td><td></td></tr>")
                    If UseSecondOrderEffects = True Then WriteToReport("<tr><td height='" & LineHeight & "' align='center'>M<sub>y,2</sub> = " & String.Format("{0:0}", myY2ndOrder / 1000) & " kNm</td><td></td></tr>")
                End If


                If PrintZ = True And UniAxial = False Then
                    WriteToReport("<tr><td  height='" & LineHeight & "' width='50%'><h3>" & LDB.GiveLine(12) & " z</td><td width='50%'></td><td></td></tr>")
                    WriteToReport("<tr><td><img src='" & PictureID & "CapacityZ.png' height='" & ImageHeight * 1 & "' alt='CAPZ'></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "' align='center'>N = " & String.Format("{0:0}", NormalForce / 1000) & " kN</td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "' align='center'>M<sub>z</sub> = " & String.Format("{0:0}", MzEd / 1000) & " kNm</td><td></td></tr>")
                    If UseSecondOrderEffects = True Then WriteToReport("<tr><td height='" & LineHeight & "' align='center'>M<sub>z,2</sub> = " & String.Format("{0:0}", mzZ2ndOrder / 1000) & " kNm</td><td></td></tr>")
                End If
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("</table>")
            End If

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(13) & "</h3></td><td></td></tr>")
            ' The α row appears only when both moment ratios reach 0.01, the same condition that
            ' guards the printed sums.
            If URYM >= 0.01 And URZM >= 0.01 Then
                If Section.SectionType = 23 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath() & "Report\InterA.png' height='" & ImageHeight * 0.83 & "' alt='InterA'></td><td  align='left'>&alpha; = " & String.Format("{0:0.00}", Alpha) & "</td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath() & "Report\InterA.png' height='" & ImageHeight * 0.83 & "' alt='InterA'></td><td  align='left'>&alpha; = " & String.Format("{0:0.00}", Alpha) & "</td></tr>")
                End If
            End If
            ' URNormalForce is printed in every case, including uniaxial runs where it was not
            ' recomputed above.
            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> / N<sub>Rd</sub> = " & String.Format("{0:0.00}", URNormalForce) & "</td><td align='right'>" & LDB.GiveLine(59) & "</td></tr>")
            ' Moment-only ratios use the same range test as the combined ratio. Outside that range
            ' the constant-N line cannot hit any segment, so MaxY-based ratios were not set.
            If NormalForce <= YMin And NormalForce >= YMax Then
                If UseSecondOrderEffects Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y</sub> / M<sub>y,Rd</sub> = " & String.Format("{0:0.00}", URYMFirst) & "</td><td align='right'>" & LDB.GiveLine(69) & "</td></tr>")
                    If UniAxial = False Then WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z</sub> / M<sub>z,Rd</sub> = " & String.Format("{0:0.00}", URZMFirst) & "</td><td align='right'>" & LDB.GiveLine(69) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,2</sub> / M<sub>y,Rd</sub> = " & String.Format("{0:0.00}", URYM) & "</td><td align='right'>" & LDB.GiveLine(68) & "</td></tr>")
                    If UniAxial = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,2</sub> / M<sub>z,Rd</sub> = " & String.Format("{0:0.00}", URZM) & "</td><td align='right'>" & LDB.GiveLine(68) & "</td></tr>")
                    End If
                    If UniAxial = False Then
                        ' With second-order effects both combinations are shown, each pairing one
                        ' direction's second-order ratio with the other's first-order ratio. URYZ
                        ' used the larger of the two.
                        If URYM >= 0.01 And URZM >= 0.01 Then WriteToReport("<tr><td height='" & LineHeight & "'>(M<sub>y,2</sub> / M<sub>y,Rd</sub>)<sup>&alpha;</sup> + (M<sub>z</sub> / M<sub>z,Rd</sub>)<sup>&alpha;</sup> = " & String.Format("{0:0.00}", WriteURYZM) & "</td><td align='right'>" & LDB.GiveLine(70) & "</td></tr>")
                        If URYM >= 0.01 And URZM >= 0.01 Then WriteToReport("<tr><td height='" & LineHeight & "'>(M<sub>y</sub> / M<sub>y,Rd</sub>)<sup>&alpha;</sup> + (M<sub>z,2</sub> / M<sub>z,Rd</sub>)<sup>&alpha;</sup> = " & String.Format("{0:0.00}", WriteURZYM) & "</td><td align='right'>" & LDB.GiveLine(70) & "</td></tr>")
                    End If
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y</sub> / M<sub>y,Rd</sub> = " & String.Format("{0:0.00}", URYM) & "</td><td align='right'>" & LDB.GiveLine(69) & "</td></tr>")
                    If UniAxial = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z</sub> / M<sub>z,Rd</sub> = " & String.Format("{0:0.00}", URZM) & "</td><td align='right'>" & LDB.GiveLine(69) & "</td></tr>")
                    End If
                    If URYM >= 0.01 And URZM >= 0.01 Then WriteToReport("<tr><td height='" & LineHeight & "'>(M<sub>y</sub> / M<sub>y,Rd</sub>)<sup>&alpha;</sup> + (M<sub>z</sub> / M<sub>z,Rd</sub>)<sup>&alpha;</sup> = " & String.Format("{0:0.00}", urzym) & "</td><td align='right'>" & LDB.GiveLine(70) & "</td></tr>")
                End If
            End If

            ' Ray ratios are printed only when |N| exceeds 1000 N (1 kN). They still enter URYZ
            ' when not printed.
            If Math.Abs(NormalForce) > 1000 Then
                If UseSecondOrderEffects Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>M-N<sub>y</sub> / M-N<sub>y,Rd</sub> = " & String.Format("{0:0.00}", URYFirst) & "</td><td align='right'>" & LDB.GiveLine(71) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>M-N<sub>y,2</sub> / M-N<sub>y,Rd</sub> = " & String.Format("{0:0.00}", URY) & "</td><td align='right'>" & LDB.GiveLine(71) & "</td></tr>")
                    If UniAxial = False Then WriteToReport("<tr><td height='" & LineHeight & "'>M-N<sub>z</sub> / M-N<sub>z,Rd</sub> = " & String.Format("{0:0.00}", URZFirst) & "</td><td align='right'>" & LDB.GiveLine(71) & "</td></tr>")
                    If UniAxial = False Then WriteToReport("<tr><td height='" & LineHeight & "'>M-N<sub>z,2</sub> / M-N<sub>z,Rd</sub> = " & String.Format("{0:0.00}", URZ) & "</td><td align='right'>" & LDB.GiveLine(71) & "</td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>M-N<sub>y</sub> / M-N<sub>y,Rd</sub> = " & String.Format("{0:0.00}", URY) & "</td><td align='right'>" & LDB.GiveLine(71) & "</td></tr>")
                    If UniAxial = False Then WriteToReport("<tr><td height='" & LineHeight & "'>M-N<sub>z</sub> / M-N<sub>z,Rd</sub> = " & String.Format("{0:0.00}", URZ) & "</td><td align='right'>" & LDB.GiveLine(71) & "</td></tr>")
                End If
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("</table>")
            ' The pass or fail bar comes from URYZ, and exactly 1 counts as a pass. The message
            ' joins two language lines around the national annex name.
            If URYZ > 1 Then PrintVerificationBar(False, LDB.GiveLine(175) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(176))
            If URYZ <= 1 Then PrintVerificationBar(True, LDB.GiveLine(177) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(176))
        End If

    End Sub


#End Region



End Class
