' Computes serviceability properties of a concrete section: effective bending stiffness about both
' axes, the cracked neutral-axis depth, strain-to-stress helpers and the concrete cover check.
' CalculateStiffness calls IterateNeutralAxis repeatedly. Before each call it sets the shared
' state that the iteration reads (GoalN, GoalM, SteelModel, ConcreteModel, GradientFunction,
' InterationGoal), so those assignments must come first. Its results are stored in class fields:
' EI values, cracking moments, CrackedNeutralAxis and stiffness ratios. CalculateConcreteCover
' works on its own. It derives the required cover from bar diameters and spacing, national annex,
' exposure class and fck, compares it with the entered cover, stores the ratio in URConcreteCover
' and can write an HTML report.
Partial Public Class ConcreteSection

    ''' <summary>
    ''' Runs three iteration phases (uncracked, fully cracked, critical cracking) and blends the
    ''' first two using the cracking moment from the third. With OnlyYAxis the Z iterations are
    ''' skipped and the Z result fields keep their earlier values. The Z sign clamp on
    ''' CrackingMomentZ still runs.
    ''' </summary>
    Public Sub CalculateStiffness(Optional ByVal OnlyYAxis As Boolean = False)
        Dim minmomentvaluey As Double
        Dim minmomentvaluez As Double
        Dim treshold As Double

        CalculateD(1, 0, False)
        CalculateD(2, 0, False)
        Dim iterateVariableY As Double
        Dim iterateVariableZ As Double

        ' Moments smaller than 1000 in magnitude are pushed out to ±1000, keeping their sign and
        ' treating zero as positive. This gives the iteration a non-zero moment goal, so the
        ' curvature used as a divisor below is non-zero. Example: MomentY = 250 becomes 1000, and
        ' MomentY = -3 becomes -1000. The actual moments are still used for the cracking phase and
        ' the blending.
        treshold = 1000.0#
        iterateVariableY = MomentY
        iterateVariableZ = MomentZ
        If MomentY < treshold And MomentY >= 0.0# Then iterateVariableY = treshold
        If MomentY > -treshold And MomentY < 0.0# Then iterateVariableY = -treshold
        If MomentZ < treshold And MomentZ >= 0.0# Then iterateVariableZ = treshold
        If MomentZ > -treshold And MomentZ < 0.0# Then iterateVariableZ = -treshold
        ' Steel stays linear in all three phases; only the concrete model changes between them.
        ' GoalN is shared by every phase.
        SteelModel = SteelModels.Linear
        GoalN = NormalForce


        Dim ResultArrayNonCrackedY(9) As Double
        Dim ResultArrayNonCrackedZ(9) As Double

        ' Phase 1 uses uncracked concrete, or its creep variant for long-term load, and iterates
        ' on both normal force and moment.
        GradientFunction = GradientFunctions.CustomStrain
        InterationGoal = ConcreteSection.InterationGoals.NormalforceAndMoment
        If ShortTermLoad Then ConcreteModel = ConcreteModels.LinearNonCracked
        If Not ShortTermLoad Then ConcreteModel = ConcreteModels.LinearNonCrackedWithCreep

        GoalM = iterateVariableY

        ' Element 1 of the result array is read as the moment and elements 2 and 3 as the strains
        ' at the two extreme fibres. Element 8 is compared with AccuracyN further down. Curvature
        ' is the strain difference over the depth, and EI is moment over curvature. Example:
        ' strains 0.0002 and -0.0001 with h = 0.5 give curvature 0.0006, and a moment of 1000 then
        ' gives EI ≈ 1.67e6.
        ResultArrayNonCrackedY = IterateNeutralAxis(1, iterateVariableY)
        minmomentvaluey = Math.Abs(ResultArrayNonCrackedY(2) - ResultArrayNonCrackedY(3)) / Section.h
        EIyNonCracked = Math.Abs(ResultArrayNonCrackedY(1)) / minmomentvaluey


        If Not OnlyYAxis Then
            GoalM = iterateVariableZ
            ResultArrayNonCrackedZ = IterateNeutralAxis(2, iterateVariableZ)
            ' Bending about Z uses the width w as the depth, in the same way h is used for Y.
            minmomentvaluez = Math.Abs(ResultArrayNonCrackedZ(2) - ResultArrayNonCrackedZ(3)) / Section.w
            EIzNonCracked = Math.Abs(ResultArrayNonCrackedZ(1)) / minmomentvaluez
        End If

        Dim ResultArrayCrackedY(9) As Double
        Dim ResultArrayCrackedZ(9) As Double

        ' Phase 2 repeats the same steps with the fully cracked concrete model, or its creep
        ' variant for long-term load.
        GradientFunction = GradientFunctions.CustomStrain
        InterationGoal = ConcreteSection.InterationGoals.NormalforceAndMoment
        If ShortTermLoad Then ConcreteModel = ConcreteModels.LinearFullyCracked
        If Not ShortTermLoad Then ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep

        ' GoalM must be set again because the Z iteration above left it at the Z value.
        GoalM = iterateVariableY

        ResultArrayCrackedY = IterateNeutralAxis(1, iterateVariableY)
        minmomentvaluey = Math.Abs(ResultArrayCrackedY(2) - ResultArrayCrackedY(3)) / Section.h
        EIyCracked = Math.Abs(ResultArrayCrackedY(1) / minmomentvaluey)

        If Not OnlyYAxis Then
            GoalM = iterateVariableZ
            ResultArrayCrackedZ = IterateNeutralAxis(2, iterateVariableZ)
            minmomentvaluez = Math.Abs(ResultArrayCrackedZ(2) - ResultArrayCrackedZ(3)) / Section.w
            EIzCracked = Math.Abs(ResultArrayCrackedZ(1) / minmomentvaluez)
        End If

        Dim CrackingArrayY(9) As Double
        Dim CrackingArrayZ(9) As Double

        ' Phase 3 iterates on normal force only, with the critical-cracking strain gradient and
        ' uncracked concrete. Element 1 of its result is taken as the cracking moment. The
        ' unthresholded moments are passed here.
        InterationGoal = ConcreteSection.InterationGoals.NormalForce
        GradientFunction = GradientFunctions.CriticalCracking
        ConcreteModel = ConcreteModels.LinearNonCracked
        CrackingArrayY = IterateNeutralAxis(1, MomentY)
        CrackingMomentY = CrackingArrayY(1)
        If Not OnlyYAxis Then
            CrackingArrayZ = IterateNeutralAxis(2, MomentZ)
            CrackingMomentZ = CrackingArrayZ(1)
        End If
        ' A cracking moment with the opposite sign to the acting moment is set to zero. For any
        ' non-zero moment, the blending below then gives a cracked fraction of 1. A moment of zero
        ' counts as positive.
        If MomentY >= 0.0# Then
            If CrackingMomentY < 0.0# Then
                CrackingMomentY = 0.0#
            End If
        Else
            If CrackingMomentY > 0.0# Then
                CrackingMomentY = 0.0#
            End If
        End If
        If MomentZ >= 0.0# Then
            If CrackingMomentZ < 0.0# Then
                CrackingMomentZ = 0.0#
            End If
        Else
            If CrackingMomentZ > 0.0# Then
                CrackingMomentZ = 0.0#
            End If
        End If

        ' The neutral axis is taken from the fully cracked strains.
        CrackedNeutralAxisY = CalculateNeutralAxis(1, ResultArrayCrackedY(2), ResultArrayCrackedY(3))
        If Not OnlyYAxis Then CrackedNeutralAxisZ = CalculateNeutralAxis(2, ResultArrayCrackedZ(2), ResultArrayCrackedZ(3))

        ' Only when InterationOutputFile is set: if any phase left a normal-force error above
        ' AccuracyN, one message box lists all six errors. IterationErrorShownStiffness stops it
        ' from appearing on later calls. Arrays for skipped Z phases remain zero-filled.
        If InterationOutputFile Then
            If ResultArrayNonCrackedY(8) > AccuracyN Or ResultArrayNonCrackedZ(8) > AccuracyN Or ResultArrayCrackedY(8) > AccuracyN Or ResultArrayCrackedZ(8) > AccuracyN Or CrackingArrayY(8) > AccuracyN Or CrackingArrayZ(8) > AccuracyN Then
                If Not IterationErrorShownStiffness Then MsgBox("Iteration error SLS Stiffness. " & Chr(13) & Chr(10) & "NonCrackY dN = " & CStr(ResultArrayNonCrackedY(8)) & Chr(13) & Chr(10) & " NonCrackz dN = " & CStr(ResultArrayNonCrackedZ(8)) & Chr(13) & Chr(10) & "CrackY dN = " & CStr(ResultArrayCrackedY(8)) & Chr(13) & Chr(10) & "Crackz dN = " & CStr(ResultArrayCrackedZ(8)) & Chr(13) & Chr(10) & "CritY dN = " & CStr(CrackingArrayY(8)) & Chr(13) & Chr(10) & " CritZ dN = " & CStr(CrackingArrayZ(8)) & " ")
                IterationErrorShownStiffness = True
            End If
        End If

        Dim kc As Double
        Dim cracking_perc_y, Cracking_Perc_z As Double

        ' kc weights the cracked fraction: 1.0 for short-term load and 0.5 otherwise.
        If ShortTermLoad Then kc = 1.0# Else kc = 0.5

        ' The cracked fraction is 0 while the moment does not exceed the cracking moment,
        ' otherwise 1 − kc·(Mcr/M)². Example: Mcr = 50 and M = 100 give 0.75 short-term and 0.875
        ' long-term. The first branch also catches M = 0, so the division never sees a zero
        ' moment.
        If Math.Abs(MomentY) <= Math.Abs(CrackingMomentY) Then
            cracking_perc_y = 0.0#
        Else
            cracking_perc_y = 1.0# - kc * (CrackingMomentY / MomentY) ^ 2.0#
        End If

        ' Effective EI is a linear blend, e.g. fraction 0.75 gives 0.75·EIcracked +
        ' 0.25·EInoncracked. The ratio then expresses it relative to the gross stiffness Iy·E.
        EIyEffective = cracking_perc_y * EIyCracked + (1.0# - cracking_perc_y) * EIyNonCracked
        StiffnessRatioY = EIyEffective / (Section.Iy * Material.E)

        If Not OnlyYAxis Then
            If Math.Abs(MomentZ) <= Math.Abs(CrackingMomentZ) Then
                Cracking_Perc_z = 0.0#
            Else
                Cracking_Perc_z = 1.0# - kc * (CrackingMomentZ / MomentZ) ^ 2.0#
            End If
            ' The Z axis uses the same blend and the same kc, with Iz for the gross stiffness.
            EIzEffective = Cracking_Perc_z * EIzCracked + (1.0# - Cracking_Perc_z) * EIzNonCracked
            StiffnessRatioZ = EIzEffective / (Section.Iz * Material.E)
        End If

    End Sub

    ''' <summary>
    ''' Converts the two extreme-fibre strains into a neutral-axis depth by linear interpolation
    ''' across h (axis 1) or w (axis 2). The face it is measured from depends on the sign of the
    ''' moment, and axis 2 uses the opposite pairing to axis 1. An axis other than 1 or 2 returns 0.
    ''' </summary>
    Public Function CalculateNeutralAxis(ByVal axis As Integer, ByVal PosStrain As Double, ByVal NegStrain As Double) As Double
        ' If neither strain is positive the result is 0. Equal strains have no zero crossing and
        ' return 1000 as a sentinel, which also keeps the divisions below from dividing by zero.
        If PosStrain <= 0.0# And NegStrain <= 0.0# Then Return 0.0#
        If NegStrain = PosStrain Then Return 1000.0#

        If axis = 1 Then
            If MomentY >= 0.0# Then
                ' Example: h = 0.5, PosStrain = 0.001 and NegStrain = -0.003 give 0.5·0.003/0.004
                ' = 0.375, the length over which the strain has NegStrain's sign.
                CalculateNeutralAxis = Section.h * Math.Abs(NegStrain / (NegStrain - PosStrain))
            Else
                CalculateNeutralAxis = Section.h * Math.Abs(PosStrain / (PosStrain - NegStrain))
            End If
        End If

        If axis = 2 Then
            If MomentZ >= 0.0# Then
                CalculateNeutralAxis = Section.w * Math.Abs(PosStrain / (PosStrain - NegStrain))
            Else
                CalculateNeutralAxis = Section.w * Math.Abs(NegStrain / (NegStrain - PosStrain))
            End If
        End If


        ' When both strains are positive but unequal, the ratio can exceed 1 and the depth lies
        ' outside the section. Results are capped at the same 1000 used as the sentinel.
        If CalculateNeutralAxis > 1000.0# Then CalculateNeutralAxis = 1000.0#

    End Function

    ''' <summary>
    ''' Interpolates the strain at the reinforcement level from the two fibre strains and returns
    ''' the stress that GiveReinforcementStress gives for it. Height and DValue depend on the axis.
    ''' </summary>
    Private Function CalculateReinforcementStress(ByVal Strain1 As Double, ByVal Strain2 As Double, ByVal Axis As Integer)

        Dim MaxConAxisStrain As Double
        Dim MinConAxisStrain As Double
        Dim Strain3 As Double
        Dim Height As Double
        Dim DValue As Double

        If Axis = 1 Then Height = Section.h
        If Axis = 2 Then Height = Section.w
        DValue = CalculateD(Axis, 0, False)

        ' The strains are ordered so that interpolation always runs from the larger strain towards
        ' the smaller one, whichever argument holds it.
        If Strain1 >= Strain2 Then
            MaxConAxisStrain = Strain1
            MinConAxisStrain = Strain2
        Else
            MaxConAxisStrain = Strain2
            MinConAxisStrain = Strain1
        End If

        ' The point lies a fraction (Height − DValue)/Height of the way from the larger-strain
        ' face, i.e. DValue from the smaller-strain face. Example: Height 0.5, DValue 0.45 and
        ' strains 0.002 and -0.0035 give 0.002 − 0.1·0.0055 = 0.00145.
        Strain3 = MaxConAxisStrain - (Height - DValue) / Height * (MaxConAxisStrain - MinConAxisStrain)
        Return GiveReinforcementStress(Strain3)
    End Function

    Private Function CalculateConcreteStress(ByVal Strain1 As Double, ByVal Strain2 As Double)
        Dim ConAxisStrain As Double

        ' The algebraically smaller strain is the one passed on; on a tie Strain2 is used.
        If Strain1 < Strain2 Then ConAxisStrain = Strain1 Else ConAxisStrain = Strain2

        Return GiveConcreteStress(ConAxisStrain)
    End Function

    ''' <summary>
    ''' Required cover is the largest of the governing bar size, the durability minimum and 0.01 m,
    ''' plus a deviation allowance. It is divided by the provided cover, so a ratio above 1 fails.
    ''' Lengths are in metres; the report multiplies by 1000 to print mm.
    ''' </summary>
    Public Sub CalculateConcreteCover(Optional ByVal Slab As Boolean = False)
        Dim c_min_dur As Double

        Dim d_st_min As Integer

        ' Concrete cover
        Dim c_nom As Double
        Dim c_nom_min_b As Double
        Dim c_nom_min As Double
        Dim Delta_c_dev As Double
        Dim CoverOutputDisplay As Double
        Dim d_bar As Double
        Dim d_bar_cover As Double
        Dim MinimumStirrupConcreteCover As Double
        Dim d_bar_st_min As Double
        Dim C_nom_st As Double
        Dim C_nom_st_OutputDisplay As Double
        Dim MinimumStirrupDiameter As Double
        Dim Switch_nac_db As Integer


        Dim L_size As Double
        Dim I As Integer
        Dim n_bL As Double
        Dim Double_Layer As Boolean
        Dim Max_L_Size As Double
        Dim d_bL As Double
        Dim Counter As Integer

        d_st_min = 50

        Delta_c_dev = 0


        'Determine if double layer
        Double_Layer = False

        d_bar = 0.0#

        For Counter = 0 To Rebars.MainRebarDiameters.Count - 1
            I = 1
            If d_bar <= Rebars.MainRebarDiameters(Counter) Then d_bar = Rebars.MainRebarDiameters(Counter)
            For Counter2 As Integer = 0 To Rebars.MainRebarDiameters.Count - 1
                If Counter <> Counter2 Then
                    If Math.Sqrt((Rebars.MainRebarZ(Counter) - Rebars.MainRebarZ(Counter2)) ^ 2.0# + (Rebars.MainRebarY(Counter) - Rebars.MainRebarY(Counter2)) ^ 2.0#) < (1.1 * Rebars.MainRebarDiameters(Counter)) + Rebars.MainRebarDiameters(Counter2) Then
                        Double_Layer = True
                        I = I + 1
                        If I > 3 Then I = 3
                        ' The equivalent bundle diameter is √n·φ, capped at 0.055 m. The largest
                        ' over all bars is kept, with its diameter and count, for the report.
                        ' Example: φ 0.025 with one neighbour gives ≈0.035, and φ 0.032 with two
                        ' neighbours gives ≈0.0554, capped to 0.055. On equal values the later bar
                        ' wins because of >=.
                        Max_L_Size = Math.Sqrt(I) * Rebars.MainRebarDiameters(Counter)
                        If Max_L_Size > 0.055 Then Max_L_Size = 0.055

                        If Max_L_Size >= L_size Then
                            L_size = Max_L_Size
                            d_bL = Rebars.MainRebarDiameters(Counter)
                            n_bL = I
                        End If
                    End If
                End If
            Next
        Next

        ' With bundled bars, the base cover is the larger of the largest single diameter and the
        ' bundle diameter.
        d_bar_cover = d_bar
        MinimumStirrupDiameter = Rebars.ShearRebarDiameter

        If Double_Layer = True Then
            If d_bar_cover < L_size Then
                d_bar_cover = L_size
            End If
        End If

        ' Each of the three annex cases sets c_min_dur by exposure class and a 0.01 m deviation.
        ' Any other annex leaves both at 0, so only the bar size and the 0.01 m floor apply.
        Select Case DesignCode.NationalAnnex
            Case JalmeTra.DesignCode.NationalAnnexes.NA_A_2_NEN_EN_19912_2011
                ' Starting from 4, one is subtracted for a slab and one when fck reaches the
                ' strength threshold for the exposure class. A value of 4 selects the first
                ' durability table, and 3 or 2 selects the second, smaller one. Example: a beam in
                ' XC3 with fck 35 gives 3 and 0.015 m, and with fck 30 gives 4 and 0.025 m.
                Switch_nac_db = 4
                If d_st_min > 50 Then
                    Switch_nac_db = Switch_nac_db + 2
                End If

                If Slab = True Then
                    Switch_nac_db = Switch_nac_db - 1
                End If

                Select Case ExposureClass
                    Case JalmeTra.DesignCode.ExposureClasses.X0
                        If fck >= 30 Then

                            Switch_nac_db = Switch_nac_db - 1
                        End If
                    Case JalmeTra.DesignCode.ExposureClasses.XC1
                        If fck >= 30 Then
                            Switch_nac_db = Switch_nac_db - 1
                        End If
                    Case JalmeTra.DesignCode.ExposureClasses.XC2, JalmeTra.DesignCode.ExposureClasses.XC3
                        If fck >= 35 Then
                            Switch_nac_db = Switch_nac_db - 1
                        End If
                    Case JalmeTra.DesignCode.ExposureClasses.XC4, JalmeTra.DesignCode.ExposureClasses.XS1, JalmeTra.DesignCode.ExposureClasses.XD1, JalmeTra.DesignCode.ExposureClasses.XD2
                        If fck >= 40 Then
                            Switch_nac_db = Switch_nac_db - 1
                        End If
                    Case JalmeTra.DesignCode.ExposureClasses.XS2, JalmeTra.DesignCode.ExposureClasses.XS3, JalmeTra.DesignCode.ExposureClasses.XD3
                        If fck >= 45 Then
                            Switch_nac_db = Switch_nac_db - 1
                        End If
                End Select

                Select Case Switch_nac_db
                    Case 4

                        Select Case ExposureClass
                            Case JalmeTra.DesignCode.ExposureClasses.X0
                                c_min_dur = 0.01
                            Case JalmeTra.DesignCode.ExposureClasses.XC1
                                c_min_dur = 0.015
                            Case JalmeTra.DesignCode.ExposureClasses.XC2, JalmeTra.DesignCode.ExposureClasses.XC3
                                c_min_dur = 0.025
                            Case JalmeTra.DesignCode.ExposureClasses.XC4
                                c_min_dur = 0.03
                            Case JalmeTra.DesignCode.ExposureClasses.XD1, JalmeTra.DesignCode.ExposureClasses.XS1
                                c_min_dur = 0.035
                            Case JalmeTra.DesignCode.ExposureClasses.XD2, JalmeTra.DesignCode.ExposureClasses.XS2
                                c_min_dur = 0.04
                            Case JalmeTra.DesignCode.ExposureClasses.XD3, JalmeTra.DesignCode.ExposureClasses.XS3
                                c_min_dur = 0.045
                        End Select
                    Case 3, 2

                        Select Case ExposureClass
                            Case JalmeTra.DesignCode.ExposureClasses.X0
                                c_min_dur = 0.01
                            Case JalmeTra.DesignCode.ExposureClasses.XC1
                                c_min_dur = 0.01
                            Case JalmeTra.DesignCode.ExposureClasses.XC2, JalmeTra.DesignCode.ExposureClasses.XC3
                                c_min_dur = 0.015
                            Case JalmeTra.DesignCode.ExposureClasses.XC4
                                c_min_dur = 0.02
                            Case JalmeTra.DesignCode.ExposureClasses.XD1, JalmeTra.DesignCode.ExposureClasses.XS1
                                c_min_dur = 0.025
                            Case JalmeTra.DesignCode.ExposureClasses.XD2, JalmeTra.DesignCode.ExposureClasses.XS2
                                c_min_dur = 0.03
                            Case JalmeTra.DesignCode.ExposureClasses.XD3, JalmeTra.DesignCode.ExposureClasses.XS3
                                c_min_dur = 0.035
                        End Select
                End Select
                Delta_c_dev = 0.01
            Case JalmeTra.DesignCode.NationalAnnexes.NA_3_NEN_EN_19912_2011
                Select Case ExposureClass
                    Case JalmeTra.DesignCode.ExposureClasses.X0
                        c_min_dur = 0.01
                    Case JalmeTra.DesignCode.ExposureClasses.XC1
                        c_min_dur = 0.01
                    Case JalmeTra.DesignCode.ExposureClasses.XC2
                        c_min_dur = 0.02
                    Case JalmeTra.DesignCode.ExposureClasses.XC3, JalmeTra.DesignCode.ExposureClasses.XC4
                        c_min_dur = 0.025
                    Case JalmeTra.DesignCode.ExposureClasses.XD1, JalmeTra.DesignCode.ExposureClasses.XS1
                        c_min_dur = 0.03
                    Case JalmeTra.DesignCode.ExposureClasses.XD2, JalmeTra.DesignCode.ExposureClasses.XS2
                        c_min_dur = 0.035
                    Case JalmeTra.DesignCode.ExposureClasses.XD3, JalmeTra.DesignCode.ExposureClasses.XS3
                        c_min_dur = 0.04
                End Select
                Delta_c_dev = 0.01
            Case JalmeTra.DesignCode.NationalAnnexes.NA_4_NEN_EN_19912_2011
                ' Deel van c_nom_min voor betondekking ivm duurzaamheid
                Select Case ExposureClass
                    Case JalmeTra.DesignCode.ExposureClasses.X0
                        c_min_dur = 0
                    Case JalmeTra.DesignCode.ExposureClasses.XC1
                        c_min_dur = 0.01
                    Case JalmeTra.DesignCode.ExposureClasses.XC2
                        c_min_dur = 0.015
                    Case JalmeTra.DesignCode.ExposureClasses.XC3, JalmeTra.DesignCode.ExposureClasses.XC4
                        c_min_dur = 0.02
                    Case JalmeTra.DesignCode.ExposureClasses.XS1, JalmeTra.DesignCode.ExposureClasses.XD1
                        c_min_dur = 0.025
                    Case JalmeTra.DesignCode.ExposureClasses.XS2, JalmeTra.DesignCode.ExposureClasses.XD2
                        c_min_dur = 0.03
                    Case JalmeTra.DesignCode.ExposureClasses.XS3, JalmeTra.DesignCode.ExposureClasses.XD3
                        c_min_dur = 0.035
                End Select
                Delta_c_dev = 0.01
        End Select

        ' Example: d_bar_cover 0.025, c_min_dur 0.03 and a deviation of 0.01 give a required cover
        ' of max(0.025, 0.03, 0.01) + 0.01 = 0.04.
        c_nom_min_b = d_bar_cover
        ' c_nom_min base concrete cover:

        c_nom_min = Math.Max(Math.Max(c_nom_min_b, c_min_dur), 0.01) + Delta_c_dev

        ' Provided cover to the main bars is the entered cover in mm, converted to metres, plus
        ' the stirrup diameter when stirrups exist (positive spacing). Example: 30 mm cover with
        ' 0.01 stirrups gives 0.04, and against a required 0.04 the ratio is 1.0.
        c_nom = ConcreteCover / 1000.0#

        If Rebars.ShearRebarSpacing > 0.0# Then c_nom = c_nom + Rebars.ShearRebarDiameter
        CoverOutputDisplay = c_nom_min / c_nom  '  Ratio c_nom_min / c

        d_bar_st_min = MinimumStirrupDiameter

        ' The stirrup check compares max(stirrup diameter, 0.01) + deviation with the entered
        ' cover alone. Its ratio only replaces the main-bar ratio when stirrups exist and the
        ' ratio is higher.
        MinimumStirrupConcreteCover = Math.Max(d_bar_st_min, 0.01) + Delta_c_dev
        C_nom_st = ConcreteCover / 1000.0#
        C_nom_st_OutputDisplay = MinimumStirrupConcreteCover / C_nom_st

        URConcreteCover = CoverOutputDisplay
        If Rebars.ShearRebarSpacing > 0.0# AndAlso C_nom_st_OutputDisplay > CoverOutputDisplay Then ' UR for stirrup concrete cover (prevailing)
            URConcreteCover = C_nom_st_OutputDisplay
        End If


        ' Report rows are written as HTML table rows with captions from LDB.GiveLine. The
        ' bundled-bar rows and stirrup rows appear under the same conditions as their
        ' calculations.
        If PrintReport = True Then
            WriteToReport("<h3>" & LDB.GiveLine(9) & "</h3><br/>")
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&#8960; = " + (String.Format("{0:0}", d_bar * 1000) & " mm</td><td align='right'>" & "EN 1992-1-1 / 4.4.1.2 (3)" & "</td></tr>"))
            If Double_Layer = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&#8960;<sub>b</sub> = " & String.Format("{0:0}", d_bL * 1000) & " mm</td><td align='right'>EN 1992-1-1 / (8.14)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>n<sub>b</sub> = " & String.Format("{0}", n_bL) & "</td><td align='right'>EN 1992-1-1 / (8.14)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&#8960;<sub>n</sub> = &#8960;<sub>b</sub> &radic;n<sub>b</sub> = " & String.Format("{0:0}", L_size * 1000) & " mm</td><td align='right'>EN 1992-1-1 / (8.14)</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>min,b</sub> = " & String.Format("{0:0}", c_nom_min_b * 1000) & " mm</td><td align='right'>EN 1992-1-1 / 4.4.1.2 (3)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>min,dur</sub> = " & String.Format("{0:0}", c_min_dur * 1000) & " mm</td><td align='right'>EN 1992-1-1 / 4.4.1.2 (5) " & ExposureClass.ToString & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;<sub>c,dev</sub> = " & String.Format("{0:0}", Delta_c_dev * 1000) & " mm</td><td align='right'>EN 1992-1-1 / 4.4.1.3 </td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>nom</sub> = c<sub>min</sub> + &Delta;<sub>c,dev</sub> = " & String.Format("{0:0}", c_nom_min * 1000) & " mm</td><td align='right'>EN 1992-1-1 / (4.1)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>c = " & String.Format("{0:0}", c_nom * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
            If Rebars.ShearRebarSpacing > 0.0# Then
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(10) & "</h3>" & "</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" + ("&#8960;<sub>sw</sub> = " & String.Format("{0:0}", MinimumStirrupDiameter * 1000) & " mm</td><td align='right'>EN 1992-1-1 / 4.4.1.2 (3)") + "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>min,b,sw</sub> = " & String.Format("{0:0}", d_bar_st_min * 1000) & " mm</td><td align='right'>EN 1992-1-1 / 4.4.1.2 (3)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>nom,sw</sub> = c<sub>min,sw</sub> + &Delta;<sub>c,dev</sub> = " & String.Format("{0:0}", MinimumStirrupConcreteCover * 1000) & " mm</td><td align='right'>EN 1992-1-1 / (4.1)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>sw</sub> = " & String.Format("{0:0}", C_nom_st * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(13) & "</h3>" & "</td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>c / c<sub>nom</sub> = " & String.Format("{0:0}", CoverOutputDisplay * 100) & " %</td><td align='right'>EN 1992-1-1 / 4.4.1</td></tr>")
            If Rebars.ShearRebarSpacing > 0.0# Then
                WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>sw</sub> / c<sub>nom,sw</sub> = " & String.Format("{0:0}", C_nom_st_OutputDisplay * 100) & " %</td><td align='right'>EN 1992-1-1 / 4.4.1</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("</table>")

            ' The verification bar fails when the governing ratio exceeds 1.0 and passes at
            ' exactly 1.0 or below.
            If URConcreteCover > 1.0# Then PrintVerificationBar(False, LDB.GiveLine(8) + " " + LDB.GiveLine(90) + " EN 1992-1-1 / 4.4.1  " + DesignCode.NationalAnnex.ToString)
            If URConcreteCover <= 1.0# Then PrintVerificationBar(True, LDB.GiveLine(8) + " " + LDB.GiveLine(91) + " EN 1992-1-1 / 4.4.1  " + DesignCode.NationalAnnex.ToString)
        End If

    End Sub

End Class
