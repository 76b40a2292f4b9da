' Computes shear utilisation for a concrete section about one axis per call, using formulae
' labelled with EN 1992-1-1 clause numbers. Axis 1 reads ShearZ and writes URShearZ and
' DeltaFtdMy; axis 2 reads ShearY and writes URShearY and DeltaFtdMz. The method first gathers d,
' z, web widths, alpha_cw and nu1 from the class's helper methods. It then takes one of two
' branches by stirrup angle, 90 degrees or less than 90. Each branch finds the stirrup resistance,
' the strut crushing resistance and a limit shear, reduces the load near a support where that
' applies, and keeps the largest ratio. When PrintReport is set, the same values are written as an
' HTML table.
Option Strict Off
Option Explicit On

Imports JalmeTra
Imports ZenneVan
Imports BrimevioFileIO


Partial Public Class ConcreteSection

    ''' <summary>
    ''' Only Axis values 1 and 2 select a shear force and assign results. Any other value leaves V
    ''' at 0 and leaves every utilisation field untouched. Lengths are in metres, strengths in MPa
    ''' and forces in N, so the factor 1000 * 1000 recurring below turns MPa times m² into N.
    ''' </summary>
    Public Sub CalculateShearReinforcement(ByVal Axis As Integer)

        Dim Depth As Double
        Dim Zs As Double
        Dim Qst As Double
        '' Qst is the shear resistance for the stirrups
        Dim tau As Double
        Dim Vdmax As Double
        Dim Sigmadp As Double
        Dim Beta As Double
        '' Force resistance for shear, assumption of no other loading except from the shear in the supports
        '' z is the inner lever arm, when assuming the same z for every calculation there is a margin of safety
        '' Equation 6.13 is the most important equation here, EN 1992-1-1
        Dim DistanceToSupport As Double = -1
        '' Input Parameter:
        Dim Fywk As Double = RebarMaterial.Re
        ' Design yield strength of the stirrups, for example 500 / 1.15 = 434.8 MPa.
        Dim Fywd As Double = Fywk / DesignCode.GammaReinforcement
        Depth = CalculateD(Axis, 0, False)
        Zs = CalculateZ(Axis)

        Dim V As Double

        ' V is the absolute shear for the chosen axis. The sign of the force plays no part in any
        ' resistance check below.
        If Axis = 1 Then
            V = Math.Abs(ShearZ)
        End If
        If Axis = 2 Then
            V = Math.Abs(ShearY)
        End If

        ' A value of -1 marks that no support distance applies. Every support-distance test below
        ' excludes it explicitly or treats it as the far case.
        DistanceToSupport = CalculateDistanceToSupport()

        Dim Ftd As Double
        ' Additional tensile force from shear, 0.5 V (cot theta - cot alpha), with both angles
        ' converted from degrees. For theta = 45 and alpha = 90, cot 45 = 1 and cot 90 is about 0,
        ' so Ftd is about 0.5 V. Example: V = 200 kN gives 100 kN.
        Ftd = 0.5 * V * ((Math.Cos(Math.PI * ShearConcreteCompressionAngle / 180) / Math.Sin(Math.PI * ShearConcreteCompressionAngle / 180)) - (Math.Cos(Math.PI * ShearReinforcementAngle / 180) / Math.Sin(Math.PI * ShearReinforcementAngle / 180)))
        ' The result is kept in the class field for the current axis. This method does not read it
        ' again; it only prints the local Ftd.
        If Axis = 1 Then
            DeltaFtdMy = Ftd
        End If
        If Axis = 2 Then
            DeltaFtdMz = Ftd
        End If
        Dim s As Double
        Dim Asw As Double

        s = Rebars.ShearRebarSpacing

        ' Area of ShearRebarQuantity circular bars of diameter ShearRebarDiameter, in m². Example:
        ' two legs of 0.010 m give 2 * 0.005² * pi = 1.571e-4 m².
        Asw = Rebars.ShearRebarQuantity * ((Rebars.ShearRebarDiameter / 2) ^ 2) * Math.PI


        '' Find z and bw, different for the different axis
        '' Finds the minimum bw
        Dim bwm As Double
        Dim bwm2 As Double
        Dim bw1 As Double
        Dim bw2 As Double
        Dim c As Double
        Dim e As Double

        ' CalculateBw returns six values in a fixed order: bwm (the width used in all checks),
        ' bw2, bw1, bwm2, e and c. The last five are only printed, in the double-T part of the
        ' report.
        Dim tempDoubleArr() As Double = CalculateBw(Axis)
        bwm = tempDoubleArr(0)
        bw2 = tempDoubleArr(1)
        bw1 = tempDoubleArr(2)
        bwm2 = tempDoubleArr(3)
        e = tempDoubleArr(4)
        c = tempDoubleArr(5)

        '' Find the tension force due to shear and compression stresses

        Dim V1 As Double
        ' V1 is assigned for the Norwegian, Danish, Swedish, general and Finnish annexes. tau and Vdmax are
        ' both multiplied by it.
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.NorwegianNA Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DanishNA Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.SwedishNA Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Standard Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.FinlandNA Then
            ' For any annex not listed in this test, V1 keeps its Double default of 0. V1 scales
            ' both tau and Vdmax.
            V1 = CalculateV()
        End If

        Dim tempDouble(2) As Double
        Dim alphacw As Double
        ' The array is reused. Element 0 is alpha_cw and element 1 is the mean compressive stress
        ' sigma_cp in N/m², which the report compares against 0.6 fcd * 1e6.
        tempDoubleArr = CalculateAlphaCw(Axis)
        alphacw = tempDoubleArr(0)
        Sigmadp = tempDoubleArr(1)

        Dim AverageConcretePressureTimesWeb As Double

        ' This branch runs only for an exact stirrup angle of 90. A value above 90 matches neither
        ' this block nor the later < 90 block, so no utilisation is assigned for it.
        If ShearReinforcementAngle = 90 Then

            ' Stirrup resistance (Asw / s) z fywd cot theta. Example: 1.571e-4 / 0.2 * 0.45 *
            ' 434.8e6 * 1 gives about 153,700 N.
            Qst = Asw / s * Zs * Fywd * 1000 * 1000 * (Math.Cos(ShearConcreteCompressionAngle / 360 * Math.PI * 2) / Math.Sin(ShearConcreteCompressionAngle / 360 * Math.PI * 2))

            ' Strut crushing resistance alpha_cw bw z nu1 fcd / (cot theta + tan theta). Example:
            ' 1 * 0.3 * 0.45 * 0.528 * 17e6 / (1 + 1) gives about 605,900 N.
            tau = alphacw * bwm * Zs * V1 * (fcd) * 1000 * 1000 / ((Math.Cos(ShearConcreteCompressionAngle / 360 * Math.PI * 2) / Math.Sin(ShearConcreteCompressionAngle / 360 * Math.PI * 2)) + (Math.Tan(ShearConcreteCompressionAngle / 360 * 2 * Math.PI)))

            ' End of EN 1992-1-1  6.13 and  6.14
            '' EN 1992-1-1 6.2.2 -- check if V < VRdmax if a>2d and if there is concentrated load above the support
            '' If V > VRdmax increase stirrup spacing or stirrup diameter

            If DistanceToSupport <= (2 * Depth) And ShearWithConcentratedLoad = True And DistanceToSupport <> -1 Then
                ' The reduction factor is Beta = av / 2d, with av floored at 0.5d. Example with d
                ' = 0.5 m: a distance of 0.2 m is raised to 0.25 m, giving Beta = 0.25; a distance
                ' of 0.6 m gives Beta = 0.6.
                If DistanceToSupport <= (0.5 * Depth) Then
                    Dim av As Double
                    av = 0.5 * Depth
                    Beta = av / (2 * Depth)
                End If
                If DistanceToSupport > (0.5 * Depth) Then
                    Dim av As Double
                    av = DistanceToSupport
                    Beta = av / (2 * Depth)
                End If
            Else
                ' The reduction applies only to a concentrated load within 2d of a real support
                ' distance. In every other case Beta is 1, which leaves the shear unreduced.
                Beta = 1
            End If

            ' This limit uses the effective depth d, not z: 0.5 bw d nu1 fcd. Example: 0.5 * 0.3 *
            ' 0.5 * 0.528 * 17e6 gives about 673,200 N.
            Vdmax = 0.5 * bwm * Depth * V1 * fcd * 1000 * 1000


            ' The same near-support test as the Beta block, so Beta here is always av / 2d.
            If DistanceToSupport <= (2 * Depth) And ShearWithConcentratedLoad = True And DistanceToSupport <> -1 Then
                ' Capacity of the stirrups within 0.75 av, scaled by sin alpha and a factor 2. If
                ' the reduced shear V * Beta stays within it, the reduced shear is checked against
                ' Qst as it stands.
                AverageConcretePressureTimesWeb = Asw * 2 * (0.75 * DistanceToSupport / s) * Fywd * 1000 * 1000 * Math.Sin(Math.PI * ShearReinforcementAngle / 180)
                If AverageConcretePressureTimesWeb >= (V * Beta) Then 'If the verification is without load reduce factorand if V < AverageConcretePressueTimesWeb*Beta
                    If Axis = 1 Then
                        URShearZ = (Math.Abs(ShearZ)) * Beta / Qst
                    End If
                    If Axis = 2 Then
                        URShearY = (Math.Abs(ShearY)) * Beta / Qst
                    End If
                Else 'If V > AverageConcretePressueTimesWeb*Beta adjust Beta
                    '' ADJUSTED Input Parameter, almost equal as before, beta is adjusted
                    If Axis = 1 Then
                        ' When the reduced shear exceeds the capacity, Beta is scaled up by the
                        ' overshoot and capped at 1. Example: V = 200 kN, Beta = 0.6 and a
                        ' capacity of 100 kN give V * Beta = 120 kN, so Beta = 0.6 * 120 / 100 =
                        ' 0.72.
                        If (Math.Abs(ShearZ)) * Beta > AverageConcretePressureTimesWeb Then
                            Beta = Beta * (Math.Abs(ShearZ) * Beta) / AverageConcretePressureTimesWeb
                            If Beta > 1 Then
                                Beta = 1
                            End If
                        End If
                        URShearZ = ((Math.Abs(ShearZ) * Beta) / Qst)
                    End If
                    If Axis = 2 Then
                        If (Math.Abs(ShearY)) * Beta > AverageConcretePressureTimesWeb Then
                            Beta = Beta * (Math.Abs(ShearY) * Beta) / AverageConcretePressureTimesWeb
                            If Beta > 1 Then
                                Beta = 1
                            End If
                        End If
                        URShearY = ((Math.Abs(ShearY) * Beta) / Qst)
                    End If
                End If
            Else
                If Axis = 1 Then
                    ' Away from the support zone, the full shear is checked against the stirrup
                    ' resistance. This applies with a concentrated load, beyond d, or with no
                    ' support distance.
                    If (ShearWithConcentratedLoad = True) Or ((DistanceToSupport > Depth) Or (DistanceToSupport = -1)) Then
                        URShearZ = (Math.Abs(ShearZ)) / Qst
                    End If
                    ' Without a concentrated load and within d of the support, stirrup utilisation
                    ' is set to 0.
                    If (ShearWithConcentratedLoad = False) And (DistanceToSupport < Depth) And (DistanceToSupport <> -1) Then
                        URShearZ = 0
                    End If
                End If
                If Axis = 2 Then
                    If (ShearWithConcentratedLoad = True) Or ((DistanceToSupport > Depth) Or (DistanceToSupport = -1)) Then
                        URShearY = (Math.Abs(ShearY)) / Qst
                    End If
                    If (ShearWithConcentratedLoad = False) And (DistanceToSupport < Depth) And (DistanceToSupport <> -1) Then
                        URShearY = 0
                    End If
                End If
            End If

            '' Check factor from the vertical reaction at the support, if it is higher than the above factors then the breaking point is at the
            '' Reaction points, check if the capacity in these points are lower than the breaking point. tau is the capacity in the breaking point.

            If Axis = 1 Then
                ' The final utilisation is the largest of three ratios: the stirrup ratio, |V| /
                ' tau and |V| / Vdmax. The last two always use the unreduced shear.
                If URShearZ < (Math.Abs(ShearZ) / tau) Then
                    URShearZ = (Math.Abs(ShearZ) / tau)
                End If
                If (Math.Abs(ShearZ) / Vdmax) > URShearZ Then
                    URShearZ = (Math.Abs(ShearZ) / Vdmax)
                End If
            End If

            If Axis = 2 Then
                If URShearY < (Math.Abs(ShearY) / tau) Then
                    URShearY = (Math.Abs(ShearY) / tau)
                End If
                If (Math.Abs(ShearY) / Vdmax) > URShearY Then
                    URShearY = (Math.Abs(ShearY) / Vdmax)
                End If
            End If

        End If


        '' Completely equal for alphacw=45, different sign and for atanC instead of tanC
        If ShearReinforcementAngle < 90 Then
            '' Both the total tension force and the maximum pressure force is increased
            Qst = Asw / s * Zs * Fywd * 1000 * 1000 * ((Math.Cos(Math.PI * ShearConcreteCompressionAngle / 180) / Math.Sin(Math.PI * ShearConcreteCompressionAngle / 180)) + (Math.Cos(Math.PI * ShearReinforcementAngle / 180) / Math.Sin(Math.PI * ShearReinforcementAngle / 180))) * Math.Sin(Math.PI * ShearReinforcementAngle / 180)
            ' For inclined stirrups, Qst is multiplied by (cot theta + cot alpha) sin alpha. Tau
            ' is multiplied by (cot theta + cot alpha) / (1 + cot² theta). Example with theta =
            ' alpha = 45: the Qst factor is 2 * 0.707 = 1.414 and the tau factor is 2 / 2 = 1.
            tau = alphacw * bwm * Zs * V1 * (fcd) * 1000 * 1000 * ((Math.Cos(Math.PI * ShearConcreteCompressionAngle / 180) / Math.Sin(Math.PI * ShearConcreteCompressionAngle / 180)) + (Math.Cos(Math.PI * ShearReinforcementAngle / 180) / Math.Sin(Math.PI * ShearReinforcementAngle / 180))) / (1 + ((Math.Cos(Math.PI * ShearConcreteCompressionAngle / 180) / Math.Sin(Math.PI * ShearConcreteCompressionAngle / 180)) ^ 2))
            ' Unlike the 90 degree branch, this Beta test ignores ShearWithConcentratedLoad. The
            ' -1 marker also passes it, giving Beta = 0.25, but the blocks that use Beta exclude
            ' -1.
            If DistanceToSupport <= (2 * Depth) Then
                If DistanceToSupport <= (0.5 * Depth) Then
                    Dim av As Double
                    av = 0.5 * Depth
                    Beta = av / (2 * Depth)
                End If
                If DistanceToSupport > (0.5 * Depth) Then
                    Dim av As Double
                    av = DistanceToSupport
                    Beta = av / (2 * Depth)
                End If
            End If
            Vdmax = 0.5 * bwm * Depth * V1 * fcd * 1000 * 1000
            '' Important default value, when shear with concentrated load is not activated the distancetosupport=-1 and is checked without the reduce factor below
            If DistanceToSupport <= (2 * Depth) And DistanceToSupport <> -1 Then
                ' Same stirrup capacity within 0.75 av as in the 90 degree branch. Here it applies
                ' to any real support distance up to 2d.
                AverageConcretePressureTimesWeb = Asw * 2 * (0.75 * DistanceToSupport / s) * Fywd * 1000 * 1000 * Math.Sin(Math.PI * ShearReinforcementAngle / 180)

                ' The within-capacity case is handled first, using the unadjusted Beta.
                If Axis = 1 Then
                    If AverageConcretePressureTimesWeb >= (Math.Abs(ShearZ) * Beta) Then
                        URShearZ = (Math.Abs(ShearZ) * Beta) / Qst
                    End If
                End If
                If Axis = 2 Then
                    If AverageConcretePressureTimesWeb >= (Math.Abs(ShearY) * Beta) Then
                        URShearY = (Math.Abs(ShearY) * Beta) / Qst
                    End If
                End If
                ' Only reached when the reduced shear exceeds the capacity. Beta is raised by the
                ' overshoot ratio and capped at 1 before the utilisation is recomputed.
                If Axis = 1 Then
                    If AverageConcretePressureTimesWeb < (Math.Abs(ShearZ) * Beta) Then
                        Beta = Beta * (Math.Abs(ShearZ) * Beta) / AverageConcretePressureTimesWeb
                        If Beta > 1 Then
                            Beta = 1
                        End If
                        URShearZ = ((Math.Abs(ShearZ) * Beta) / Qst)
                    End If
                End If
                If Axis = 2 Then
                    If AverageConcretePressureTimesWeb < (Math.Abs(ShearY) * Beta) Then
                        Beta = Beta * (Math.Abs(ShearY) * Beta) / AverageConcretePressureTimesWeb
                        If Beta > 1 Then
                            Beta = 1
                        End If
                        URShearY = ((Math.Abs(ShearY) * Beta) / Qst)
                    End If
                End If
            End If
            '' Reduce factor not taken into consideration above DistanceToSupport>2Depth beacuse of the high angle
            If DistanceToSupport > (2 * Depth) Or DistanceToSupport = -1 Then
                ' Beyond 2d, or with no support distance, the full shear is used. Beta is not
                ' applied there.
                If Axis = 1 Then
                    URShearZ = (Math.Abs(ShearZ)) / Qst
                End If
                If Axis = 2 Then
                    URShearY = (Math.Abs(ShearY)) / Qst
                End If
            End If

            ' As in the 90 degree branch, the utilisation is raised to |V| / tau or |V| / Vdmax
            ' whenever either is larger.
            If Axis = 1 Then
                If URShearZ < (Math.Abs(ShearZ) / tau) Then
                    URShearZ = (Math.Abs(ShearZ) / tau)
                End If
                If (Math.Abs(ShearZ) / Vdmax) > URShearZ Then
                    URShearZ = (Math.Abs(ShearZ) / Vdmax)
                End If
            End If

            If Axis = 2 Then
                If URShearY < (Math.Abs(ShearY) / tau) Then
                    URShearY = (Math.Abs(ShearY) / tau)
                End If
                If (Math.Abs(ShearY) / Vdmax) > URShearY Then
                    URShearY = (Math.Abs(ShearY) / Vdmax)
                End If
            End If

        End If

        ' The report repeats the values computed above. Forces are divided by 1000 for kN, and
        ' lengths and areas are multiplied by 1000 or 1e6 for mm and mm².
        If PrintReport = True Then
            If Axis = 1 Then
                ' Headings and side notes come from LDB.GiveLine by index. Axis 1 uses heading 48
                ' and axis 2 uses heading 49.
                WriteToReport("<h3>" + LDB.GiveLine(48) + "</h3><br/>")
            End If
            If Axis = 2 Then
                WriteToReport("<h3>" + LDB.GiveLine(49) + "</h3><br/>")
            End If

            WriteToReport("<table width='" + CStr(PageWidth) + "' cellpadding='0' cellspacing='0' border='0' frame='void'>")


            If Axis = 1 Then
                If MomentY >= 0 Then
                    ' The picture follows the sign of the bending moment. Axis 1 shows FZpos for
                    ' MomentY >= 0, while axis 2 uses the opposite mapping for MomentZ.
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'><img height='" + CStr(ImageHeight) + "' src='" + clsPaths.GetResourcesPath() + "Report\FZpos.png' alt='Image'></td><td></td></tr>")
                Else
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'><img src='" + clsPaths.GetResourcesPath() + "Report\FZneg.png' height='" + CStr(ImageHeight) + "' alt='Image'></td><td></td></tr>")
                End If
            End If

            If Axis = 2 Then
                If MomentZ >= 0 Then
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'><img height='" + CStr(ImageHeight) + "' src='" + clsPaths.GetResourcesPath() + "Report\FZneg.png' alt='Image'></td><td></td></tr>")
                Else
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'><img src='" + clsPaths.GetResourcesPath() + "Report\FZpos.png' height='" + CStr(ImageHeight) + "' alt='Image'></td><td></td></tr>")
                End If
            End If


            If Axis = 1 Then
                ' The shear is printed with its sign, in kN to one decimal.
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub> = " + String.Format("{0:0.0}", (ShearZ / 1000)) + " kN</td><td></td></tr>")
            End If
            If Axis = 2 Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub> = " + String.Format("{0:0.0}", (ShearY / 1000)) + " kN</td><td></td></tr>")
            End If
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>N<sub>Ed</sub> = " + String.Format("{0:0}", (NormalForce / 1000)) + " kN</td><td></td></tr>")
            ' Asw is stored in m², so it is multiplied by 1e6 to print in mm².
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>A<sub>sw</sub> = " + String.Format("{0:0}", (Asw * 1000 * 1000)) + " mm<sup>2</sup></td><td align = 'right'>" + LDB.GiveLine(121) + "</td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>" + "&alpha; = 90 &deg;" + "</td><td align = 'right'></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>" + "&theta; = " + String.Format("{0:0}", (ShearConcreteCompressionAngle)) + "&deg;" + "</td><td align = 'right'></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>s = " + String.Format("{0:0}", (s * 1000)) + " mm</td><td align = 'right'></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>d = " + String.Format("{0:0}", (Depth * 1000)) + " mm</td><td align = 'right'></td></tr>")
            ' The z label text depends only on section type. The printed number is whatever
            ' CalculateZ returned.
            If Section.SectionType = clsSection.SectionTypes.ConcreteDoubleT Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>z = 0.77d = " + String.Format("{0:0}", (Zs * 1000)) + " mm</td><td align = 'right'>" + LDB.GiveLine(95) + "</td></tr>")
            Else
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>z = 0.9d = " + String.Format("{0:0}", (Zs * 1000)) + " mm</td><td align = 'right'>" + LDB.GiveLine(95) + "</td></tr>")

            End If
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'><h3>" + LDB.GiveLine(92) + "</h3></td><td></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'></td><td></td></tr>")

            If Section.SectionType = clsSection.SectionTypes.ConcreteDoubleT Then
                ' For a double-T section, the intermediate web-width values from CalculateBw are
                ' printed. These are r_sw, c, e and the two chord widths, before the width
                ' actually used.
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>r<sub>sw</sub> = " + String.Format("{0:0}", (bw2 * 1000)) + " mm</td><td align = 'right'></td></tr>")
                ''c=d-z
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>c = d - z = " + String.Format("{0:0}", (c * 1000)) + " mm</td><td align = 'right'></td></tr>")
                ''e=(D+2r)/2-d
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>e = (D + 2r<sub>sw</sub>) / 2 - d = " + String.Format("{0:0}", (e * 1000)) + " mm</td><td align = 'right'></td></tr>")
                ''bwm2=2sqrt(c(2r-c))
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>b<sub>w,c</sub> = 2 &radic;(c(2r - c)) = " + String.Format("{0:0}", (bwm2 * 1000)) + " mm</td><td align = 'right'></td></tr>")
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>b<sub>w,t</sub> = 2 &radic;(e(2r<sub>sw</sub> - e)) = " + String.Format("{0:0}", (bw1 * 1000)) + " mm</td><td align = 'right'></td></tr>")
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>b<sub>w</sub> = " + String.Format("{0:0}", (bwm * 1000)) + " mm</td><td align = 'right'>" + LDB.GiveLine(57) + "</td></tr>")
            Else
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>b<sub>w</sub> = " + String.Format("{0:0}", (bwm * 1000)) + " mm</td><td align = 'right'>" + LDB.GiveLine(57) + "</td></tr>")
            End If

            ' Fywk is printed as taken from RebarMaterial.Re, then divided by the partial factor
            ' to give fywd.
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>f<sub>ywk</sub> = " + String.Format("{0:0}", (Fywk)) + " MPa</td><td align = 'right'>" + LDB.GiveLine(123) + "</td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>&gamma;<sub>s</sub> = " + String.Format("{0:0.00}", (DesignCode.GammaReinforcement)) + " </td><td align = 'right'>" + LDB.GiveLine(98) + "</td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>f<sub>ywd</sub> = f<sub>ywk</sub> / &gamma;<sub>s</sub> = " + String.Format("{0:0}", (Fywd)) + " MPa</td><td align = 'right'></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>&alpha;<sub>cc</sub> = " + String.Format("{0:0.00}", (AlphaCC)) + "</td><td align = 'right'>EN 1992-1-1 " + DesignCode.NationalAnnex.ToString + "</td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>f<sub>cd</sub> = " + String.Format("{0:0.0}", (fcd)) + " MPa</td><td align = 'right'></td></tr>")

            ' The nu1 formula line is printed only for the Norwegian and Danish annexes. The other
            ' listed annexes still use V1 but show no nu1 line.
            If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.NorwegianNA Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>&nu;<sub>1</sub> = &nu; = 0.6[1 - f<sub>ck</sub> / 250] = " + String.Format("{0:0.00}", V1) + "</td><td align = 'right'> EN 1992-1-1 / (6.6N) & " + DesignCode.NationalAnnex.ToString + " </td></tr>")
            End If
            If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DanishNA Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>&nu;<sub>1</sub> = &nu; = 0.6[1 - f<sub>ck</sub> / 250] = " + String.Format("{0:0.00}", V1) + "</td><td align = 'right'> EN 1992-1-1 / (6.6N) & " + DesignCode.NationalAnnex.ToString + " </td></tr>")
            End If


            ' sigma_cp is held in N/m² and divided by 10^6 here to print in MPa.
            If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.NorwegianNA Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DanishNA Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.SwedishNA Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Standard Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.FinlandNA Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>&sigma;<sub>cp</sub> = " + String.Format("{0:0.0}", (Sigmadp / (10 ^ 6))) + " MPa</td><td align = 'right'>EN 1992-1-1 (3)</td></tr>")
                ' The alpha_cw label depends on whether sigma_cp is below 0.6 fcd, with fcd
                ' converted to N/m² for the comparison.
                If Sigmadp < (0.6 * fcd * 1000 * 1000) Then
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>&alpha;<sub>cw</sub> = " + String.Format("{0:0.00}", (alphacw)) + "</td><td align = 'right'>&sigma;<sub>cp</sub> < 0.6f<sub>cd</sub></td></tr>")
                Else
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>&alpha;<sub>cw</sub> = 2.5(1 - &sigma;<sub>cp</sub> / f<sub>cd</sub>) = " + String.Format("{0:0.00}", (alphacw)) + "</td><td align = 'right'>EN 1992-1-1 / 6.11cN</td></tr>")
                End If


            End If

            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'><h3>" + LDB.GiveLine(104) + "</h3></td><td></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'></td><td></td></tr>")

            ' With a concentrated load, a distance beyond 2d and the -1 marker both print the same
            ' "av > 2d" line.
            If DistanceToSupport > (2 * Depth) And ShearWithConcentratedLoad = True Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>a<sub>v</sub> > 2 d</td><td align = 'right'>" + LDB.GiveLine(66) + " > 2d</td></tr>")
            End If

            If (ShearWithConcentratedLoad = True) And (DistanceToSupport = -1) Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>a<sub>v</sub> > 2 d</td><td align = 'right'>" + LDB.GiveLine(66) + " > 2d</td></tr>")
            End If


            ' A support-zone picture is shown under the same test that enabled the Beta reduction
            ' in the 90 degree branch.
            If DistanceToSupport <= (2 * Depth) And ShearWithConcentratedLoad = True And DistanceToSupport <> -1 Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'><img src='" + clsPaths.GetResourcesPath() + "Report\FZs.png' height='" + CStr(ImageHeight) + "' alt='Image'></td><td></td></tr>")
            End If

            If DistanceToSupport <= (2 * Depth) And ShearWithConcentratedLoad = True And DistanceToSupport <> -1 Then

                ' av is recomputed here for display only, mirroring the floor at 0.5d used when
                ' Beta was set.
                If DistanceToSupport <= (0.5 * Depth) Then
                    Dim av As Double
                    av = 0.5 * Depth
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>a<sub>v</sub> = 0.5d = " + String.Format("{0:0.0}", (av * 1000)) + " mm</td><td align = 'right'>" + LDB.GiveLine(66) + " < 0.5d</td></tr>")
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>" + "&beta; = a<sub>v</sub>/2d = " + String.Format("{0:0.000}", (Beta)) + "</td><td " + "align = 'right'>" + LDB.GiveLine(67) + "</td></tr>")
                End If
                If DistanceToSupport > (0.5 * Depth) Then
                    Dim av As Double
                    av = DistanceToSupport
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>a<sub>v</sub> = " + String.Format("{0:0.0}", (av * 1000)) + " mm</td><td align = 'right'>" + LDB.GiveLine(66) + " < 2d</td></tr>")
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>" + "&beta; = a<sub>v</sub>/2d = " + String.Format("{0:0.000}", (Beta)) + "</td><td align = 'right'></td></tr>")

                End If
            End If

            ' Resistances are printed in kN. Qst and tau come from whichever angle branch ran.
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Rd,s</sub> = (A<sub>sw</sub> / s) z f<sub>ywd</sub> cot &theta; = " + String.Format("{0:0}", (Qst / 1000)) + " kN</td><td align = 'right'>EN 1992-1-1 / (6.8)</td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Rd,max</sub> = &alpha;<sub>cw</sub> b<sub>w</sub> z &nu;<sub>1</sub> f<sub>cd</sub> / (cot&theta; + tan&theta;) = " + String.Format("{0:0}", (tau / 1000)) + " kN</td><td align = 'right'>EN 1992-1-1 / (6.9)</td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed,limit</sub> = 0.5b<sub>w</sub>d&nu;f<sub>cd</sub> = " + String.Format("{0:0}", (Vdmax / 1000)) + " kN</td><td align = 'right'>EN 1992-1-1 / (6.5)</td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>&Delta;F<sub>td</sub> = 0.5 V<sub>Ed</sub> (cot &theta; - cot &alpha;) = " + String.Format("{0:0}", (Ftd / 1000)) + " kN</td><td align = 'right'>EN 1992-1-1 / (6.19)</td></tr>")

            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'><h3>" + LDB.GiveLine(108) + "</h3></td><td></td></tr>")
            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'></td><td></td></tr>")

            ' The stirrup capacity near the support is printed in N, not kN, unlike the other
            ' forces.
            If DistanceToSupport <= (2 * Depth) And ShearWithConcentratedLoad = True And (DistanceToSupport <> -1) Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed,&beta;limit</sub> = A<sub>sw</sub> (0.75a<sub>v</sub>/s) f<sub>ywd</sub>&alpha; = " + String.Format("{0:0}", (AverageConcretePressureTimesWeb)) + " N</td><td align = 'right'>" + LDB.GiveLine(109) + "</td></tr>")

                ' The comparison uses Beta after any adjustment. The adjustment only raises Beta,
                ' so a shear that exceeded the capacity before still exceeds it, and the adjusted
                ' row is selected.
                If Axis = 2 Then
                    If AverageConcretePressureTimesWeb >= (Math.Abs(ShearY) * Beta) Then
                        WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>" + "&beta;" + "/V<sub>Rd,s</sub> = " + CStr(Math.Round(URShearY, 2)) + "</td><td " + "align = 'right'>EN 1992-1-1 / (6.13)</td></tr>")
                    End If

                    If AverageConcretePressureTimesWeb < (Math.Abs(ShearY) * Beta) Then
                        WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>" + "&beta;" + " = " + CStr(Math.Round(Beta, 2)) + " </td><td " + "align = 'right'>" + "&beta;" + " (6.19) </td></tr>")
                        WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>" + "&beta;" + "/V<sub>Rd,s</sub> = " + CStr(Math.Round(URShearY, 2)) + "EN 1992-1-1 / (6.13) " + "&beta;" + " (6.19)</td></tr>")
                    End If

                End If

                If Axis = 1 Then
                    If AverageConcretePressureTimesWeb >= (Math.Abs(ShearZ) * Beta) Then
                        WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>" + "&beta;" + "/V<sub>Rd,s</sub> = " + CStr(Math.Round(URShearZ, 2)) + "</td><td " + "align = 'right'>EN 1992-1-1 / (6.13)</td></tr>")
                    End If
                    If AverageConcretePressureTimesWeb < (Math.Abs(ShearZ) * Beta) Then
                        WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>" + "&beta;" + " = " + CStr(Math.Round(Beta, 2)) + " </td><td " + "align = 'right'>" + "&beta;" + " (6.19) </td></tr>")
                        WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>" + "&beta;" + "/V<sub>Rd,s</sub> = " + CStr(Math.Round(URShearZ, 2)) + "EN 1992-1-1 / (6.13) " + "&beta;" + " (6.19)</td></tr>")
                    End If
                End If

            Else

                '' Factor is reduced above 2Depth if there is no concentrated load above the support, EN 1992-1-1 6.2.2
                If (ShearWithConcentratedLoad = True) Or ((DistanceToSupport > Depth) Or (DistanceToSupport = -1)) Then
                    ' These conditions match the ones used in the 90 degree branch to choose
                    ' between V / Qst and a utilisation of 0.
                    If Axis = 1 Then
                        WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>/V<sub>Rd,s</sub> = " + CStr(Math.Round(URShearZ, 2)) + "</td><td align = 'right'>" + LDB.GiveLine(75) + "</td></tr>")
                    End If
                    If Axis = 2 Then
                        WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>/V<sub>Rd,s</sub> = " + CStr(Math.Round(URShearY, 2)) + "</td><td align = 'right'>" + LDB.GiveLine(75) + "</td></tr>")
                    End If
                End If
                ' This row states that the stirrup utilisation is 0 because av < d without a
                ' concentrated load.
                If (ShearWithConcentratedLoad = False) And (DistanceToSupport < Depth) And (DistanceToSupport <> -1) Then
                    WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>/V<sub>Rd,s</sub> = 0 (a<sub>v</sub> < d) " + LDB.GiveLine(341) + "</td><td align = 'right'>EN 1992 / 6.2.1 (8)</td></tr>")
                End If
            End If

            '' Reaction force factor is only checked if it is higher than the other factors
            '' The other factors are considerably lower when assuming the same z
            If Axis = 2 Then
                ' Sqrt(ShearY²) equals |ShearY|, so this is the same |V| / Vdmax ratio used in the
                ' final maximum.
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>/V<sub>Ed,limit</sub> = " + String.Format("{0:0.00}", (Math.Sqrt((ShearY) ^ 2) / Vdmax)) + "</td><td align = 'right'>EN 1992-1-1 (6.5)</td></tr>")
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>/V<sub>Rd,max</sub> = " + String.Format("{0:0.00}", (Math.Abs(ShearY) / tau)) + "</td><td align = 'right'>" + LDB.GiveLine(75) + "</td></tr>")
            End If
            If Axis = 1 Then
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>/V<sub>Ed,limit</sub> = " + String.Format("{0:0.00}", (Math.Sqrt((ShearZ) ^ 2) / Vdmax)) + "</td><td align = 'right'>EN 1992-1-1 (6.5)</td></tr>")
                WriteToReport("<tr><td height='" + CStr(LineHeight) + "'>V<sub>Ed</sub>/V<sub>Rd,max</sub> = " + String.Format("{0:0.00}", (Math.Abs(ShearZ) / tau)) + "</td><td align = 'right'>" + LDB.GiveLine(75) + "</td></tr>")
            End If

            WriteToReport("<tr><td height='" + CStr(LineHeight) + "'></td><td></td></tr>")
            WriteToReport("</table>")

            ' A utilisation above 1 prints a failing verification bar, and anything up to and
            ' including 1 prints a passing one.
            If Axis = 1 Then
                If URShearZ > 1 Then
                    Call PrintVerificationBar(False, LDB.GiveLine(113))
                End If
                If URShearZ <= 1 Then
                    Call PrintVerificationBar(True, LDB.GiveLine(114))
                End If
            End If

            If Axis = 2 Then
                If URShearY > 1 Then
                    Call PrintVerificationBar(False, LDB.GiveLine(113))
                End If
                If URShearY <= 1 Then
                    Call PrintVerificationBar(True, LDB.GiveLine(114))
                End If
            End If
            ' A second closing table tag is written after the verification bar.
            WriteToReport("</table>")

        End If


    End Sub


End Class
