' Checks a column footing for one load combination against overturning about both horizontal axes
' and against uplift, and writes the working to an HTML report. CalculateStability derives the
' characteristic forces, computes the weights of earth fill, slab, pier and surface loading,
' factors them by GammaG, and runs one overturning check per axis with the axis-dependent inputs
' swapped. The ratios live in class fields (URMomentXStabilityValue, URMomentYStabilityValue,
' URUpliftValue and their combination numbers) that persist between calls, so the moment ratios
' keep the largest value over the combinations processed. When PrintReport is set, a final bar
' compares the largest of the three ratios with 1.
Imports concrete
Imports ZenneVan
Imports LanlaRa
Imports JalmeTra
Imports BrimevioFileIO
Partial Public Class ColumnFooting



    ''' <summary>
    ''' Runs once per load combination. CombinationNumber selects entries in PosPx, NegPx, PosPy,
    ''' NegPy and the resultant arrays, and it is recorded next to each governing ratio.
    ''' </summary>
    Private Sub CalculateStability(ByVal ForceX As Double, ByVal ForceY As Double, ByVal ForceZ As Double, ByVal MomentX As Double, ByVal MomentY As Double, ByVal MomentZ As Double, ByVal CombinationNumber As Integer)

        Dim RoS As Double = Footing.Material.Rho

        ' Receives the raw input forces before the characteristic forces are derived below.
        Call CalculateSlabInternalForces(ForceX, ForceY, ForceZ, MomentX, MomentY, MomentZ, CombinationNumber)

        Dim GEarth As Double
        Dim GSlab As Double
        Dim GPier As Double
        Dim GGround As Double

        Dim ABC As Integer
        Dim FalseStabilityY As Boolean
        FalseStabilityY = False
        Dim LocalForce As New clsVector3D
        LocalForce.i = ForceX
        LocalForce.j = ForceY
        LocalForce.k = ForceZ
        Dim LocalMoment As New clsVector3D
        LocalMoment.i = MomentX
        LocalMoment.j = MomentY
        LocalMoment.k = MomentZ

        ' Index 0 of the returned list holds the forces and index 1 holds the moments. Every check
        ' below uses these values, not the raw arguments.
        Dim CaracteristicForces As List(Of clsVector3D) = CalculateLocalForces(LocalForce, LocalMoment)

        Dim cFx As Double = CaracteristicForces(0).i
        Dim cFy As Double = CaracteristicForces(0).j
        Dim cFz As Double = CaracteristicForces(0).k

        Dim cMx As Double = CaracteristicForces(1).i
        Dim cMy As Double = CaracteristicForces(1).j
        Dim cMz As Double = CaracteristicForces(1).k

        Dim MomentX0 As Double

        ' The fill covers the slab plan minus the pier footprint. For example, EarthDensity 1800,
        ' FillHeight 1, a 2 by 2 footing and a 0.5 by 0.5 pier give 1800 * 9.81 * 1 * 3.75 =
        ' 66217.5, which the report prints as 66.22 kN.
        GEarth = Footing.EarthDensity * 9.81 * Footing.FillHeight * (Footing.Width * Footing.Lenght - Footing.PierLenght * Footing.PierWidth)
        GSlab = RoS * 9.81 * Footing.Width * Footing.Lenght * Footing.Thickness
        GPier = RoS * 9.81 * Footing.PierWidth * Footing.PierLenght * Footing.Height
        ' GroundLoading is scaled by 1000 and spread over the same net area as the fill.
        ' GroundLoading 10 on 3.75 gives 37500, printed as 37.50 kN.
        GGround = Footing.GroundLoading * 1000 * (Footing.Lenght * Footing.Width - Footing.PierLenght * Footing.PierWidth)

        ' Every annex takes 0.9 for the favourable weights.
        Select Case DesignCode.NationalAnnex
            Case JalmeTra.DesignCode.NationalAnnexes.Romania
                GammaG = 0.9
            Case Else
                GammaG = 0.9
        End Select


        ' Gb is the total factored stabilising weight. It is the reference for both the uplift
        ' ratio and the Fxst test.
        Dim Gb As Double = (GEarth + GSlab + GPier + GGround) * GammaG
        Dim e, Length, MomentArm, Fx0, h0, MomentEQ, Kurent As Double

        ' Pass 0 checks overturning in the x direction: it uses the footing length, Footing.X,
        ' moment cMy and horizontal force cFx. Pass 1 swaps in the width, Footing.Y, cMx and cFy.
        ' Every value the check needs is reassigned on each pass.
        For ABC = 0 To 1
            If ABC = 0 Then
                Length = Footing.Lenght
                MomentArm = Footing.X
                e = Footing.Width
                Fx0 = cMy
                h0 = cFx
                Kurent = Footing.Thickness + Footing.Height
                Dim PierLenght As Double = Footing.PierLenght
                Dim PierWidth As Double = Footing.PierWidth
                Dim l1 As Double = Length / 2
                Dim m1 As Double = PierLenght / 2
                Dim l2 As Double = Length / 2
                Dim m2 As Double = PierLenght / 2

            End If
            If ABC = 1 Then
                Length = Footing.Width
                MomentArm = Footing.Y
                e = Footing.Lenght
                Fx0 = cMx
                h0 = cFy
                Kurent = Footing.Thickness + Footing.Height
                Dim PierLenght As Double = Footing.PierWidth
                Dim PierWidth As Double = Footing.PierLenght
                Dim l1 As Double = Length / 2
                Dim m1 As Double = PierLenght / 2
                Dim l2 As Double = Length / 2
                Dim m2 As Double = PierLenght / 2

            End If

            ' Resets the flag so that a skip on pass 0 does not carry into pass 1.
            FalseStabilityY = False
            ' The horizontal force acts at the top of the pier. Its lever arm Kurent is the slab
            ' thickness plus the pier height.
            Dim Mdst As Double = h0 * Kurent
            ' Slab, fill and surface loading are taken to act at mid-length, so their lever arm is
            ' half the length in the current direction.
            Dim e0 As Double = Length / 2

            If ABC = 0 Then
                ' The pier's lever arm is half-length minus the offset when the positive value for
                ' this combination is at least the negative one, and half-length plus the offset
                ' otherwise. With Length 2 and MomentArm 0.3 this gives 0.7 or 1.3.
                If PosPx(CombinationNumber) >= NegPx(CombinationNumber) Then
                    MomentEQ = Length / 2 - MomentArm
                Else
                    MomentEQ = Length / 2 + MomentArm
                End If
            End If

            If ABC = 1 Then
                If PosPy(CombinationNumber) >= NegPy(CombinationNumber) Then
                    MomentEQ = Length / 2 - MomentArm

                Else
                    MomentEQ = Length / 2 + MomentArm
                End If
            End If

            ' When the shear moment and the applied moment have the same sign, their magnitudes
            ' add. Otherwise they partly cancel. For example, h0 = 20000 and Kurent 1.2 give
            ' 24000; with Fx0 = -30000 the signs differ and Mdst becomes |30000 - 24000| = 6000.
            If h0 >= 0 And Fx0 >= 0 Then
                Mdst = System.Math.Abs(Mdst + Fx0)
            ElseIf h0 < 0 And Fx0 < 0 Then
                Mdst = System.Math.Abs(Mdst + Fx0)
            Else
                Mdst = System.Math.Abs(System.Math.Abs(Fx0) - System.Math.Abs(Mdst))
            End If

            ' A positive cFz works against the weight. Fxst is the factored weight left after
            ' subtracting it.
            Dim Fxst As Double = Gb - cFz

            ' Unlike the moment ratios, the uplift ratio is overwritten on every call, so it holds
            ' the value of the latest combination. For example, Gb 150000 and cFz 30000 give 0.2.
            ' A zero or downward cFz gives 0.
            If cFz <= 0 Then
                URUpliftValue = 0
                URUpliftValueCombination = CombinationNumber
            Else
                URUpliftValue = (System.Math.Abs(cFz)) / (System.Math.Abs(Gb))
                URUpliftValueCombination = CombinationNumber
            End If

            ' When the factored weight is smaller than cFz, the moment check is skipped for this
            ' axis and its ratio is set to 0 unless a larger value is kept from earlier combinations.
            If Fxst < 0 Then
                FalseStabilityY = True
                If ABC = 0 And URMomentXStabilityValue <= 0 Then
                    URMomentXStabilityValue = 0
                End If
                If ABC = 1 And URMomentYStabilityValue <= 0 Then
                    URMomentYStabilityValue = 0
                End If
                If ABC = 0 And URMomentXStabilityValue <= 0 Then
                    MomentXStabilityCombination = CombinationNumber
                End If
                If ABC = 1 And URMomentYStabilityValue <= 0 Then
                    MomentYStabilityCombination = CombinationNumber
                End If
            End If

            ' e0 is zero only for a zero length. The ratio for the axis is then forced to 0 and
            ' replaces any maximum kept from earlier combinations.
            If MomentEQ = 0 And e0 = 0 Then
                If ABC = 0 Then
                    MomentX0 = 0
                    URMomentXStabilityValue = 0
                    MomentXStabilityCombination = CombinationNumber
                End If
                If ABC = 1 Then
                    MomentX0 = 0
                    URMomentYStabilityValue = 0
                    MomentYStabilityCombination = CombinationNumber
                End If
            Else
                If Not FalseStabilityY Then
                    ' The stabilising moment is the factored fill, slab and surface weight at
                    ' mid-length, plus the factored pier weight less cFz at the pier lever arm.
                    ' Because cFz enters only the pier term, an upward force reduces the
                    ' stabilising moment by cFz times MomentEQ.
                    MomentX0 = e0 * (GEarth + GSlab + GGround) * GammaG + MomentEQ * (-cFz + GPier * GammaG)

                    ' A zero MomentX0 gives an infinite or NaN ratio, and a negative one is taken
                    ' as an infinite ratio.
                    Dim URM As Double = Mdst / MomentX0
                    If MomentX0 < 0 Then
                        URM = Double.PositiveInfinity
                    End If

                    ' Keeps the running maximum across combinations. The >= test hands a tie to
                    ' the later combination.
                    If ABC = 0 Then
                        If URM >= URMomentXStabilityValue Then
                            URMomentXStabilityValue = URM
                            MomentXStabilityCombination = CombinationNumber
                        End If
                    End If

                    If ABC = 1 Then
                        If URM >= URMomentYStabilityValue Then
                            URMomentYStabilityValue = URM
                            MomentYStabilityCombination = CombinationNumber
                        End If

                    End If

                End If
            End If
            ''print stuff
            If PrintReport Then
                If ABC = 0 Then
                    WriteToReport("<h3>" & LDB.GiveLine(62) & "</h3><br/>")
                End If
                If ABC = 1 Then
                    WriteToReport("<h3>" & LDB.GiveLine(63) & "</h3><br/>")
                End If

                ' When UpLiftFailure is set, the section for the axis holds only a message line
                ' and no working.
                If UpLiftFailure Then
                    WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(65) & "</td><td></td></tr>")
                    WriteToReport("</table>")
                Else

                    WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(69) & "</td><td></td></tr>")

                    If ABC = 0 Then
                        ' The loading picture for the axis is saved into ReportFolder under a name
                        ' built from PictureID, and the HTML refers to it by that relative name.
                        SaveLoadingDrawingsX(ReportFolder & PictureID & "EQUX.png")
                        WriteToReport("<td align='middle'>F<sub>x</sub>=" & String.Format("{0:0}", cFx / 1000) & "kN</br>M<sub>y</sub>=" & String.Format("{0:0}", cMy / 1000) & "kNm</br>F<sub>z</sub>=" & String.Format("{0:0}", cFz / 1000) & _
                                    "kN</br>  " & "<img src='" & PictureID & "EQUX.png' height='300' alt='Pres'></td></tr>")
                    End If
                    If ABC = 1 Then
                        SaveLoadingDrawingsY(ReportFolder & PictureID & "EQUY.png")
                        WriteToReport("<td align='middle'>F<sub>y</sub>=" & String.Format("{0:0}", cFy / 1000) & "kN</br>M<sub>x</sub>=" & String.Format("{0:0}", cMx / 1000) & "kNm</br>F<sub>z</sub>=" & String.Format("{0:0}", cFz / 1000) & _
                                    "kN</br>  " & "<img src='" & PictureID & "EQUY.png' height='300' alt='Pres'></td></tr>")
                    End If

                    ' Values are stored in metres and newtons, so they are scaled by 1000 to print
                    ' as mm, or divided by 1000 to print as kN and kNm.
                    WriteToReport("<tr><td height='" & LineHeight & "'>h = " & String.Format("{0:0}", Kurent * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(70) & "</td></tr>")
                    If ABC = 0 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y</sub> = " & String.Format("{0:0.00}", Fx0 / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(73) & "</td></tr>")
                    End If
                    If ABC = 1 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>x</sub> = " & String.Format("{0:0.00}", Fx0 / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(73) & "</td></tr>")
                    End If

                    If ABC = 0 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>F<sub>x</sub> = " & String.Format("{0:0.00}", h0 / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(74) & "</td></tr>")
                    End If
                    If ABC = 1 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>F<sub>y</sub> = " & String.Format("{0:0.00}", h0 / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(74) & "</td></tr>")
                    End If

                    WriteToReport("<tr><td height='" & LineHeight & "'>F<sub>z</sub> = " & String.Format("{0:0.00}", cFz / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(75) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>stb.s</sub> = " & String.Format("{0:0.00}", GSlab / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(56) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>stb.p</sub> = " & String.Format("{0:0.00}", GPier / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(57) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>stb.e</sub> = " & String.Format("{0:0.00}", GEarth / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(55) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>stb.l</sub> = " & String.Format("{0:0.00}", GGround / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(58) & "</td></tr>")


                    WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>G</sub> = " & GammaG & "</td><td align='right'>EN 1990 / 1997</td></tr>")

                    If ABC = 0 Then
                        ' Prints the resultant position stored for this combination, in mm, next
                        ' to the lever arms used above.
                        WriteToReport("<tr><td height='" & LineHeight & "'>x<sub>R</sub> = " & String.Format("{0:0}", ForceResultantsXneutral(CombinationNumber) * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(66) & "</td></tr>")
                    End If
                    If ABC = 1 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>y<sub>R</sub> = " & String.Format("{0:0}", ForceResultantsYneutral(CombinationNumber) * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(66) & "</td></tr>")
                    End If

                    WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>G</sub> = " & String.Format("{0:0}", e0 * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(67) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>p</sub> = " & String.Format("{0:0}", MomentEQ * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(68) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")

                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(124) & ":</td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
                    ' The printed formula mirrors the MomentX0 expression, and the value shown is
                    ' this combination's MomentX0. It is 0 when the check was skipped or when the
                    ' length is zero.
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>stb</sub> = &gamma;<sub>G</sub>e<sub>G</sub> (G<sub>stb.e</sub> + G<sub>stb.s</sub> + G<sub>stb.l</sub>) + e<sub>p</sub> " & _
                                "(-F<sub>z</sub> + G<sub>stb.p</sub> &gamma;<sub>G</sub>) =" & _
                                String.Format("{0:0.00}", MomentX0 / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(71) & "</td></tr>")
                    If ABC = 0 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>dst</sub> = F<sub>x</sub> h + M<sub>y</sub> =" & String.Format("{0:0.00}", Mdst / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(72) & "</td></tr>")
                    End If
                    If ABC = 1 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>dst</sub> = F<sub>y</sub> h + M<sub>x</sub> =" & String.Format("{0:0.00}", Mdst / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(72) & "</td></tr>")
                    End If


                    ' The printed ratio is the stored running maximum, not this combination's URM,
                    ' so it can come from an earlier combination than the forces listed above.
                    If ABC = 0 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>dst</sub> / M<sub>stb</sub> = " & String.Format("{0:0.00}", URMomentXStabilityValue) & "</td><td align='right'>EN 1997-1 (2.4)</td></tr>")
                    End If
                    If ABC = 1 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>dst</sub> / M<sub>stb</sub> = " & String.Format("{0:0.00}", URMomentYStabilityValue) & "</td><td align='right'>EN 1997-1 (2.4)</td></tr>")
                    End If
                    WriteToReport("</table>")
                End If
            End If
        Next

        ' The uplift section follows both axis passes and uses the weights and cFz from this call.
        If PrintReport Then
            WriteToReport("<h3>" & LDB.GiveLine(64) & "</h3><br/>")
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            WriteToReport("<tr><td height='" & LineHeight & "'>F<sub>dst</sub> = " & String.Format("{0:0.00}", cFz / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(75) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>stb.s</sub> = " & String.Format("{0:0.00}", GSlab / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(56) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>stb.p</sub> = " & String.Format("{0:0.00}", GPier / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(57) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>stb.e</sub> = " & String.Format("{0:0.00}", GEarth / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(55) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>G<sub>stb.l</sub> = " & String.Format("{0:0.00}", GGround / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(58) & "</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>G</sub> = " & GammaG & "</td><td align='right'>EN 1990 / 1997</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(124) & ":</td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")

            ' A zero or downward cFz cannot lift the footing, so a message line replaces the
            ' ratio.
            If cFz <= 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(78) & "</td><td></td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>F<sub>dst</sub> / &gamma;<sub>G</sub>(G<sub>stb.s</sub> + G<sub>stb.p</sub> + G<sub>stb.e</sub> + G<sub>stb.l</sub>) = " & String.Format("{0:0.00}", URUpliftValue) & " </td><td align='right'>EN 1997-1 (2.4)</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("</table>")

            ' Combines the two moment ratios and the uplift ratio. For example, 0.8, 1.05 and 0.3
            ' give 1.05, which prints the failing bar. A maximum of exactly 1 passes.
            Dim MaxUR As Double
            MaxUR = URMomentXStabilityValue
            If URMomentYStabilityValue > MaxUR Then
                MaxUR = URMomentYStabilityValue
            End If
            If URUpliftValue > MaxUR Then
                MaxUR = URUpliftValue
            End If

            If MaxUR > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(80) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(81))
            End If
            If MaxUR <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(79) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(81))
            End If
        End If
    End Sub


End Class
