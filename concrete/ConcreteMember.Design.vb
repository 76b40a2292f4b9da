Imports System.Math
Imports JalmeTra
Imports ZenneVan
Imports BrimevioFileIO

Partial Public Class ConcreteMember

    ''' <summary>
    ''' Designs the member at every calculation point of every load combination with one
    ''' ConcreteSection. ULS and accidental combinations give bending with axial force (with
    ''' second-order effects under compression), shear, torsion, stirrup spacing and minimum
    ''' reinforcement; the SLS combinations give stiffness, crack widths, stresses and, through
    ''' CalculateDeformations, the deflections. The per-point arrays keep the worst ratio of all
    ''' combinations and each Max... field the governing value, combination and point. UR is the
    ''' largest ratio; DesignFor, WeakestDirection and WeakestCombination name the check it comes
    ''' from. With PrintReport the summary is written to SimpleReportPath (a new GUID name) and the
    ''' summary followed by the governing checks in detail to ReportPath, both in ReportFolder.
    ''' Results(n) and DesignCode.LoadCombinations(n) must describe the same combination, and
    ''' Beam.TopBars/BottomBars must hold one entry per point (GetRebarsByPoint).
    ''' </summary>
    Public Sub Design(ByVal PrintReport As Boolean)
        ' Without results there is nothing to design. The guard must come before ClearUsageRatios,
        ' which reads Results(0). Because it exits before both clear calls, the ratios and maxima
        ' from any earlier run stay as they were.
        If Beam.Results.Count = 0 Then Exit Sub
        ' Both resets must run before the first TrackRatio, which only ever raises values.
        ' ClearUsageRatios sizes the per-point arrays from the force points of the first result.
        ' ClearMaximumValues zeroes the governing values and empties the lists that later steps
        ' append to.
        ClearUsageRatios()
        ClearMaximumValues()

        ' A new section object is built on each run. Printing stays off through all per-point
        ' checks, so nothing reaches the report until WriteReports switches it on.
        CrossSection = New ConcreteSection
        CrossSection.PrintReport = False
        CrossSection.LDB = LDB
        CrossSection.DesignCode = DesignCode
        CrossSection.ReportFolder = ReportFolder
        CrossSection.ShearConcreteCompressionAngle = Beam.Theta
        CrossSection.DryingTime = Beam.DryingTime
        CrossSection.Material = Beam.Material
        CrossSection.RebarMaterial = Beam.RebarMaterial
        CrossSection.DucktilityClass = Beam.DuctilityClass
        CrossSection.ExposureClass = Beam.ExposureClass
        ' The UI stores the check box as CInt(Boolean), so True arrives as -1.
        CrossSection.ShortTermLoad = (Beam.ShortTermLoad <> 0)
        CrossSection.dryingOutside = Beam.DryingOutside
        CrossSection.CementClass = Beam.CementClass
        CrossSection.Agregate = Beam.Agregate
        CrossSection.ConcreteCover = Beam.ConcreteCover
        CrossSection.Section = Beam.Section
        CrossSection.Lenght = Beam.Length
        CrossSection.ShearWithConcentratedLoad = Beam.ShearWithConcentratedLoad
        CrossSection.NumberOfColumnsY = Beam.NumberOfColumnsY
        CrossSection.NumberOfColumnsZ = Beam.NumberOfColumnsZ
        CrossSection.BucklingLenghtY = Beam.BucklingLenghtY
        CrossSection.BucklingLenghtZ = Beam.BucklingLenghtz
        CrossSection.BucklingTypeY = Beam.BucklingTypeY
        CrossSection.BucklingTypeZ = Beam.BucklingTypeZ
        CrossSection.UseManualBucklingLenghtY = Beam.UseManualBucklingLenghtY
        CrossSection.UseManualBucklingLenghtZ = Beam.UseManualBucklingLenghtZ
        CrossSection.ManualBucklingLenghtY = Beam.ManualBucklingLenghtY
        CrossSection.ManualBucklingLenghtZ = Beam.ManualBucklingLenghtZ
        CrossSection.InterationOutputFile = InterationOutputFile
        ' These calls run once per Design, after every member property above is set and before any
        ' point is loaded. The per-point steps further down only change forces, rebars, moments
        ' and position on the section.
        CrossSection.Calculatefcd()
        CrossSection.Calculatefctd()
        CrossSection.Calculatefcm()
        CrossSection.Calculatefctmfl()
        CrossSection.CalculateEcm()
        CrossSection.GenerateStrips()
        CrossSection.CalculateCreepCoefficientAndStrenght(True)

        ' BearingChecks is rebuilt first because CalculateDesignMoments reads it on the next step.
        ' The section receives the same list object, not a copy.
        GenerateBearingChecks()
        CrossSection.BearingChecks = BearingChecks
        ' Moments rounded over the bearings; the ULS checks and the deflections both use them.
        CalculateDesignMoments()

        ' Cover does not depend on the loads, only on the bars present at each point.
        For PointNumber As Integer = 0 To Beam.Results(0).ForcePoints.Count - 1
            ' Only the bars at each point are set here; no forces are loaded. The point count
            ' comes from the first result, which matches the size of URConcreteCover. With <=, a
            ' later point with an equal ratio becomes the governing one.
            CrossSection.Rebars = Beam.GetRebarsByPoint(PointNumber)
            CrossSection.CalculateConcreteCover(False)
            URConcreteCover(PointNumber) = CrossSection.URConcreteCover
            If MaxURConcreteCoverValue <= CrossSection.URConcreteCover Then
                MaxURConcreteCoverValue = CrossSection.URConcreteCover
                MaxURConcreteCoverPoint = PointNumber
            End If
        Next

        ' CombinationNumber advances once per result, in step with DesignCode.LoadCombinations. It
        ' also indexes every per-combination array and list filled below.
        Dim CombinationNumber As Integer = 0
        For Each oResult As clsBeamResults In Beam.Results
            Dim oCombination As clsLoadCombination = DesignCode.LoadCombinations(CombinationNumber)
            Dim lct As clsLoadCombination.CombinationTypes = oCombination.CombinationType

            ' Largest compression and largest moments of the combination: second-order effects
            ' and the shift of the moment line by shear (capped at the largest moment) read them.
            For PointNumber As Integer = 0 To oResult.ForcePoints.Count - 1
                ' MaxNormalForce starts at zero after the ReDim, so only negative (compressive)
                ' forces are kept. Example: forces -50, 20 and -120 leave -120. A combination with
                ' only tension keeps 0, and RunULSChecks then skips second-order effects.
                If oResult.ForcePoints(PointNumber).Vector.i < MaxNormalForce(CombinationNumber) Then MaxNormalForce(CombinationNumber) = oResult.ForcePoints(PointNumber).Vector.i
                ' The moment maxima are taken from the raw MomentPoints, not the rounded design
                ' moments, and keep their sign. This loop runs over the ForcePoints count but
                ' indexes MomentPoints, so each result needs at least as many moment points as
                ' force points.
                If Abs(oResult.MomentPoints(PointNumber).Vector.j) > Abs(MaxMomentY(CombinationNumber)) Then MaxMomentY(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.j
                If Abs(oResult.MomentPoints(PointNumber).Vector.k) > Abs(MaxMomentZ(CombinationNumber)) Then MaxMomentZ(CombinationNumber) = oResult.MomentPoints(PointNumber).Vector.k
            Next
            ' SetCrossSectionForces sets the same three values again at every point. These
            ' assignments only matter until the first point is loaded.
            CrossSection.MaxNormalForce = MaxNormalForce(CombinationNumber)
            CrossSection.MaxMomentY = MaxMomentY(CombinationNumber)
            CrossSection.MaxMomentZ = MaxMomentZ(CombinationNumber)

            ' These lists are created for every combination. A non-SLS combination leaves them
            ' empty, but they are still appended below.
            Dim ListStiffnessY As New List(Of Double)
            Dim ListStiffnessZ As New List(Of Double)
            Dim ListStiffnessRatioY As New List(Of Double)
            Dim ListStiffnessRatioZ As New List(Of Double)
            Dim ListCrackWidthY As New List(Of Double)
            Dim ListCrackWidthZ As New List(Of Double)
            Dim ListSigmaSY As New List(Of Double)
            Dim ListSigmaSZ As New List(Of Double)
            Dim ListSigmaCY As New List(Of Double)
            Dim ListSigmaCZ As New List(Of Double)

            If lct = clsLoadCombination.CombinationTypes.ULS Or lct = clsLoadCombination.CombinationTypes.Acc Then
                For PointNumber As Integer = 0 To oResult.ForcePoints.Count - 1
                    ' The forces must be loaded before the checks run, since every check reads the
                    ' point currently held by CrossSection. The ratios are read from CrossSection
                    ' right after, before the next point overwrites them.
                    SetCrossSectionForces(CombinationNumber, PointNumber)
                    RunULSChecks()

                    ' Each TrackRatio call raises the per-point envelope and may move the
                    ' governing value to this combination and point.
                    TrackRatio(CrossSection.URY, URY, MaxURYvalue, MaxURYCombination, MaxURYPoint, CombinationNumber, PointNumber)
                    TrackRatio(CrossSection.URZ, URZ, MaxURZvalue, MaxURZCombination, MaxURZPoint, CombinationNumber, PointNumber)
                    TrackRatio(CrossSection.URYZ, URYZ, MaxURYZValue, MaxURYZCombination, MaxURYZPoint, CombinationNumber, PointNumber)
                    TrackRatio(CrossSection.URNormalForce, URNormalForce, MaxURNormalForceValue, MaxURNormalForceCombination, MaxURNormalForcePoint, CombinationNumber, PointNumber)
                    ' The per-point second-order moments keep the signed value of largest
                    ' magnitude. The two Max fields keep only magnitudes. RunULSChecks zeroes both
                    ' moments first, so a combination without compression contributes 0 here.
                    If Abs(CrossSection.SecondOrderMomentY) > Abs(SecondOrderMomentY(PointNumber)) Then SecondOrderMomentY(PointNumber) = CrossSection.SecondOrderMomentY
                    If Abs(CrossSection.SecondOrderMomentZ) > Abs(SecondOrderMomentZ(PointNumber)) Then SecondOrderMomentZ(PointNumber) = CrossSection.SecondOrderMomentZ
                    If Abs(CrossSection.SecondOrderMomentY) > MaxSecondOrderMomentY Then MaxSecondOrderMomentY = Abs(CrossSection.SecondOrderMomentY)
                    If Abs(CrossSection.SecondOrderMomentZ) > MaxSecondOrderMomentZ Then MaxSecondOrderMomentZ = Abs(CrossSection.SecondOrderMomentZ)

                    ' Axis 1 is the ShearZ check and axis 2 the ShearY check. ShearRatio chooses
                    ' between the stirrup result and the concrete-only result using the bars at
                    ' the current point.
                    Dim ShearRatioZ As Double = ShearRatio(1)
                    Dim ShearRatioY As Double = ShearRatio(2)
                    TrackRatio(ShearRatioZ, URshearZ, MaxURshearZvalue, MaxURshearZCombination, MaxURshearZPoint, CombinationNumber, PointNumber)
                    TrackRatio(ShearRatioY, URshearY, MaxURshearYvalue, MaxURshearYCombination, MaxURshearYPoint, CombinationNumber, PointNumber)
                    TrackRatio(CrossSection.URTorsion, URTorsion, MaxURTorsionValue, MaxURTorsionCombination, MaxURTorsionPoint, CombinationNumber, PointNumber)

                    ' HasStirrups reads the rebars that SetCrossSectionForces just set for this
                    ' point. At points without stirrups the spacing and minimum-stirrup arrays and
                    ' maxima stay untouched, at zero unless another point raised them.
                    If HasStirrups() Then
                        TrackRatio(CrossSection.URsmaxSpacingZ, URsmaxSpacingZ, URsmaxSpacingZValue, URsmaxSpacingZCombination, URsmaxSpacingZPoint, CombinationNumber, PointNumber)
                        TrackRatio(CrossSection.URsmaxSpacingY, URsmaxSpacingY, URsmaxSpacingYValue, URsmaxSpacingYCombination, URsmaxSpacingYPoint, CombinationNumber, PointNumber)
                        TrackRatio(CrossSection.URMinimumShearReinforcementY, URMinimumShearReinforcementY, MaxURMinimumShearReinforcementYValue, MaxURMinimumShearReinforcementYCombination, MaxURMinimumShearReinforcementYPoint, CombinationNumber, PointNumber)
                        TrackRatio(CrossSection.URminimumShearReinforcementZ, URMinimumShearReinforcementZ, MaxURMinimumShearReinforcementZValue, MaxURMinimumShearReinforcementZCombination, MaxURMinimumShearReinforcementZPoint, CombinationNumber, PointNumber)
                    End If
                    ' Minimum longitudinal reinforcement is tracked at every ULS point, with or
                    ' without stirrups.
                    TrackRatio(CrossSection.URMinimumReinforcementY, URMinimumReinforcementY, MaxURMinimumReinforcementYValue, MaxURMinimumReinforcementYCombination, MaxURMinimumReinforcementYPoint, CombinationNumber, PointNumber)
                    TrackRatio(CrossSection.URminimumReinforcementZ, URMinimumReinforcementZ, MaxURMinimumReinforcementZValue, MaxURMinimumReinforcementZCombination, MaxURMinimumReinforcementZPoint, CombinationNumber, PointNumber)
                Next
            End If

            ' All three SLS types share this branch. The loop runs over moment points, yet
            ' SetCrossSectionForces indexes ForcePoints with the same number, so the SLS results
            ' need at least as many force points as moment points.
            If lct = clsLoadCombination.CombinationTypes.SLS_characteristic Or lct = clsLoadCombination.CombinationTypes.SLS_frequent Or lct = clsLoadCombination.CombinationTypes.SLS_quasipermanent Then
                ' One entry per moment point, as CalculateDeformations reads the stiffness lists.
                For PointNumber As Integer = 0 To oResult.MomentPoints.Count - 1
                    SetCrossSectionForces(CombinationNumber, PointNumber)
                    RunSLSChecks(lct)
                    ' The values are added before the bound check below. This keeps each list at
                    ' exactly one entry per moment point even where the per-point arrays are
                    ' shorter.
                    ListStiffnessY.Add(CrossSection.EIyEffective)
                    ListStiffnessZ.Add(CrossSection.EIzEffective)
                    ListStiffnessRatioY.Add(CrossSection.StiffnessRatioY)
                    ListStiffnessRatioZ.Add(CrossSection.StiffnessRatioZ)
                    ListCrackWidthY.Add(CrossSection.CrackWidthY)
                    ListCrackWidthZ.Add(CrossSection.CrackWidthZ)
                    ListSigmaSY.Add(CrossSection.SigmaSY)
                    ListSigmaSZ.Add(CrossSection.SigmaSZ)
                    ListSigmaCY.Add(CrossSection.SigmaCY)
                    ListSigmaCZ.Add(CrossSection.SigmaCZ)
                    ' The per-point arrays were sized from the force points of the first result. A
                    ' point beyond their end still feeds the lists above, but it is left out of
                    ' every envelope and maximum.
                    If PointNumber > URCrackingY.Length - 1 Then Continue For

                    ' The crack width envelopes are kept separately for each SLS type. Each stores
                    ' the signed width of largest magnitude.
                    If lct = clsLoadCombination.CombinationTypes.SLS_characteristic Then
                        If Abs(CrossSection.CrackWidthY) > Abs(CrackWidthsYCh(PointNumber)) Then CrackWidthsYCh(PointNumber) = CrossSection.CrackWidthY
                        If Abs(CrossSection.CrackWidthZ) > Abs(CrackWidthsZCh(PointNumber)) Then CrackWidthsZCh(PointNumber) = CrossSection.CrackWidthZ
                        TrackRatio(CrossSection.URConcreteStressYCharacteristic, URConcreteStressYCH, MaxURConcreteStressYValueCH, MaxURConcreteStressYCombinationCH, MaxURConcreteStressYPointCH, CombinationNumber, PointNumber)
                        TrackRatio(CrossSection.URConcreteStressZCharacteristic, URConcreteStressZCH, MaxURConcreteStressZValueCH, MaxURConcreteStressZCombinationCH, MaxURConcreteStressZPointCH, CombinationNumber, PointNumber)
                        TrackRatio(CrossSection.URReinforcementStressYCharacteristic, URReinforcementStressYCH, MaxURReinforcementStressYValueCH, MaxURReinforcementStressYCombinationCH, MaxURReinforcementStressYPointCH, CombinationNumber, PointNumber)
                        TrackRatio(CrossSection.URReinforcementStressZCharacteristic, URReinforcementStressZCH, MaxURReinforcementStressZValueCH, MaxURReinforcementStressZCombinationCH, MaxURReinforcementStressZPointCH, CombinationNumber, PointNumber)
                    End If
                    If lct = clsLoadCombination.CombinationTypes.SLS_frequent Then
                        If Abs(CrossSection.CrackWidthY) > Abs(CrackWidthsYFr(PointNumber)) Then CrackWidthsYFr(PointNumber) = CrossSection.CrackWidthY
                        If Abs(CrossSection.CrackWidthZ) > Abs(CrackWidthsZFr(PointNumber)) Then CrackWidthsZFr(PointNumber) = CrossSection.CrackWidthZ
                        ' As in the footing design, the crack width ratios of the frequent
                        ' combinations are the ones that count towards UR.
                        If CrossSection.URCrackingY > URCrackingY(PointNumber) Then URCrackingY(PointNumber) = CrossSection.URCrackingY
                        ' With <=, the last equal ratio wins. MaxCrackWidthYValue is the crack
                        ' width at the governing ratio, which is not always the largest crack
                        ' width found.
                        If MaxURCrackingYValue <= CrossSection.URCrackingY Then
                            MaxURCrackingYValue = CrossSection.URCrackingY
                            MaxURCrackingYCombination = CombinationNumber
                            MaxURCrackingYPoint = PointNumber
                            MaxCrackWidthYValue = CrossSection.CrackWidthY
                        End If
                        If CrossSection.URCrackingZ > URCrackingZ(PointNumber) Then URCrackingZ(PointNumber) = CrossSection.URCrackingZ
                        If MaxURCrackingZValue <= CrossSection.URCrackingZ Then
                            MaxURCrackingZValue = CrossSection.URCrackingZ
                            MaxURCrackingZCombination = CombinationNumber
                            MaxURCrackingZPoint = PointNumber
                            MaxCrackWidthZValue = CrossSection.CrackWidthZ
                        End If
                    End If
                    ' Quasi-permanent combinations add only the concrete stress ratios; the steel
                    ' stress is checked under characteristic combinations alone.
                    If lct = clsLoadCombination.CombinationTypes.SLS_quasipermanent Then
                        If Abs(CrossSection.CrackWidthY) > Abs(CrackWidthsYQp(PointNumber)) Then CrackWidthsYQp(PointNumber) = CrossSection.CrackWidthY
                        If Abs(CrossSection.CrackWidthZ) > Abs(CrackWidthsZQp(PointNumber)) Then CrackWidthsZQp(PointNumber) = CrossSection.CrackWidthZ
                        TrackRatio(CrossSection.URConcreteStressYQuasiPermanent, URConcreteStressYQP, MaxURConcreteStressYValueQP, MaxURConcreteStressYCombinationQP, MaxURConcreteStressYPointQP, CombinationNumber, PointNumber)
                        TrackRatio(CrossSection.URConcreteStressZQuasiPermanent, URConcreteStressZQP, MaxURConcreteStressZValueQP, MaxURConcreteStressZCombinationQP, MaxURConcreteStressZPointQP, CombinationNumber, PointNumber)
                    End If
                Next
            End If
            ' Every combination adds one list, empty when it is not SLS, so the lists stay indexed
            ' like Beam.Results.
            StiffnessY.Add(ListStiffnessY)
            StiffnessZ.Add(ListStiffnessZ)
            StiffnessRatioY.Add(ListStiffnessRatioY)
            StiffnessRatioZ.Add(ListStiffnessRatioZ)
            CrackWidthsY.Add(ListCrackWidthY)
            CrackWidthsZ.Add(ListCrackWidthZ)
            SigmaSY.Add(ListSigmaSY)
            SigmaSZ.Add(ListSigmaSZ)
            SigmaCY.Add(ListSigmaCY)
            SigmaCZ.Add(ListSigmaCZ)
            CombinationNumber += 1
        Next

        ' CalculateDeformations divides the design moments by the stiffness lists just filled. It
        ' therefore must come after the combination loop, and it also sets the displacement maxima
        ' that FindWeakestComponent reads.
        CalculateDeformations()
        ' Zero marks that no value has been taken yet, so the first ratio is always kept. Example:
        ' ratios 0.4, 0.7 and 0.3 give 0.4, then 0.4, then 0.3. Empty lists from non-SLS
        ' combinations add nothing.
        For Each StiffnessRatio As List(Of Double) In StiffnessRatioY
            For Each Ratio As Double In StiffnessRatio
                If MinStiffnessRatioYValue = 0 Or Ratio < MinStiffnessRatioYValue Then MinStiffnessRatioYValue = Ratio
            Next
        Next
        For Each StiffnessRatio As List(Of Double) In StiffnessRatioZ
            For Each Ratio As Double In StiffnessRatio
                If MinStiffnessRatioZValue = 0 Or Ratio < MinStiffnessRatioZValue Then MinStiffnessRatioZValue = Ratio
            Next
        Next

        ' This must come after every maximum is final, including the displacement ones.
        FindWeakestComponent()

        ' The reports reuse CrossSection and the stored governing combinations and points, so they
        ' can only be written after the design is complete.
        If PrintReport Then
            WriteReports()
        End If
    End Sub

    ''' <summary>
    ''' Loads CrossSection with the forces, rebars and position of one point of one combination.
    ''' The moments are the ones rounded over the bearings; a moment that is zero at an end of the
    ''' member gets the small value and sign HandleMomentZeroPoints gives it.
    ''' </summary>
    Private Sub SetCrossSectionForces(ByVal CombinationNumber As Integer, ByVal PointNumber As Integer)
        ' Design calls this inside its loops and WriteReports calls it for each governing point.
        ' The combination and point must index both Beam.Results and the DesignMomentY/Z lists.
        Dim oResult As clsBeamResults = Beam.Results(CombinationNumber)
        Dim Moments As Double() = HandleMomentZeroPoints(CombinationNumber, PointNumber)
        CrossSection.Rebars = Beam.GetRebarsByPoint(PointNumber)
        CrossSection.NormalForce = oResult.ForcePoints(PointNumber).Vector.i
        CrossSection.ShearY = oResult.ForcePoints(PointNumber).Vector.j
        CrossSection.ShearZ = oResult.ForcePoints(PointNumber).Vector.k
        CrossSection.MomentX = oResult.MomentPoints(PointNumber).Vector.i
        CrossSection.MomentY = DesignMomentY(CombinationNumber)(PointNumber)
        CrossSection.MomentZ = DesignMomentZ(CombinationNumber)(PointNumber)
        ' Any design moment of magnitude 1.0 or less is replaced, not only an exact zero. For
        ' example, -0.8 is replaced by Moments(0) or Moments(1).
        If Abs(CrossSection.MomentY) <= 1.0 Then CrossSection.MomentY = Moments(0)
        If Abs(CrossSection.MomentZ) <= 1.0 Then CrossSection.MomentZ = Moments(1)
        ' The quasi-permanent moments are set to the moments of the current combination, whatever
        ' its type.
        CrossSection.QuasiPermanentMomentY = CrossSection.MomentY
        CrossSection.QuasiPermanentMomentZ = CrossSection.MomentZ
        ' The SLS maximum compression is the same per-combination value used for ULS.
        CrossSection.MaxNormalForce = MaxNormalForce(CombinationNumber)
        CrossSection.MaxNormalForceSLS = MaxNormalForce(CombinationNumber)
        CrossSection.MaxMomentY = MaxMomentY(CombinationNumber)
        CrossSection.MaxMomentZ = MaxMomentZ(CombinationNumber)
        ' The position always comes from ForcePoints, even in the SLS loop, which runs over moment
        ' points.
        CrossSection.xCoordinate = oResult.ForcePoints(PointNumber).Position
    End Sub

    ''' <summary>
    ''' True when the bars at the current point include stirrups (a spacing and a diameter).
    ''' </summary>
    Private Function HasStirrups() As Boolean
        ' Both values must be positive, so a spacing without a diameter counts as no stirrups.
        ' Because And does not short-circuit, both properties are always read.
        Return CrossSection.Rebars.ShearRebarSpacing > 0 And CrossSection.Rebars.ShearRebarDiameter > 0
    End Function

    ''' <summary>
    ''' The ULS checks at the point CrossSection holds. Torsion runs before bending because the
    ''' bending check adds the longitudinal force from torsion (DeltaFTZ/Y). Second-order moments
    ''' are taken only while the combination compresses the member.
    ''' </summary>
    Private Sub RunULSChecks()
        ' The moments are reset at every point. Otherwise a point checked without second-order
        ' effects would report the previous point's values, which Design tracks right after this
        ' call.
        CrossSection.SecondOrderMomentY = 0
        CrossSection.SecondOrderMomentZ = 0
        ' The switch depends on the largest compression of the whole combination, not the force at
        ' this point. Every point of a combination with any compression gets second-order effects.
        CrossSection.UseSecondOrderEffects = CrossSection.MaxNormalForce < 0
        If CrossSection.UseSecondOrderEffects Then CrossSection.CalculateSecondOrderEffects(Beam.SecondOrderMethod)
        CrossSection.CalculateTorsion()
        CrossSection.CalculateReinforcement(False)
        If HasStirrups() Then
            ' The shear, spacing and minimum-area checks each run for axis 1 and axis 2. Design
            ' reads URShearZ, URShearY and the matching spacing and minimum ratios afterwards.
            CrossSection.CalculateShearReinforcement(1)
            CrossSection.CalculateShearReinforcement(2)
            CrossSection.CalculateMaximumShearReinforcementSpacing(1)
            CrossSection.CalculateMaximumShearReinforcementSpacing(2)
            CrossSection.CalculateMinimumShearReinforcentAreas(1)
            CrossSection.CalculateMinimumShearReinforcentAreas(2)
        Else
            ' Without stirrups, only the concrete shear capacity is checked. The spacing and
            ' minimum-stirrup checks are skipped, which is why Design tracks those ratios only
            ' when HasStirrups is true.
            CrossSection.CalculateShearWithoutShearReinforcement(1)
            CrossSection.CalculateShearWithoutShearReinforcement(2)
        End If
        ' The minimum longitudinal reinforcement is checked for both axes whether or not there are
        ' stirrups.
        CrossSection.CalculateMinimumReinforcentAreas(1)
        CrossSection.CalculateMinimumReinforcentAreas(2)
    End Sub

    ''' <summary>
    ''' Axis 1 gives the ratio for ShearZ, axis 2 for ShearY: with stirrups from the stirrup
    ''' check, without them from the check of the concrete alone.
    ''' </summary>
    Private Function ShearRatio(ByVal Axis As Integer) As Double
        ' This reads the rebars currently on CrossSection, so it must be called after
        ' SetCrossSectionForces for the same point.
        If HasStirrups() Then
            If Axis = 1 Then Return CrossSection.URShearZ
            Return CrossSection.URShearY
        End If
        If Axis = 1 Then Return CrossSection.URShearZwithoutShearReinforcement
        Return CrossSection.URShearYwithoutShearReinforcement
    End Function

    ''' <summary>
    ''' The SLS checks at the point CrossSection holds: stiffness (for the deflections), crack
    ''' widths and steel stresses, and the stress limits of the combination type.
    ''' </summary>
    Private Sub RunSLSChecks(ByVal CombinationType As clsLoadCombination.CombinationTypes)
        ' Stiffness is computed first, then cracking for both axes. WriteReports repeats the same
        ' order when it prints the cracking check.
        CrossSection.CalculateStiffness(False)
        CrossSection.CalculateCrackingAndStresses(1)
        CrossSection.CalculateCrackingAndStresses(2)
        ' Frequent combinations get only stiffness and cracking; the stress limits apply to the
        ' characteristic and quasi-permanent types.
        If CombinationType = clsLoadCombination.CombinationTypes.SLS_characteristic Then
            CrossSection.CalculateConcreteStressCharacteristic(1)
            CrossSection.CalculateConcreteStressCharacteristic(2)
            CrossSection.CalculateSteelStressCharacteristic(1)
            CrossSection.CalculateSteelStressCharacteristic(2)
        End If
        If CombinationType = clsLoadCombination.CombinationTypes.SLS_quasipermanent Then
            CrossSection.CalculateConcreteStressQuasiPerment(1)
            CrossSection.CalculateConcreteStressQuasiPerment(2)
        End If
    End Sub

    ''' <summary>
    ''' One bearing per supported end: a support of the model gives OtherSupportWidth, a
    ''' supporting member MemberSupportWidth when set by hand, else that member's section height.
    ''' The bearing force is the largest end shear of all combinations. Widths are in mm.
    ''' </summary>
    Private Sub GenerateBearingChecks()
        ' The list is cleared first so that repeated runs do not pile up bearings. Without a model
        ' the list stays empty and the design moments equal the analysis moments.
        BearingChecks.Clear()
        If oModel Is Nothing Then Exit Sub
        ' End 0 is the start node at x = 0 and end 1 is the end node at x = Beam.Length.
        For EndNumber As Integer = 0 To 1
            Dim oNode As clsNode = Beam.StartNode
            If EndNumber = 1 Then oNode = Beam.EndNode
            If oNode Is Nothing Then Continue For
            Dim Width As Double = 0
            ' Every element attached to the node is considered, and the largest candidate width is
            ' kept.
            For Each oElement As Object In oModel.Elements
                If TypeOf oElement Is clsSupport AndAlso CType(oElement, clsSupport).TargetNode Is oNode Then
                    ' Every model support uses the same OtherSupportWidth, so the support itself
                    ' does not change the width.
                    If Beam.OtherSupportWidth > Width Then Width = Beam.OtherSupportWidth
                End If
                If TypeOf oElement Is clsBeam AndAlso oElement IsNot Beam Then
                    Dim oOther As clsBeam = CType(oElement, clsBeam)
                    ' A member in line with this one (the next piece of the same beam) is no
                    ' support; a crossing one, such as a column, is.
                    If (oOther.StartNode Is oNode Or oOther.EndNode Is oNode) AndAlso Not IsInLine(oOther) Then
                        Dim MemberWidth As Double = Beam.MemberSupportWidth
                        ' The section height is converted from metres to millimetres; for example,
                        ' h = 0.3 gives 300. The manual width is used when UseManualMemberwidth is
                        ' set or the other member has no section.
                        If Not Beam.UseManualMemberwidth And oOther.Section IsNot Nothing Then MemberWidth = oOther.Section.h * 1000
                        If MemberWidth > Width Then Width = MemberWidth
                    End If
                End If
            Next
            ' A width of zero means no support and no crossing member was found at that node, so
            ' that end gets no bearing.
            If Width <= 0 Then Continue For

            Dim oBearing As New BearingCheck
            oBearing.CheckName = "E" & (EndNumber + 1).ToString
            oBearing.XCoordinate = 0
            If EndNumber = 1 Then oBearing.XCoordinate = Beam.Length
            ' The width is converted from millimetres to metres, as used against positions along
            ' the member; for example, 300 mm becomes 0.3.
            oBearing.BearingLenght = Width * 0.001
            ' Every generated bearing is vertical, so CalculateDesignMoments reduces only the
            ' moment about Y at these points.
            oBearing.Vertical = True
            ' ConcentratedLoad starts at zero and becomes the largest ShearZ magnitude (Vector.k)
            ' at that end. Results of every combination type take part, ULS and SLS alike.
            For Each oResult As clsBeamResults In Beam.Results
                Dim EndPoint As Integer = 0
                If EndNumber = 1 Then EndPoint = oResult.ForcePoints.Count - 1
                If Abs(oResult.ForcePoints(EndPoint).Vector.k) > oBearing.ConcentratedLoad Then oBearing.ConcentratedLoad = Abs(oResult.ForcePoints(EndPoint).Vector.k)
            Next
            BearingChecks.Add(oBearing)
        Next
    End Sub

    Private Function IsInLine(ByVal oOther As clsBeam) As Boolean
        ' The length of a cross product is |a|·|b| times the sine of the angle between the
        ' vectors. The test therefore treats directions within a sine of 0.001 (about 0.06
        ' degrees), in either sense, as in line. Example: (1,0,0) and (0,0,3) give 3 > 0.003, so
        ' the members are not in line. A zero-length vector always counts as in line.
        Dim a As clsVector3D = Beam.GetMemberVector()
        Dim b As clsVector3D = oOther.GetMemberVector()
        Return clsMatrixTools.CrossProducts(a, b, False).Length <= 0.001 * a.Length * b.Length
    End Function

    ''' <summary>
    ''' Resets every maximum Design raises and empties the lists it appends to, so a second run
    ''' on the same member starts clean.
    ''' </summary>
    Private Sub ClearMaximumValues()
        ' Only the values are reset. Because TrackRatio uses <=, the matching combination and
        ' point fields are overwritten the first time a ratio of zero or more is tracked.
        UR = 0
        DesignFor = ""
        WeakestDirection = ""
        WeakestComponent = ""
        WeakestCombination = ""
        MaxURYvalue = 0 : MaxURZvalue = 0 : MaxURYZValue = 0 : MaxURNormalForceValue = 0
        MaxURshearYvalue = 0 : MaxURshearZvalue = 0 : MaxURTorsionValue = 0
        URsmaxSpacingYValue = 0 : URsmaxSpacingZValue = 0
        MaxURMinimumReinforcementYValue = 0 : MaxURMinimumReinforcementZValue = 0
        MaxURMinimumShearReinforcementYValue = 0 : MaxURMinimumShearReinforcementZValue = 0
        MaxURCrackingYValue = 0 : MaxURCrackingZValue = 0 : MaxCrackWidthYValue = 0 : MaxCrackWidthZValue = 0
        MaxURConcreteStressYValueCH = 0 : MaxURConcreteStressZValueCH = 0
        MaxURConcreteStressYValueQP = 0 : MaxURConcreteStressZValueQP = 0
        MaxURReinforcementStressYValueCH = 0 : MaxURReinforcementStressZValueCH = 0
        MaxURConcreteCoverValue = 0
        MaxSecondOrderMomentY = 0 : MaxSecondOrderMomentZ = 0
        MinStiffnessRatioYValue = 0 : MinStiffnessRatioZValue = 0
        MaxDisplacementLZ = 0 : MaxDisplacementGZ = 0 : MaxDisplacementLY = 0 : MaxDisplacementGY = 0
        ' Three slots hold the characteristic, frequent and quasi-permanent maxima, as indexed by
        ' CalculateDeformations and the report loop.
        MaxURDisplacementZValue = New Double(2) {}
        MaxURDisplacementYValue = New Double(2) {}
        ' Each of these lists gets one entry per result by Add. Clearing them keeps index n tied
        ' to Results(n) on a second run.
        For Each oList As List(Of List(Of Double)) In {StiffnessY, StiffnessZ, StiffnessRatioY, StiffnessRatioZ, CrackWidthsY, CrackWidthsZ, SigmaSY, SigmaSZ, SigmaCY, SigmaCZ, DisplacementsY, DisplacementsZ, DisplacementsGY, DisplacementsGZ, DesignMomentY, DesignMomentZ}
            oList.Clear()
        Next
    End Sub

    ''' <summary>
    ''' UR becomes the largest ratio of all checks, tested in a fixed order with a strict &lt;, so
    ''' on a tie the check tested first names the weakest component.
    ''' </summary>
    Private Sub FindWeakestComponent()
        ' UR was reset to zero, so a check whose value stays at zero never names the weakest
        ' component.
        CheckWeakest(MaxURYvalue, "M<sub>Ed</sub>", "Y", MaxURYCombination)
        CheckWeakest(MaxURZvalue, "M<sub>Ed</sub>", "Z", MaxURZCombination)
        CheckWeakest(MaxURYZValue, "M<sub>Ed</sub>", "Y&Z", MaxURYZCombination)
        CheckWeakest(MaxURNormalForceValue, "N<sub>Ed</sub>", "X", MaxURNormalForceCombination)
        CheckWeakest(MaxURshearZvalue, "V<sub>Ed</sub>", "Z", MaxURshearZCombination)
        CheckWeakest(MaxURshearYvalue, "V<sub>Ed</sub>", "Y", MaxURshearYCombination)
        CheckWeakest(MaxURTorsionValue, "T<sub>Ed</sub>", "X", MaxURTorsionCombination)
        CheckWeakest(URsmaxSpacingZValue, "s<sub>max</sub>", "Z", URsmaxSpacingZCombination)
        CheckWeakest(URsmaxSpacingYValue, "s<sub>max</sub>", "Y", URsmaxSpacingYCombination)
        CheckWeakest(MaxURMinimumReinforcementYValue, "A<sub>s,min</sub>", "Y", MaxURMinimumReinforcementYCombination)
        CheckWeakest(MaxURMinimumReinforcementZValue, "A<sub>s,min</sub>", "Z", MaxURMinimumReinforcementZCombination)
        CheckWeakest(MaxURMinimumShearReinforcementZValue, "A<sub>sw,min</sub>", "Z", MaxURMinimumShearReinforcementZCombination)
        CheckWeakest(MaxURMinimumShearReinforcementYValue, "A<sub>sw,min</sub>", "Y", MaxURMinimumShearReinforcementYCombination)
        CheckWeakest(MaxURCrackingYValue, "w<sub>k</sub>", "Y", MaxURCrackingYCombination)
        CheckWeakest(MaxURCrackingZValue, "w<sub>k</sub>", "Z", MaxURCrackingZCombination)
        CheckWeakest(MaxURConcreteStressYValueCH, "&sigma;<sub>c</sub>", "Y", MaxURConcreteStressYCombinationCH)
        CheckWeakest(MaxURConcreteStressZValueCH, "&sigma;<sub>c</sub>", "Z", MaxURConcreteStressZCombinationCH)
        CheckWeakest(MaxURConcreteStressYValueQP, "&sigma;<sub>c</sub>", "Y", MaxURConcreteStressYCombinationQP)
        CheckWeakest(MaxURConcreteStressZValueQP, "&sigma;<sub>c</sub>", "Z", MaxURConcreteStressZCombinationQP)
        CheckWeakest(MaxURReinforcementStressYValueCH, "&sigma;<sub>s</sub>", "Y", MaxURReinforcementStressYCombinationCH)
        CheckWeakest(MaxURReinforcementStressZValueCH, "&sigma;<sub>s</sub>", "Z", MaxURReinforcementStressZCombinationCH)
        ' The displacement maxima are tested in the order characteristic, frequent,
        ' quasi-permanent.
        For i As Integer = 0 To 2
            CheckWeakest(MaxURDisplacementZValue(i), "Disp", "Z", MaxURDisplacementZCombination(i))
            CheckWeakest(MaxURDisplacementYValue(i), "Disp", "Y", MaxURDisplacementYCombination(i))
        Next
        ' Cover is tested last with the same strict <, so it governs only when it is larger than
        ' every other ratio. It has no combination because it depends only on the bars.
        If UR < MaxURConcreteCoverValue Then
            UR = MaxURConcreteCoverValue
            DesignFor = "c<sub>nom</sub>"
            WeakestDirection = "-"
            WeakestCombination = "-"
        End If
    End Sub

    Private Sub CheckWeakest(ByVal Ratio As Double, ByVal Design As String, ByVal Direction As String, ByVal CombinationNumber As Integer)
        ' Any ratio above the current UR has a combination number recorded with it, which is then
        ' used to look up the name.
        If UR < Ratio Then
            UR = Ratio
            DesignFor = Design
            WeakestDirection = Direction
            WeakestCombination = clsTextConversion.NameToHtml(DesignCode.LoadCombinations(CombinationNumber).Name)
        End If
    End Sub

    ''' <summary>
    ''' Writes the summary (header, one row per check, verification bar) to a new GUID-named file,
    ''' then replays the governing checks with the report switched on and writes the whole text to
    ''' ReportFolder &amp; PictureID &amp; ".html".
    ''' </summary>
    Private Sub WriteReports()
        ' File names are appended straight to ReportFolder, so the folder path must end with a
        ' separator.
        If Not System.IO.Directory.Exists(ReportFolder) Then System.IO.Directory.CreateDirectory(ReportFolder)
        CrossSection.ReportFolder = ReportFolder
        ' The report text is cleared before printing is switched on, so the summary starts a new
        ' text rather than continuing an earlier run.
        CrossSection.ClearReport()
        CrossSection.PrintReport = True

        CrossSection.WriteToReport("<h2>" & clsTextConversion.NameToHtml(Beam.Name) & "</h2><br/>")
        CrossSection.WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
        ' The length is shown in mm; for example, 6.25 m becomes 6250 mm. Names are escaped
        ' because they are user text placed in HTML.
        CrossSection.WriteToReport("<tr><td height='" & LineHeight & "'>L = " & Math.Round(Beam.Length * 1000, 0) & " mm</td><td>" & LDB.GiveLine(9) & ": " & clsTextConversion.NameToHtml(Beam.Section.Name) & "</td></tr>")
        CrossSection.WriteToReport("<tr><td height='" & LineHeight & "'>" & clsTextConversion.NameToHtml(Beam.Material.Name) & "</td><td>" & LDB.GiveLine(12) & ": " & clsTextConversion.NameToHtml(Beam.RebarMaterial.Name) & "</td></tr>")
        CrossSection.WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(8) & " = " & Beam.ConcreteCover & " mm</td><td>" & Beam.ExposureClass.ToString & "</td></tr>")
        CrossSection.WriteToReport("</table><br/>")

        CrossSection.WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
        WriteSummaryRow("M<sub>Ed,y</sub> / M<sub>Rd,y</sub>", MaxURYvalue, MaxURYCombination, MaxURYPoint)
        WriteSummaryRow("M<sub>Ed,z</sub> / M<sub>Rd,z</sub>", MaxURZvalue, MaxURZCombination, MaxURZPoint)
        WriteSummaryRow(LDB.GiveLine(65), MaxURYZValue, MaxURYZCombination, MaxURYZPoint)
        WriteSummaryRow("N<sub>Ed</sub> / N<sub>Rd</sub>", MaxURNormalForceValue, MaxURNormalForceCombination, MaxURNormalForcePoint)
        WriteSummaryRow(LDB.GiveLine(13) & " V<sub>Ed,z</sub>", MaxURshearZvalue, MaxURshearZCombination, MaxURshearZPoint)
        WriteSummaryRow(LDB.GiveLine(13) & " V<sub>Ed,y</sub>", MaxURshearYvalue, MaxURshearYCombination, MaxURshearYPoint)
        WriteSummaryRow(LDB.GiveLine(53), MaxURTorsionValue, MaxURTorsionCombination, MaxURTorsionPoint)
        ' The crack width is shown in mm with two decimals; for example, 0.00031 becomes "0.31
        ' mm".
        WriteSummaryRow(LDB.GiveLine(21) & " w<sub>k,y</sub> = " & String.Format("{0:0.00}", MaxCrackWidthYValue * 1000) & " mm", MaxURCrackingYValue, MaxURCrackingYCombination, MaxURCrackingYPoint)
        WriteSummaryRow(LDB.GiveLine(21) & " w<sub>k,z</sub> = " & String.Format("{0:0.00}", MaxCrackWidthZValue * 1000) & " mm", MaxURCrackingZValue, MaxURCrackingZCombination, MaxURCrackingZPoint)
        For i As Integer = 0 To 2
            ' Rows appear only for SLS types that gave a positive ratio. The position is left out
            ' with -1 even though the governing point was stored.
            If MaxURDisplacementZValue(i) > 0 Then WriteSummaryRow("&delta;<sub>z</sub>", MaxURDisplacementZValue(i), MaxURDisplacementZCombination(i), -1)
            If MaxURDisplacementYValue(i) > 0 Then WriteSummaryRow("&delta;<sub>y</sub>", MaxURDisplacementYValue(i), MaxURDisplacementYCombination(i), -1)
        Next
        ' The cover ratio has no combination, so its position is read from the first result.
        WriteSummaryRow(LDB.GiveLine(8), MaxURConcreteCoverValue, -1, MaxURConcreteCoverPoint)
        CrossSection.WriteToReport("</table><br/>")
        ' UR is shown as a percentage with one decimal; for example, 0.873 becomes "87.3 %".
        Dim Message As String = String.Format("{0:0.0}", 100 * UR) & " % " & DesignFor & " " & WeakestDirection & " " & WeakestCombination & " EN 1992-1-1 " & DesignCode.NationalAnnex.ToString
        CrossSection.PrintVerificationBar(UR <= 1.0, Message)

        ' A new GUID is used on every run, so each summary goes to a new file. At this point the
        ' report text holds only the summary; the detailed sections appended below go only to the
        ' file at ReportPath.
        SimpleReportPath = ReportFolder & Guid.NewGuid.ToString & ".html"
        My.Computer.FileSystem.WriteAllText(SimpleReportPath, CrossSection.Report, False)

        ' The detailed checks replay the governing point of each check; each call appends its own
        ' section to the report text.
        CrossSection.WriteToReport("<br/><br/>")
        ' Each detail is written only when its check gave a positive ratio. It reloads the stored
        ' governing combination and point, and the rest of the replay prints the bending check
        ' with its second-order and torsion steps.
        If MaxURYZValue > 0 Then
            SetCrossSectionForces(MaxURYZCombination, MaxURYZPoint)
            WriteCombinationHeading(LDB.GiveLine(10), MaxURYZCombination, MaxURYZPoint)
            RunULSChecksWithReport(0)
        End If
        If MaxURshearZvalue > 0 Then
            SetCrossSectionForces(MaxURshearZCombination, MaxURshearZPoint)
            WriteCombinationHeading(LDB.GiveLine(13), MaxURshearZCombination, MaxURshearZPoint)
            RunULSChecksWithReport(1)
        End If
        If MaxURshearYvalue > 0 Then
            SetCrossSectionForces(MaxURshearYCombination, MaxURshearYPoint)
            WriteCombinationHeading(LDB.GiveLine(13), MaxURshearYCombination, MaxURshearYPoint)
            RunULSChecksWithReport(2)
        End If
        If MaxURCrackingYValue > 0 Then
            SetCrossSectionForces(MaxURCrackingYCombination, MaxURCrackingYPoint)
            WriteCombinationHeading(LDB.GiveLine(21), MaxURCrackingYCombination, MaxURCrackingYPoint)
            ' Stiffness is recomputed silently so that only the cracking check is printed. Only
            ' axis 1 is printed, and only for the Y cracking maximum.
            CrossSection.PrintReport = False
            CrossSection.CalculateStiffness(False)
            CrossSection.PrintReport = True
            CrossSection.CalculateCrackingAndStresses(1)
        End If
        ' The cover section is printed at the governing cover point with the bars of that point,
        ' after the last load-dependent detail.
        CrossSection.Rebars = Beam.GetRebarsByPoint(MaxURConcreteCoverPoint)
        CrossSection.CalculateConcreteCover(False)

        ' The detailed file is named after CrossSection.PictureID in the same folder. It contains
        ' the summary followed by every appended section.
        ReportPath = ReportFolder & CrossSection.PictureID & ".html"
        My.Computer.FileSystem.WriteAllText(ReportPath, CrossSection.Report, False)
        ' Printing is switched off again so that later calls on the section do not add to the
        ' report.
        CrossSection.PrintReport = False
    End Sub

    ''' <summary>
    ''' Part 0 prints the bending check (with second-order effects and torsion when they apply),
    ''' part 1 the shear check for ShearZ and part 2 the one for ShearY.
    ''' </summary>
    Private Sub RunULSChecksWithReport(ByVal Part As Integer)
        ' Parts 1 and 2 still run second-order effects, torsion and bending silently, so the shear
        ' step starts from the same state as in RunULSChecks. Only part 0 prints these steps.
        CrossSection.PrintReport = False
        CrossSection.SecondOrderMomentY = 0
        CrossSection.SecondOrderMomentZ = 0
        CrossSection.UseSecondOrderEffects = CrossSection.MaxNormalForce < 0
        If Part = 0 Then CrossSection.PrintReport = True
        If CrossSection.UseSecondOrderEffects Then CrossSection.CalculateSecondOrderEffects(Beam.SecondOrderMethod)
        CrossSection.CalculateTorsion()
        CrossSection.CalculateReinforcement(False)
        CrossSection.PrintReport = True
        ' Part 0 ends after the bending step; the shear and minimum-area checks are not replayed.
        If Part = 0 Then Exit Sub
        If HasStirrups() Then
            CrossSection.CalculateShearReinforcement(Part)
            CrossSection.CalculateMaximumShearReinforcementSpacing(Part)
        Else
            CrossSection.CalculateShearWithoutShearReinforcement(Part)
        End If
    End Sub

    Private Sub WriteCombinationHeading(ByVal Title As String, ByVal CombinationNumber As Integer, ByVal PointNumber As Integer)
        Dim oCombination As clsLoadCombination = DesignCode.LoadCombinations(CombinationNumber)
        ' The heading position comes from ForcePoints, rounded to whole millimetres.
        Dim Position As Double = Beam.Results(CombinationNumber).ForcePoints(PointNumber).Position
        CrossSection.WriteToReport("<h2>" & Title & " x = " & Math.Round(Position * 1000, 0) & " mm " & LDB.GiveLine(20) & " " & oCombination.Nr & ": " & clsTextConversion.NameToHtml(oCombination.Name) & "</h2><br/>")
    End Sub

    ''' <summary>
    ''' One summary row: the check, where it governs (PointNumber -1 leaves out the position,
    ''' CombinationNumber -1 the combination) and its ratio with an OK or NotOK mark.
    ''' </summary>
    Private Sub WriteSummaryRow(ByVal Title As String, ByVal Ratio As Double, ByVal CombinationNumber As Integer, ByVal PointNumber As Integer)
        Dim Where As String = ""
        ' With a combination given, the position is read from that result. With CombinationNumber
        ' -1 it falls back to the first result, as for the cover row.
        If PointNumber >= 0 And CombinationNumber >= 0 Then Where = " x = " & Math.Round(Beam.Results(CombinationNumber).ForcePoints(PointNumber).Position * 1000, 0) & " mm"
        If PointNumber >= 0 And CombinationNumber < 0 Then Where = " x = " & Math.Round(Beam.Results(0).ForcePoints(PointNumber).Position * 1000, 0) & " mm"
        If CombinationNumber >= 0 Then Where &= " " & LDB.GiveLine(20) & " " & DesignCode.LoadCombinations(CombinationNumber).Nr & ": " & clsTextConversion.NameToHtml(DesignCode.LoadCombinations(CombinationNumber).Name)
        Dim Mark As String = "OK.png' alt='OK'"
        ' A ratio of exactly 1 still gets the OK mark, which matches the UR <= 1.0 test of the
        ' verification bar.
        If Ratio > 1 Then Mark = "NotOK.png' alt='NotOK'"
        ' Title goes out unescaped because callers pass markup such as sub tags; the combination
        ' name was escaped when Where was built. Mark carries its own closing quote and alt text.
        CrossSection.WriteToReport("<tr><td height='" & LineHeight & "'>" & Title & Where & "</td><td align='right'>" & String.Format("{0:0.00}", Ratio) & " <img src='" & clsPaths.GetResourcesPath & "Report" & System.IO.Path.DirectorySeparatorChar & Mark & " height='20'></td></tr>")
    End Sub

    ''' <summary>
    ''' Keeps the larger ratio at the point in arrRatios and, when the ratio reaches the largest so
    ''' far, makes it the governing value with its combination and point.
    ''' </summary>
    Private Sub TrackRatio(ByVal nRatio As Double, ByVal arrRatios() As Double, ByRef nMaxValue As Double, ByRef nMaxCombination As Integer, ByRef nMaxPoint As Integer, ByVal CombinationNumber As Integer, ByVal PointNumber As Integer)
        ' The array is changed in place, since an array passed ByVal still refers to the caller's
        ' array. The per-point value rises only on a strictly larger ratio. For the maximum, <=
        ' lets a later equal ratio take over. Example: a stored 0.8 at point 3 is replaced as
        ' governing by 0.8 at point 7.
        If nRatio > arrRatios(PointNumber) Then arrRatios(PointNumber) = nRatio
        If nMaxValue <= nRatio Then
            nMaxValue = nRatio
            nMaxCombination = CombinationNumber
            nMaxPoint = PointNumber
        End If
    End Sub

End Class
