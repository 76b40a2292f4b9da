' Checks a timber floor joist for footstep vibration and, when asked, writes the working to an
' HTML report. It walks the model's load objects and keeps those that act on this beam in load
' cases 1 to 10. Each kept load becomes a vertical force in newtons, weighted by its ψ2 factor,
' and the two running totals become floor mass per square metre. It then builds the floor's
' bending stiffness per metre width from the joist and slab, and from that the fundamental
' frequency and the deflection under a 1 kN point load. It stores the frequency, deflection and
' governing utilisation ratios on the member before any report row is appended to
' CrossSection.Report, so the printed figures come from the same pass.
Partial Public Class TimberMember

    ''' <summary>
    ''' Calculate Footstep Vibration according to EN 1995-1-1:2004/A1:2008 - Section 7.3.
    ''' </summary>
    ''' <param name="PrintReport">Specifies if a report is printed.</param>
    Public Sub CalculateVibration(ByVal PrintReport As Boolean)

        'General data
        Dim BeamLenght As Double = Beam.Length
        ' All lengths here are in metres: the report prints span and width with an m suffix, and
        ' multiplies spacing and slab thickness by 1000 to show mm.
        Dim BeamWidth As Double = Beam.FloorWidth
        ' With True the frequency gets the transverse-stiffness factor and kdelta is never capped.
        ' With False the factor is skipped and kdelta is capped at B/L.
        Dim Supported As Boolean = Beam.FloorSupportedOnFourSides
        Dim BeamSpacing As Double = Beam.DistanceBetweenBeams
        Dim Rotation As Double = Beam.RotationAngle

        'Beam properties
        '===============
        Dim Ib As Double
        ' Paired beams are rebuilt as two solid rectangles, e.g. w = 0.045 m and h = 0.2 m give
        ' 2·0.045·0.2³/12 = 6.0e-5 m⁴. A single beam takes Iy straight from the section.
        If Beam.DoubleBeams = True Then
            Ib = 2 * Beam.Section.w * Beam.Section.h ^ 3 / 12
        Else
            Dim Ab As Double = Beam.Section.w * Beam.Section.h
            Ib = Beam.Section.Iy
        End If
        ' The codes 0, 1 and 2 are turned into Kg further down; any other value leaves Kg at its
        ' starting 0.5.
        Dim GlueConnection As Integer = Beam.GlueConnection

        '===============
        'Section checks:
        '===============

        Dim Kg As Double = 0.5
        ' The slab thickness sets the slab strip area and both slab second moments, and adds Ls/2
        ' to the centroid distance.
        Dim Ls As Double = Beam.FloorSlabThickness
        Dim Ebeam As Double = 0
        Dim Eslab As Double = 0

        ' If either directional modulus is zero, both fall back to the single modulus E. Eslab
        ' drives the stiffness, while Ebeam appears only in the report.
        If Beam.FloorMaterial.Eact = 0 Or Beam.FloorMaterial.Etct = 0 Then
            Ebeam = Beam.FloorMaterial.E
            Eslab = Beam.FloorMaterial.E
        Else
            Ebeam = Beam.FloorMaterial.Eact
            Eslab = Beam.FloorMaterial.Etct
        End If

        'Initial load determination
        '==========================

        Dim LoadInfo As New List(Of TimberMember.LoadInformation)
        Dim NewLoadInfo As TimberMember.LoadInformation

        Dim CL As Double
        Dim PsiFI As Double
        Dim dL As Double

        Dim QkZ As Double
        Dim QkY As Double
        Dim QkX As Double

        ' Totals are in newtons and keep the sign of the loads. Loads with ψ2 = 1 go unscaled into
        ' the variable total, all others are scaled by ψ2 into the permanent total; Math.Abs
        ' removes the sign when masses are formed.
        Dim TotalPermanentVerticalLoad As Double = 0
        Dim TotalVariableVerticalLoad As Double = 0
        Dim MasZ As Double = 0
        Dim MasD As Double = 0
        Dim Mi As Double = 0
        Dim Aws As Double = 0

        ' Ac is the joist area against which the slab's converted area is weighed when the
        ' combined neutral axis is located.
        Dim Ac As Double = Beam.Section.Area

        'Verification of vibration
        '=========================

        'Verification
        '============

        Dim Ass As Double = BeamSpacing * Ls
        Dim Iss As Double
        Dim [aS] As Double
        Dim ac2 As Double
        Dim as2 As Double
        Dim aConv As Double

        Dim kb As Double = 0.5
        Dim kg2 As Double = 0
        Dim fr As Double = 0
        Dim Eb As Double = 0
        Dim EI2 As Double = 0
        Dim EI As Double = 0
        Dim E1I As Double
        Dim kdelta As Double
        Dim deltaList As Double
        ' b0 is the 1000 N (1 kN) point load of both deflection formulas; the deflections come out
        ' in metres and are printed ×1000 as mm.
        Dim b0 As Double = 1000
        Dim Sigma1 As Double
        Dim Sigma2 As Double
        Dim IBl As Double
        ' The base limit is 0.5 mm written in metres; it is later multiplied by kSizeL.
        Dim deltaLimit As Double = 0.0005
        Dim [Long] As Double
        Dim kSizeL As Double
        Dim Ebl As Double


        'Verification of vibrations - Floor effect
        '=========================================

        'Load calculations and determination
        '-----------------------------------

        For Each simple_object As Object In Beam.Model.Elements
            ' The case number is one-based, so case n reads its ψ2 from DesignCode.LoadCases(n −
            ' 1). Objects of other types or in other cases are skipped entirely.
            If TypeOf simple_object Is JalmeTra.clsLoad AndAlso (simple_object.LoadCaseNr >= 1 And simple_object.LoadCaseNr <= 10) Then
                PsiFI = DesignCode.LoadCases(simple_object.LoadCaseNr - 1).Psi2

                'Calculate CL for all trapezoidal loads defined on the beam
                If TypeOf simple_object Is JalmeTra.clsContinuousTrapezoidalLoad Then
                    Dim ContLoad As JalmeTra.clsContinuousTrapezoidalLoad = DirectCast(simple_object, JalmeTra.clsContinuousTrapezoidalLoad)
                    ' Loads targeting other members are ignored; the match is by Id.
                    If ContLoad.TargetMember.Id = Beam.Id Then
                        dL = ContLoad.EndPosition - ContLoad.StartPosition
                        ' CL is the loaded fraction of the span: a load from 1.0 m to 3.0 m on a
                        ' 4.0 m beam gives dL = 2.0 and CL = 0.5.
                        CL = dL / Beam.Length
                        ' A trapezoidal load is replaced by the mean of its end values in each
                        ' direction; ends of −1000 and −3000 N/m give QkZ = −2000 N/m.
                        QkZ = (ContLoad.ZLoadStart + ContLoad.ZLoadEnd) / 2
                        QkY = (ContLoad.YLoadStart + ContLoad.YLoadEnd) / 2
                        QkX = (ContLoad.XLoadStart + ContLoad.XLoadEnd) / 2

                        NewLoadInfo.Load = ContLoad
                        NewLoadInfo.LoadCoeff = CL
                        NewLoadInfo.SelfWeight = ContLoad.SelfWeight
                        NewLoadInfo.Psi2 = PsiFI
                        ' Math.Sin and Math.Cos take radians, so RotationAngle must be in radians.
                        ' A member-system load has its mean local Y and Z loads projected onto world
                        ' vertical; a world-system load's Z is vertical already. At zero rotation both
                        ' give the Z load alone.
                        NewLoadInfo.LoadWorldZComponent = If(ContLoad.CoordinateSystem = JalmeTra.clsLoad.LoadCoordinateSystems.Local, Math.Sin(Rotation) * QkY + Math.Cos(Rotation) * QkZ, QkZ)
                        ' LoadInfo keeps one record per accepted load for the report; the totals
                        ' are accumulated separately and never read it back.
                        LoadInfo.Add(NewLoadInfo)

                        ' BeamLenght·CL is the loaded length, so the mean line load becomes a
                        ' force in N. Example: −2000 N/m over 2.0 m of a 4.0 m span with ψ2 = 0.3
                        ' adds 4.0·0.5·0.3·(−2000) = −1200 N to the permanent total; with ψ2 = 1
                        ' the full −4000 N goes to the variable total. The bucket is picked by an
                        ' exact comparison with 1.
                        If PsiFI = 1 Then
                            TotalVariableVerticalLoad += BeamLenght * CL * NewLoadInfo.LoadWorldZComponent
                        Else
                            TotalPermanentVerticalLoad += BeamLenght * CL * PsiFI * NewLoadInfo.LoadWorldZComponent
                        End If
                    End If

                    'Calculate CL for all force on members defined on the beam
                ElseIf TypeOf simple_object Is JalmeTra.clsForceOnMember Then
                    Dim Force As JalmeTra.clsForceOnMember = DirectCast(simple_object, JalmeTra.clsForceOnMember)
                    If Force.TargetMember.Id = Beam.Id Then
                        NewLoadInfo.Load = Force
                        NewLoadInfo.LoadCoeff = 0 'Point loads do not have a length factor
                        NewLoadInfo.SelfWeight = False

                        NewLoadInfo.Psi2 = PsiFI
                        ' A member-system force has Components(1) and Components(2) as its local Y
                        ' and Z, projected the same way as line loads; a world-system one keeps its Z.
                        NewLoadInfo.LoadWorldZComponent = If(Force.CoordinateSystem = JalmeTra.clsLoad.LoadCoordinateSystems.Local, Math.Sin(Rotation) * Force.Components(1) + Math.Cos(Rotation) * Force.Components(2), Force.Components(2))
                        LoadInfo.Add(NewLoadInfo)

                        ' A point force is already a force, so it is added directly: unscaled when
                        ' ψ2 = 1, times ψ2 otherwise.
                        If PsiFI = 1 Then
                            TotalVariableVerticalLoad += NewLoadInfo.LoadWorldZComponent
                        Else
                            TotalPermanentVerticalLoad += PsiFI * NewLoadInfo.LoadWorldZComponent
                        End If
                    End If

                    'Calculate CL for nodal loads defined on the beam
                ElseIf TypeOf simple_object Is JalmeTra.clsNodalLoad Then
                    Dim NodalLoad As JalmeTra.clsNodalLoad = DirectCast(simple_object, JalmeTra.clsNodalLoad)
                    'Support reaction from FE analysis
                    If Beam.IntermediateNodes.Values.Contains(NodalLoad.TargetNode) Then
                        NewLoadInfo.Load = NodalLoad
                        NewLoadInfo.LoadCoeff = 0
                        NewLoadInfo.SelfWeight = False
                        NewLoadInfo.Psi2 = PsiFI
                        LoadInfo.Add(NewLoadInfo)
                        If PsiFI = 1 Then
                            TotalVariableVerticalLoad += NodalLoad.Components(2)
                        Else
                            TotalPermanentVerticalLoad += PsiFI * NodalLoad.Components(2)
                        End If
                    End If
                End If
            End If
        Next

        '3.1 Determine Mi

        Mi = Math.Abs(TotalPermanentVerticalLoad) / (BeamSpacing * BeamLenght * 9.81)
        ' Dividing by s·L·g turns the force on the joist's tributary strip into mass per square
        ' metre: 4000 N on a 4.0 m span at 0.6 m spacing gives 4000/(0.6·4.0·9.81) ≈ 169.9 kg/m².
        ' A zero spacing or span gives a Double division by zero, which yields infinity or NaN
        ' rather than an exception.
        MasZ = Math.Abs(TotalVariableVerticalLoad) / (BeamSpacing * BeamLenght * 9.81)

        ' MasD is the mass m in the frequency formula; a zero mass makes EI/MasD and so fr
        ' infinite.
        MasD = MasZ + Mi

        '3.2 Determine (EI)l

        'kg depends on which material is used in that connection
        If GlueConnection = 2 Then
            ' Kg scales the parallel-axis terms in EI2, from 1.0 to 0.0; with 0 only the two
            ' parts' own second moments remain.
            Kg = 1.0
        End If
        If GlueConnection = 1 Then
            Kg = 0.5
        End If
        If GlueConnection = 0 Then
            Kg = 0.0
        End If

        '1 Material from E48
        'The same material and cross section used for joist


        Aws = BeamSpacing * Ls
        ' aConv expresses the slab strip area in joist-modulus units through the ratio Eslab/E, so
        ' both areas can be weighted in one material. A 0.6·0.022 = 0.0132 m² strip with a modulus
        ' ratio of 0.5 gives 0.0066 m².
        aConv = Eslab / Beam.Material.E * Aws
        ' ac2 is the distance between the joist and slab centroids, half of each depth: h = 0.2 m
        ' and Ls = 0.022 m give 0.111 m.
        ac2 = Beam.Section.h / 2 + Ls / 2
        ' as2 is the area-weighted share of ac2 from the joist centroid to the combined neutral
        ' axis. With aConv = 0.0066, Ac = 0.009 m² and ac2 = 0.111 it is 0.0066·0.111/0.0156 ≈
        ' 0.047 m, leaving aS ≈ 0.064 m on the slab side.
        as2 = aConv * ac2 / (aConv + Ac)
        [aS] = ac2 - as2

        ' Iss is the slab strip's own second moment, one spacing wide: 0.6·0.022³/12 ≈ 5.3e-7 m⁴.
        Iss = BeamSpacing * Ls ^ 3 / 12
        'Determine (EI) for whole floor system
        'Material is E48 for joist and sheetmaterial
        If Beam.FloorMaterial.MaterialType = 1 Then 'Material type is solid sheet
            'If sheet material = solid sheet, material is E48, Tension material
            '2 Composite action does not have to be considered

            Eb = Beam.Material.E
            ' For MaterialType 1 both parts add their parallel-axis terms weighted by Kg, each
            ' with its own modulus. Both eccentricities are measured to the same neutral axis, so
            ' Kg = 0 reduces this to the plain sum of the other branch.
            EI2 = Eslab * (Iss + Kg * Aws * [aS] ^ 2) + Eb * (Ib + Kg * Ac * as2 ^ 2)
        Else
            ' Other floor materials get no parallel-axis terms, and the joist modulus is Eb when
            ' positive, else E.
            If Beam.Material.Eb > 0 Then
                Eb = Beam.Material.Eb
            Else
                Eb = Beam.Material.E
            End If
            EI2 = Eslab * Iss + Eb * Ib
        End If

        ' EI2 belongs to one joist plus its slab strip. Dividing by the spacing gives stiffness
        ' per metre of floor width, the (EI)l that all later formulas use.
        EI = EI2 / BeamSpacing

        'Short clear span L
        IBl = BeamLenght * Ls ^ 3 / 12

        ' The transverse slab modulus is picked in order: Eb if positive, then Eact if positive,
        ' then E.
        If Beam.FloorMaterial.Eb > 0 Then
            Ebl = Beam.FloorMaterial.Eb
        ElseIf Beam.FloorMaterial.Eact > 0 Then
            Ebl = Beam.FloorMaterial.Eact
        Else
            Ebl = Beam.FloorMaterial.E
        End If

        ' IBl spans the whole beam length, so dividing by BeamLenght leaves Ebl·Ls³/12 per metre
        ' and the span cancels; a 0.022 m slab gives Ls³/12 ≈ 8.87e-7 m⁴ per metre.
        E1I = Ebl * IBl / BeamLenght

        '3.3 Determine fr
        'Short distance given in section 4, 2.4, 2(3). Calculation does not require it.
        'Fundamental Frequency
        fr = Math.PI / (2 * BeamLenght ^ 2) * Math.Sqrt(EI / MasD)

        ' The ratio is 9 Hz over f1, so it exceeds 1 exactly when f1 < 9 Hz. L = 4.0 m, EI = 1.5e6
        ' Nm²/m and m = 50 kg/m² give f1 = π/32·√30000 ≈ 17.0 Hz and a ratio of about 0.53. It is
        ' recomputed below whenever the four-side factor changes fr.
        URVibrationFrequency = 9 / fr

        ' The four-edge case multiplies f1 by √(1 + (2(L/B)² + (L/B)⁴)·E1I/EI). A square floor has
        ' L/B = 1 and so a factor of √(1 + 3·E1I/EI); with E1I/EI = 0.01 that is about 1.015.
        If Supported = True Then
            'Directly supported on all sides
            fr = fr * Math.Sqrt(1 + (2 * (BeamLenght / BeamWidth) ^ 2 + (BeamLenght / BeamWidth) ^ 4) * E1I / EI)
            URVibrationFrequency = 9 / fr
        End If

        'Fundamental mode of the slab
        kdelta = (E1I / EI) ^ 0.25
        ' kdelta = (E1I/EI)^0.25, so a ratio of 0.0016 gives 0.2. Without four-edge support it is
        ' capped at B/L, so a 3 m wide floor on a 6 m span can't exceed 0.5.
        If Supported = False And kdelta > BeamWidth / BeamLenght Then
            kdelta = BeamWidth / BeamLenght
        End If

        ' Both deflections are under the 1 kN load, in metres, and the smaller is carried forward.
        ' L = 4.0, kdelta = 0.2 and EI = 1.5e6 give Sigma1 = 16000/(42·0.2·1.5e6) ≈ 1.27 mm; s =
        ' 0.6 gives Sigma2 = 64000/(48·0.6·1.5e6) ≈ 1.48 mm, so Sigma1 is used.
        Sigma1 = b0 * BeamLenght ^ 2 / (42 * kdelta * EI)
        Sigma2 = b0 * BeamLenght ^ 3 / (48 * BeamSpacing * EI)

        If Sigma1 < Sigma2 Then
            deltaList = Sigma1
        Else
            deltaList = Sigma2
        End If

        ' Stiffeners scale the chosen deflection by kb·kg2; without them deltaList stays the
        ' smaller of the two.
        If Beam.FloorStiffeners = True Then
            ' Together these three checks give kb = 0.5 for MaterialType 1 and 0.1 + L/30 for any
            ' other type; a 4.5 m span gives 0.25.
            If Not Beam.FloorMaterial.MaterialType = 2 Or Not Beam.FloorMaterial.MaterialType = 2 Then
                kb = 0.1 + BeamLenght / 30
            End If
            If Beam.FloorMaterial.MaterialType = 1 Then
                kb = 0.5
            End If
            If Beam.FloorMaterial.MaterialType = 2 Then
                kb = 0.1 + BeamLenght / 30
            End If

            ' kg2 = √(s/0.6) with a floor of 0.5: s = 0.6 m gives 1.0, s = 0.3 m about 0.71, and s
            ' = 0.1 m (0.41) is raised to 0.5.
            kg2 = Math.Sqrt(BeamSpacing / 0.6)
            If kg2 < 0.5 Then
                kg2 = 0.5
            End If

            deltaList = deltaList * kg2 * kb
        End If

        ' [Long] is the larger of span and width; the brackets are needed because Long is a Visual
        ' Basic keyword.
        If BeamLenght > BeamWidth Then
            [Long] = BeamLenght
        Else
            [Long] = BeamWidth
        End If

        ' A 4.0 m floor gives 1/0.774 ≈ 1.29. Anything longer than about 5.98 m gives less than 1
        ' and is lifted to 1, so larger floors keep the base limit.
        kSizeL = 1 / (0.318 + 0.114 * [Long])

        If kSizeL < 1 Then
            kSizeL = 1
        End If

        ' The allowed deflection grows with kSizeL: 0.5 mm·1.29 ≈ 0.65 mm for the 4 m example.
        deltaLimit *= kSizeL

        'Verification for vibration effect
        '=================================

        URVibrationDeflection = deltaList / deltaLimit

        ' Below 9 Hz the frequency ratio governs, and it is then always above 1. Otherwise the
        ' deflection ratio alone decides, e.g. 1.27 mm against 0.646 mm gives about 1.97.
        If fr < 9 Then
            URVibration = URVibrationFrequency
        Else
            URVibration = URVibrationDeflection
        End If

        Dim Decided As Boolean
        Dim LangBase As JalmeTra.LanguageDataBase

        'printing the report
        If PrintReport = True Then
            Decided = True

            ' Every caption and label in the report comes from this language table by line number
            ' through GiveLine.
            LangBase = New JalmeTra.LanguageDataBase(JalmeTra.LanguageDataBase.Report.TimberreportFI)
            'It is assumed that supports for joists are solid sheet material in section 3.0, Eq 7.1
            'Also "E 48" is given for joists, no particular material name is specified so Ex30 material from the example can not be used

            CrossSection.Report &= "<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>"

            'report 7.3
            CrossSection.Report &= "<h3>" & LangBase.GiveLine(390) & "</h3><br/>"   'Varmistetavat

            ' PathImage starts with "'>", closing the height attribute opened on the row where it
            ' is inserted. FloorStiffeners is Boolean, so exactly one drawing is chosen.
            Dim PathImage As String = ""

            If Not Beam.FloorStiffeners = True Then
                PathImage = "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\VibFloorN.png" _
                    & "' height='" & ImageHeight * 0.8 & "' alt='Image'"
            End If
            If Beam.FloorStiffeners = True Then
                PathImage = "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\VibFloorC.png" _
                            & "' height='" & ImageHeight * 0.8 & "' alt='Image'"
            End If

            CrossSection.Report &= "<tr><td height='" & LineHeight & PathImage & "</td><td></td></tr>"

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><h3>" & LangBase.GiveLine(255) & "</h3></td><td></td></tr>"
            ' Each data row pairs a cell holding the formatted value and unit with a right-aligned
            ' cell holding a language line. Lengths print in m with two decimals; spacing and slab
            ' thickness are shown in whole mm.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>l = " & String.Format("{0:0.00}", BeamLenght) & " m <td align='right'> " & LangBase.GiveLine(256) & " </td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>b = " & String.Format("{0:0.00}", BeamWidth) & " m <td align='right'> " & LangBase.GiveLine(257) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>s = " & String.Format("{0:0}", BeamSpacing * 1000) & " mm <td align='right'> " & LangBase.GiveLine(259) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>h<sub>s</sub> = " & String.Format("{0:0}", Ls * 1000) & " mm <td align='right'> " & LangBase.GiveLine(272) & "</td></tr>"

            ' The slab sketch follows the same Supported flag that set the frequency factor and
            ' the kdelta cap.
            If Supported = True Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\SlabS4.png" _
                        & "' height='" & ImageHeight * 0.3 & "' alt='Image'><td align='right'></td></tr>"
            Else
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\SlabS2.png" _
                       & "' height='" & ImageHeight * 0.3 & "' alt='Image'><td align='right'></td></tr>"
            End If

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><h3>" & LangBase.GiveLine(269) & "</h3></td><td></td></tr>"
            ' Names from the model go through NameToHtml before they are placed in the HTML
            ' string.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & ZenneVan.clsTextConversion.NameToHtml(Beam.FloorMaterial.Name) & " <td align='right'> " & LangBase.GiveLine(6) & "</td></tr>"
            ' Moduli are held in Pa and printed in MPa; Eslab is the one that entered the
            ' stiffness.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>E<sub>tct,s</sub> = " & String.Format("{0:0.00}", Eslab / 1000000) & " MPa <td align='right'> " & LangBase.GiveLine(270) & " </td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>E<sub>act,s</sub> = " & String.Format("{0:0.00}", Ebeam / 1000000) & " MPa <td align='right'> " & LangBase.GiveLine(271) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>I<sub>y,s</sub> = w<sub>s</sub> h<sub>s</sub><sup>3</sup> / 12 = " & " " & String.Format("{0:0.000}", Iss * 1000000) & " 10<sup>6</sup>m<sup>4</sup> <td align='right'> " & LangBase.GiveLine(268) & " y</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>I<sub>x,s</sub> = l h<sub>s</sub><sup>3</sup> / 12 = " & String.Format("{0:0.000}", IBl * 1000000) & " 10<sup>6</sup>m<sup>4</sup> <td align='right'> " & LangBase.GiveLine(268) & " x </td></tr>"

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><h3>" & LangBase.GiveLine(274) & "</h3></td><td></td></tr>"
            ' One block is written per load recorded in the first loop, in the order the model
            ' listed them.
            For Each LInfo As TimberMember.LoadInformation In LoadInfo
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                If TypeOf LInfo.Load Is JalmeTra.clsContinuousTrapezoidalLoad Then
                    Dim ContLoad As JalmeTra.clsContinuousTrapezoidalLoad = CType(LInfo.Load, JalmeTra.clsContinuousTrapezoidalLoad)
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & ZenneVan.clsTextConversion.NameToHtml(ContLoad.Name) & " <td align='right'></td></tr>"
                    dL = ContLoad.EndPosition - ContLoad.StartPosition
                    ' Visual Basic names are not case-sensitive, so cL is the same variable as CL.
                    ' It now holds the mean local Z load in N/m, which the unrotated rows below
                    ' print and multiply by the load coefficient.
                    cL = (ContLoad.ZLoadEnd + ContLoad.ZLoadStart) / 2
                    ' A load covering exactly the full span is printed without the reduction rows;
                    ' the comparison of Doubles is exact.
                    If dL = BeamLenght Then
                        ' Projection rows appear only for a local-system load on a rotated member.
                        ' At zero rotation, or for a world-system load, the vertical component
                        ' equals the mean Z load, so the simpler rows suffice.
                        If ContLoad.CoordinateSystem = JalmeTra.clsLoad.LoadCoordinateSystems.Local And Not Rotation = 0 Then
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>z,s,m</sub> = " & String.Format("{0:0.00}", ContLoad.ZLoadStart / 1000) & " kN <td align='right'>" & LangBase.GiveLine(371) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>z,e,m</sub> = " & String.Format("{0:0.00}", ContLoad.ZLoadEnd / 1000) & " kN <td align='right'> " & LangBase.GiveLine(372) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>z,mean,m</sub> = (F<sub>z,s</sub> + F<sub>z,e</sub>) / 2 = " & String.Format("{0:0.00}", (ContLoad.ZLoadEnd + ContLoad.ZLoadStart) / 2000) & " kN <td align='right'>" & LangBase.GiveLine(373) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>y,s,m</sub> = " & String.Format("{0:0.00}", ContLoad.YLoadStart / 1000) & " kN <td align='right'>" & LangBase.GiveLine(374) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>y,e,m</sub> = " & String.Format("{0:0.00}", ContLoad.YLoadEnd / 1000) & " kN <td align='right'> " & LangBase.GiveLine(375) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>y,mean,m</sub> = (F<sub>y,s</sub> + F<sub>y,e</sub>) / 2 = " & String.Format("{0:0.00}", (ContLoad.YLoadEnd + ContLoad.YLoadStart) / 2000) & " kN <td align='right'>" & LangBase.GiveLine(376) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,mean,w</sub> = F<sub>z,mean,m</sub>cos&theta; + F<sub>y,mean,m</sub>sin&theta; = " & String.Format("{0:0.000}", LInfo.LoadWorldZComponent / 1000) & " kN/m <td align='right'> " & LangBase.GiveLine(370) & " </td></tr>"
                        Else
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,s</sub> = " & String.Format("{0:0.00}", ContLoad.ZLoadStart / 1000) & " kN <td align='right'>" & LangBase.GiveLine(298) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,e</sub> = " & String.Format("{0:0.00}", ContLoad.ZLoadEnd / 1000) & " kN <td align='right'>" & LangBase.GiveLine(299) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,mean</sub> = (F<sub>Z,s</sub> + F<sub>Z,e</sub>) / 2 = " & String.Format("{0:0.00}", LInfo.LoadWorldZComponent / 1000) & " kN <td align='right'>" & LangBase.GiveLine(300) & "</td></tr>"
                        End If
                    Else
                        'dL= Excitation length. Only the length between two closest beams is loaded.
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>L<sub>l</sub> = " & String.Format("{0:0.00}", dL) & " m <td align='right'> " & LangBase.GiveLine(283) & "</td></tr>"
                        'Floorbeam span L
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>L<sub>b</sub> = " & String.Format("{0:0.00}", Beam.Length) & " m <td align='right'>" & LangBase.GiveLine(294) & "</td></tr>"
                        'Load coefficient that is needed to calculate smaller excitation length
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>c<sub>l</sub> = L<sub>l</sub> / L<sub>b</sub> = " & String.Format("{0:0.00}", LInfo.LoadCoeff) & " <td align='right'>" & LangBase.GiveLine(295) & "</td></tr>"

                        If ContLoad.CoordinateSystem = JalmeTra.clsLoad.LoadCoordinateSystems.Local And Not Rotation = 0 Then
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>z,s,m</sub> = " & String.Format("{0:0.00}", ContLoad.ZLoadStart / 1000) & " kN <td align='right'>" & LangBase.GiveLine(371) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>z,e,m</sub> = " & String.Format("{0:0.00}", ContLoad.ZLoadEnd / 1000) & " kN <td align='right'> " & LangBase.GiveLine(372) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>z,mean,m</sub> = (F<sub>z,s</sub> + F<sub>z,e</sub>) / 2 = " & String.Format("{0:0.00}", (ContLoad.ZLoadEnd + ContLoad.ZLoadStart) / 2000) & " kN <td align='right'>" & LangBase.GiveLine(373) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>y,s,m</sub> = " & String.Format("{0:0.00}", ContLoad.YLoadStart / 1000) & " kN <td align='right'>" & LangBase.GiveLine(374) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>y,e,m</sub> = " & String.Format("{0:0.00}", ContLoad.YLoadEnd / 1000) & " kN <td align='right'> " & LangBase.GiveLine(375) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>y,mean,m</sub> = (F<sub>y,s</sub> + F<sub>y,e</sub>) / 2 = " & String.Format("{0:0.00}", (ContLoad.YLoadEnd + ContLoad.YLoadStart) / 2000) & " kN <td align='right'>" & LangBase.GiveLine(376) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,mean,w</sub> = F<sub>z,mean,m</sub>cos&theta; + F<sub>y,mean,m</sub>sin&theta; = " & String.Format("{0:0.000}", LInfo.LoadWorldZComponent / 1000) & " kN/m <td align='right'> " & LangBase.GiveLine(370) & " </td></tr>"
                            ' The reduced value is the projected mean load times c_l, the same
                            ' product that, times the span, went into the totals.
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,red,w</sub> = c<sub>l</sub>F<sub>Z,mean,w</sub> = " & String.Format("{0:0.000}", LInfo.LoadWorldZComponent * LInfo.LoadCoeff / 1000) & " kN/m <td align='right'>" & LangBase.GiveLine(302) & "</td></tr>"
                        Else
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,s</sub> = " & String.Format("{0:0.00}", ContLoad.ZLoadStart / 1000) & " kN <td align='right'>" & LangBase.GiveLine(298) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,e</sub> = " & String.Format("{0:0.00}", ContLoad.ZLoadEnd / 1000) & " kN <td align='right'>" & LangBase.GiveLine(299) & "</td></tr>"
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,mean</sub> = (F<sub>Z,s</sub> + F<sub>Z,e</sub>) / 2 = " & String.Format("{0:0.00}", cL / 1000) & " kN <td align='right'>" & LangBase.GiveLine(300) & "</td></tr>"
                            ' Here cL is the mean Z load, not the coefficient, so cL·LoadCoeff is
                            ' the reduced line load; in this branch it equals
                            ' LoadWorldZComponent·LoadCoeff.
                            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,red</sub> = c<sub>l</sub>F<sub>Z,real</sub> = " & String.Format("{0:0.000}", cL * LInfo.LoadCoeff / 1000) & " kN/m <td align='right'>" & LangBase.GiveLine(302) & "</td></tr>"
                        End If
                    End If

                ElseIf TypeOf LInfo.Load Is JalmeTra.clsForceOnMember Then
                    Dim Force As JalmeTra.clsForceOnMember = CType(LInfo.Load, JalmeTra.clsForceOnMember)
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & ZenneVan.clsTextConversion.NameToHtml(Force.Name) & " <td align='right'></td></tr>"
                    ' Point forces follow the same rule: projection rows only for a local force on
                    ' a rotated member, with Components(2) as local Z and Components(1) as local
                    ' Y.
                    If Force.CoordinateSystem = JalmeTra.clsLoad.LoadCoordinateSystems.Local And Not Rotation = 0 Then
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>z,m</sub> = " & String.Format("{0:0.00}", Force.Components(2) / 1000) & " kN <td align='right'>" & LangBase.GiveLine(368) & "</td></tr>"
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>y,m</sub> = " & String.Format("{0:0.00}", Force.Components(1) / 1000) & " kN <td align='right'>" & LangBase.GiveLine(369) & "</td></tr>"
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z,w</sub> = " & String.Format("{0:0.00}", LInfo.LoadWorldZComponent / 1000) & " kN <td align='right'>" & LangBase.GiveLine(370) & "</td></tr>"
                    Else
                        CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z</sub> = " & String.Format("{0:0.00}", Force.Components(2) / 1000) & " kN <td align='right'>" & LangBase.GiveLine(282) & "</td></tr>"
                    End If
                    ' The position is printed in metres along the member; it enters no calculation
                    ' here.
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>Pos. = " & String.Format("{0:0.00}", Force.Position) & " m <td align='right'>" & LangBase.GiveLine(304) & "</td></tr>"
                ElseIf TypeOf LInfo.Load Is JalmeTra.clsNodalLoad Then
                    ' Nodal loads show their target node's name in place of a position.
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LangBase.GiveLine(305) & "</td><td></td></tr>"
                    Dim NodalLoad As JalmeTra.clsNodalLoad = CType(LInfo.Load, JalmeTra.clsNodalLoad)
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & ZenneVan.clsTextConversion.NameToHtml(NodalLoad.Name) & " <td align='right'>" & LangBase.GiveLine(277) & "</td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F<sub>Z</sub> = " & String.Format("{0:0.00}", NodalLoad.Components(2) / 1000) & " kN <td align='right'>" & LangBase.GiveLine(282) & "</td></tr>"
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>Node = " & String.Format("{0:0.00}", ZenneVan.clsTextConversion.NameToHtml(NodalLoad.TargetNode.Name)) & " <td align='right'>" & LangBase.GiveLine(306) & "</td></tr>"
                End If
                ' All three branches write the same ψ2 row, so each load shows its factor once
                ' whatever its category.
                If LInfo.SelfWeight = True Then
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&psi;<sub>2</sub> = " & String.Format("{0:0.00}", LInfo.Psi2) & "<td align='right'></td></tr>"
                ElseIf LInfo.Psi2 = 1 Then
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&psi;<sub>2</sub> = " & String.Format("{0:0.00}", LInfo.Psi2) & "<td align='right'></td></tr>"
                Else
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&psi;<sub>2</sub> = " & String.Format("{0:0.00}", LInfo.Psi2) & "<td align='right'></td></tr>"
                End If
            Next

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            ' The sums are printed in N with their sign, as accumulated; the masses below use
            ' absolute values.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&Sigma;F<sub>Z,l,b</sub> = " & String.Format("{0:0.00}", TotalPermanentVerticalLoad) & " N <td align='right'>" & LangBase.GiveLine(314) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&Sigma;F<sub>Z,d,b</sub> = " & String.Format("{0:0.00}", TotalVariableVerticalLoad) & " N <td align='right'>" & LangBase.GiveLine(315) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            ' Dividing by s·L gives load per square metre over the joist's tributary area, the
            ' step before division by g.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&Sigma;F<sub>Z,l,a</sub> = &Sigma;F<sub>Z,l,b</sub> / (sL<sub>b</sub>) = " & String.Format("{0:0.00}", TotalPermanentVerticalLoad / (BeamSpacing * BeamLenght)) & " N/m<sup>2</sup> <td align='right'>" & LangBase.GiveLine(316) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&Sigma;F<sub>Z,d,a</sub> = &Sigma;F<sub>Z,d,b</sub> / (sL<sub>b</sub>) = " & String.Format("{0:0.00}", TotalVariableVerticalLoad / (BeamSpacing * BeamLenght)) & " N/m<sup>2</sup> <td align='right'>" & LangBase.GiveLine(317) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><h3>" & LangBase.GiveLine(318) & "</h3></td><td></td></tr>"
            ' The printed 9.81 is a literal matching the constant in the mass formulas, so
            ' changing one needs the other changed too.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>g = " & String.Format("{0:0.00}", 9.81) & " m/s<sup>2</sup>  <td align='right'>" & LangBase.GiveLine(319) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>m<sub>Z,l</sub> = Abs(&Sigma;F<sub>Z,l,a</sub>)g = " & String.Format("{0:0.00}", Mi) & " kg/m<sup>2</sup> <td align='right'>" & LangBase.GiveLine(320) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>m<sub>Z,d</sub> = Abs(&Sigma;F<sub>Z,d,a</sub>)g = " & String.Format("{0:0.00}", MasZ) & " kg/m<sup>2</sup> <td align='right'>" & LangBase.GiveLine(321) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>m = m<sub>Z,l</sub> + m<sub>Z,d</sub> = " & String.Format("{0:0.00}", MasD) & " kg/m<sup>2</sup> <td align='right'>" & LangBase.GiveLine(322) & "</td></tr>"

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><h3>" & LangBase.GiveLine(323) & "</h3></td><td></td></tr>"
            ' Aws is spacing times slab thickness, printed with five decimals in m².
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>A<sub>ss</sub> = h<sub>s</sub>w<sub>s</sub> = " & String.Format("{0:0.00000}", Aws) & " m<sup>2</sup> <td align='right'>" & LangBase.GiveLine(324) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>c<sub>conv</sub> = E<sub>tct,slab</sub> / E<sub>beam</sub> = " & String.Format("{0:0.00}", Eslab / Beam.Material.E) & " <td align='right'>" & LangBase.GiveLine(325) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>A<sub>ss,conv</sub> = c<sub>conv</sub>A<sub>ss</sub> = " & String.Format("{0:0.00000}", aConv) & " m<sup>2</sup> <td align='right'>" & LangBase.GiveLine(326) & "</td></tr>"
            ' Centroid distances are held in metres and printed ×1000 in mm.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>D<sub>s,b</sub> = (h<sub>b</sub> + h<sub>s</sub>) / 2 = " & String.Format("{0:0.00}", ac2 * 1000) & " mm <td align='right'>" & LangBase.GiveLine(327) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>D<sub>b,T</sub> = A<sub>ss,conv</sub>D<sub>s,b</sub> / (A<sub>ss,conv</sub> + A<sub>bs</sub>) = " & String.Format("{0:0.00}", as2 * 1000) & " mm <td align='right'>" & LangBase.GiveLine(328) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>D<sub>s,T</sub> = D<sub>s,b</sub> - D<sub>b,T</sub> = " & String.Format("{0:0.00}", [aS] * 1000) & " mm <td align='right'>" & LangBase.GiveLine(328) & "</td></tr>"

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><h3>" & LangBase.GiveLine(330) & "</h3></td><td></td></tr>"
            ' The Kg row repeats the value chosen from GlueConnection, under a caption for each of
            ' the three codes.
            If GlueConnection = 2 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'> " & LangBase.GiveLine(347) & " </td><td></td></tr>"
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>k<sub>g</sub> = " & String.Format("{0:0.0}", Kg) & " <td align='right'>" & LangBase.GiveLine(346) & "</td></tr>"
            ElseIf GlueConnection = 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LangBase.GiveLine(348) & "</td><td></td></tr>"
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>k<sub>g</sub> = " & String.Format("{0:0.0}", Kg) & " <td align='right'>" & LangBase.GiveLine(346) & "</td></tr>"
            ElseIf GlueConnection = 0 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>" & LangBase.GiveLine(349) & "</td><td></td></tr>"
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>k<sub>g</sub> = " & String.Format("{0:0.0}", Kg) & " <td align='right'>" & LangBase.GiveLine(346) & "</td></tr>"
            End If

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>E<sub>b</sub> = " & String.Format("{0:0.00}", Eb / 1000000) & " MPa <td align='right'> " & LangBase.GiveLine(265) & " </td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>I<sub>y,b</sub> = w<sub>b</sub> h<sub>b</sub><sup>3</sup> / 12 = " & String.Format("{0:0.000}", Ib * 1000000) & "  10<sup>6</sup>m<sup>4</sup> <td align='right'> " & LangBase.GiveLine(268) & " y </td></tr>"
            ' The printed formula follows the same MaterialType split as EI2, so parallel-axis
            ' terms show only when they were used.
            If Beam.FloorMaterial.MaterialType = 1 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>(EI)<sub>l</sub> = E<sub>b</sub> (I<sub>y,b</sub> + k<sub>g</sub>D<sub>b,T</sub>A<sub>bs</sub>) + E<sub>tct,s</sub> (I<sub>y,s</sub> + k<sub>g</sub>D<sub>s,T</sub>A<sub>ss</sub>)<td align='right'></td></tr>"
            Else
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>(EI)<sub>l</sub> = E<sub>b</sub> I<sub>y,b</sub> + E<sub>tct,s</sub> I<sub>y,s</sub><td align='right'></td></tr>"
            End If
            ' EI2 is per joist in Nm²; EI is per metre width in Nm²/m.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>(EI)<sub>l</sub> = " & String.Format("{0:0.00}", EI2) & " Nm<sup>2</sup> <td align='right'>" & LangBase.GiveLine(350) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>(EI)<sub>l,w</sub> = (EI)<sub>l</sub> = " & String.Format("{0:0.00}", EI) & " Nm<sup>2</sup>/m <td align='right'>" & LangBase.GiveLine(351) & "</td></tr>"
            ' E1I is the transverse stiffness per metre that feeds kdelta and the four-side
            ' frequency factor.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>(EI)<sub>b,l</sub> = L<sub>b</sub >h<sub>s</sub><sup>3</sup> / (12 s) = " & String.Format("{0:0.000}", E1I) & " Nm<sup>2</sup>/m <td align='right'>" & LangBase.GiveLine(352) & "</td></tr>"

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><h3>" & LangBase.GiveLine(353) & "</h3></td><td></td></tr>"

            ' fr already includes the transverse factor when Supported is True, so the extended
            ' formula is printed only in that case.
            If Supported = True Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>f<sub>1</sub> = &pi; / (2L<sup>2</sup>) &radic;((EI)<sub>l,w</sub> / m) &radic;(1 + (2(L / B)<sup>2</sup> + (L / B)<sup>4</sup>) (EI)<sub>b,l</sub> / (EI)<sub>l,w</sub>)<td align='right'></td></tr>"
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>f<sub>1</sub> = " & String.Format("{0:0.00}", fr) & " Hz <td align='right'> EN 1995-1-1:2004 7.5-FI </td></tr>"
            Else
                'Jonkin verran typoja EC5-1-1 A1:A1.3.3 2(1) kaavan 7.4 kohta: 2(L/s) ... ei pitäisi olla! (EI)m ei ole oikein!
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>f<sub>1</sub> = &pi;/(2 L<sup>2</sup>)&radic;((EI)<sub>l,w</sub> / m) = " & String.Format("{0:0.00}", fr) & " Hz <td align='right'> EN 1995-1-1:2004 7.4-FI </td></tr>"
            End If
            ' The f1 < 9 Hz note is an extra row only; the verdict still comes from URVibration
            ' below.
            If fr < 9 Then
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>f<sub>1</sub> < 9 Hz <td align='right'> EN 1995-1-1:2004 7.3.3(2)</td></tr>"
                Decided = False
            End If

            ' kdelta is printed after any cap to B/L, so the value can be smaller than the fourth
            ' root in its label.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>k<sub>&delta;</sub> = ((EI)<sub>b,l</sub>/(EI)<sub>l,w</sub>)<sup>(1/4)</sup> = " & String.Format("{0:0.00}", kdelta) & " <td align='right'> EN 1995-1-1:2004 7.7-FI </td></tr>"
            ' The literal 0.5 mm matches deltaLimit's starting value of 0.0005 m.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&delta;<sub>lim</sub> = " & String.Format("{0:0.00}", 0.5) & " mm <td align='right'></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>L<sub>big</sub> = " & String.Format("{0:0.00}", [Long]) & " m <td align='right'>" & LangBase.GiveLine(356) & "</td></tr>"
            ' kSizeL is printed after the floor at 1, so long floors show 1.00.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>k<sub>size</sub> = 1 / (0.318+0.114L<sub>big</sub>) = " & String.Format("{0:0.00}", kSizeL) & " <td align='right'> RIL 205-1-2009 fig. 7.2-FI </td></tr>"
            ' deltaLimit is in metres; ×1000 shows mm.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&delta;<sub>allowed</sub> = k<sub>size</sub> &delta;<sub>lim</sub> = " & String.Format("{0:0.00}", deltaLimit * 1000) & " mm <td align='right'></td></tr>"

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><td align='right'></td></tr>"
            ' The literal 1 kN corresponds to b0 = 1000 N.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>F = " & String.Format("{0:0}", 1) & " kN <td align='right'>" & LangBase.GiveLine(355) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&delta;<sub>1</sub> = Fl<sup>2</sup> / (42k<sub>&delta;</sub> (EI)<sub>l,w</sub>) = " & String.Format("{0:0.00}", Sigma1 * 1000) & " mm <td align='right'>EN 1995-1-1:2004 7.6-FI</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&delta;<sub>2</sub> = Fl<sup>3</sup> / (48s (EI)<sub>l,w</sub>) = " & String.Format("{0:0.00}", Sigma2 * 1000) & " mm <td align='right'>EN 1995-1-1:2004 7.6-FI</td></tr>"

            ' Only MaterialType 2 prints kb's formula; other types print the value alone, 0.5 for
            ' type 1 and 0.1 + L/30 otherwise.
            If Beam.FloorStiffeners = True Then
                If Beam.FloorMaterial.MaterialType = 2 Then
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>k<sub>b</sub> = 0.1 + L / 30 = " & String.Format("{0:0.00}", kb) & " <td align='right'>RIL 205-1-2009</td></tr>"
                Else
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>k<sub>b</sub> = " & String.Format("{0:0.00}", kb) & " <td align='right'>RIL 205-1-2009</td></tr>"
                End If
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>k<sub>s</sub> = &radic;(s / 0.6) = " & String.Format("{0:0.00}", kg2) & " <td align='right'>k<sub>s</sub> > 0.5</td></tr>"

                If Sigma1 > Sigma2 Then
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&delta; = k<sub>b</sub> k<sub>s</sub> &delta;<sub>1</sub> = " & String.Format("{0:0.00}", deltaList * 1000) & " mm <td align='right'>" & LangBase.GiveLine(358) & "</td></tr>"
                Else
                    CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&delta; = k<sub>b</sub> k<sub>s</sub> &delta;<sub>2</sub> = " & String.Format("{0:0.00}", deltaList * 1000) & " mm <td align='right'>" & LangBase.GiveLine(358) & "</td></tr>"
                End If
            Else
                ' Without stiffeners δ is the smaller of δ1 and δ2, unscaled.
                CrossSection.Report &= "<tr><td height='" & LineHeight & "'>&delta; = " & String.Format("{0:0.00}", deltaList * 1000) & " mm <td align='right'>" & LangBase.GiveLine(358) & "</td></tr>"
            End If

            CrossSection.Report &= "<tr><td height='" & LineHeight & "'></td><td></td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><h3>" & LangBase.GiveLine(359) & "</h3></td><td></td></tr>"
            ' Both ratios are shown in percent, even though only one of them became URVibration.
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>UR<sub>vib,def</sub> = &delta; / &delta;<sub>allowed</sub> = " & String.Format("{0:0.00}", URVibrationDeflection * 100) & " % <td align='right'>" & LangBase.GiveLine(360) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'>UR<sub>vib,f</sub> = 9 Hz / f<sub>1</sub> = " & String.Format("{0:0.00}", URVibrationFrequency * 100) & " % <td align='right'>" & LangBase.GiveLine(361) & "</td></tr>"
            CrossSection.Report &= "<tr><td height='" & LineHeight & "'><td align='right'></td></tr>"
            ' The table is closed before the verification bar, which PrintVerificationBar writes
            ' on its own.
            CrossSection.Report &= "</table>"

            ' A ratio of exactly 1.00 passes. With f1 below 9 Hz URVibration is above 1, so the
            ' bar shows a failure.
            If URVibration <= 1 Then
                Decided = True
            Else
                Decided = False
            End If

            ' Pass and fail messages differ only in their opening language line; both name the
            ' design code's national annex.
            If Decided = True Then
                LangBase.GiveLine(82)
                CrossSection.PrintVerificationBar(True, LangBase.GiveLine(247) & " " & DesignCode.NationalAnnex.ToString & " " & LangBase.GiveLine(248))
            End If
            If Decided = False Then
                CrossSection.PrintVerificationBar(False, LangBase.GiveLine(246) & " " & DesignCode.NationalAnnex.ToString & " " & LangBase.GiveLine(248))
            End If

        End If

        ' Clearing the local list doesn't touch the stored ratios, which were written to the
        ' member before the report began.
        LoadInfo = Nothing

    End Sub

End Class
