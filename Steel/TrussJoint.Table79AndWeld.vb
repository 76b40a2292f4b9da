' Computes a utilisation ratio for the weld that joins one member of a truss joint to the chord,
' for one load combination. CalculateWeld takes the member's force, moments, section and angle
' from shared fields chosen by element number, and works out an effective width, a weld length,
' second moments of area and a weld area. From these it builds weld stresses, checks them against
' two limits and keeps the larger ratio. That ratio raises the running maxima URWeld, the
' per-member URWeld1 to URWeld4 with their combination numbers, and UR, so calling it over all
' combinations leaves the worst case stored. When printReport is set it also writes the inputs,
' stresses and verdict as an HTML table.
Imports ZenneVan, JalmeTra, BrimevioFileIO
Partial Public Class TrussJoint

#Region " Calculations "

    ''' <summary>
    ''' Sec 7.1.4.2.1, T 3.2a, T 3.2b
    ''' </summary>
    Private Sub CheckTable79()


    End Sub

    ''' <summary>
    ''' ElementNumber 1 and 2 select the diagonals, 3 the upper vertical and 4 the lower vertical;
    ''' any other value leaves the section values at zero, beff becomes NaN, and because NaN
    ''' comparisons are false the stored maxima are left unchanged.
    ''' </summary>
    Private Sub CalculateWeld(ByVal ElementNumber As Integer, ByVal CombinationNumber As Integer)

        Dim Nx, M, MOp, bi, hi, ti, fyi, th_i, th_2, Rmi As Double, RectangularTube As Boolean
        Dim beff, Le, Itripplechord, Ichord, Aweld As Double
        Dim gammaMW As Double = oDesignCode.SteelGammaMtWO

        Dim tausp, tauparallel, sigperpendicular, sigVmedfEd, thei As Double
        Dim UR1, UR2, URElement As Double
        UR1 = -1.0
        UR2 = -1.0
        URElement = -1.0
        Dim betaW_tab, fu0, fu As Double

        Select Case ElementNumber
            Case 1    'Pitstuk is diagonaal
                Nx = N1
                th_i = theta1
                bi = b1
                hi = h1
                ti = t1
                fyi = fy1
                Rmi = Diagonal1.Material.Rm
                M = M1
                MOp = M1op
                RectangularTube = RectangularTube1

            Case 2
                Nx = N2
                th_i = theta2
                bi = b2
                hi = h2
                ti = t2
                fyi = fy2
                Rmi = Diagonal2.Material.Rm
                M = M2
                MOp = M2op
                RectangularTube = RectangularTube2

            Case 3
                Nx = N3
                th_i = theta3
                bi = b3
                hi = h3
                ti = t3
                fyi = fy3
                Rmi = VerticalUpper.Material.Rm
                M = M3
                MOp = M3op
                RectangularTube = RectangularTube3

            Case 4
                Nx = N4
                th_i = theta4
                bi = b4
                hi = h4
                ti = t4
                fyi = fy4
                Rmi = VerticalLower.Material.Rm
                M = M4
                MOp = M4op
                RectangularTube = RectangularTube4

        End Select

        'Get angle between diagonals
        If (JointType = jointTypes.K) Or (JointType = jointTypes.KT) Or JointType = jointTypes.N Then
            ' For K, KT and N joints th_2 is the angle of the neighbouring member: theta3 when an
            ' upper vertical exists, otherwise the other diagonal. Element 4, and every other
            ' joint type, leaves th_2 at zero, so th_c below reduces to pi - th_i.
            If ElementNumber = 1 Then
                If Not VerticalUpper Is Nothing Then
                    th_2 = theta3
                Else
                    th_2 = theta2
                End If
            End If
            If ElementNumber = 2 Then
                If Not VerticalUpper Is Nothing Then
                    th_2 = theta3
                Else
                    th_2 = theta1
                End If
            End If
            If ElementNumber = 3 Then
                th_2 = theta1
            End If
        End If

        ' The 1000 ^ 2 factors appear above and below the line and cancel, so beff scales bi by 10
        ' fy0 t0 / ((b0 / t0) fyi ti) and is then capped at bi.
        beff = 10 * fy0 * 1000 ^ 2 * t0 * bi / (b0 / t0 * fyi * 1000 ^ 2 * ti)        'effective width, page 84
        If beff > bi Then beff = bi

        ' g is in millimetres, hence the divisions by 1000. Example with a positive gap: hi = 0.1
        ' m and th_i = 60 degrees give Le = 0.1 / 0.866 = 0.115 m.
        If g >= 0 Or JointType = jointTypes.T Or JointType = jointTypes.X Or JointType = jointTypes.Y Then
            'for positive g
            'Le according to  22.5b
            Le = hi / Math.Sin(th_i)
            thei = th_i
        Else
            'for negative g
            'Le according to  22.5c
            Dim th_c As Double = Math.PI - th_i - th_2
            ' With an overlap g is negative, so dblDeff is positive while g / 1000 shortens Le.
            ' Example: g = -20 mm, th_i = th_2 = 60 degrees gives th_c = 60 degrees, dblDeff =
            ' 0.02 m and Le = 0.115 - 0.02 + 0.02 = 0.115 m.
            Dim dblDeff As Double = -g / 1000 * Math.Sin(th_i) / Math.Sin(th_c)
            Le = hi / Math.Sin(th_i) + g / 1000 + dblDeff
            thei = th_i
        End If

        'Calculate Itripple This way because of complicated geometry
        Itripplechord = Le ^ 3 * beff / 12 - (Le - 2 * a * 0.001) ^ 3 * (beff - 2 * a * 0.001) / 12     'unit in meters
        Ichord = bi ^ 3 * hi / 12 - (bi - 2 * a * 0.001) ^ 3 * (hi - 2 * a * 0.001) / 12 - (bi - beff) ^ 3 * 2 * a * 0.001 / 12 'unit in meters
        ' The weld area is two sides of length Le plus two sides of length beff, each with throat
        ' a.
        Aweld = Le * a * 0.001 * 2 + 2 * beff * a * 0.001

        ' A round member is handled by scaling all three rectangular values by pi / 4.
        If RectangularTube = False Then
            Itripplechord = Itripplechord * (Math.PI / 4)
            Ichord = Ichord * (Math.PI / 4)
            Aweld = Aweld * (Math.PI / 4)
        End If

        ' The component of the force normal to the chord and both bending stresses are added as
        ' absolute values, so all three always add up and the result does not depend on the sign
        ' of the load.
        Dim tausq As Double = (Math.Abs(Nx * Math.Sin(thei)) / Aweld + Math.Abs(M) * (Le / 2) / Itripplechord + Math.Abs(MOp) * (bi / 2) / Ichord)

        tausp = Math.Abs(Nx * Math.Cos(thei)) / Aweld
        ' The summed stress is split equally, dividing by the square root of 2 for each part, into
        ' the normal and in-plane shear stresses on the throat. The component of the force along
        ' the chord gives tausp.
        tauparallel = tausq / Math.Sqrt(2)
        sigperpendicular = tausq / Math.Sqrt(2)
        sigVmedfEd = ((sigperpendicular) ^ 2 + 3 * ((tauparallel) ^ 2 + (tausp) ^ 2)) ^ 0.5

        ' fu0 is the larger of the two yield strengths and sets betaW_tab: below 275 gives 0.8,
        ' 275 up to 355 gives 0.85, 355 up to 420 gives 0.9, and 420 or more gives 1.0. Example:
        ' fy0 = 355 and fyi = 275 give fu0 = 355 and betaW_tab = 0.9.
        If fy0 >= fyi Then
            fu0 = fy0
        Else
            fu0 = fyi
        End If

        ' fu takes the lower Rm of chord and member, scaled by a million so that it matches the
        ' stresses, which are divided by 1000000 in the report.
        If Chord.Material.Rm <= Rmi Then
            fu = Chord.Material.Rm * 1000 * 1000
        Else
            fu = Rmi * 1000 * 1000
        End If


        If fu0 < 275 Then
            betaW_tab = 0.8
        End If

        If fu0 >= 275 And fu0 < 355 Then
            betaW_tab = 0.85
        End If

        If fu0 >= 355 And fu0 < 420 Then
            betaW_tab = 0.9
        End If

        If fu0 >= 420 Then
            betaW_tab = 1.0
        End If

        '#########################################################################################################
        UR1 = (sigVmedfEd) / (fu / (betaW_tab * gammaMW))
        UR2 = (sigperpendicular) / (0.9 * fu / gammaMW)
        '#########################################################################################################

        If UR1 > UR2 Then
            URElement = UR1
        Else
            URElement = UR2
        End If

        ' The comparison is strict, so when two combinations give equal ratios the one stored
        ' first keeps its combination number.
        If URWeld < URElement Then
            URWeld = URElement
            URWeldCombination = CombinationNumber
        End If

        If ElementNumber = 1 Then
            If URWeld1 < URElement Then
                URWeld1 = URElement
                URWeld1Combination = CombinationNumber
            End If
        End If

        If ElementNumber = 2 Then
            If URWeld2 < URElement Then
                URWeld2 = URElement
                URWeld2Combination = CombinationNumber
            End If
        End If

        If ElementNumber = 3 Then
            If URWeld3 < URElement Then
                URWeld3 = URElement
                URWeld3Combination = CombinationNumber
            End If
        End If

        If ElementNumber = 4 Then
            If URWeld4 < URElement Then
                URWeld4 = URElement
                URWeld4Combination = CombinationNumber
            End If
        End If

        If UR < URElement Then UR = URElement

        'Reporting
        If printReport Then

            Dim ImageLineHeight As Double = ImageHeight * 0.65
            Dim LineHeight2 As Double = ImageHeight * 0.45

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' The gap sign picks the sketch: JoFailWE.png for zero or positive gaps, JoFailGW.png
            ' for overlaps.
            If g >= 0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath() & "Report\JoFailWE.png' height='" & ImageLineHeight & "' alt='Image'></td><td></td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath() & "Report\JoFailGW.png' height='" & ImageLineHeight & "' alt='Image'></td><td></td></tr>")
            End If

            ' The sign of Nx chooses which LDB text label goes beside the axial force. Forces are
            ' shown in kN and moments in kNm by dividing by 1000.
            If Nx < 0.0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub>" & " = " + String.Format("{0:0.0}", Nx / 1000) & " kN </td><td align='right'>" & LDB.GiveLine(115) & "</td></tr>")
            End If

            If Nx >= 0.0 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub>" & " = " + String.Format("{0:0.0}", Nx / 1000) & " kN </td><td align='right'>" & LDB.GiveLine(116) & "</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "M<sub>ip" & ElementNumber & ",Ed</sub>" & " = " + String.Format("{0:0.0}", M / 1000.0) & " kNm </td><td align='right'>" & LDB.GiveLine(102) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "M<sub>op" & ElementNumber & ",Ed</sub>" & " = " + String.Format("{0:0.0}", MOp / 1000.0) & " kNm </td><td align='right'>" & LDB.GiveLine(102) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "a = " + String.Format("{0:0}", a) & " mm </td><td align='right'>" & LDB.GiveLine(363) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&fnof;<sub>u</sub>" & " = " + String.Format("{0:0}", fu / 1000000) & " MPa </td><td align='right'>" & LDB.GiveLine(364) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&beta;<sub>w</sub>" & " = " + String.Format("{0:0.00}", betaW_tab) & " </td><td align='right'>EN 1993-1-8 / 4.1</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&gamma;<sub>M2</sub>" & " = " + String.Format("{0:0.00}", gammaMW) & " </td><td align='right'>EN 1993-1-8 / 2.2</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>" & "b<sub>eff</sub>" & " = 10 &fnof;<sub>y0</sub> t<sub>0</sub> b<sub> " & ElementNumber & " </sub> / (b<sub>0</sub> / t<sub>0</sub> &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>)" & " = " + String.Format("{0:0}", beff * 1000) & " mm </td></td><td align='right'>EN 1993-1-8 / 7.11</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>&perp;</sub>" & " = " + String.Format("{0:0.0}", sigperpendicular / 1000000) & " MPa </td></td><td align='right'>EN 1993-1-8 / 4.5.3.2</td></tr>")
            ' The row labelled tau parallel prints tausp, and the row labelled tau perpendicular
            ' prints tauparallel.
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&tau;<sub>||</sub>" & " = " + String.Format("{0:0.0}", tausp / 1000000) & " MPa </td></td><td align='right'>EN 1993-1-8 / 4.5.3.2</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&tau;<sub>&perp;</sub>" & " = " + String.Format("{0:0.0}", tauparallel / 1000000) & " MPa </td></td><td align='right'>EN 1993-1-8 / 4.5.3.2</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>vM,Ed</sub>" & " = [&sigma;<sub>&perp;</sub><sup>2</sup> + 3 (&tau;<sub>&perp;</sub><sup>2</sup> + &tau;<sub>||</sub><sup>2</sup>)]<sup>0.5</sup> = " & " " + String.Format("{0:0.0}", sigVmedfEd / 1000000) & " MPa </td></td><td align='right'>EN 1993-1-8 / 4.5.3.2</td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath() & "Report\WeldSym.png' height='" & LineHeight2 & "' alt='Image'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(355) & "</h3></td><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'>[&sigma;<sub>&perp;</sub><sup>2</sup> + 3 (&tau;<sub>&perp;</sub><sup>2</sup> + &tau;<sub>||</sub><sup>2</sup>)]<sup>2</sup> < &fnof;<sub>u</sub> / (&beta;<sub>w</sub> &gamma;<sub>M2</sub>) = " & " " + String.Format("{0:0.00}", UR1) & " </td></td><td align='right'>EN 1993-1-8 / (4.1)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>[&sigma;<sub>&perp;</sub> < 0.9 &fnof;<sub>u</sub> / &gamma;<sub>M2</sub>) = " & " " + String.Format("{0:0.00}", UR2) & " </td></td><td align='right'>EN 1993-1-8 / (4.1)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("</table>")

            ' A ratio of exactly 1.0 still counts as a pass, and only values above 1.0 print the
            ' failing bar.
            If URElement > 1.0 Then
                PrintVerificationBar(False, LDB.GiveLine(357))
            Else
                PrintVerificationBar(True, LDB.GiveLine(358))
            End If
        End If

    End Sub

#End Region
End Class
