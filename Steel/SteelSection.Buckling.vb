' Checks a steel member against flexural buckling about its y and z axes under axial compression,
' and can write the working to an HTML report. The routine reads member state that must already be
' set on the instance: the member force, Section, Material, DesignCode, CrossSectionClass, the
' buckling-length factors and the report settings. It runs in this order: effective lengths, Euler
' critical loads, relative slenderness, buckling curve and imperfection factor, reduction factor,
' design resistance, utilisation ratio. It stores NcrY/NcrZ, LambdaLineY/Z, UsedBucklingCurveY/Z,
' AlphaY/Z, XiY/Z and URBucklingY/Z on the instance for later use. When PrintReport is set, it
' also renders the intermediate values and a pass/fail bar.
Imports System.Math

Partial Public Class SteelSection




    ''' <summary>
    ''' Runs the full buckling check for both axes in one pass, with each axis kept in its own
    ''' variable pair. Later steps read values that earlier steps wrote to the instance, so the
    ''' sequence must stay as it is: NcrY feeds LambdaLineY, which feeds kappaY, then XiY, NbRdY and
    ''' URBucklingY.
    ''' </summary>
    Public Sub CalculateBuckling()
        ' i and j are the buckling mode numbers for y and z. They enter the critical-load formula
        ' squared, and the report prints i as n.
        Dim i, j As Integer
        ' Effective buckling lengths in metres, which start at 1. They are recalculated only when
        ' the member is in compression.
        Dim L0y As Double = 1
        Dim L0z As Double = 1
        Dim NbRdY, NbRdZ As Double
        Dim kappaY, kappaZ As Double
        Dim IyRotated, IzRotated As Double

        ' A negative normal force means compression. Only in that case are the first mode (n = 1)
        ' and the effective lengths set.
        If MaxNormalForce < 0 Then
            i = 1
            j = 1
            L0y = 1
            L0z = 1
            ' The effective length is the buckling-length factor times either the member length or
            ' a manually entered length. For example, a factor of 0.7 on a 5 m member gives L0y =
            ' 3.5 m.
            If UseManualBucklingLenghtY = False Then
                L0y = (BucklingLenghtY * Lenght)
            Else
                L0y = (BucklingLenghtY * ManualBucklingLenghtY)
            End If
            If UseManualBucklingLenghtZ = False Then
                L0z = (BucklingLenghtZ * Lenght)
            Else
                L0z = (BucklingLenghtZ * ManualBucklingLenghtZ)
            End If
        End If

        ' For a user-defined section, the inertias are first rotated to the angle stored in
        ' Section.Alpha. The Iyz field of this class supplies the product of inertia. All other
        ' section types use Section.Iy and Section.Iz directly.
        If Section.SectionType = JalmeTra.clsSection.SectionTypes.User_Defined_Section Then
            Dim TempAlpha As Double
            Dim TempIy As Double
            Dim TempIz As Double
            Dim TempNcrY As Double
            Dim TempNcrZ As Double
            ' Section.Alpha is in degrees, and dividing by 360 and multiplying by 2π converts it
            ' to radians. For example, 30° becomes 0.5236 rad, so 2α is 60°.
            TempAlpha = Section.Alpha / 360 * 2 * Math.PI
            TempIy = Section.Iy
            TempIz = Section.Iz
            ' Mohr's-circle rotation of the second moments of area, so the two results always sum
            ' to Iy + Iz. Example with Iy = 8e-5, Iz = 2e-5, Iyz = 0 and α = 30°: Iy' = 5e-5 +
            ' 3e-5·0.5 = 6.5e-5 m4, and Iz' = 5e-5 − 1.5e-5 = 3.5e-5 m4.
            IyRotated = (TempIy + TempIz) / 2 + (TempIy - TempIz) / 2 * Math.Cos(2 * TempAlpha) - (Iyz * Math.Sin(2 * TempAlpha))
            IzRotated = (TempIy + TempIz) / 2 - (TempIy - TempIz) / 2 * Math.Cos(2 * TempAlpha) + (Iyz * Math.Sin(2 * TempAlpha))
            TempNcrY = i ^ 2 * Math.PI ^ 2 * Material.E * IyRotated / (L0y ^ 2)
            TempNcrZ = j ^ 2 * Math.PI ^ 2 * Material.E * IzRotated / (L0z ^ 2)

            NcrY = TempNcrY
            NcrZ = TempNcrZ
        Else
            ' Example with E = 210e9 Pa, I = 1e-5 m4 and L0 = 4 m: π²·210e9·1e-5 / 16 ≈ 1,295,385
            ' N, which the report shows as about 1295 kN.
            NcrY = i ^ 2 * Math.PI ^ 2 * Material.E * Section.Iy / (L0y ^ 2)
            NcrZ = j ^ 2 * Math.PI ^ 2 * Material.E * Section.Iz / (L0z ^ 2)
        End If

        If CrossSectionClass = 1 Or CrossSectionClass = 2 Or CrossSectionClass = 3 Then
            ' Relative slenderness is √(A·fy / Ncr). Area is in m², so multiplying by 1,000,000
            ' gives mm², and mm² times Re in MPa gives newtons to match Ncr. Example: A = 0.005 m²
            ' → 5000 mm²; 5000·355 = 1,775,000 N; √(1,775,000 / 1,295,385) ≈ 1.17.
            LambdaLineY = Math.Sqrt(Section.Area * 1000000 * Material.Re / NcrY)
            LambdaLineZ = Math.Sqrt(Section.Area * 1000000 * Material.Re / NcrZ)
        Else
            LambdaLineY = Math.Sqrt(Section.Area * 1000000 * Material.Re / NcrY)
            LambdaLineZ = Math.Sqrt(Section.Area * 1000000 * Material.Re / NcrZ)
        End If

        ' Both axes default to curve a0. That default stays in place if the section type is not
        ' matched below.
        UsedBucklingCurveY = "a0"
        UsedBucklingCurveZ = "a0"

        ' The buckling curve depends on section type, flange thickness tf (in metres, so 0.04 is
        ' 40 mm) and yield strength. Re below 460 MPa takes the less favourable curve.
        Select Case Section.SectionType
            Case JalmeTra.clsSection.SectionTypes.I_Section_rolled
                Dim Temp1 As Double
                Temp1 = Section.h / Section.w
                If Temp1 > 1.2 Then
                    'Temp1 > 1.2
                    If Section.tf <= 0.04 Then
                        'Section.tf <= 40mm
                        If Material.Re < 460 Then
                            UsedBucklingCurveY = "a"
                        Else
                            UsedBucklingCurveY = "a0"
                        End If
                        If Material.Re < 460 Then
                            UsedBucklingCurveZ = "b"
                        Else
                            UsedBucklingCurveZ = "a0"
                        End If
                    End If
                    ' A thick flange (over 40 mm) in a slender-profile rolled section moves each
                    ' axis down one curve.
                    If Section.tf > 0.04 Then
                        'Section.tf > 40mm
                        If Material.Re < 460 Then
                            UsedBucklingCurveY = "b"
                        Else
                            UsedBucklingCurveY = "a"
                        End If
                        If Material.Re < 460 Then
                            UsedBucklingCurveZ = "c"
                        Else
                            UsedBucklingCurveZ = "a"
                        End If
                    End If
                End If
                ' Stocky rolled sections with h/w ≤ 1.2 use a 100 mm flange-thickness limit
                ' instead of 40 mm.
                If Temp1 <= 1.2 Then
                    'Temp1 <= 1.2
                    If Section.tf <= 0.1 Then
                        'Section.tf <= 100mm
                        If Material.Re < 460 Then
                            UsedBucklingCurveY = "b"
                        Else
                            UsedBucklingCurveY = "a"
                        End If
                        If Material.Re < 460 Then
                            UsedBucklingCurveZ = "c"
                        Else
                            UsedBucklingCurveZ = "a"
                        End If
                    End If
                    ' Flanges over 100 mm fall to curve d for ordinary steels and curve c for Re
                    ' of 460 MPa or more.
                    If Section.tf > 0.1 Then
                        'Section.tf > 100mm
                        If Material.Re < 460 Then
                            UsedBucklingCurveY = "d"
                        Else
                            UsedBucklingCurveY = "c"
                        End If
                        If Material.Re < 460 Then
                            UsedBucklingCurveZ = "d"
                        Else
                            UsedBucklingCurveZ = "c"
                        End If
                    End If
                End If
            Case JalmeTra.clsSection.SectionTypes.I_Section_welded
                If Section.tf <= 0.04 Then
                    UsedBucklingCurveY = "b"
                    UsedBucklingCurveZ = "c"
                Else
                    UsedBucklingCurveY = "c"
                    UsedBucklingCurveZ = "d"
                End If
            Case JalmeTra.clsSection.SectionTypes.U_Section
                If Section.tf <= 0.04 Then
                    UsedBucklingCurveY = "b"
                    UsedBucklingCurveZ = "c"
                End If
                If Section.tf > 0.04 Then
                    UsedBucklingCurveY = "c"
                    UsedBucklingCurveZ = "d"
                End If
            ' Welded box and square-jointed sections use curve b on both axes regardless of
            ' thickness or grade.
            Case JalmeTra.clsSection.SectionTypes.Fabricated_welded_square_jointed_section, JalmeTra.clsSection.SectionTypes.Box_girder
                UsedBucklingCurveY = "b"
                UsedBucklingCurveZ = "b"
            Case JalmeTra.clsSection.SectionTypes.Rectangular_hollow_section
                If Material.Re < 460 Then
                    UsedBucklingCurveY = "a"
                    UsedBucklingCurveZ = "a"
                Else
                    UsedBucklingCurveY = "a0"
                    UsedBucklingCurveZ = "a0"
                End If
            ' These open sections all use curve c about both axes.
            Case JalmeTra.clsSection.SectionTypes.Cross_section, JalmeTra.clsSection.SectionTypes.T_Section, JalmeTra.clsSection.SectionTypes.Angle_Section
                UsedBucklingCurveY = "c"
                UsedBucklingCurveZ = "c"
            Case JalmeTra.clsSection.SectionTypes.C_Section
                UsedBucklingCurveY = "c"
                UsedBucklingCurveZ = "c"
            ' Hollow sections and solid bars in this list use curve c on both axes.
            Case JalmeTra.clsSection.SectionTypes.Circular_Hollow_Section, JalmeTra.clsSection.SectionTypes.Round_Bar, JalmeTra.clsSection.SectionTypes.Tubular_section, JalmeTra.clsSection.SectionTypes.Square_hollow_section, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold, JalmeTra.clsSection.SectionTypes.tube_carre_mince, JalmeTra.clsSection.SectionTypes.Square_Bar, JalmeTra.clsSection.SectionTypes.Rectangular_Bar, JalmeTra.clsSection.SectionTypes.Flat_Bar
                UsedBucklingCurveY = "c"
                UsedBucklingCurveZ = "c"
            Case JalmeTra.clsSection.SectionTypes.User_Defined_Section
                UsedBucklingCurveY = "b"
                UsedBucklingCurveZ = "b"
            ' An unmatched section type only shows a message. Execution continues with the a0
            ' defaults, so the results are still computed.
            Case Else
                MsgBox("Cannot define buckling curve")
        End Select

        ' Maps the curve letter to its imperfection factor α. A larger α lowers the reduction
        ' factor for the same slenderness, so d (0.79) is the most penalising.
        Select Case UsedBucklingCurveY
            Case "a0"
                AlphaY = 0.13
            Case "a"
                AlphaY = 0.21
            Case "b"
                AlphaY = 0.34
            Case "c"
                AlphaY = 0.49
            Case "d"
                AlphaY = 0.79
            Case Else
                MsgBox("Selected buckling curve not supported at steel design module.")
        End Select

        ' Same mapping for the z axis. An unrecognised letter leaves AlphaZ at its previous
        ' instance value and shows a message.
        Select Case UsedBucklingCurveZ
            Case "a0"
                AlphaZ = 0.13
            Case "a"
                AlphaZ = 0.21
            Case "b"
                AlphaZ = 0.34
            Case "c"
                AlphaZ = 0.49
            Case "d"
                AlphaZ = 0.79
            Case Else
                MsgBox("Selected buckling curve not supported at steel design module.")
        End Select

        ' kappa holds Φ = 0.5[1 + α(λ − 0.2) + λ²]. Continuing the example with curve b and λ ≈
        ' 1.1706: 0.5(1 + 0.34·0.9706 + 1.3703) ≈ 1.3502.
        kappaY = 0.5 * (1 + (AlphaY * (LambdaLineY - 0.2)) + LambdaLineY ^ 2)
        kappaZ = 0.5 * (1 + (AlphaZ * (LambdaLineZ - 0.2)) + LambdaLineZ ^ 2)

        ' Reduction factor χ = 1 / (Φ + √(Φ² − λ²)). Example: √(1.8229 − 1.3703) ≈ 0.6728, so χ =
        ' 1 / 2.0230 ≈ 0.494.
        XiY = 1 / (kappaY + Math.Sqrt(kappaY ^ 2 - LambdaLineY ^ 2))
        XiZ = 1 / (kappaZ + Math.Sqrt(kappaZ ^ 2 - LambdaLineZ ^ 2))

        ' χ is capped at 1, because very stocky members would otherwise exceed full section
        ' capacity. For example, λ = 0 on curve a0 gives Φ ≈ 0.487 and χ ≈ 1.027 before the cap.
        If XiY > 1 Then XiY = 1
        If XiZ > 1 Then XiZ = 1

        ' Design buckling resistance is χ·A·fy / γM1, in newtons. With χ = 0.494, A·fy = 1,775,000
        ' N and γM1 = 1.0, this is about 877 kN.
        If CrossSectionClass = 1 Or CrossSectionClass = 2 Or CrossSectionClass = 3 Or CrossSectionClass = 4 Then
            NbRdY = XiY * Section.Area * 1000000 * Material.Re / DesignCode.SteelGammaMOne
            NbRdZ = XiZ * Section.Area * 1000000 * Material.Re / DesignCode.SteelGammaMOne
        End If

        ' The absolute value makes a compressive (negative) force give a positive ratio. Example:
        ' −500,000 N against 877,400 N gives 0.57.
        URBucklingY = Math.Abs(MaxNormalForce) / NbRdY
        URBucklingZ = Math.Abs(MaxNormalForce) / NbRdZ

        ' A zero or tensile force cannot cause flexural buckling, so both ratios are overwritten
        ' with 0 whatever the division produced.
        If MaxNormalForce >= 0 Then URBucklingY = 0
        If MaxNormalForce >= 0 Then URBucklingZ = 0

        ' Report output only. Nothing below changes the stored results.
        If PrintReport = True Then
            Dim BuckingCurvYImage As String = ""
            Dim BuckingCurvZImage As String = ""
            ' BucklingTypeY/Z pick one of seven support-condition images. Any other value leaves
            ' the image cell empty.
            If BucklingTypeY = 1 Then BuckingCurvYImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC1.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeY = 2 Then BuckingCurvYImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC2.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeY = 3 Then BuckingCurvYImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC3.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeY = 4 Then BuckingCurvYImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC4.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeY = 5 Then BuckingCurvYImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC5.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeY = 6 Then BuckingCurvYImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC6.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeY = 7 Then BuckingCurvYImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC7.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeZ = 1 Then BuckingCurvZImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC1.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeZ = 2 Then BuckingCurvZImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC2.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeZ = 3 Then BuckingCurvZImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC3.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeZ = 4 Then BuckingCurvZImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC4.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeZ = 5 Then BuckingCurvZImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC5.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeZ = 6 Then BuckingCurvZImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC6.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
            If BucklingTypeZ = 7 Then BuckingCurvZImage = "<img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\BuckC7.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"

            ' The first table shows the headings, support images, buckling-length factors and
            ' effective lengths side by side for y and z.
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3> " & LDB.GiveLine(49) & "</h3></td><td>" & LDB.GiveLine(50) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & BuckingCurvYImage & "</td><td>" & BuckingCurvZImage & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>y</sub> = " & String.Format("{0:0.00}", BucklingLenghtY) & "</td><td>k<sub>z</sub> = " & String.Format("{0:0.00}", BucklingLenghtZ) & "</td></tr>")
            ' L0y and L0z are printed in metres. They are shown as 1.00 m when the member was not
            ' in compression.
            WriteToReport("<tr><td height='" & LineHeight & "'>l<sub>y</sub> = " & String.Format("{0:0.00}", L0y) & " m</td><td>l<sub>z</sub> = " & String.Format("{0:0.00}", L0z) & " m</td></tr>")
            WriteToReport("</table>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>N<sub>cr</sub> " & LDB.GiveLine(53) & "</h3><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>n = " & i & " </td><td align='right'>" & LDB.GiveLine(57) & "</td></tr>")
            ' E is stored in Pa and divided by 1e9 for display in GPa.
            WriteToReport("<tr><td height='" & LineHeight & "'>E = " & Material.E / 1000000000 & " GPa</td><td align='right'>" & LDB.GiveLine(58) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>y</sub> = " & Section.Iy & " m<sup>4</sup></td><td align='right'>" & LDB.GiveLine(59) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>z</sub> = " & Section.Iz & " m<sup>4</sup></td><td align='right'>" & LDB.GiveLine(59) & "</td></tr>")
            ' User-defined sections also print the rotation angle, Iyz and the rotated inertias
            ' that were actually used for Ncr.
            If Section.SectionType = JalmeTra.clsSection.SectionTypes.User_Defined_Section Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&phi; = " & String.Format("{0:0.0}", Section.Alpha) & " &deg;</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>yz</sub> = " & (Iyz) & " m<sup>4</sup></td><td align='right'>" & LDB.GiveLine(59) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>y'</sub> = (I<sub>y</sub> + I<sub>z</sub>)/2 + (I<sub>y</sub> + I<sub>z</sub>)/2 cos 2&phi; - I<sub>yz</sub> sin 2&phi; = " & IyRotated & " m<sup>4</sup></td><td align='right'>" & LDB.GiveLine(59) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>z'</sub> = (I<sub>y</sub> + I<sub>z</sub>)/2 - (I<sub>y</sub> + I<sub>z</sub>)/2 cos 2&phi; + I<sub>yz</sub> sin 2&phi; = " & IzRotated & " m<sup>4</sup></td><td align='right'>" & LDB.GiveLine(59) & "</td></tr>")
                ' Critical loads are converted from newtons to kilonewtons and rounded to whole
                ' numbers for display.
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>cr,y</sub> = n<sup>2</sup>&pi;<sup>2</sup>E I<sub>y'</sub> / l<sub>0</sub><sup>2</sup> = " & String.Format("{0:0}", NcrY / 1000) & " kN<td align='right'>" & LDB.GiveLine(60) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>cr,z</sub> = n<sup>2</sup>&pi;<sup>2</sup>E I<sub>z'</sub> / l<sub>0</sub><sup>2</sup> = " & String.Format("{0:0}", NcrZ / 1000) & " kN<td align='right'>" & LDB.GiveLine(60) & "</td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>cr,y</sub> = n<sup>2</sup>&pi;<sup>2</sup>E I<sub>y</sub> / l<sub>0</sub><sup>2</sup> = " & String.Format("{0:0}", NcrY / 1000) & " kN<td align='right'>" & LDB.GiveLine(60) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>cr,z</sub> = n<sup>2</sup>&pi;<sup>2</sup>E I<sub>z</sub> / l<sub>0</sub><sup>2</sup> = " & String.Format("{0:0}", NcrZ / 1000) & " kN<td align='right'>" & LDB.GiveLine(60) & "</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(61) & "</h3><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' The signed force is shown in kN, so compression appears as a negative value.
            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", MaxNormalForce / 1000) & " kN<td align='right'>" & LDB.GiveLine(52) & "</td></tr>")
            If CrossSectionClass = 1 Or CrossSectionClass = 2 Or CrossSectionClass = 3 Or CrossSectionClass = 4 Then
                ' These rows use the same class 1–4 condition as the resistance calculation, and
                ' the area is shown in mm² as used there.
                WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>x</sub> = " & String.Format("{0:0}", Section.Area * 1000000) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(62) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M1</sub> = " & DesignCode.SteelGammaMOne & "<td align='right'>" & LDB.GiveLine(65) & DesignCode.NationalAnnex.ToString & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>y</sub> = " & String.Format("{0:0}", Material.Re) & " MPa<td align='right'>" & LDB.GiveLine(64) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'><span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sub>y</sub> = &radic;(A<sub>x</sub> f<sub>y</sub> / N<sub>cr,y</sub>) = " & String.Format("{0:0.00}", LambdaLineY) & "<td align='right'>EN 1993-1-1 / (6.49)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'><span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sub>z</sub> = &radic;(A<sub>x</sub> f<sub>y</sub> / N<sub>cr,z</sub>) = " & String.Format("{0:0.00}", LambdaLineZ) & "<td align='right'>EN 1993-1-1 / (6.49)</td></tr>")
            End If

            ' Shows α together with the curve letter chosen above, so the reader can trace which
            ' branch selected it.
            WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>y</sub> = " & AlphaY & " <td align='right'>" & LDB.GiveLine(66) & " " & UsedBucklingCurveY & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>z</sub> = " & AlphaZ & " <td align='right'>" & LDB.GiveLine(66) & " " & UsedBucklingCurveZ & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&Phi;<sub>y</sub> = 0.5[1+&alpha;<sub>y</sub>(<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> - 0.2) + <span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>] = " & String.Format("{0:0.0000}", kappaY) & " <td align='right'>EN 1993-1-1 / (6.49)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&Phi;<sub>z</sub> = 0.5[1+&alpha;<sub>z</sub>(<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> - 0.2) + <span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>] = " & String.Format("{0:0.0000}", kappaZ) & " <td align='right'>EN 1993-1-1 / (6.49)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&chi;<sub>y</sub> = 1 / [&Phi;<sub>y</sub> + &radic;(&Phi;<sup>2</sup>-<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sub>y</sub><sup>2</sup>)] = " & String.Format("{0:0.0000}", XiY) & " <td align='right'>(&chi; < 1) EN 1993-1-1 / (6.49)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&chi;<sub>z</sub> = 1 / [&Phi;<sub>z</sub> + &radic;(&Phi;<sup>2</sup>-<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sub>y</sub><sup>2</sup>)] = " & String.Format("{0:0.0000}", XiZ) & " <td align='right'>(&chi; < 1) EN 1993-1-1 / (6.49)</td></tr>")
            ' Resistances are shown in kN to one decimal place.
            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>b,Rd,y</sub> = &chi;<sub>y</sub> A<sub>x</sub> f<sub>y</sub> / &gamma;<sub>M1</sub> = " & String.Format("{0:0.0}", NbRdY / 1000) & " kN<td align='right'>EN 1993-1-1 / (6.47)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>b,Rd,z</sub> = &chi;<sub>z</sub> A<sub>x</sub> f<sub>y</sub> / &gamma;<sub>M1</sub> = " & String.Format("{0:0.0}", NbRdZ / 1000) & " kN<td align='right'>EN 1993-1-1 / (6.47)</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' The full buckling-curve chart image is drawn at the full ImageHeight, not the 0.65
            ' scale used for the support images.
            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\SteelBCurv.png' height='" & ImageHeight & "' alt='buckC'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(67) & "</h3><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> / N<sub>b,Rd,y</sub> = " & String.Format("{0:0.00}", URBucklingY) & " <td align='right'>EN 1993-1-1 / (6.46)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> / N<sub>b,Rd,z</sub> = " & String.Format("{0:0.00}", URBucklingZ) & " <td align='right'>EN 1993-1-1 / (6.46)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("</table>")

            ' The governing ratio is the larger of the two axes. On a tie, the y value is used.
            Dim UR As Double
            If URBucklingY >= URBucklingZ Then
                UR = URBucklingY
            Else
                UR = URBucklingZ
            End If
            ' A ratio above 1 prints a failing bar and a ratio of 1 or less prints a passing one,
            ' so exactly one bar is written. The bar text names the national annex from
            ' DesignCode.
            If UR > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(46) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(47))
            End If
            If UR <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(48) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(47))
            End If

        End If
    End Sub
End Class
