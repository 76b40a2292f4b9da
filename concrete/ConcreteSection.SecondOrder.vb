' Computes the second-order bending moments of a concrete member for both axes by the nominal
' curvature (constant curvature) method of EN 1992-1-1 5.8.8, and can write the full derivation to
' an HTML report. The single method reads section geometry, reinforcement, material, load and
' buckling settings from the class. It derives a design curvature from the reinforcement yield
' strain, corrects it for axial load (Kr) and creep (Kphi), and turns it into a second-order
' eccentricity. It adds an imperfection eccentricity bounded by minimum values, multiplies by the
' axial compression, and scales the result with a shape function of the section's x position. The
' results are stored in SecondOrderMomentY and SecondOrderMomentZ.
Imports ZenneVan.LanlaRaMath
Imports BrimevioFileIO
Imports System.Drawing.Drawing2D
Imports JalmeTra.clsUIConcreteMember
Imports JalmeTra.clsConcreteSectionReinforcing
Imports System.Math
Imports System.Drawing.Imaging
Imports JalmeTra


Partial Public Class ConcreteSection

#Region "   Design  (Second order effects)"

    ''' <summary>
    ''' Only SecondOrderMethods.ConstantCurvature does anything; any other method leaves
    ''' SecondOrderMomentY and SecondOrderMomentZ as they were. Lengths are in metres, areas in m²,
    ''' forces in N and stresses in MPa, which is why the report lines scale by 1000 or 1000000.
    ''' </summary>
    Public Sub CalculateSecondOrderEffects(Method As SecondOrderMethods)
        'EN 1992-1-1 5.8.3.1 / 5.8.8
        'EN 1992-1-1 (5.15) Globaal imperfection

        If Method = SecondOrderMethods.ConstantCurvature Then

            Dim c As Double
            Dim Ac As Double
            Dim As_tot As Double
            Dim omega As Double
            Dim nu_u As Double
            Dim n As Double
            Dim nbal As Double
            Dim Kr As Double
            Dim fyd As Double
            Dim epsyd As Double
            Dim Iys As Double
            Dim Iycs As Double
            Dim Izcs As Double
            Dim radiusY As Double
            Dim radiusZ As Double
            Dim dy As Double
            Dim ds As Double
            Dim betay, betaz As Double
            Dim fidayqp, fidazqp As Double
            Dim Kphiy2, Kphiz2 As Double
            Dim iy0 As Double
            Dim dy0 As Double
            Dim izd As Double
            Dim iyd As Double
            Dim Ed2y, Ed2z As Double
            Dim phiuy, phiuz As Double
            Dim e2Ed As Double
            Dim e2Ed_Z As Double
            Dim eiy As Double
            Dim eiz As Double
            Dim thetaiy As Double
            Dim thetaiz As Double
            Dim theta0 As Double
            Dim Msdy As Double
            Dim Msdz As Double
            Dim Secondordery As Double
            Dim Secondorderz As Double

            Dim alphay, alphaz, alphaes, alphaes_z, e0y, e0z As Double

            ' The base length per axis is the member length unless a manual value is switched on.
            ' The effective length factors BucklingLenghtY/Z multiply this base later, so l0 = k *
            ' L everywhere below.
            Dim Lbuck_y As Double = Me.Lenght
            Dim Lbuck_z As Double = Me.Lenght
            If UseManualBucklingLenghtY = True Then Lbuck_y = ManualBucklingLenghtY
            If UseManualBucklingLenghtZ = True Then Lbuck_z = ManualBucklingLenghtZ

            c = 9.869604401089358 'EN 1992-1-1 5.8.8.2 (4), c = pi^2

            Ac = Me.Section.Area
            As_tot = Me.CalculateSteelArea
            ' Calculatefcd writes to the report when PrintReport is set, so the flag is switched
            ' off for that call and restored at once. This keeps the fcd output out of this
            ' section's report, while fcd is still refreshed before it is used in n and omega.
            Dim PR As Boolean = PrintReport
            PrintReport = False
            Me.Calculatefcd()
            PrintReport = PR

            ' Relative axial force n = |NEd| / (Ac fcd); fcd is in MPa, so it is scaled by 1000000
            ' to match a force in N and an area in m². Example: NEd = -2000000 N, Ac = 0.16 m²,
            ' fcd = 20 MPa gives n = 2000000 / 3200000 = 0.625.
            n = Abs(MaxNormalForce) / (Ac * fcd * 1000000.0)

            nbal = 0.4   'EN 1992-1-1 / 5.8.8.3
            fyd = Me.RebarMaterial.Re / Me.DesignCode.GammaReinforcement
            omega = As_tot * fyd / (Ac * fcd)
            nu_u = 1 + omega
            ' Kr reduces the curvature for high axial load and is capped at 1 for low load.
            ' Example: omega = 0.2, so nu_u = 1.2. With n = 0.625, Kr = 0.575 / 0.8 = 0.72. With n
            ' = 0.3 the raw value 1.125 is clipped to 1.
            Kr = (nu_u - n) / (nu_u - nbal)
            If Kr > 1.0 Then Kr = 1.0

            'EN 1992-1-1 5.8.3.1 (1)
            Iys = Me.Section.Iy
            Dim Izs As Double = Me.Section.Iz

            ' Radii of gyration of the gross concrete section, i = sqrt(I / A), used for the
            ' slenderness lambda = l0 / i below.
            radiusY = Sqrt(Iys / Ac)
            radiusZ = Sqrt(Izs / Ac)

            ' Slenderness per axis uses l0 = k * L. Example: L = 4 m, k = 1, iy = 0.115 m gives
            ' lambda = 34.8.
            dy = Lbuck_y * BucklingLenghtY / radiusY
            ds = Lbuck_z * BucklingLenghtZ / radiusZ

            'beta = 0,35 + fck / 200 - lamda / 150
            betay = 0.35 + Me.Material.fck / 200.0 - dy / 150.0
            ' Beta falls with slenderness and can turn negative. For example, fck = 30 and lambda
            ' = 90 give 0.35 + 0.15 - 0.6 = -0.1, which is why Kphi is floored at 1 further down.
            betaz = 0.35 + Me.Material.fck / 200.0 - ds / 150.0

            'Effective creep ratio: fi_ef = fi(inf,t0) * M_qp / M_Ed
            If Math.Abs(Me.MaxMomentY) > 0 Then
                ' The effective creep is the creep coefficient scaled by the ratio of
                ' quasi-permanent to design moment. The ratio is taken as an absolute value and
                ' capped so phi_ef never exceeds the full creep coefficient. Example: Mqp = 60
                ' kNm, MEd = 100 kNm, phi = 2 gives 1.2.
                fidayqp = Abs(Me.QuasiPermanentMomentY / Me.MaxMomentY) * Me.CreepCoefficient
                If fidayqp > Me.CreepCoefficient Then fidayqp = Me.CreepCoefficient
            Else
                ' With no design moment the ratio cannot be formed, so the full creep coefficient
                ' is used. This is the most conservative choice, since a ratio above 1 would have
                ' been capped to it anyway.
                fidayqp = Me.CreepCoefficient
            End If

            If Math.Abs(Me.MaxMomentZ) > 0 Then
                fidazqp = Abs(Me.QuasiPermanentMomentZ / Me.MaxMomentZ) * Me.CreepCoefficient
                If fidazqp > Me.CreepCoefficient Then fidazqp = Me.CreepCoefficient
            Else
                fidazqp = Me.CreepCoefficient
            End If

            ' Kphi = 1 + beta * phi_ef per axis. Example: beta = 0.1, phi_ef = 1.2 gives 1.12.
            Kphiy2 = 1.0 + betay * fidayqp '1 + beta * fi'ef
            Kphiz2 = 1.0 + betaz * fidazqp

            ' The floor of 1 means a negative beta can never reduce the curvature below its
            ' uncorrected value.
            If Kphiy2 < 1.0 Then Kphiy2 = 1.0
            If Kphiz2 < 1.0 Then Kphiz2 = 1.0

            ' Design yield strain of the rebar; fyd is in MPa and is scaled by 1000000 against the
            ' modulus. Example: fyd = 434.8 MPa and E = 200000000000 gives 0.00217.
            epsyd = fyd * 1000000.0 / Me.RebarMaterial.E

            Dim ReinfIy(2) As Double
            ' The reinforcement method returns the second moments of the steel area about the two
            ' axes in elements 0 and 1. These are turned into steel radii of gyration to place the
            ' bars relative to the centroid.
            Dim ReinfValues() As Double = Me.CalculateReinforcementMomentOfInertia()
            Iycs = ReinfValues(0)
            Izcs = ReinfValues(1)

            ' Steel radius of gyration, i_s = sqrt(Is / As), for each axis. It is the effective
            ' lever arm of the bars from the centroid.
            iy0 = Sqrt(Iycs / As_tot)
            dy0 = Sqrt(Izcs / As_tot)

            ' Effective depth for bending about y is d = h/2 + i_s. Example: h = 0.4 m and i_s =
            ' 0.15 m give d = 0.35 m.
            izd = Me.Section.h * 0.5 + iy0
            Dim bAll As Double = Me.Section.w
            ' For the I-shaped section types the web thickness replaces the overall width. It
            ' feeds both the z-axis effective depth and the h/30 minimum eccentricity for z.
            If Section.SectionType = clsSection.SectionTypes.IPE Or Section.SectionType = clsSection.SectionTypes.UnsymmetricalI Or Section.SectionType = clsSection.SectionTypes.RotatedUnsymmetricalI Or Section.SectionType = clsSection.SectionTypes.IPE Then
                bAll = Section.tw
            End If

            iyd = bAll * 0.5 + dy0
            ' Basic curvature 1/r0 = epsyd / (0.45 d). Example: epsyd = 0.00217 and d = 0.35 m
            ' give 0.00217 / 0.1575 = 0.0138 1/m.
            Ed2y = epsyd / (0.45 * izd)
            Ed2z = epsyd / (0.45 * iyd)

            ' Design curvature 1/r = Kr * Kphi * 1/r0, then e2 = (1/r) l0² / c. Example: Kr =
            ' 0.72, Kphi = 1.12, 1/r0 = 0.0138 give 1/r = 0.0111. With l0 = 4 m, e2 = 0.0111 * 16
            ' / 9.87 = 0.018 m.
            phiuy = Kr * Kphiy2 * Ed2y
            phiuz = Kr * Kphiz2 * Ed2z
            'e2 = (1 / r) * (l0 ^ 2 / c)
            e2Ed = phiuy * (BucklingLenghtY * Lbuck_y) ^ 2 / c
            e2Ed_Z = phiuz * (BucklingLenghtZ * Lbuck_z) ^ 2 / c

            'EN 1992-1-1 5.2 (5)
            If Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Then theta0 = 0.005
            ' Only these annexes set theta0. For any other annex it keeps its initial value of
            ' zero, so thetai and ei become zero and e0 falls back to the minimum eccentricity.
            If Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then theta0 = 0.005

            ' alpha_h = 2 / sqrt(L) uses the unfactored length and is clamped to the range 2/3 to
            ' 1. Example: L = 9 m gives 0.667, L = 4 m gives 1.0, L = 3 m gives 1.155, clipped to
            ' 1.
            alphay = 2 / Sqrt(Lbuck_y)
            alphaz = 2 / Sqrt(Lbuck_z)
            If alphay > 1 Then alphay = 1
            If alphaz > 1 Then alphaz = 1
            If alphay < 2 / 3 Then alphay = 2 / 3
            If alphaz < 2 / 3 Then alphaz = 2 / 3

            ' alpha_m = sqrt(0.5 (1 + 1/m)) with m the number of columns acting together. Example:
            ' m = 1 gives 1.0, m = 4 gives 0.79.
            alphaes = Sqrt(0.5 * (1 + 1 / NumberOfColumnsY))
            alphaes_z = Sqrt(0.5 * (1 + 1 / NumberOfColumnsZ))

            ' For buckling types 1, 2, 3 and 6 the column-count reduction is cancelled and alpha_m
            ' is taken as 1.
            If BucklingTypeY = 1 Or BucklingTypeY = 2 Or BucklingTypeY = 3 Or BucklingTypeY = 6 Then alphaes = 1.0 'EN 1992-1-1 5.8.8.2
            If BucklingTypeZ = 1 Or BucklingTypeZ = 2 Or BucklingTypeZ = 3 Or BucklingTypeZ = 6 Then alphaes_z = 1.0

            thetaiy = theta0 * alphaes * alphay
            thetaiz = theta0 * alphaes_z * alphaz

            ' Imperfection eccentricity ei = thetai * l0 / 2. Example: thetai = 0.005 and l0 = 4 m
            ' give 0.01 m.
            eiy = thetaiy * (BucklingLenghtY * Lbuck_y) / 2
            eiz = thetaiz * (BucklingLenghtZ * Lbuck_z) / 2

            ' e0 is the largest of ei, 20 mm and a thirtieth of the section size. For y that size
            ' is h; for z it is the width or web thickness. Example: h = 0.4 m gives 13 mm, so
            ' with ei = 10 mm the 20 mm minimum governs.
            e0y = eiy
            e0z = eiz
            If e0y < 0.02 Then e0y = 0.02
            If e0z < 0.02 Then e0z = 0.02
            If e0y < Me.Section.h / 30.0 Then e0y = Me.Section.h / 30.0
            If e0z < bAll / 30.0 Then e0z = bAll / 30.0

            ' Compression is negative here, so a second-order moment exists only for NEd < 0. Its
            ' value is (e0 + e2) * |NEd|. Example: (0.02 + 0.018) * 2000000 = 76000 Nm. Zero or
            ' tension gives zero moment.
            If MaxNormalForce < 0 Then
                Msdy = (e2Ed + e0y) * Math.Abs(MaxNormalForce) 'EN 1992-1-1 5.8.8.2 NEd
                Msdz = (e2Ed_Z + e0z) * Math.Abs(MaxNormalForce) 'EN 1992-1-1 5.8.8.2 NEd
            End If

            If MaxNormalForce >= 0 Then
                Msdy = 0
                Msdz = 0
            End If

            ' The moment is distributed along the member by the buckling type at xCoordinate. Type
            ' 1, sin(pi x/L), is zero at both ends and peaks at midspan. Type 2, cos(1.5 pi x/L),
            ' is full at x = 0 and zero at x = L. Type 3, cos(2 pi x/L), is full at both ends and
            ' reversed at midspan. A type outside 1 to 7 leaves the moment at zero.
            If BucklingTypeY = 1 Then Secondordery = Msdy * Math.Sin(PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeZ = 1 Then Secondorderz = Msdz * Math.Sin(PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeY = 2 Then Secondordery = Msdy * Math.Cos(1.5 * PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeZ = 2 Then Secondorderz = Msdz * Math.Cos(1.5 * PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeY = 3 Then Secondordery = Msdy * Math.Cos(2 * PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeZ = 3 Then Secondorderz = Msdz * Math.Cos(2 * PI * Me.xCoordinate / Me.Lenght)

            ' Type 4, cos(pi x/L), goes from +M at x = 0 to -M at x = L. Types 5 and 7 share
            ' cos(0.5 pi x/L), which is full at x = 0 and zero at x = L.
            If BucklingTypeY = 4 Then Secondordery = Msdy * Math.Cos(PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeZ = 4 Then Secondorderz = Msdz * Math.Cos(PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeY = 5 Then Secondordery = Msdy * Math.Cos(0.5 * PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeZ = 5 Then Secondorderz = Msdz * Math.Cos(0.5 * PI * Me.xCoordinate / Me.Lenght)

            ' Type 6 peaks at midspan and narrows with the effective length factor. At the ends
            ' the value is cos(pi / (2k)), so k = 1 gives zero at the ends and larger k leaves a
            ' nonzero end moment.
            If BucklingTypeY = 6 Then Secondordery = Msdy * (Math.Cos(1.0 / BucklingLenghtY * (Me.xCoordinate - 0.5 * Me.Lenght) * PI / Me.Lenght))

            If BucklingTypeZ = 6 Then Secondorderz = Msdz * (Math.Cos(1.0 / BucklingLenghtZ * (Me.xCoordinate - 0.5 * Me.Lenght) * PI / Me.Lenght))

            If BucklingTypeY = 7 Then Secondordery = Msdy * Math.Cos(0.5 * PI * Me.xCoordinate / Me.Lenght)

            If BucklingTypeZ = 7 Then Secondorderz = Msdz * Math.Cos(0.5 * PI * Me.xCoordinate / Me.Lenght)


            ' These two properties are the only results kept. All other values stay local and are
            ' only reported.
            SecondOrderMomentY = Secondordery
            SecondOrderMomentZ = Secondorderz

            ' The report is built as three HTML tables through WriteToReport. The first holds the
            ' axial and material parameters, the second the creep factor Kphi, and the third the
            ' step-by-step y and z columns. Captions come from LDB.GiveLine, and values are scaled
            ' to mm, mm², kN or kNm for display.
            If PrintReport = True Then
                Me.WriteToReport("<h3>" & LDB.GiveLine(25) & "</h3>")
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&theta;<sub>0</sub> = " & String.Format("{0:0.000}", theta0) & " </td><td align='right'>EN 1992-1-1 5.2 (5) " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "A<sub>s</sub> = " & String.Format("{0:0}", As_tot * 1000000.0) & " mm<sup>2</sup></td><td align='right'>" & LDB.GiveLine(251) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "A<sub>c</sub> = " & String.Format("{0:0}", Ac * 1000000.0) & " mm<sup>2</sup></td><td align='right'>" & LDB.GiveLine(252) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "f<sub>cd</sub> = " & String.Format("{0:0.0}", fcd) & " MPa</td><td align='right'>" & LDB.GiveLine(253) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "f<sub>yd</sub> = f<sub>yk</sub> / &gamma;<sub>s</sub> = " & String.Format("{0:0.0}", (fyd)) & " MPa</td><td align='right'>" & LDB.GiveLine(254) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&epsilon;<sub>yd</sub> = f<sub>yd</sub> / E<sub>s</sub> = " & String.Format("{0:0.0000}", (epsyd)) & "</td><td align='right'>EN 1992-1-1 (5.34)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&omega; = A<sub>s</sub>f<sub>yd</sub> / (A<sub>c</sub> f<sub>cd</sub>) = " & String.Format("{0:0.0000}", omega) & "</td><td align='right'>EN 1992-1-1 (5.36)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "c = " & String.Format("{0:0.00}", (c)) & " (&asymp;&pi;<sup>2</sup>)" & "</td><td align='right'>EN 1992-1-1 (5.8.8.2 (4))</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "n<sub>u</sub> = 1 + &omega; = " & String.Format("{0:0.0000}", (nu_u)) & "</td><td align='right'>EN 1992-1-1 / 5.8.8.3</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "n = N<sub>Ed</sub> / (A<sub>c</sub> f<sub>cd</sub>) = " & String.Format("{0:0.000}", (n)) & "</td><td align='right'>EN 1992-1-1 / 5.8.8.3</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "N<sub>Ed</sub> = " & String.Format("{0:0}", MaxNormalForce / 1000.0) & " kN<td align='right'>" & LDB.GiveLine(248) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "n<sub>bal</sub> = " & String.Format("{0:0.00}", nbal) & "</td><td align='right'>EN 1992-1-1 / 5.8.8.3</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "K<sub>r</sub> = (n<sub>u</sub> - n) / (n<sub>u</sub> - n<sub>ubal</sub>) = " & String.Format("{0:0.00}", Kr) & " (K<sub>r</sub><1)</td><td align='right'>EN 1992-1-1 (5.36)</td></tr>")

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & LDB.GiveLine(398) & " K<sub>&phi;</sub> 5.37</h3></td><td></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")

                Me.WriteToReport("</table>")
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

                ' The creep table uses three columns: y value, z value and clause reference.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&phi;<sub>(&infin;,t0)</sub> = " & String.Format("{0:0.00}", CreepCoefficient) & "</td><td></td><td align='right'>EN 1992-1-1 / 3.1.4</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "M<sub>y,qp</sub> = " & String.Format("{0:0}", QuasiPermanentMomentY / 1000.0) & " kNm</td>" & "<td>M<sub>z,qp</sub> = " & String.Format("{0:0}", QuasiPermanentMomentZ / 1000.0) & " kNm</td>" & "<td align='right'>" & LDB.GiveLine(262) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "M<sub>y,Ed</sub> = " & String.Format("{0:0}", MaxMomentY / 1000.0) & " kNm</td>" & "<td>M<sub>z,Ed</sub> = " & String.Format("{0:0}", MaxMomentZ / 1000.0) & " kNm</td>" & "<td align='right'>" & LDB.GiveLine(263) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&phi;<sub>ef,y</sub> = &phi;<sub>(&infin;,t0)</sub> M<sub>y,qp</sub> / M<sub>y,Ed</sub>  = " & String.Format("{0:0.00}", (fidayqp)) & "</td><td>" & "&phi;<sub>ef,z</sub> = &phi;<sub>(&infin;,t0)</sub> M<sub>z,qp</sub> / M<sub>z,Ed</sub>  = " & String.Format("{0:0.000}", (fidazqp)) & "</td><td align='right'>EN 1992-1-1 (5.19)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&beta;<sub>y</sub> = 0,35 + f<sub>ck</sub> / 200 - &lambda;/150 = " & String.Format("{0:0.000}", betay) & "</td><td>" & "&beta;<sub>z</sub> = 0,35 + f<sub>ck</sub> / 200 - &lambda;/150 = " & String.Format("{0:0.000}", betaz) & "</td><td align='right'>EN 1992-1-1 (5.37)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "K<sub>&phi;,y</sub> = 1 + &beta;<sub>y</sub> &phi;<sub>ef,y</sub> = " & String.Format("{0:0.00}", (Kphiy2)) & " (K<sub>&phi;</sub> > 1)" & "</td><td>K<sub>&phi;,z</sub> = 1 + &beta;<sub>z</sub> &phi;<sub>ef,z</sub> = " & String.Format("{0:0.00}", (Kphiz2)) & " (K<sub>&phi;</sub> > 1)" & "</td><td align='right'>EN 1992-1-1 (5.37)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td><td align='right'></td></tr>")
                Me.WriteToReport("</table>")

                ' The smaller BuckCF images, at half the image height, are placed under the final
                ' moment rows of each axis. An unknown buckling type leaves the cell empty.
                Dim ImageAy As String = ""
                Dim ImageAz As String = ""

                If BucklingTypeY = 1 Then ImageAy = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF1.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeY = 2 Then ImageAy = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF2.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeY = 3 Then ImageAy = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF3.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeY = 4 Then ImageAy = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF4.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeY = 5 Then ImageAy = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF5.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeY = 6 Then ImageAy = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF6.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeY = 7 Then ImageAy = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF7.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"

                If BucklingTypeZ = 1 Then ImageAz = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF1.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeZ = 2 Then ImageAz = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF2.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeZ = 3 Then ImageAz = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF3.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeZ = 4 Then ImageAz = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF4.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeZ = 5 Then ImageAz = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF5.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeZ = 6 Then ImageAz = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF6.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"
                If BucklingTypeZ = 7 Then ImageAz = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckCF7.png' height='" & ImageHeight * 0.5 & "' alt='Image'>"


                ' The larger BuckC images, at 0.65 of the image height, head each axis column and
                ' use the same 1 to 7 mapping as the moment shape functions above.
                Dim Image2Ay As String = ""
                Dim Image2Az As String = ""

                If BucklingTypeY = 1 Then Image2Ay = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC1.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeY = 2 Then Image2Ay = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC2.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeY = 3 Then Image2Ay = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC3.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeY = 4 Then Image2Ay = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC4.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeY = 5 Then Image2Ay = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC5.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeY = 6 Then Image2Ay = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC6.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeY = 7 Then Image2Ay = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC7.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"

                If BucklingTypeZ = 1 Then Image2Az = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC1.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeZ = 2 Then Image2Az = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC2.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeZ = 3 Then Image2Az = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC3.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeZ = 4 Then Image2Az = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC4.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeZ = 5 Then Image2Az = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC5.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeZ = 6 Then Image2Az = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC6.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"
                If BucklingTypeZ = 7 Then Image2Az = "<img src='" & clsPaths.GetResourcesPath & "Report\BuckC7.png' height='" & ImageHeight * 0.65 & "' alt='Image'>"

                ' The third table lists, per axis, the chain from k and l0 through slenderness,
                ' steel radius, effective depth, curvatures and e2. It then gives the imperfection
                ' factors, e0, the peak moment M2 and the moment at the current x position.
                Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3> " & LDB.GiveLine(244) & "</h3></td><td><h3>" & LDB.GiveLine(245) & "</h3></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & Image2Ay & "</td><td>" & Image2Az & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "k<sub>y</sub> = " & String.Format("{0:0.00}", BucklingLenghtY) & "</td><td>" & "k<sub>z</sub> = " & String.Format("{0:0.00}", BucklingLenghtZ) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "l<sub>0</sub> = " & String.Format("{0:0.0}", BucklingLenghtY * Lbuck_y) & " m</td><td>" & "l<sub>0</sub> = " & String.Format("{0:0.0}", BucklingLenghtZ * Lbuck_z) & " m</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "I<sub>y</sub> = " & String.Format("{0:0.00000}", Me.Section.Iy) & " m<sup>4</sup></td><td>" & "I<sub>z</sub> = " & String.Format("{0:0.00000}", Me.Section.Iz) & " m<sup>4</sup></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&lambda; = l<sub>0</sub> / i<sub>y</sub> = " & String.Format("{0:0.0}", dy) & "</td><td>" & "&lambda; = l<sub>0</sub> / i<sub>z</sub> = " & String.Format("{0:0.0}", ds) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "I<sub>y</sub> = " & String.Format("{0:0.00000000}", Iycs) & " m<sup>4</sup></td><td>" & "I<sub>z</sub> = " & String.Format("{0:0.00000000}", Izcs) & " m<sup>4</sup></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "i<sub>y</sub> = &radic;(I<sub>y</sub> / A<sub>s</sub>) = " & String.Format("{0:0}", iy0 * 1000.0) & " mm</td><td>" & "i<sub>z</sub> = &radic;(I<sub>y</sub> / A<sub>c</sub>) = " & String.Format("{0:0}", dy0 * 1000.0) & " mm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "d = (h/2) + i<sub>s</sub> = " & String.Format("{0:0}", izd * 1000.0) & " mm</td><td>" & "d = (h/2) + i<sub>s</sub> = " & String.Format("{0:0}", iyd * 1000.0) & " mm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "1/r<sub>0</sub> = &epsilon;<sub>yd</sub> / (0,45 d) = " & String.Format("{0:0.00000}", Ed2y) & "</td><td>" & "1/r<sub>0</sub> = &epsilon;<sub>yd</sub> / (0,45 d) = " & String.Format("{0:0.000000}", Ed2z) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "1/r = K<sub>r</sub> K<sub>&phi;</sub> 1/r<sub>0</sub> = " & String.Format("{0:0.00000000}", phiuy) & "</td><td>" & "1/r = K<sub>r</sub> K<sub>&phi;</sub> 1/r<sub>0</sub> = " & String.Format("{0:0.00000000}", phiuz) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "e<sub>2</sub> = 1/r l<sub>0</sub><sup>2</sup> / c = " & String.Format("{0:0}", e2Ed * 1000.0) & " mm</td><td>" & "e<sub>2</sub> = 1/r l<sub>0</sub><sup>2</sup> / c = " & String.Format("{0:0}", e2Ed_Z * 1000.0) & " mm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "m = " & String.Format("{0:0.0}", NumberOfColumnsY) & " </td><td>" & "m = " & String.Format("{0:0.0}", NumberOfColumnsZ) & " </td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&alpha;<sub>m</sub> = &radic;(0.5(1 + 1/m)) = " & String.Format("{0:0.00}", alphaes) & "</td><td>" & "&alpha;<sub>m</sub> = &radic;(0.5(1 + 1/m)) = " & String.Format("{0:0.00}", alphaes_z) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&alpha;<sub>h</sub> = 2 / &radic;l =" & String.Format("{0:0.00}", alphay) & "</td><td>" & "&alpha;<sub>h</sub> = 2 / &radic;l =" & String.Format("{0:0.00}", alphaz) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&theta;<sub>i</sub> = &theta;<sub>0</sub> &alpha;<sub>h</sub> &alpha;<sub>m</sub> = " & String.Format("{0:0.000}", thetaiy) & "</td><td>" & "&theta;<sub>i</sub> = &theta;<sub>0</sub> &alpha;<sub>h</sub> &alpha;<sub>m</sub> = " & String.Format("{0:0.000}", thetaiz) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "e<sub>i</sub> = &theta;<sub>i</sub> l<sub>o</sub> / 2 = " & String.Format("{0:0}", eiy * 1000.0) & " mm</td><td>" & "e<sub>i</sub> = &theta;<sub>i</sub> l<sub>o</sub> / 2 = " & String.Format("{0:0}", eiz * 1000.0) & " mm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "e<sub>0</sub> = h/30, e<sub>i</sub>, 20 = " & String.Format("{0:0}", e0y * 1000.0) & " mm</td><td>" & "e<sub>0</sub> = h/30, e<sub>i</sub>, 20 = " & String.Format("{0:0}", e0z * 1000.0) & " mm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "M<sub>2</sub> = N<sub>Ed</sub> (e<sub>0</sub> + e<sub>2</sub>) = " & String.Format("{0:0}", Msdy / 1000) & " kNm</td><td>" & "M<sub>2</sub> = N<sub>Ed</sub> (e<sub>0</sub> + e<sub>2</sub>) = " & String.Format("{0:0}", Msdz / 1000) & " kNm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "M<sub>2</sub>(x) = " & String.Format("{0:0}", Secondordery / 1000) & " kNm</td><td>" & "M<sub>2</sub>(x) = " & String.Format("{0:0}", Secondorderz / 1000) & " kNm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & ImageAy & "</td><td>" & ImageAz & "</td><td align='right'></td></tr>")

                Me.WriteToReport("</table>")
            End If

        End If

    End Sub


#End Region
End Class
