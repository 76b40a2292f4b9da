Imports System.Math
Imports System.Text.RegularExpressions
Imports ZenneVan.clsMath
Imports JalmeTra

Partial Public Class ConcreteSection




#Region "INTERATION"


    ''' <summary>
    ''' Adjusts the extreme-fibre strains E1 and E2 along Axis until the internal forces match
    ''' GoalN, and also GoalM for the NormalforceAndMoment goal, within AccuracyN and AccuracyM. MEd
    ''' only sets the bending direction and the start profile; convergence is checked against GoalM.
    ''' Returns N, M, E1, E2, steel and concrete extreme strains, Sigma(2), Sigma(3) and the final N
    ''' and M residuals.
    ''' </summary>
    Public Function IterateNeutralAxis(ByVal Axis As Integer, ByVal MEd As Double) As Double()

        Dim CalculationOutput(9) As Double

        'acording to Eurcocode 2 integration procedures point 3.1.2(9) page 45

        'The simplified rectangular compression block may be used for The simplified stress block may be used forClassifications 1 to 4, (EN 1992-1-1:2005:3.1.2(5))

        ' ASSUMPTIONS
        'variables x and z noramly represent the horizontal axis and the vertical axis respectively.
        'Strains and curvatures are taken in regard of the frame of (x,z,y). According to EN 1992-1-1:2005
        'For negative bending moment strains are negative and curvatures are likewize negative.

        'MEd bending moment negative or positive
        ' bending moment is considered to be positive if it is producing compression on the upper side of the girder

        'one strain will remain fix to its maximum possible value (which could be equal to ecu2, eud or Zero)
        'the other strain will change within the theoritical interval in which the neutral axis approcahes its solution.

        'influence of shear force might be incorparated in further development

        Dim AsTotal As Double = CalculateSteelArea
        Dim Ac As Double = Section.Area - AsTotal
        Dim DtotalSurface = CalculateSurfaceRebarArea(Axis, 0, False) ' in principle for PropY + PropZ must act in another way

        If MEd >= 0.0 Then DtotalSurface = CalculateSurfaceRebarArea(Axis, 0, False)
        Dim DzU = CalculateSurfaceRebarArea(Axis, 1, False)
        Dim DzL = CalculateSurfaceRebarArea(Axis, 2, False)
        Dim D = CalculateD(Axis, 0, False)


        Dim UltimateStrain = GiveUltimateStrain()


        Dim I As Double

        Dim fctmfl As Double

        Dim Direction As Integer

        Dim E As Double

        Dim Sigma As Double() = New Double(4) {}

        ' The loop runs 0 To 80, which is 81 passes. Without an early exit, counter ends at 81,
        ' and that value goes into the summary log.
        Dim IterationMax As Integer = 80

        If ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep Or ConcreteModel = ConcreteModels.LinearNonCrackedWithCreep Then
            E = EcmWithCreep
        ElseIf ConcreteModel = ConcreteModels.CompressionParabola Then
            E = Material.E
        Else
            E = Ecm
        End If

        Dim D2, B2 As Double

        If Axis = 1 Then
            If MEd >= 0.0 Then
                Direction = -1
            Else
                Direction = 1
            End If


            D2 = Section.h
            B2 = Section.w

            fctmfl = fctmflY
            I = Section.Iy
        End If

        If Axis = 2 Then
            If MEd >= 0.0 Then
                Direction = 1
            Else
                Direction = -1
            End If


            D2 = Section.w
            B2 = Section.h

            fctmfl = fctmflZ
            I = Section.Iz
        End If

        Dim E1, E2 As Double ' initial values of strains

        ' Concrete share of the axial stiffness, used to scale the initial axial strain. Example:
        ' 0.3 m² at 30e9 Pa against 0.003 m² at 200e9 Pa gives 9e9 / 9.6e9 ≈ 0.94.
        Dim AsSigma As Double = Ac * E / (AsTotal * RebarMaterial.E + Ac * E)
        'We check the proportion between steel and concrete

        '  E1, E2This strain determines the starting alignment of the strain profile of the iteration process
        '  Note... The material code will determine the value of eud and eccu3 within the cross section code


        Select Case GradientFunction 'The strain profile is either tangent, with an steel strain amid point value  at eud or 
            'a concrete compression point strain value at point ecu3  


            Case GradientFunctions.SteelUltimateStrain
                ' The tensile fibre starts at eud and the compressive fibre at half of ecu2.
                If Direction >= 0 Then
                    E1 = eud
                    E2 = -ecu2 * 0.5
                Else
                    E1 = -ecu2 * 0.5
                    E2 = eud
                End If


            ' The compressive fibre starts at -ecu2 and the tensile fibre at 0.7 eud.
            Case GradientFunctions.ConcreteUltimateStrain
                If Direction >= 0 Then
                    E1 = eud * 0.7
                    E2 = -ecu2
                Else
                    E1 = -ecu2
                    E2 = eud * 0.7
                End If

            Case GradientFunctions.CustomStrain
                Dim AxialStrain As Double

                Dim dE As Double 'A strain increment ( dE ) is obtained facing the unknown strain interval's starting maximum interval magnitude.
                'The increment is negative to allow to start from beyond the actual strain profile.

                If ConcreteModel = ConcreteModels.CompressionParabola Or ConcreteModel = ConcreteModels.LinearFullyCracked Or ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep Then
                    Dim AverageStrain As Double = GoalN / Section.Area / E

                    If Axis = 1 Then
                        ' Elastic fibre strain of a solid rectangle, M·(D2/2)/(I·E). Example: B2 =
                        ' 0.3, D2 = 0.5 gives I = 0.003125 m⁴. With M = 1e5 and E = 30e9 the
                        ' strain is about 2.67e-4.
                        dE = -MEd * D2 * 0.5 / (B2 * D2 ^ 3 / 12.0) / E  'material strain
                    End If

                    If Axis = 2 Then
                        dE = +MEd * D2 * 0.5 / (B2 * D2 ^ 3 / 12.0) / E  'material strain
                    End If

                    E1 = AverageStrain + dE
                    E2 = AverageStrain - dE
                    ' A fibre in tension is restarted from the rebar layer alone. The layer force
                    ' is M/D plus its area share of GoalN, divided by the layer area and Es, and
                    ' the result is capped at the ultimate strain.
                    If E1 > 0.0 Then
                        If Axis = 1 Then E1 = ((-MEd) / D + GoalN * (DzU / AsTotal)) / DzU / RebarMaterial.E
                        If Axis = 2 Then E1 = (MEd / D + GoalN * (DzU / AsTotal)) / DzU / RebarMaterial.E

                        If E1 > UltimateStrain Then E1 = UltimateStrain
                    End If


                    If E2 > 0.0 Then
                        If Axis = 1 Then E2 = (MEd / D + GoalN * (DzL / AsTotal)) / DzL / RebarMaterial.E
                        If Axis = 2 Then E2 = ((-MEd) / D + GoalN * (DzL / AsTotal)) / DzL / RebarMaterial.E

                        If E2 > UltimateStrain Then E2 = UltimateStrain
                    End If

                    If E1 < 0.0 Then
                        If E1 < -ecu2 Then
                            E1 = -ecu2
                        End If
                    End If
                    If E2 < 0.0 Then
                        If E2 < -ecu2 Then
                            E2 = -ecu2
                        End If
                    End If


                End If

                If ConcreteModel = ConcreteModels.LinearNonCracked Or ConcreteModel = ConcreteModels.LinearNonCrackedWithCreep Then
                    AxialStrain = AsSigma * GoalN / (Section.Area * E)  'material strain

                    Dim Mstrain As Double = 0.5 * D2 * Abs(GoalM) / (I * E)

                    If Direction >= 0 Then
                        E1 = Mstrain + AxialStrain
                        E2 = -Mstrain + AxialStrain
                    Else
                        E1 = -Mstrain + AxialStrain
                        E2 = Mstrain + AxialStrain
                    End If
                End If


            Case GradientFunctions.CriticalCracking
                Dim Nstrain As Double = AsSigma * GoalN / (Section.Area * E)  'material strain

                ' The tensile fibre sits at the cracking strain fctmfl·1e6/E. The other fibre is
                ' set so the mean of the two equals Nstrain. Example: 3 MPa at 30e9 Pa gives a
                ' cracking strain of 1e-4.
                Dim Mstrain As Double = -((fctmfl * 1000000) / E) + 2 * Nstrain

                If Direction >= 0 Then
                    E1 = fctmfl * 1000000 / E
                    E2 = Mstrain
                Else
                    E1 = Mstrain
                    E2 = fctmfl * 1000000 / E
                End If


            Case Else 'not assigned

        End Select

        ' One semicolon-separated row per call: x, model and goal. Each pass appends its residual,
        ' and the row is closed after the loop.
        If InterationOutputFile = True Then
            IterationMString = IterationMString & String.Format("{0:0.000}", xCoordinate) & ";" & ConcreteModel.ToString & ";" & InterationGoal.ToString

            IterationNString = IterationNString & String.Format("{0:0.000}", xCoordinate) & ";" & ConcreteModel.ToString & ";" & InterationGoal.ToString
        End If

        Dim counter As Integer = 0
        Dim NeutralAxisHeight As Double ' The design strain profile shall be pivoting around e1, e2 which is either eap = ecu2, or EtansAmidPoint1 = eud.

        For counter = 0 To IterationMax

            Sigma = CalculateInternalForcesOfCrossSection(Axis, E1, E2)

            'Sigma(0) = Nrc+Nrs
            'Sigma(1) = Mrc+Mrs
            ' The external Axial force is evaluated against the the theoretical Normal force Nrt

            Dim NdifferenceForce As Double = Sigma(0) - GoalN

            Dim MdifferenceMoment As Double = Sigma(1) - GoalM

            Dim AccuracyCheckN As Double = Abs(NdifferenceForce)

            Dim AccuracyCheckM As Double
            ' For the NormalForce goal the moment residual is held at 0, so only N decides. The
            ' test below uses strict "<", so AccuracyM must be positive even then, and a zero
            ' tolerance never ends the loop early.
            If InterationGoal = InterationGoals.NormalForce Then AccuracyCheckM = 0.0
            If InterationGoal = InterationGoals.NormalforceAndMoment Then AccuracyCheckM = Abs(MdifferenceMoment)


            If InterationOutputFile = True Then
                IterationMString = IterationMString & ";" & String.Format("{0:0}", AccuracyCheckM)
                IterationNString = IterationNString & ";" & String.Format("{0:0}", AccuracyCheckN)

            End If


            '  [IF THE RESULTANT'S MAGNITUDE IS BELOW THE ACCURACY LIMIT TAKE THE CURRENT PROFILE AS A SOLUTION]

            If AccuracyCheckN < AccuracyN And AccuracyCheckM < AccuracyM Then
                Exit For
                '[ELSE ILLUSTRATE IF THE CALCULATED R.FORCE IS TENSELY OR COMPRESSIV, ACdD. TO THE EXTERNAL ONE]
            End If

            Dim r As Integer ' r=1 For tense resultant fs ; r=-1 For compressive
            Dim rOpposite As Integer

            ' r is the sign of the moment correction added to E1 and rOpposite the sign added to
            ' E2. Axis 2 mirrors axis 1.
            If Axis = 1 Then
                If MdifferenceMoment < 0.0 Then
                    r = -1
                    rOpposite = 1
                End If
                If MdifferenceMoment >= 0.0 Then
                    r = 1
                    rOpposite = -1
                End If
            End If

            If Axis = 2 Then
                If MdifferenceMoment < 0.0 Then
                    r = 1
                    rOpposite = -1
                End If
                If MdifferenceMoment >= 0.0 Then
                    r = -1
                    rOpposite = 1
                End If
            End If


            '  [NEUTRAL AXIS HEIGHT,DETERMINATION OF BLOCK HIGHTS AVOIDING DIVISION BY ZERO]
            Dim BlockZextreme1 As Double

            ' NeutralAxisHeight is the tensile fraction of D2 and BlockZextreme1 the compressed
            ' fraction. Example: E1 = 0.002, E2 = -0.0035 gives 0.364 and 0.636. When both strains
            ' are 0 this is 0/0, but the all-tension test below overwrites it, because zero counts
            ' as tension.
            If Direction >= 0 Then

                NeutralAxisHeight = Abs(E1) / (Abs(E2) + Abs(E1))
                BlockZextreme1 = 1.0 - NeutralAxisHeight

            Else
                NeutralAxisHeight = Abs(E2) / (Abs(E2) + Abs(E1))
                BlockZextreme1 = 1.0 - NeutralAxisHeight
            End If


            If E1 >= 0.0 And E2 >= 0.0 Then
                ' In case of tension the whole cross section is subjected to a tensile stress
                BlockZextreme1 = 0.0
                NeutralAxisHeight = 1.0

            End If

            If E1 < 0.0 And E2 < 0.0 Then
                BlockZextreme1 = 1.0
                NeutralAxisHeight = 0.0

            End If


            Dim Zextreme1, Zextreme2 As Double


            Zextreme1 = BlockZextreme1 * D2
            Zextreme2 = NeutralAxisHeight * D2

            '  [OUTPUT ON EVENTUAL DISCONTINUITY ACdD. TO THE FOUND PROFILE OF THE ITERATION PROCESS]

            ' On e1, e2 strain profile will be taken in consideration the followings measurments are subjected to Stress-Strain law to collect 
            ' the internal forces and moment needed to determine the difference variations if also a goal moment for the external forces is introduced

            Select Case InterationGoal
                Case InterationGoals.NormalForce
                    Select Case GradientFunction 'The strain profile is either tangent, with an steel strain amid point value  at eud or 
                        'a concrete compression point strain value at point ecu3  


                        Case GradientFunctions.SteelUltimateStrain

                            Dim RelaionBetweenSteelAreaAndZlength As Double = DtotalSurface / (B2 * D)

                            Dim alphaEs As Double

                            If RelaionBetweenSteelAreaAndZlength < 0.03 Then
                                alphaEs = 0.8
                            End If

                            If RelaionBetweenSteelAreaAndZlength >= 0.03 Then
                                alphaEs = 0.7
                            End If


                            ' Here dE is a length: the N residual over fcd·B2 is the change in
                            ' compressed depth, limited to ±20 % of D2. The lengths a and b are
                            ' floored at 1 mm so the ratio stays finite and keeps its sign.
                            Dim dE As Double = (-alphaEs * NdifferenceForce) / (fcd * 1000000.0 * B2)

                            If dE > 0.2 * D2 Then
                                dE = 0.2 * D2
                            End If

                            If dE < -0.2 * D2 Then
                                dE = -0.2 * D2
                            End If

                            Dim a = Zextreme1 - dE
                            Dim b = Zextreme2 + dE

                            If a < 0.001 Then
                                a = 0.001
                            End If

                            If b < 0.001 Then
                                b = 0.001
                            End If

                            ' For a linear profile the strain ratio equals the depth ratio. So the
                            ' fibre held at eud stays fixed and the other fibre is rotated about
                            ' it.
                            If Direction = 1 Then
                                E2 = -(a / b) * E1

                            Else
                                E1 = -(a / b) * E2
                            End If

                        Case GradientFunctions.ConcreteUltimateStrain

                            Dim RelaionBetweenSteelAreaAndZlenght As Double = DtotalSurface / (B2 * D)

                            Dim alphaEc As Double
                            If RelaionBetweenSteelAreaAndZlenght < 0.018 Then
                                alphaEc = 0.8
                            End If
                            If RelaionBetweenSteelAreaAndZlenght >= 0.018 And RelaionBetweenSteelAreaAndZlenght < 0.02 Then
                                alphaEc = 0.5
                            End If
                            If RelaionBetweenSteelAreaAndZlenght >= 0.02 Then
                                alphaEc = 0.35
                            End If

                            Dim dE As Double = (-alphaEc * NdifferenceForce) / (fcd * 1000000.0 * B2)

                            If dE > 0.2 * D2 Then
                                dE = 0.2 * D2
                            End If

                            If dE < -0.2 * D2 Then
                                dE = -0.2 * D2
                            End If

                            Dim a = Zextreme1 - dE
                            Dim b = Zextreme2 + dE

                            If a < 0.001 Then
                                a = 0.001
                            End If

                            If b < 0.001 Then
                                b = 0.001
                            End If

                            ' Same as the steel case, but the fibre held at -ecu2 stays fixed and
                            ' the tensile fibre is rescaled.
                            If Direction = 1 Then
                                E1 = -(b / a) * E2
                            Else
                                E2 = -(b / a) * E1

                            End If


                        ' Strains are not adjusted here, so every remaining pass evaluates the
                        ' same profile.
                        Case GradientFunctions.CustomStrain

                        Case GradientFunctions.CriticalCracking


                            ' The factor 2 applies because moving only one fibre by dE shifts the
                            ' mean strain by dE/2. The fibre at the cracking strain stays fixed.
                            Dim dE As Double = (-2.0 * NdifferenceForce) / (E * Section.Area)

                            If Direction >= 0 Then
                                E2 = E2 + dE
                            Else
                                E1 = E1 + dE
                            End If



                    End Select


                Case InterationGoals.NormalforceAndMoment

                    'NOTE:  As the Strain element has not a linear variation in the strain block, it will not be possible to work it out thanks to Imponibilities Law.
                    'No relationship can be found between the dE and the centroid of the Strain Block. 
                    'It is then difficoult to match a change in interation direction with the relationship dE/Moment arm(La2)

                    If ConcreteModel = ConcreteModels.CompressionParabola Or ConcreteModel = ConcreteModels.LinearFullyCracked Or ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep Then
                        '  dE_Fs=[DELTA STRAINS STEEL PROFILE DIMENSION]

                        If NeutralAxisHeight = 1.0 Then


                            Dim dE = -NdifferenceForce / (AsTotal * RebarMaterial.E)

                            Dim dE_Fs_ZU = Abs(MdifferenceMoment / (DzU * RebarMaterial.E * D))  'material strain
                            Dim dE_Fs_ZL = Abs(MdifferenceMoment / (DzL * RebarMaterial.E * D))  'material strain

                            E1 = E1 + dE_Fs_ZU * r
                            E2 = E2 + dE_Fs_ZL * rOpposite

                            '  [DETERMINE THE DELTA STRAIN ON F.FIBER ACCORDING TO LAST POINT ITER. CHECK]


                            E1 = E1 + dE
                            E2 = E2 + dE

                        End If


                        ' Whole section in compression: the combined axial stiffness and the
                        ' elastic fibre strain are used, as in the uncracked model.
                        If BlockZextreme1 = 1.0 Then


                            Dim dE = -NdifferenceForce / ((Ac - AsTotal) * E + AsTotal * RebarMaterial.E)

                            Dim dE_Fs = Abs(D2 * 0.5 * MdifferenceMoment / (I * (E)))  'material strain
                            '  [DETERMINE THE DELTA STRAIN ON F.FIBER ACCORDING TO LAST POINT ITER. CHECK]

                            E1 = E1 + dE_Fs * r
                            E2 = E2 + dE_Fs * rOpposite

                            E1 = E1 + dE
                            E2 = E2 + dE

                        End If

                        If BlockZextreme1 < 1.0 And NeutralAxisHeight < 1.0 Then

                            If ConcreteModel = ConcreteModels.CompressionParabola Then

                                '  [DETERMINE THE DELTA STRAIN ON F.FIBER ACCORDING TO LAST POINT ITER. CHECK]
                                '  dE_Fs=[DELTA STRAINS STEEL PROFILE DIMENSION]

                                Dim dE As Double = -0.65 * (NdifferenceForce / (DtotalSurface * RebarMaterial.E)) * NeutralAxisHeight

                                Dim dEb2 As Double = -1.3 * NdifferenceForce / (E * Zextreme1 * B2) * BlockZextreme1  'material strain

                                Dim dE_Fs As Double = 2.0 * Abs(MdifferenceMoment / (DtotalSurface * RebarMaterial.E * D))  'material strain
                                Dim dCurvature As Double = 2.0 * Abs(2.0 * MdifferenceMoment) / (E * Zextreme1 * B2 * D)  'material strain

                                If r = 1 Then
                                    E1 = E1 + dE_Fs * r + dE
                                    E2 = E2 + dCurvature * rOpposite + dEb2
                                Else
                                    E2 = E2 + dE_Fs * rOpposite + dE
                                    E1 = E1 + dCurvature * r + dEb2
                                End If


                            End If

                            If ConcreteModel = ConcreteModels.LinearFullyCracked Or ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep Then

                                ' Secant bending stiffness of the current state. Each fibre moves
                                ' in proportion to its distance from the neutral axis, at half the
                                ' full step.
                                Dim Curvature As Double = (E1 - E2) / D2
                                Dim Stiffness As Double = Abs(Sigma(1) / Curvature)
                                Dim ZE1 As Double = D2 * Abs(E1 / (E1 - E2))
                                Dim ZE2 As Double = D2 * Abs(E2 / (E1 - E2))
                                Dim dE1 As Double = Abs(MdifferenceMoment * ZE1 / Stiffness) * r
                                Dim dE2 As Double = Abs(MdifferenceMoment * ZE2 / Stiffness) * rOpposite
                                Dim dEs As Double = -0.5 * (NdifferenceForce / (DtotalSurface * RebarMaterial.E)) * NeutralAxisHeight
                                Dim dEc As Double = -1.0 * NdifferenceForce / (E * Zextreme1 * B2) * BlockZextreme1

                                E1 = E1 + dE1 * 0.5
                                E2 = E2 + dE2 * 0.5

                                ' The larger strain is the tensile fibre, so it takes the
                                ' steel-based axial step and the compressive fibre takes the
                                ' concrete-based one.
                                If E1 > E2 Then
                                    E1 = E1 + dEs * 0.4
                                    E2 = E2 + dEc * 0.4
                                Else
                                    E1 = E1 + dEc * 0.4
                                    E2 = E2 + dEs * 0.4
                                End If

                            End If

                        End If

                    End If


                    If ConcreteModel = ConcreteModels.LinearNonCracked Or ConcreteModel = ConcreteModels.LinearNonCrackedWithCreep Then

                        'First moment variation will directly influence the stresses,and as consequence it will require modifies loop
                        'value of strain in height. The neutral axis here does not change its value as the straing envelope appears to be
                        'tile unless profile develop not linearly in function dz. Therefore the higher is to low consideration must take into 
                        'account.

                        'The second member will give the tilt angle into the strain envelope profile. At the same tme the pivoting distance 
                        'will be keep almpst constant around the neutral axis

                        ' dE_Fs=[DELTA STRAINS STEEL PROFILE DIMENSION]

                        Dim dE = -NdifferenceForce / ((Ac - AsTotal) * E + AsTotal * RebarMaterial.E)

                        Dim IntheorySigmaNstrain As Double = Abs(D2 * 0.5 * MdifferenceMoment / (I * (E)))  'material strain

                        E1 = E1 + IntheorySigmaNstrain * r
                        E2 = E2 + IntheorySigmaNstrain * rOpposite

                        E1 = E1 + dE
                        E2 = E2 + dE


                    End If

                Case Else

            End Select

        Next counter

        If InterationOutputFile = True Then
            IterationMString = IterationMString & Environment.NewLine
            IterationNString = IterationNString & Environment.NewLine
            IterationSummaryString = IterationSummaryString & String.Format("{0:0.000}", xCoordinate) & ";" & ConcreteModel.ToString & ";" & InterationGoal.ToString & ";" & counter & Environment.NewLine
        End If

        '[CHECKING THE PROFILE TO BE IN ULTIMATE LIMIT DOMAIN CONFORMITY OF THE Strain wit EN 1992]
        If ConcreteModel = ConcreteModels.CompressionParabola Then


            ' if more then one cross section row exists, the approximate The concrete strain E2 could be less than the actual strain felt by the material.
            ' Consequently E1 not going in safety profile should be checked and limited to ecu2 and eud


            If E1 > 0.0 Then
                If E1 > UltimateStrain Then
                    E1 = UltimateStrain
                End If
            End If
            If E2 > 0.0 Then
                If E2 > UltimateStrain Then
                    E2 = UltimateStrain
                End If
            End If


            If E1 < 0.0 Then
                If E1 < -ecu2 Then
                    E1 = -ecu2
                End If
            End If
            If E2 < 0.0 Then
                If E2 < -ecu2 Then
                    E2 = -ecu2
                End If
            End If

        End If


        Sigma = CalculateInternalForcesOfCrossSection(Axis, E1, E2)


        Dim NdifferenceForce1 As Double = Sigma(0) - GoalN

        Dim MdifferenceMoment1 As Double = Sigma(1) - GoalM

        Dim AccuracyCheckN1 As Double = Abs(NdifferenceForce1)


        Dim AccuracyCheckM1 As Double
        If InterationGoal = InterationGoals.NormalForce Then AccuracyCheckM1 = 0.0
        If InterationGoal = InterationGoals.NormalforceAndMoment Then AccuracyCheckM1 = Abs(MdifferenceMoment1)

        ' These public fields are overwritten on every call. Direction decides which fibre counts
        ' as steel and which as concrete.
        If Direction >= 0 Then
            SteelMaxStrain = E1
            ConcreteMaxStrain = E2
        Else
            SteelMaxStrain = E2
            ConcreteMaxStrain = E1
        End If


        CalculationOutput(0) = Sigma(0)
        CalculationOutput(1) = Sigma(1)
        CalculationOutput(2) = E1
        CalculationOutput(3) = E2
        CalculationOutput(4) = SteelMaxStrain
        CalculationOutput(5) = ConcreteMaxStrain
        CalculationOutput(6) = Sigma(2)
        CalculationOutput(7) = Sigma(3)


        CalculationOutput(8) = AccuracyCheckN1
        CalculationOutput(9) = AccuracyCheckM1

        Return CalculationOutput

    End Function

    ''' <summary>
    ''' The strain is linear from NegStrain at -CenterOfRotation to PosStrain at SectionHeight -
    ''' CenterOfRotation. Example: h = 0.5, enZ = 0.25, a strip at x = 0 gets the mean of the two
    ''' strains. The call also overwrites strip and rebar strain, stress and force.
    ''' </summary>
    Public Function CalculateInternalForcesOfCrossSection(ByVal Axis As Integer, ByVal PosStrain As Double, ByVal NegStrain As Double) As Double()

        'x coordinate is used as the lenght axes while z is used as a height
        'strain profile is linear on the z height

        Dim Output(4) As Double

        Dim SigmaSteel, SigmaConcrete As Double
        Dim AreaSteel As Double
        Dim CenterOfRotation As Double
        Dim SectionHeight As Double
        Dim Rsteel As Double

        Dim StrainSteel, StrainConcrete As Double
        Dim SigmaTotal, SigmaConcreteTotal As Double
        Dim Strips As New List(Of Strip)
        Dim FsP, FsN As Double
        Dim MomentTotal As Double

        Dim RebarZ As List(Of Double)

        If Axis = 1 Then
            RebarZ = Rebars.MainRebarZ
            CenterOfRotation = Section.enZ
            SectionHeight = Section.h
            Strips = StripsZ
        End If

        If Axis = 2 Then
            RebarZ = Rebars.MainRebarY
            CenterOfRotation = Section.enY
            SectionHeight = Section.w
            Strips = StripsY
        End If


        For count = 0 To Strips.Count - 1
            Dim NStrip As Strip = Strips(count)

            StrainConcrete = (NStrip.x + CenterOfRotation) / SectionHeight * (PosStrain - NegStrain) + NegStrain

            SigmaConcrete = GiveConcreteStress(StrainConcrete)

            NStrip.Stress = SigmaConcrete
            NStrip.Strain = StrainConcrete

            NStrip.Force = SigmaConcrete * NStrip.A


            SigmaConcreteTotal += SigmaConcrete * NStrip.A
            SigmaTotal += SigmaConcrete * NStrip.A


            If Axis = 1 Then
                ' Axis 1 subtracts and axis 2 adds, which is the mirrored sign convention that
                ' Direction and r follow.
                MomentTotal = MomentTotal - SigmaConcrete * NStrip.A * NStrip.x

                StripsZ(count) = NStrip
            End If


            If Axis = 2 Then
                MomentTotal = MomentTotal + SigmaConcrete * NStrip.A * NStrip.x

                StripsY(count) = NStrip
            End If

        Next


        ' The loop runs over MainRebarDiameters, so the coordinate list, Strains, Stresses and
        ' Forces must hold at least that many entries.
        For count = 0 To Rebars.MainRebarDiameters.Count - 1

            StrainSteel = (RebarZ(count) + CenterOfRotation) / SectionHeight * (PosStrain - NegStrain) + NegStrain

            SigmaSteel = GiveReinforcementStress(StrainSteel)

            ' Example: a diameter of 0.016 gives π·0.008² ≈ 2.01e-4.
            AreaSteel = PI * (Rebars.MainRebarDiameters(count) * 0.5) ^ 2

            Rebars.Strains(count) = StrainSteel
            Rebars.Stresses(count) = SigmaSteel
            Rebars.Forces(count) = SigmaSteel * AreaSteel

            Rsteel = Rsteel + AreaSteel * SigmaSteel

            ' Zero strain is counted with FsN.
            If StrainSteel > 0 Then
                FsP = FsP + AreaSteel * SigmaSteel
            Else
                FsN = FsN + AreaSteel * SigmaSteel
            End If


            SigmaTotal += SigmaSteel * AreaSteel
            If Axis = 1 Then
                MomentTotal = MomentTotal - SigmaSteel * AreaSteel * RebarZ(count) 'negative moment  In eurocode
            End If

            If Axis = 2 Then
                MomentTotal = MomentTotal + SigmaSteel * AreaSteel * RebarZ(count) 'negative moment  In eurocode
            End If
        Next

        Output(0) = SigmaTotal
        Output(1) = MomentTotal
        Output(2) = FsP
        Output(3) = SigmaConcreteTotal
        Output(4) = FsN

        Return Output

    End Function

#End Region
End Class
