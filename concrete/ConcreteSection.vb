' Holds the inputs, material parameters, intermediate results and utilization ratios for checking
' a reinforced concrete cross-section, together with the material laws and strength derivations
' those checks rely on. GenerateStrips slices the section outline into thin strips along each
' axis, using SolveSectionWidth to measure the solid width at each strip centre.
' GiveConcreteStress and GiveReinforcementStress turn strains into stresses, and their shape is
' switched by ConcreteModel and SteelModel. The strength values are derived in a chain:
' Calculatefcd and CalculateEcm call Calculatefcm, which depends on CalculateBcct and DryingTime,
' and Calculatefctd and Calculatefctmfl call Calculatefctm. Material, RebarMaterial, Section and
' DesignCode must be assigned before any of these methods run. PrintVerificationBar appends an
' HTML pass/fail bar through WriteToReport.
Partial Public Class ConcreteSection

    Public URBearingPressure As Double
    Public Lenght As Double
    Public Property PictureID As String = System.Guid.NewGuid().ToString()
    Public xCoordinate As Double = 0
    Public BearingLength, ConcentratedLoad, LengthToNextBearing As Double
    Public VerticalCompression As Boolean
    Public BearingChecks As New List(Of ConcreteMember.BearingCheck)
    ' Report
    Public MyDist, MzDist As Integer
    Public Report As String = ""
    Public PrintReport As Boolean
    Public TempPath As String = System.IO.Path.GetTempPath()
    Public ReportFolder As String = ""
    Public LineHeight As Integer = 30
    Public PageWidth As Integer = 700
    Public LDB As JalmeTra.LanguageDataBase
    Public ImageHeight As Integer = 330
    Public AlphaCC As Double = 1
    Public AlphaCT As Double = 1
    Public ShearWithConcentratedLoad As Boolean = False

    Public Material, RebarMaterial As JalmeTra.clsMaterial
    Public IterationMString, IterationNString, IterationSummaryString As String
    Public MaxNumberOfSteps As String = CStr(80)
    Public AccuracyN As Double = 5000
    Public AccuracyM As Double = 1500
    Public InterationOutputFile As Boolean = False

    Public IterationErrorShown As Boolean = True
    Public IterationErrorShownStiffness As Boolean = True
    Public IterationErrorShownCracking As Boolean = True

    ''' <summary>
    ''' fcd, fck, fcm, fctm, fctd, fctmflY, fctmflZ and Ecm are filled by the Calculate methods
    ''' below, while ec2 and n shape the compression parabola in GiveConcreteStress.
    ''' </summary>
    Public WkMax, fcd, fck, fctd, fctm, fcm, Ecm, ec2, ecu2, fctmflY, fctmflZ, eud As Double
    Public ConcreteMaxStrain, n, SteelMaxStrain As Double
    Public Rebars As JalmeTra.clsRebarCrossSection
    Public Section As JalmeTra.clsSection
    Public MomentX As Double = 0
    Public MomentY As Double = 0
    Public MomentZ As Double = 0
    Public QuasiPermanentMomentY As Double = 0
    Public QuasiPermanentMomentZ As Double = 0
    Public NormalForce As Double = 0
    Public MaxNormalForce As Double = 0
    Public MaxMomentY As Double
    Public MaxMomentZ As Double
    Public MaxNormalForceSLS As Double = 0
    Public ShearZ, ShearY As Double
    Public ShearConcreteCompressionAngle As Double = 45
    Public NumberOfColumnsY, NumberOfColumnsZ As Double
    ''' <summary>
    ''' Read numerically (0 to 3) by CalculateEcm to pick the aggregate factor.
    ''' </summary>
    Public Agregate As JalmeTra.clsUIConcreteMember.Agregates = 0
    Public ConcreteModel As ConcreteModels = ConcreteModels.CompressionParabola
    Public GradientFunction As GradientFunctions = GradientFunctions.SteelUltimateStrain
    Public InterationGoal As InterationGoals = InterationGoals.NormalForce
    Public GoalN, GoalM As Object
    ''' <summary>
    ''' Filled by GenerateStrips; each Strip keeps its centre coordinate x, its width and its area.
    ''' </summary>
    Private StripsZ As New List(Of Strip)
    Private StripsY As New List(Of Strip)
    ''' <summary>
    ''' Strips per axis, so each strip is one fiftieth of the section depth along that axis.
    ''' </summary>
    Private NumberOfStrips As Integer = 50
    Public ShearReinforcementAngle As Double = 90
    Public ConcreteCover As Double = 20
    Public ExposureClass As JalmeTra.DesignCode.ExposureClasses
    Public Property CementClass As JalmeTra.clsBeamConcrete.CementClasses = 1
    Public DryingHumidity As Double = 100
    Public DesignCode As JalmeTra.DesignCode
    Public DeltaFtdMy, DeltaFtdMz, DeltaFTZ, DeltaFTY, EIzNonCracked, EIzCracked, EIyNonCracked, EIyCracked, EIyEffective, EIzEffective, StiffnessRatioY, StiffnessRatioZ As Double
    Public SigmaSY, SigmaSZ, SigmaCY, SigmaCZ, SigmaClimitCharacteristic, SigmaClimitQuasiPermanent, SigmaSlimitCharacteristic, CrackingMomentY, CrackingMomentZ As Double
    Public CrackedNeutralAxisY, CrackedNeutralAxisZ As Double
    Public URCrackingY As Double = -1
    Public URCrackingZ As Double = -1
    Public CrackWidthY, CrackWidthZ As Double
    Public ShortTermLoad As Boolean = False
    Public SteelModel As SteelModels = SteelModels.Hardening
    Public DucktilityClass As String = "A"
    Public ReinforcementForce, ReinforcementMoment, ConcreteForce, ConcreteMoment As Double
    Public BucklingLenghtY As Double = 0
    Public BucklingLenghtZ As Double = 0
    Public BucklingTypeY As Integer = 0
    Public BucklingTypeZ As Integer = 0
    Public CreepCoefficient As Double = 3
    Public DryingTime As Double = 30
    Public dryingOutside As Boolean = True
    Public UseSecondOrderEffects As Boolean = False
    Public UseManualBucklingLenghtY As Boolean = False
    Public UseManualBucklingLenghtZ As Boolean = False
    Public ManualBucklingLenghtY As Double = 1
    Public ManualBucklingLenghtZ As Double = 1
    Public SecondOrderMomentY As Double = 0
    Public SecondOrderMomentZ As Double = 0
    Public URConcreteCover As Double
    Public URShearY As Double = -1
    Public URShearZ As Double = -1
    Public URShearZwithoutShearReinforcement, URShearYwithoutShearReinforcement As Double
    Public URMinimumReinforcementY, URminimumReinforcementZ As Double
    Public URMinimumShearReinforcementY, URminimumShearReinforcementZ As Double
    Public URConcreteStressYCharacteristic, URConcreteStressZCharacteristic, URConcreteStressYQuasiPermanent, URConcreteStressZQuasiPermanent, URReinforcementStressYCharacteristic, URReinforcementStressZCharacteristic As Double
    'max spacing
    Public URsmaxSpacingY, URsmaxSpacingZ As Double
    Public URZ As Double = 0
    Public URY As Double = 0
    Public URZM As Double = 0
    Public URYM As Double = 0
    Public URNormalForce As Double = 0
    Public URYZ As Double = -1
    Public URTorsion As Double
    Public NonCrackedNeutralAxisY, NonCrackedNeutralAxisZ As Double
    Public AsMinY, AsMinZ, AsY, AsZ, AsWMinY, AswMinZ, AswY, AswZ As Double
    Public maxShearSpacingY, maxShearSpacingZ As Double
    Public smaxZ, smaxY As Double
    Public TensionRenforcementStress As Double
    Public StartSupportWidth As Double
    Public EndSupportWidth As Double

    Public ReadOnly Property EcmWithCreep() As Double
        Get
            ' Long-term modulus reduced by creep; with the default CreepCoefficient of 3, an Ecm
            ' of 30000 becomes 7500. It is used by the WithCreep concrete models.
            Return Ecm / (1.0 + CreepCoefficient)
        End Get
    End Property

    Public Sub GenerateStrips()

        ' Both lists are cleared first so that repeated calls rebuild the strips instead of
        ' appending to them.
        StripsY.Clear()
        StripsZ.Clear()

        Dim x As Double = 0
        Dim width As Double
        Dim i As Integer

        Dim deltaZ As Double
        Dim deltaY As Double

        ' deltaY comes from h and drives StripsZ, while deltaZ comes from w and drives StripsY.
        deltaY = Section.h / NumberOfStrips
        deltaZ = Section.w / NumberOfStrips

        For i = 0 To NumberOfStrips - 1
            ' Strip centres start half a strip past -enZ. For example, h = 0.5 and enZ = 0.25 give
            ' centres from -0.245 to 0.245 in steps of 0.01.
            x = -Section.enZ + 0.5 * deltaY + i * deltaY
            Dim mystrip As New Strip
            width = SolveSectionWidth(1, x)
            ' The area is the width at the centre times the strip thickness, a midpoint
            ' approximation that ignores how the width changes inside the strip.
            mystrip.A = width * deltaY
            mystrip.Width = width
            mystrip.x = x
            StripsZ.Add(mystrip)
        Next

        For i = 0 To NumberOfStrips - 1
            x = -Section.enY + 0.5 * deltaZ + i * deltaZ
            Dim mystrip As New Strip
            width = SolveSectionWidth(2, x)
            mystrip.A = width * deltaZ
            mystrip.Width = width
            mystrip.x = x
            StripsY.Add(mystrip)
        Next


    End Sub

    ''' <summary>
    ''' Cuts the outline with a line at level x and sums the lengths between pairs of crossings.
    ''' Axis 1 treats the y coordinate as the level and interpolates x, and Axis 2 swaps the two
    ''' coordinates.
    ''' </summary>
    Public Function SolveSectionWidth(Axis As Integer, x As Double)

        Dim xmin As Double
        Dim xmax As Double
        Dim ymin As Double
        Dim ymax As Double
        Dim Count As Integer = 0
        Dim xminfound As Boolean = False
        Dim xmaxfound As Boolean = False
        Dim xminvalue, xmaxvalue As Double
        Dim ytemp As Double
        Dim thicknes As Double
        For Each itm As JalmeTra.clsSegment In Section.Shape.Segments

            If Axis = 1 Then
                ' Each segment is oriented so that (xmin, ymin) is its lower end along the level
                ' coordinate, which the interval test and the interpolation below rely on.
                If itm.StartPoint.y >= itm.EndPoint.y Then
                    xmin = itm.EndPoint.x
                    ymin = itm.EndPoint.y
                    xmax = itm.StartPoint.x
                    ymax = itm.StartPoint.y
                Else
                    xmin = itm.StartPoint.x
                    ymin = itm.StartPoint.y
                    xmax = itm.EndPoint.x
                    ymax = itm.EndPoint.y
                End If
            End If

            If Axis = 2 Then
                If itm.StartPoint.x >= itm.EndPoint.x Then
                    xmin = itm.EndPoint.y
                    ymin = itm.EndPoint.x
                    xmax = itm.StartPoint.y
                    ymax = itm.StartPoint.x
                Else
                    xmin = itm.StartPoint.y
                    ymin = itm.StartPoint.x
                    xmax = itm.EndPoint.y
                    ymax = itm.EndPoint.x
                End If
            End If

            ' Segments lying parallel to the cut line are skipped, which also avoids a division by
            ' zero in the interpolation.
            If Math.Abs(ymin - ymax) > 10 ^ -10 Then
                ' The half-open interval (ymin, ymax] makes a cut through a shared vertex count
                ' once, not once for each of the two segments meeting there.
                If x <= ymax And x > ymin Then
                    ' Linear interpolation along the segment: from (0, 0) to (0.3, 0.6) with x =
                    ' 0.2 gives 0.3 × 0.2 / 0.6 = 0.1.
                    ytemp = xmin + (xmax - xmin) * ((x - ymin) / (ymax - ymin))
                    If Not xminfound Then
                        xminfound = True
                        xminvalue = ytemp
                    Else
                        xmaxfound = True
                        xmaxvalue = ytemp
                    End If

                End If
            End If

            ' Crossings are paired in segment order rather than sorted, and each pair adds its
            ' gap. A 0.3 wide rectangle gives crossings 0 and 0.3, so 0.3, and a hollow shape adds
            ' its two wall widths.
            If xminfound And xmaxfound Then
                thicknes = thicknes + Math.Abs(xmaxvalue - xminvalue)
                xminfound = False
                xmaxfound = False
            End If
        Next

        ' Returns 0 when no pair of crossings is found, for example when x lies outside the
        ' outline.
        Return thicknes
    End Function


    ''' <summary>
    ''' Maps a steel strain to a stress in Pa with the sign kept, following the law selected by
    ''' SteelModel. It returns 0 if SteelModel matches none of the three branches.
    ''' </summary>
    Public Function GiveReinforcementStress(ByVal strain As Double) As Double
        Dim strainy, fy As Double

        ' Design yield strain is fy / E. For example, Re = 500, gamma 1.15 and E = 200e9 give fy =
        ' 434.8e6 Pa and strainy = 0.002174.
        strainy = RebarMaterial.Re * 10 ^ 6 / DesignCode.GammaReinforcement / RebarMaterial.E
        fy = RebarMaterial.Re / DesignCode.GammaReinforcement * 10 ^ 6  'Pa

        If SteelModel = SteelModels.EPP Then
            If Math.Abs(strain) < strainy Then GiveReinforcementStress = RebarMaterial.E * strain
            ' strain / |strain| supplies the sign, and a zero strain always takes the elastic
            ' branch, so this line never divides by zero.
            If Math.Abs(strain) >= strainy Then GiveReinforcementStress = fy * (strain / Math.Abs(strain))
        End If

        If SteelModel = SteelModels.Hardening Then
            If Math.Abs(strain) < strainy Then GiveReinforcementStress = RebarMaterial.E * strain
            ' Past yield, the stress rises linearly from fy at strainy to ft at the ultimate
            ' strain of the ductility class. For class A, a strain of 0.01 gives 434.8 + 0.3429 ×
            ' 21.74 ≈ 442.3 MPa.
            If Math.Abs(strain) >= strainy Then
                Dim ftfy As Double = GiveFtFy()
                Dim et As Double = GiveUltimateStrain()
                Dim ft As Double = ftfy * RebarMaterial.Re * 10 ^ 6 / DesignCode.GammaReinforcement

                If strain > 0 Then GiveReinforcementStress = fy + (Math.Abs(strain) - strainy) / (et - strainy) * (ft - fy)
                If strain < 0 Then GiveReinforcementStress = -fy - (Math.Abs(strain) - strainy) / (et - strainy) * (ft - fy)
            End If
        End If

        If SteelModel = SteelModels.Linear Then
            GiveReinforcementStress = RebarMaterial.E * strain
        End If
    End Function

    Public Function GiveDesingYieldStrain() As Double
        Dim strainy As Double

        strainy = RebarMaterial.Re * 10 ^ 6 / DesignCode.GammaReinforcement / RebarMaterial.E

        Return strainy
    End Function

    ''' <summary>
    ''' Unlike GiveReinforcementStress, this result is not multiplied by 10^6, so it stays in the
    ''' units of Re.
    ''' </summary>
    Public Function GiveDesingYieldStress() As Double
        Dim fy As Double

        fy = RebarMaterial.Re / DesignCode.GammaReinforcement

        Return fy
    End Function


    ''' <summary>
    ''' Strain to stress with compression negative. In the parabola model, tension gives 0, strains
    ''' up to ec2 follow fcd·(1-(1-eps/ec2)^n), and larger strains give a plateau at -fcd. For
    ''' example, with n = 2, strain -0.001 and ec2 = 0.002, the stress is -0.75·fcd.
    ''' </summary>
    Private Function GiveConcreteStress(ByVal strain As Double) As Double

        If ConcreteModel = ConcreteModels.CompressionParabola Then
            Dim eps As Double = -strain
            If eps <= 0 Then GiveConcreteStress = 0
            If eps > 0 And eps <= ec2 Then
                GiveConcreteStress = -fcd * 10 ^ 6 * (1 - (1 - eps / ec2) ^ n)
            End If
            If eps > ec2 Then
                GiveConcreteStress = -fcd * 10 ^ 6
            End If
        End If

        ' The linear models multiply strain by Ecm, or by EcmWithCreep for the creep variants,
        ' without the 10^6 factor applied to fcd. The fully cracked variants then discard any
        ' tensile stress.
        If ConcreteModel = ConcreteModels.LinearNonCracked Or ConcreteModel = ConcreteModels.LinearFullyCracked Or ConcreteModel = ConcreteModels.LinearNonCrackedWithCreep Or ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep Then
            Dim Ecement As Double = Ecm
            If ConcreteModel = ConcreteModels.LinearNonCrackedWithCreep Or ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep Then Ecement = EcmWithCreep
            GiveConcreteStress = Ecement * strain
            If ConcreteModel = ConcreteModels.LinearFullyCracked Or ConcreteModel = ConcreteModels.LinearFullyCrackedWithCreep Then
                If GiveConcreteStress > 0 Then GiveConcreteStress = 0
            End If
        End If

    End Function

    Public Function GiveUltimateStrain() As Double
        Dim ultimatestrain As Double

        ' Classes other than A, B and C fall through and return 0.
        Select Case DucktilityClass
            Case "A" : ultimatestrain = 0.025
            Case "B" : ultimatestrain = 0.05
            Case "C" : ultimatestrain = 0.075
        End Select

        Return ultimatestrain
    End Function

    Public Function GiveSteelUltimateDesingStrain() As Double
        Dim ultimacedesingsrain As Double

        ' Annexes 0 and 2 use 90 % of the class strain (0.0225 for class A), annex 1 uses a fixed
        ' 0.01, and any other annex returns 0.
        If DesignCode.NationalAnnex = 0 Or DesignCode.NationalAnnex = 2 Then ultimacedesingsrain = GiveUltimateStrain() * 0.9
        If DesignCode.NationalAnnex = 1 Then ultimacedesingsrain = 0.01

        Return ultimacedesingsrain
    End Function

    Public Function GiveFtFy() As Double
        Dim ftfy As Double

        ' Ratio of tensile strength to yield strength used by the hardening branch; any unknown
        ' class gives 0.
        Select Case DucktilityClass
            Case "A" : ftfy = 1.05
            Case "B" : ftfy = 1.08
            Case "C" : ftfy = 1.15
        End Select

        Return ftfy
    End Function

    ''' <summary>
    ''' Crack width limit chosen by national annex and exposure class. For Recomended and Sweden,
    ''' Phi at or below the threshold selects the stricter value, so XC3 gives 0.0003 at Phi 0.004
    ''' and 0.0004 at the default 0.012.
    ''' </summary>
    Public Function GiveWMax(Optional ByVal Phi As Double = 0.012) As Double
        Select Case DesignCode.NationalAnnex
            Case JalmeTra.DesignCode.NationalAnnexes.Finland
                Select Case ExposureClass
                    Case JalmeTra.DesignCode.ExposureClasses.X0, JalmeTra.DesignCode.ExposureClasses.XC1
                        Return 0.0004
                    Case JalmeTra.DesignCode.ExposureClasses.XC2, JalmeTra.DesignCode.ExposureClasses.XC3, JalmeTra.DesignCode.ExposureClasses.XC4
                        Return 0.0003
                    Case JalmeTra.DesignCode.ExposureClasses.XD1, JalmeTra.DesignCode.ExposureClasses.XD2, JalmeTra.DesignCode.ExposureClasses.XS1, JalmeTra.DesignCode.ExposureClasses.XS2, JalmeTra.DesignCode.ExposureClasses.XS3
                        Return 0.0003
                End Select
            Case JalmeTra.DesignCode.NationalAnnexes.Norway
                Select Case ExposureClass
                    Case JalmeTra.DesignCode.ExposureClasses.X0, JalmeTra.DesignCode.ExposureClasses.XC1
                        Return 0.0004
                    Case JalmeTra.DesignCode.ExposureClasses.XC2, JalmeTra.DesignCode.ExposureClasses.XC3, JalmeTra.DesignCode.ExposureClasses.XC4, JalmeTra.DesignCode.ExposureClasses.XD1, JalmeTra.DesignCode.ExposureClasses.XS1
                        Return 0.0003
                    Case JalmeTra.DesignCode.ExposureClasses.XD2, JalmeTra.DesignCode.ExposureClasses.XS2, JalmeTra.DesignCode.ExposureClasses.XS3
                        Return 0.0002
                End Select
            Case JalmeTra.DesignCode.NationalAnnexes.Recomended, JalmeTra.DesignCode.NationalAnnexes.Sweden
                Select Case ExposureClass
                    Case JalmeTra.DesignCode.ExposureClasses.X0
                        Return 0.0005
                    Case JalmeTra.DesignCode.ExposureClasses.XC1
                        Return IIf(Phi <= 0.0045, 0.00045, 0.0005)
                    Case JalmeTra.DesignCode.ExposureClasses.XC2
                        Return IIf(Phi <= 0.004, 0.0004, 0.00045)
                    Case JalmeTra.DesignCode.ExposureClasses.XC3, JalmeTra.DesignCode.ExposureClasses.XC4
                        Return IIf(Phi <= 0.004, 0.0003, 0.0004)
                    Case JalmeTra.DesignCode.ExposureClasses.XD1, JalmeTra.DesignCode.ExposureClasses.XD2, JalmeTra.DesignCode.ExposureClasses.XS1, JalmeTra.DesignCode.ExposureClasses.XS2
                        Return IIf(Phi <= 0.004, 0.0002, 0.0003)
                    Case JalmeTra.DesignCode.ExposureClasses.XD3, JalmeTra.DesignCode.ExposureClasses.XS3
                        Return IIf(Phi <= 0.004, 0.00015, 0.0002)
                End Select
        End Select
        ' Reached for combinations not listed above, such as Finland with XD3.
        Return 0

    End Function

    Public Sub CalculateEcm()
        Dim myAgregate As Double
        ' The aggregate factor (1.2, 1, 0.9 or 0.7 for Agregate 3, 0, 1 or 2) depends only on
        ' Agregate, since both branches assign the same values.
        If DesignCode.NationalAnnex = 1 Or DesignCode.NationalAnnex = 0 Or DesignCode.NationalAnnex = 2 Then
            If Agregate = 3 Then myAgregate = 1.2
            If Agregate = 0 Then myAgregate = 1
            If Agregate = 1 Then myAgregate = 0.9
            If Agregate = 2 Then myAgregate = 0.7
        Else
            If Agregate = 3 Then myAgregate = 1.2
            If Agregate = 0 Then myAgregate = 1
            If Agregate = 1 Then myAgregate = 0.9
            If Agregate = 2 Then myAgregate = 0.7
        End If
        ' fcm must be refreshed first. Because fcm = (fck+8)·Bcct, the ratio below reduces to
        ' Bcct^0.3, so at 28 days Ecm equals the factor times Material.E.
        Calculatefcm()
        Dim dummyfck As Double = Material.fck + 8
        Ecm = myAgregate * (fcm / dummyfck) ^ 0.3 * Material.E
    End Sub

    Public Sub Calculatefcd()

        ' Any other annex value leaves AlphaCC unchanged from its last value.
        If DesignCode.NationalAnnex = 0 Then AlphaCC = 1
        If DesignCode.NationalAnnex = 1 Then AlphaCC = 0.85
        If DesignCode.NationalAnnex = 2 Then AlphaCC = 1

        Calculatefcm()
        ' Before 28 days, the age-adjusted fcm-8 replaces the nominal fck in both fck and fcd.
        ' Otherwise, fck = 30 with gamma 1.5 and annex 1 gives fcd = 30 × 0.85 / 1.5 = 17.
        If DryingTime < 28 Then
            fcd = (fcm - 8) * AlphaCC / DesignCode.GammaConcrete
            fck = fcm - 8
        Else
            fcd = Material.fck * AlphaCC / DesignCode.GammaConcrete
            fck = Material.fck
        End If

    End Sub

    Public Sub Calculatefcm()
        Dim dummyt As Double = Material.fck + 8
        Dim dummyBcct As Double = CalculateBcct()
        ' (fck+8)·Bcct, so it equals fck+8 at 28 days, since Bcct is 1 there.
        fcm = dummyt * dummyBcct
    End Sub


    Public Sub Calculatefctm()
        Dim dummyBcct As Double = CalculateBcct()
        Dim dummyexponent As Double
        ' The age factor is applied fully before 28 days and with exponent 2/3 from 28 days on.
        If DryingTime < 28 Then dummyexponent = 1
        If DryingTime >= 28 Then dummyexponent = 0.6666666666666666
        fctm = Material.fctm * dummyBcct ^ dummyexponent
    End Sub

    Public Function CalculateBcct()
        Dim CementType As Double
        Dim t As Double = DryingTime

        If CementClass = 2 Then CementType = 0.2
        If CementClass = 1 Then CementType = 0.25
        If CementClass = 0 Then CementType = 0.38

        ' exp(s·(1-√(28/t))) with s = 0.2, 0.25 or 0.38 for cement classes 2, 1 and 0. A class 1
        ' cement at t = 7 gives exp(-0.25) ≈ 0.779. The value is 1 at 28 days and above 1 after
        ' that.
        CalculateBcct = Math.Exp(CementType * (1 - (28 / t) ^ 0.5))
    End Function
    Public Sub Calculatefctd()

        If DesignCode.NationalAnnex = 0 Then AlphaCT = 1
        If DesignCode.NationalAnnex = 1 Then AlphaCT = 1
        If DesignCode.NationalAnnex = 2 Then AlphaCT = 1


        Calculatefctm()
        ' For example, fctm = 2.9 with gamma 1.5 gives fctd = 0.7 × 2.9 / 1.5 ≈ 1.353.
        fctd = AlphaCT * 0.7 * fctm / DesignCode.GammaConcrete
    End Sub

    Public Sub Calculatefctmfl()
        Calculatefctm()
        ' Each axis uses its own depth, and the result is floored at fctm. For example, h = 0.4
        ' gives 1.2·fctm, and any depth of 0.6 or more gives fctm.
        fctmflY = (1.6 - Section.h) * fctm
        fctmflZ = (1.6 - Section.w) * fctm
        If fctmflY < fctm Then fctmflY = fctm
        If fctmflZ < fctm Then fctmflZ = fctm
    End Sub


    Public Sub PrintVerificationBar(ByVal Verified As Boolean, ByVal Message As String)
        If Verified Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")
            WriteToReport("<tr><td height='55'><img src='" & BrimevioFileIO.clsPaths.GetResourcesPath() & "Report\OK.png' height='50' alt='OK'></td>")
            WriteToReport("<td><i>" & LDB.GiveLine(63) & ": <i>" + Message & "</i></td></tr>")
            WriteToReport("</table>")
        End If

        If Verified = False Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='5' cellspacing='0' style='border-top-style: solid; border-bottom-style: solid; border-width: 1px; border-color: #000000'>")
            WriteToReport("<tr><td height='55'><img src='" & BrimevioFileIO.clsPaths.GetResourcesPath() & "Report\NotOK.png' height='50' alt='NOTOK'></td>")
            WriteToReport("<td><i>" & LDB.GiveLine(64) & ": <i>" + Message & "</i></td></tr>")
            WriteToReport("</table>")
        End If
    End Sub

End Class
