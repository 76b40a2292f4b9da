' Design helpers of the StaticsUI control read analysis results stored on model elements and write
' design data back onto them. For concrete beams, CalculateBeamRebarDistributions derives
' per-point top and bottom bar flags from moment signs across all results. On beams not classed as
' horizontal, it also extends those flags near existing bars. It then sets per-point shear
' reinforcement factors from maximum stirrup spacings that a concrete section object computes.
' CalculateFootingInternalForces hands each column footing to a footing calculation and copies its
' result sets back, and RefreshLoadCombinationsDropdownList sends the design code's combinations
' to the view as labelled strings.
Imports PririTix
Imports JalmeTra

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl


#Region "Fields"

#End Region

#Region "Shared procedures"

    ''' <summary>
    ''' For each beam, TopBars and BottomBars get one flag per moment point of Results(0), and
    ''' ShearReinforcementFactor gets one factor per point. Flags come from moment signs across all
    ''' results; the end flags are then smoothed, and on beams not classed as horizontal, gaps
    ''' within a spacing derived from section height are filled. Factors compare the section's
    ''' maximum stirrup spacing with the beam's current spacing.
    ''' </summary>
    Public Sub CalculateBeamRebarDistributions()

        For Each oElement In oModel.Elements


            ' Only concrete beams are handled; other element types pass through unchanged.
            If TypeOf (oElement) Is clsBeamConcrete Then
                Dim oBeamConcrete As clsBeamConcrete = oElement

                Dim ThisBeamIsHorizontal As Boolean = True
                Dim MaxAbsoluteForce As Double = 0
                ' This flag ends False exactly when the largest magnitude in MaxFy exceeds every
                ' magnitude in MaxFz, because MaxFz is scanned in full first. It later picks which
                ' force component serves as the shear value.
                Dim XSectionVariationSmallerThan10 = True

                '' Calculate the beam maximum load.
                If oBeamConcrete.MaxFz IsNot Nothing Or oBeamConcrete.MaxFy IsNot Nothing Then
                    ' MaxAbsoluteForce becomes the largest absolute value over both lists: MaxFz
                    ' {-40, 25} with MaxFy {30} gives 40 and leaves the flag True.
                    For Each oNormalForce In oBeamConcrete.MaxFz
                        If Math.Abs(oNormalForce) > MaxAbsoluteForce Then
                            MaxAbsoluteForce = Math.Abs(oNormalForce)
                        End If
                    Next
                    For Each oShearForce In oBeamConcrete.MaxFy
                        If Math.Abs(oShearForce) > MaxAbsoluteForce Then
                            MaxAbsoluteForce = Math.Abs(oShearForce)
                            XSectionVariationSmallerThan10 = False
                        End If
                    Next
                End If

                '' Calculate the beam maximum load envelope.
                Dim MaxFz As Double = 0
                Dim MaxFy As Double = 0
                Dim MinSmaxZ As Double = 0
                Dim MinSmaxY As Double = 0
                If oBeamConcrete.MaxFz IsNot Nothing Or oBeamConcrete.MaxFy IsNot Nothing Then
                    ' Unlike MaxAbsoluteForce, these keep the sign of the largest-magnitude entry,
                    ' so {-40, 25} gives MaxFz = -40.
                    For Each oNormalForce In oBeamConcrete.MaxFz
                        If Math.Abs(oNormalForce) > Math.Abs(MaxFz) Then
                            MaxFz = oNormalForce
                        End If
                    Next
                    For Each oShearForce In oBeamConcrete.MaxFy
                        If Math.Abs(oShearForce) > Math.Abs(MaxFy) Then
                            MaxFy = oShearForce
                        End If
                    Next
                End If

                '' Determine whether the beam is horizontal or vertical.
                If Math.Abs(oBeamConcrete.SpaceBase(0).k) > 0.7 Then
                    ' A beam counts as horizontal when the k component of SpaceBase(0) exceeds 0.7
                    ' in magnitude, e.g. 0.8 or -0.8. Horizontal beams get bars on both faces
                    ' everywhere, skip gap filling, and get factor 1.0 at every point.
                    ThisBeamIsHorizontal = True
                Else
                    ThisBeamIsHorizontal = False
                End If

                '' Clear the rebar lists.
                oBeamConcrete.TopBars.Clear()
                ' The lists are cleared before the result checks, so a skipped beam ends with
                ' empty lists rather than values from an earlier run.
                oBeamConcrete.BottomBars.Clear()
                oBeamConcrete.ShearReinforcementFactor.Clear()

                '' First tests
                If oBeamConcrete.Results Is Nothing Then Continue For
                ' Every later loop indexes Results(0).MomentPoints, so beams with no results, an
                ' empty result list, or no moment points in the first result are skipped here.
                If oBeamConcrete.Results.Count = 0 Then Continue For
                If oBeamConcrete.Results(0).MomentPoints Is Nothing Then Continue For

                ''Create the concrete section.
                Dim oSection As New concrete.ConcreteSection
                ' The section is built once per beam and reused at every point; only its Rebars
                ' and forces are replaced per point further down.
                oSection.Lenght = oBeamConcrete.Length
                oSection.Section = oBeamConcrete.Section
                oSection.ConcreteCover = oBeamConcrete.ConcreteCover
                oSection.ExposureClass = oBeamConcrete.ExposureClass
                oSection.Material = oBeamConcrete.Material
                oSection.RebarMaterial = oBeamConcrete.RebarMaterial
                oSection.DesignCode = Me.DesignCode
                oSection.UseSecondOrderEffects = True

                ' These beam-wide signed peaks, like MaxFz and MaxFy, are updated in the shear
                ' loop across all points and results.
                Dim MaxFx As Double = 0
                Dim MaxMy As Double = 0
                Dim MaxMz As Double = 0

                ''Loop all points and determine the sign of the moment for all environments.
                For i = 0 To oBeamConcrete.Results(0).MomentPoints.Count - 1

                    '' For beams with no automatic distribution or horizontal beams
                    'set the distributions to true;
                    If ThisBeamIsHorizontal Or oBeamConcrete.AutomaticDistributions = False Then
                        ' Horizontal beams, or beams with AutomaticDistributions off, get both
                        ' faces at every point.
                        oBeamConcrete.TopBars.Add(True)
                        oBeamConcrete.BottomBars.Add(True)
                    Else
                        Dim Negative As Boolean = False
                        Dim Positive As Boolean = False

                        ' A point gets top bars if any result has moment j below -0.1, and bottom
                        ' bars if any result is above 0.1. Values within ±0.1 count as zero, so a
                        ' point can get both faces, one, or neither.
                        For Each oResult In oBeamConcrete.Results
                            If oResult.MomentPoints(i).Vector.j > 0.1 Then Positive = True
                            If oResult.MomentPoints(i).Vector.j < -0.1 Then Negative = True
                        Next

                        If Negative Then
                            oBeamConcrete.TopBars.Add(True)
                        Else
                            oBeamConcrete.TopBars.Add(False)
                        End If

                        If Positive Then
                            oBeamConcrete.BottomBars.Add(True)
                        Else
                            oBeamConcrete.BottomBars.Add(False)
                        End If
                    End If

                Next
                '' Begining and end of the bars
                If oBeamConcrete.TopBars(0) Xor oBeamConcrete.TopBars(1) Then oBeamConcrete.TopBars(0) = oBeamConcrete.TopBars(1)
                ' When an end flag differs from its neighbour, it takes the neighbour's value, so
                ' TopBars F,T,T,F becomes T,T,T,T. Indexing (1) and Count-2 requires at least two
                ' moment points.
                If oBeamConcrete.TopBars(oBeamConcrete.TopBars.Count - 1) Xor oBeamConcrete.TopBars(oBeamConcrete.TopBars.Count - 2) Then oBeamConcrete.TopBars(oBeamConcrete.TopBars.Count - 1) = oBeamConcrete.TopBars(oBeamConcrete.TopBars.Count - 2)
                If oBeamConcrete.BottomBars(0) Xor oBeamConcrete.BottomBars(1) Then oBeamConcrete.BottomBars(0) = oBeamConcrete.BottomBars(1)
                If oBeamConcrete.BottomBars(oBeamConcrete.BottomBars.Count - 1) Xor oBeamConcrete.BottomBars(oBeamConcrete.BottomBars.Count - 2) Then oBeamConcrete.BottomBars(oBeamConcrete.BottomBars.Count - 1) = oBeamConcrete.BottomBars(oBeamConcrete.BottomBars.Count - 2)

                '' bars between 2 existing bars
                If ThisBeamIsHorizontal = False Then
                    Dim Spacing As Double = 0
                    If oBeamConcrete.ShearRebarDivision > 0 Then '' beam has stirrups
                        ' With stirrups, the spacing is (h - 2 × cover × 0.001 - 0.02) ×
                        ' cot(Theta) × 0.5, where Theta is converted from degrees. For h = 0.5,
                        ' cover 30 and Theta 45, this gives (0.5 - 0.06 - 0.02) × 1 × 0.5 = 0.21.
                        Spacing = (oBeamConcrete.Section.h - oBeamConcrete.ConcreteCover * 0.001 * 2 - 0.02) * (1.0 / Math.Tan(oBeamConcrete.Theta / 180 * Math.PI)) * 0.5
                    Else
                        ' Without stirrups, the spacing is h - cover × 0.001 - 0.01, e.g. 0.5 -
                        ' 0.03 - 0.01 = 0.46.
                        Spacing = oBeamConcrete.Section.h - oBeamConcrete.ConcreteCover * 0.001 - 0.01
                    End If

                    ' haveBar is shared by both faces and both passes, so it is reset right after
                    ' each use; if left True, the next unbarred point would be marked regardless
                    ' of distance.
                    Dim haveBar As Boolean = False
                    ' Forward pass: an unbarred point gets a bar if a barred point lies ahead
                    ' within Spacing, measured on Results(0) positions. The scan stops at the
                    ' first barred point in range or at the first point beyond Spacing. Positions
                    ' 0, 0.1, 0.2, 0.3 with flags F,F,F,T and Spacing 0.21 become F,T,T,T.
                    For i = 0 To oBeamConcrete.TopBars.Count - 1
                        If oBeamConcrete.TopBars(i) = False Then
                            Dim oStartReference As Double = oBeamConcrete.Results(0).MomentPoints(i).Position
                            For origin = i + 1 To oBeamConcrete.TopBars.Count - 1
                                Dim oEndReference As Double = oBeamConcrete.Results(0).MomentPoints(origin).Position
                                If oBeamConcrete.TopBars(origin) = True And (oEndReference - oStartReference) <= Spacing Then
                                    haveBar = True
                                    Exit For
                                ElseIf (oEndReference - oStartReference) > Spacing Then
                                    Exit For
                                End If
                            Next
                            If haveBar = True Then
                                oBeamConcrete.TopBars(i) = True
                                haveBar = False
                            End If
                        End If

                        If oBeamConcrete.BottomBars(i) = False Then
                            Dim oStartReference As Double = oBeamConcrete.Results(0).MomentPoints(i).Position
                            For origin = i + 1 To oBeamConcrete.BottomBars.Count - 1
                                Dim oEndReference As Double = oBeamConcrete.Results(0).MomentPoints(origin).Position
                                If oBeamConcrete.BottomBars(origin) = True And (oEndReference - oStartReference) <= Spacing Then
                                    haveBar = True
                                    Exit For
                                ElseIf (oEndReference - oStartReference) > Spacing Then
                                    Exit For
                                End If
                            Next
                            If haveBar = True Then
                                oBeamConcrete.BottomBars(i) = True
                                haveBar = False
                            End If
                        End If
                    Next
                    ' The backward pass does the same toward lower positions, so bars extend up to
                    ' Spacing on both sides of each barred stretch. Math.Abs is needed because
                    ' positions decrease in this direction.
                    For i = oBeamConcrete.TopBars.Count - 1 To 0 Step -1
                        If oBeamConcrete.TopBars(i) = False Then
                            Dim oStartReference As Double = oBeamConcrete.Results(0).MomentPoints(i).Position
                            For origin = i - 1 To 0 Step -1
                                Dim oEndReference As Double = oBeamConcrete.Results(0).MomentPoints(origin).Position
                                If oBeamConcrete.TopBars(origin) = True And Math.Abs(oEndReference - oStartReference) <= Spacing Then
                                    haveBar = True
                                    Exit For
                                ElseIf Math.Abs(oEndReference - oStartReference) > Spacing Then
                                    Exit For
                                End If
                            Next
                            If haveBar = True Then
                                oBeamConcrete.TopBars(i) = True
                                haveBar = False
                            End If
                        End If

                        If oBeamConcrete.BottomBars(i) = False Then
                            Dim oStartReference As Double = oBeamConcrete.Results(0).MomentPoints(i).Position
                            For origin = i - 1 To 0 Step -1
                                Dim oEndReference As Double = oBeamConcrete.Results(0).MomentPoints(origin).Position
                                If oBeamConcrete.BottomBars(origin) = True And Math.Abs(oEndReference - oStartReference) <= Spacing Then
                                    haveBar = True
                                    Exit For
                                ElseIf Math.Abs(oEndReference - oStartReference) > Spacing Then
                                    Exit For
                                End If
                            Next
                            If haveBar = True Then
                                oBeamConcrete.BottomBars(i) = True
                                haveBar = False
                            End If
                        End If
                    Next
                End If

                ''Calculate the shear reinforcement factor.
                Dim MinShearRebarFactor As Double = 0
                ' One factor is appended per moment point. ForcePoints of every result are indexed
                ' with the same counter, so they need at least as many points as
                ' Results(0).MomentPoints.
                For pointcounter = 0 To oBeamConcrete.Results(0).MomentPoints.Count - 1

                    ' Each *_Env value is the signed entry of largest magnitude among all results
                    ' at this point, so -12 and 8 give -12.
                    Dim MaxFxLocal_Env As Double = 0
                    For Each oResult In oBeamConcrete.Results
                        If Math.Abs(MaxFxLocal_Env) < Math.Abs(oResult.ForcePoints(pointcounter).Vector.i) Then MaxFxLocal_Env = oResult.ForcePoints(pointcounter).Vector.i
                        If Math.Abs(MaxFx) < Math.Abs(oResult.ForcePoints(pointcounter).Vector.i) Then
                            MaxFx = oResult.ForcePoints(pointcounter).Vector.i
                        End If
                    Next

                    Dim MaxFzLocal_Env As Double = 0
                    For Each oResult In oBeamConcrete.Results
                        If Math.Abs(MaxFzLocal_Env) < Math.Abs(oResult.ForcePoints(pointcounter).Vector.k) Then MaxFzLocal_Env = oResult.ForcePoints(pointcounter).Vector.k
                        If Math.Abs(MaxFz) < Math.Abs(oResult.ForcePoints(pointcounter).Vector.k) Then
                            MaxFz = oResult.ForcePoints(pointcounter).Vector.k
                        End If
                    Next

                    Dim MaxFyLocal_Env As Double = 0
                    For Each oResult In oBeamConcrete.Results
                        If Math.Abs(MaxFyLocal_Env) < Math.Abs(oResult.ForcePoints(pointcounter).Vector.j) Then MaxFyLocal_Env = oResult.ForcePoints(pointcounter).Vector.j
                        If Math.Abs(MaxFy) < Math.Abs(oResult.ForcePoints(pointcounter).Vector.j) Then
                            MaxFy = oResult.ForcePoints(pointcounter).Vector.j
                        End If
                    Next

                    Dim MaxMyLocal_Env As Double = 0
                    For Each oResult In oBeamConcrete.Results
                        If Math.Abs(MaxMyLocal_Env) < Math.Abs(oResult.MomentPoints(pointcounter).Vector.j) Then MaxMyLocal_Env = oResult.MomentPoints(pointcounter).Vector.j
                        If Math.Abs(MaxMy) < Math.Abs(oResult.MomentPoints(pointcounter).Vector.j) Then
                            MaxMy = oResult.MomentPoints(pointcounter).Vector.j
                        End If
                    Next

                    Dim MaxMzLocal_Env As Double = 0
                    For Each oResult In oBeamConcrete.Results
                        If Math.Abs(MaxMzLocal_Env) < Math.Abs(oResult.MomentPoints(pointcounter).Vector.k) Then MaxMzLocal_Env = oResult.MomentPoints(pointcounter).Vector.k
                        If Math.Abs(MaxMz) < Math.Abs(oResult.MomentPoints(pointcounter).Vector.k) Then
                            MaxMz = oResult.MomentPoints(pointcounter).Vector.k
                        End If
                    Next

                    '' Determine the maximum shear force
                    Dim MaxShearLocal_Env As Double = 0
                    ' The shear magnitude uses component k while the flag is still True and
                    ' component j otherwise, matching whichever force list held the beam's largest
                    ' value.
                    For Each oResult In oBeamConcrete.Results
                        If XSectionVariationSmallerThan10 Then
                            If Math.Abs(oResult.ForcePoints(pointcounter).Vector.k) > MaxShearLocal_Env Then MaxShearLocal_Env = Math.Abs(oResult.ForcePoints(pointcounter).Vector.k)
                        Else
                            If Math.Abs(oResult.ForcePoints(pointcounter).Vector.j) > MaxShearLocal_Env Then MaxShearLocal_Env = Math.Abs(oResult.ForcePoints(pointcounter).Vector.j)
                        End If
                    Next

                    '' Calculate the maximum shear value that accepts min transversal rebar spacing according to the code
                    If MaxShearLocal_Env < 0.4 * MaxAbsoluteForce And Not ThisBeamIsHorizontal And oBeamConcrete.ShearRebarDivision > 0 Then
                        ' This is reached only on non-horizontal beams with ShearRebarDivision > 0
                        ' where the point's shear is below 40% of MaxAbsoluteForce. For example,
                        ' 15 against a peak of 40 qualifies, since the limit is 16; all other
                        ' points get factor 1.0.
                        oSection.Rebars = oBeamConcrete.GetRebarsByPoint(pointcounter)
                        ''Set the section data.
                        oSection.MomentY = MaxMyLocal_Env
                        oSection.MomentZ = MaxMzLocal_Env
                        oSection.NormalForce = MaxFxLocal_Env
                        oSection.ShearY = MaxFyLocal_Env
                        oSection.ShearZ = MaxFzLocal_Env
                        ''Set the maximum shear reinforcement spacing for both directions.
                        oSection.CalculateMaximumShearReinforcementSpacing(1, False)
                        oSection.CalculateMaximumShearReinforcementSpacing(2, False)
                        ' smaxZ and smaxY are read after the two spacing calculations. The current
                        ' stirrup spacing comes from the rebars that GetRebarsByPoint returned for
                        ' this point.
                        Dim smaxZ As Double = oSection.smaxZ
                        Dim smaxY As Double = oSection.smaxY
                        Dim InitialShearReinforcementSpacing As Double = oSection.Rebars.ShearRebarSpacing
                        ''Calculate the shear rebar factor
                        Dim TempShearFactor As Double = 0
                        Dim TrunckedMinShearFactorZ As Double = 0
                        Dim TrunckedMinShearFactorY As Double = 0
                        ' Having no initializer, this variable keeps its value from earlier in the
                        ' call when both truncated spacings are zero; only the first time is it 0.
                        Dim MinShearFactor As Double


                        ''Check the smaller max shear reinforcement spacing made in current environment iteration with the previous one
                        If MinSmaxZ <> 0 Then
                            ' MinSmaxZ and MinSmaxY are declared outside the point loop, so they
                            ' hold the smallest spacing seen so far along the beam, with 0 meaning
                            ' unset. A point's factor can therefore be limited by an earlier
                            ' point.
                            If smaxZ < MinSmaxZ Then
                                MinSmaxZ = smaxZ
                            End If
                        ElseIf MinSmaxZ = 0 Then
                            MinSmaxZ = smaxZ
                        End If
                        If MinSmaxY <> 0 Then
                            If smaxY < MinSmaxY Then
                                MinSmaxY = smaxY
                            End If
                        ElseIf MinSmaxY = 0 Then
                            MinSmaxY = smaxY
                        End If

                        ''truncate the spacings to two decimal places without rounding
                        TrunckedMinShearFactorZ = MinSmaxZ * 100
                        ' Flooring cuts the value to two decimals without rounding: 0.2875 becomes
                        ' 28.75, then 28, then 0.28. Any spacing under 0.01 truncates to 0.
                        TrunckedMinShearFactorZ = Math.Floor(TrunckedMinShearFactorZ)
                        TrunckedMinShearFactorZ = TrunckedMinShearFactorZ / 100

                        TrunckedMinShearFactorY = MinSmaxY * 100
                        TrunckedMinShearFactorY = Math.Floor(TrunckedMinShearFactorY)
                        TrunckedMinShearFactorY = TrunckedMinShearFactorY / 100

                        ''determine the minimum of smaxZ and smaxY
                        If TrunckedMinShearFactorZ <> 0 And TrunckedMinShearFactorY = 0 Then
                            ' A zero truncated spacing counts as missing, so the other one is used
                            ' alone; when both are present, the smaller one is used.
                            MinShearFactor = TrunckedMinShearFactorZ
                        ElseIf TrunckedMinShearFactorZ = 0 And TrunckedMinShearFactorY <> 0 Then
                            MinShearFactor = TrunckedMinShearFactorY
                        ElseIf TrunckedMinShearFactorZ <> 0 And TrunckedMinShearFactorY <> 0 Then
                            MinShearFactor = Math.Min(TrunckedMinShearFactorZ, TrunckedMinShearFactorY)
                        End If

                        ' If the current spacing is wider than the limit, the factor is 1.0.
                        ' Otherwise the factor is limit divided by current spacing, capped at 2: a
                        ' limit of 0.28 with 0.15 gives about 1.87, and with 0.10 gives 2.8,
                        ' capped to 2.
                        If InitialShearReinforcementSpacing > MinShearFactor Then
                            ''if initial shear reinforcement spacing in widther than the minimum
                            oBeamConcrete.ShearReinforcementFactor.Add(1.0)
                        ElseIf InitialShearReinforcementSpacing <= MinShearFactor Then
                            TempShearFactor = MinShearFactor / InitialShearReinforcementSpacing
                            If TempShearFactor > 2 Then
                                TempShearFactor = 2
                            End If
                            oBeamConcrete.ShearReinforcementFactor.Add(TempShearFactor)
                        End If
                    Else
                        oBeamConcrete.ShearReinforcementFactor.Add(1.0)
                    End If
                    ' The lookup by pointcounter relies on one factor having been appended for
                    ' this point. MinShearRebarFactor tracks the smallest factor above 1 over the
                    ' beam, with 0 meaning unset.
                    If oBeamConcrete.ShearReinforcementFactor(pointcounter) > 1 Then
                        If MinShearRebarFactor = 0 Then MinShearRebarFactor = oBeamConcrete.ShearReinforcementFactor(pointcounter)
                        If oBeamConcrete.ShearReinforcementFactor(pointcounter) <= MinShearRebarFactor Then
                            MinShearRebarFactor = oBeamConcrete.ShearReinforcementFactor(pointcounter)
                        End If
                    End If
                Next
                ' Every factor above 1 is replaced by that smallest one, so all enlarged points
                ' share one value: 1, 1.8, 2, 1.5 become 1, 1.5, 1.5, 1.5.
                For pointcounter = 0 To oBeamConcrete.ShearReinforcementFactor.Count - 1
                    If oBeamConcrete.ShearReinforcementFactor(pointcounter) > 1 Then
                        oBeamConcrete.ShearReinforcementFactor(pointcounter) = MinShearRebarFactor
                    End If
                Next
            End If
        Next

        End Sub

        ''' <summary>
        ''' For each column footing, a ColumnFooting calculation runs with the control's design code
        ''' and an empty string. Its pressure, slab and pier results are then copied onto the
        ''' footing, so CalculateInternalForces must run before they are read. Other elements are
        ''' left unchanged.
        ''' </summary>
        Public Sub CalculateFootingInternalForces()

            For Each oElement In oModel.Elements
                If TypeOf oElement Is clsColumnFooting Then
                    Dim oFooting As clsColumnFooting = oElement
                    Dim oCalculation As New ColumnFooting.ColumnFooting(oFooting, Me.DesignCode, "")
                    oCalculation.CalculateInternalForces()
                    oFooting.ResultsXPres = oCalculation.ResultsXPres
                    oFooting.ResultsYPres = oCalculation.ResultsYPres
                    oFooting.ResultsSlabX = oCalculation.ResultsSlabX
                    oFooting.ResultsSlabY = oCalculation.ResultsSlabY
                    oFooting.ResultsPier = oCalculation.ResultsPier
                End If
            Next

        End Sub

#End Region

#Region "Private procedures"

        ''' <summary>
        ''' Refreshes the load combinations list in the beams windows.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub RefreshLoadCombinationsDropdownList()

            ' ArraySize is an upper bound, so the array has one slot per combination; with no
            ' combinations it is -1 and the array is empty.
            Dim ArraySize As Integer = Me.DesignCode.LoadCombinations.Count - 1
            Dim oItems(ArraySize) As String
            Dim iCount As Integer = 0
            For Each ocombination In Me.DesignCode.LoadCombinations

                ' Each entry reads "Nr: Name", so combination 3 named ULS gives "3: ULS". Entries
                ' follow the collection's enumeration order, and the whole array reaches the view
                ' in one call.
                oItems(iCount) = ocombination.Nr & ": " & ocombination.Name
                iCount += 1

            Next

            Me.ofrmView.UpdateCombinationList(oItems)

        End Sub

#End Region

    End Class
