' Checks a reinforced concrete section for torsion combined with shear, treating it either as a
' circle or as a rectangle of height h and width tw, and, when PrintReport is set, writes the
' working to an HTML report. CalculateTorsion first models the section as a thin-walled tube. From
' that it derives the effective wall thickness, the centre-line area and perimeter, and the
' torsional shear flow, then turns the flow into a force on each wall. It compares these forces
' with the concrete strut capacities. If the shear reinforcement spacing is zero, it also compares
' them with the concrete cracking torque; otherwise it uses the stirrup capacity. The largest
' ratio ends in URTorsion, and the longitudinal force shares end in DeltaFTZ and DeltaFTY. The
' report block only reads locals set earlier in the method, so it has to stay after the
' calculation.
Partial Public Class ConcreteSection

    '   Report

    '   Common variables for single sections

    Public Sub CalculateTorsion()

        ' Only the magnitude of MomentX is used, so a negative torque gives the same result as a
        ' positive one of equal size.
        Dim AbsoluteTorsion As Double
        AbsoluteTorsion = Math.Abs(MomentX)

        Dim fywd As Double
        ' The factor 1000000 applied wherever this is used shows it is held in MPa, while lengths
        ' are in metres and forces in newtons.
        fywd = RebarMaterial.Re / DesignCode.GammaReinforcement

        Dim dz As Double, dy As Double
        ' The first depth is reused below as the distance from the support within which applied
        ' shear is ignored, and both are printed in millimetres.
        dz = Me.CalculateD(1, 0, False)
        dy = Me.CalculateD(2, 0, False)

        Dim Distance As Double
        ' Compared with the effective depths below to decide whether each applied shear share
        ' counts in the wall forces.
        Distance = Me.CalculateDistanceToSupport()

        '   t_ef,i
        Dim Uk As Double
        Dim t_ef_i As Double
        Dim tcof As Double
        Dim FSH As Double, WF As Double
        Dim Perimeter As Double
        Dim AreaMean As Double
        Dim ShearFlow_1_Ve As Double
        ' The circle is modelled as a tube of diameter w minus t_ef_i; every other section type
        ' goes through the rectangular branch.
        If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then

            Uk = Section.Ls

            ' Gross area over outer perimeter, the basic wall thickness that the report prints as
            ' A / u.
            tcof = Section.Area / Uk

            ' Distance from the surface to the first main bar centre: cover converted from
            ' millimetres to metres, plus stirrup diameter, plus half the first main bar diameter,
            ' so rebar diameters are already in metres.
            FSH = (Me.ConcreteCover * 0.001 + Me.Rebars.ShearRebarDiameter + 0.5 * Rebars.MainRebarDiameters(0))

            ' The wall must be at least twice that distance. Example: w = 0.4 m gives tcof =
            ' 0.1257 / 1.2566 = 0.1 m; with FSH = 0.03 + 0.01 + 0.01 = 0.05 m, half of tcof is not
            ' less than FSH, so t_ef_i stays 0.1 m.
            If tcof * 0.5 < FSH Then
                t_ef_i = FSH * 2
            Else
                t_ef_i = tcof
            End If

            ' For w = 0.4 and t_ef_i = 0.1 the centre-line circumference is 0.3π = 0.942 m.
            Perimeter = (Section.w - t_ef_i) * Math.PI

            ' Area enclosed by the wall centre line; for the same example 0.15²π = 0.0707 m².
            AreaMean = Math.Pow(((Section.w - t_ef_i) * 0.5), 2) * Math.PI

            ' Shear flow per metre of wall, T / 2A_k, in N/m; every torsional wall force below is
            ' this value times a wall length.
            ShearFlow_1_Ve = AbsoluteTorsion / (2 * AreaMean)

        Else

            ' Outer perimeter of the rectangle.
            Uk = Section.tw * 2 + Section.h * 2

            tcof = Section.tw * Section.tf / Uk

            ' Bar-centre distance from the outer face in each direction: the full dimension minus
            ' the depth d from CalculateD for that direction.
            FSH = Section.h - Me.CalculateD(1, 0, False)
            WF = Section.tw - Me.CalculateD(2, 0, False)


            ' The thickness becomes the largest of tcof and twice each bar-centre distance.
            ' Example: h = 0.5, tw = 0.3, dz = 0.45, dy = 0.25 and tcof = 0.06 give FSH = WF =
            ' 0.05. Both exceed 0.03, so t_ef_i = max(0.10, 0.10) = 0.10 m.
            If tcof * 0.5 < FSH Then
                t_ef_i = FSH * 2
            Else
                t_ef_i = tcof
            End If

            If tcof * 0.5 < WF Then
                t_ef_i = Math.Max(t_ef_i, WF * 2)
            Else
                t_ef_i = Math.Max(t_ef_i, tcof)
            End If

            ' Centre-line perimeter and area; with the example above this gives 2·0.4 + 2·0.2 =
            ' 1.2 m and 0.4·0.2 = 0.08 m².
            Perimeter = (Section.h - t_ef_i) * 2 + (Section.tw - t_ef_i) * 2

            AreaMean = (Section.h - t_ef_i) * (Section.tw - t_ef_i)

            ' With T = 20000 Nm and A_k = 0.08 m², the flow is 20000 / 0.16 = 125000 N/m.
            ShearFlow_1_Ve = AbsoluteTorsion / (2 * AreaMean)

        End If

        ' z1 and z2 are the wall lengths the flow acts over; flow times length is the torsional
        ' shear force in that wall.
        Dim z1 As Double
        Dim z2 As Double

        Dim ShearFlow_1_T As Double
        Dim ShearFlow_2_T As Double

        Dim ShearFlow_1 As Double
        Dim ShearFlow_2 As Double
        Dim ShearFlow_T As Double

        If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then

            ' For the circle both lengths equal the whole centre-line circumference, so the
            ' torsional force is the flow times the full perimeter.
            z1 = (Section.w - t_ef_i) * Math.PI
            z2 = z1

            ShearFlow_1_T = ShearFlow_1_Ve * z1
            ShearFlow_2_T = ShearFlow_1_Ve * z1

            ' Within two effective depths of the support all applied shear is dropped. Otherwise
            ' π/4 is applied to each shear and to their vector resultant, and only the resultant
            ' ShearFlow_T decides the circular checks.
            If Distance < (2 * dz) Then
                ShearFlow_1 = 0
                ShearFlow_2 = 0
                ShearFlow_T = 0
            Else
                ShearFlow_1 = Math.PI / 4 * (Math.Abs(Me.ShearZ))
                ShearFlow_2 = Math.PI / 4 * (Math.Abs(Me.ShearY))
                ShearFlow_T = Math.PI / 4 * Math.Sqrt(Math.Pow(Me.ShearZ, 2) + Math.Pow(Me.ShearY, 2))
            End If

        Else

            '   T1
            z1 = Section.h - t_ef_i
            '   T2
            z2 = Section.tw - t_ef_i

            '   T1,Ed
            ShearFlow_1_T = ShearFlow_1_Ve * z1
            '   T2,Ed
            ShearFlow_2_T = ShearFlow_1_Ve * z2

            ' Each rectangular wall carries half of the applied shear in its direction. That share
            ' is dropped when the section is closer to the support than the depth of that
            ' direction, and ShearFlow_T stays zero here. Example: 125000 N/m over z1 = 0.4 m and
            ' z2 = 0.2 m gives torsional forces of 50000 N and 25000 N.
            If Distance < dz Then

                ShearFlow_1 = 0

            Else

                ShearFlow_1 = Math.Abs(Me.ShearZ) * 0.5

            End If

            If Distance < dy Then

                ShearFlow_2 = 0

            Else

                ShearFlow_2 = Math.Abs(Me.ShearY) * 0.5

            End If

        End If
        Dim sl As Double
        ' Total longitudinal torsion steel, T·u_k·cotθ / (2·A_k·f_yd), in m²; θ is
        ' ShearConcreteCompressionAngle in degrees converted to radians, and cot is taken as
        ' cos/sin. Example: u_k = 1.2, T = 20000, θ = 45° and fywd = 434.8 MPa give 24000 /
        ' (0.16·434.8e6) ≈ 3.45e-4 m², printed as 345 mm².
        sl = Perimeter * AbsoluteTorsion * (Math.Cos(((Math.PI * ShearConcreteCompressionAngle) / 180)) / Math.Sin(((Math.PI * ShearConcreteCompressionAngle) / 180))) / (2 * AreaMean * fywd * 1000000)

        ' The total force sl·fywd is split by wall length, the z share weighted by z2 and the y
        ' share by z1. In the example the total is 24000 / 0.16 = 150000 N, so DeltaFTZ =
        ' 150000·0.2/1.2 = 25000 N and DeltaFTY = 150000·0.4/1.2 = 50000 N.
        Me.DeltaFTZ = sl * fywd * 1000000 * (z2 / Perimeter)
        Me.DeltaFTY = sl * fywd * 1000000 * (z1 / Perimeter)

        '   Set initial variables

        Dim VRdmaxT As Double, VRdmaxVez As Double, VRdmaxVey As Double, VRdmaxT_2 As Double
        Dim VRdmaxVeT1 As Double

        Dim alphacw(2) As Double
        ' CalculateAlphaCw returns an array that replaces the one sized in the declaration; only
        ' its first element is used.
        alphacw = Me.CalculateAlphaCw(1)
        '   alpha_cw
        Dim alphacw_1 As Double

        alphacw_1 = alphacw(0)

        '   Nyy
        Dim Nyy As Double
        ' ν comes from CalculateV only for the listed national annexes; for any other annex Nyy
        ' keeps the Visual Basic default of zero, and every strut capacity below is multiplied by
        ' it.
        If Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.FinlandNA Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.SwedenNA Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.BulgariaNA Or Me.DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Then
            Nyy = Me.CalculateV()

        End If


        Dim ZZ As Double
        Dim ZY As Double
        Dim Bwz As Double
        Dim Bwy As Double

        ' ZZ and Bwz also serve the circular checks, where the report labels them z and b_w;
        ' CalculateBw returns an array and only its first element is taken.
        ZZ = Me.CalculateZ(1)
        ZY = Me.CalculateZ(2)
        Bwz = Me.CalculateBw(1)(0)
        Bwy = Me.CalculateBw(2)(0)


        '   Calculate VRd,max / TRd,max

        VRdmaxVeT1 = 2 * Nyy * alphacw_1 * fcd * 1000000 * AreaMean * t_ef_i * Math.Sin(Math.PI * ShearConcreteCompressionAngle / 180) * Math.Cos(Math.PI * ShearConcreteCompressionAngle / 180)

        ' Shear strut capacity α_cw·b_w·z·ν·f_cd / (cotθ + tanθ), in N. Here θ/360·2π is the same
        ' radian conversion as θ·π/180, and at θ = 45° the denominator is 1 + 1 = 2. VRdmaxVeT1 is
        ' the matching torsional strut capacity, 2ν·α_cw·f_cd·A_k·t_ef,i·sinθ·cosθ, in Nm.
        VRdmaxVez = ((alphacw_1 * Bwz * ZZ * Nyy * fcd * 1000000) / (Math.Cos(((Me.ShearConcreteCompressionAngle / 360) * Math.PI * 2)) / Math.Sin(((Me.ShearConcreteCompressionAngle / 360) * Math.PI * 2)) + Math.Tan((Me.ShearConcreteCompressionAngle / 360) * 2 * Math.PI)))
        VRdmaxVey = alphacw_1 * Bwy * ZY * Nyy * fcd * 1000000 / (Math.Cos(((Me.ShearConcreteCompressionAngle / 360) * Math.PI * 2)) / Math.Sin(((Me.ShearConcreteCompressionAngle / 360) * Math.PI * 2)) + Math.Tan((Me.ShearConcreteCompressionAngle / 360) * 2 * Math.PI))

        '   Calculate FTrd,1 / VRd,min

        Dim URTorsionZ As Double, URTorsionY As Double, URTorsionCircle As Double
        Dim VRdminc As Double
        Dim VRdSl As Double, VRdSl_2 As Double

        Dim AreaSl As Double, dSlST As Double

        ' A stirrup spacing of zero means no shear reinforcement. The check then uses the concrete
        ' cracking torque instead of stirrup capacity, and the report switches on the same test.
        If Me.Rebars.ShearRebarSpacing = 0 Then


            ' Cracking torque 2·f_ctd·t_ef,i·A_k in Nm; with f_ctd = 1.2 MPa, t_ef,i = 0.1 and A_k
            ' = 0.08 it is 19200 Nm. T = 20000 Nm then gives a ratio of about 1.04, held in both
            ' VRdmaxT and VRdmaxT_2.
            VRdminc = 2 * Me.fctd * 1000000 * t_ef_i * AreaMean
            VRdmaxT = AbsoluteTorsion / VRdminc
            VRdmaxT_2 = AbsoluteTorsion / VRdminc

            ' Torsion-plus-shear ratio on the concrete struts for each direction and for the
            ' circle; the circle sets its resultant shear against VRdmaxVez.
            URTorsionZ = AbsoluteTorsion / VRdmaxVeT1 + ShearFlow_1 / VRdmaxVez
            URTorsionY = AbsoluteTorsion / VRdmaxVeT1 + ShearFlow_2 / VRdmaxVey
            URTorsionCircle = AbsoluteTorsion / VRdmaxVeT1 + ShearFlow_T / VRdmaxVez

            ' URTorsion ends as the largest applicable ratio: the cracking ratio and the circle
            ' interaction for a circle, or the cracking ratio and both directional interactions
            ' otherwise.
            If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then
                URTorsion = VRdmaxT
                If URTorsionCircle > URTorsion Then
                    URTorsion = URTorsionCircle
                End If
            Else
                URTorsion = VRdmaxT
                If URTorsionZ > URTorsion Then
                    URTorsion = URTorsionZ
                End If
                If URTorsionY > URTorsion Then
                    URTorsion = URTorsionY
                End If
            End If

        Else

            '   VRd,s

            AreaSl = Math.PI * (Me.Rebars.ShearRebarDiameter / 2) ^ 2
            ' Leg area from a diameter in metres over a spacing in metres, so A_sw / s is in m²
            ' per metre.
            dSlST = Me.Rebars.ShearRebarSpacing


            ' Stirrup capacity per wall, A_sw/s·z_i·f_ywd·cotθ, in N, with z1 the full
            ' circumference for a circle. Example: a 0.01 m leg (7.85e-5 m²) at 0.2 m spacing over
            ' 0.4 m, with 434.8 MPa at 45°, gives about 68300 N.
            VRdSl = AreaSl / dSlST * z1 * fywd * 1000000 * Math.Cos(Me.ShearConcreteCompressionAngle / 360 * Math.PI * 2) / Math.Sin(Me.ShearConcreteCompressionAngle / 360 * Math.PI * 2)
            VRdSl_2 = AreaSl / dSlST * z2 * fywd * 1000000 * Math.Cos(Me.ShearConcreteCompressionAngle / 360 * Math.PI * 2) / Math.Sin(Me.ShearConcreteCompressionAngle / 360 * Math.PI * 2)

            '   Torsional resistance

            VRdmaxT = (ShearFlow_1 + ShearFlow_1_T) / VRdSl
            ' Each wall's demand is its applied-shear share plus its torsional force, over its own
            ' stirrup capacity. Continuing the example, (0 + 50000) / 68300 ≈ 0.73 when the shear
            ' share is dropped.
            VRdmaxT_2 = (ShearFlow_2 + ShearFlow_2_T) / VRdSl_2

            If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then
                ' For the circle the first ratio is recomputed with the resultant shear, and the
                ' second ratio plays no further part for that shape.
                VRdmaxT = (ShearFlow_T + ShearFlow_1_T) / VRdSl
            End If

            '   Shear resistance

            URTorsionZ = AbsoluteTorsion / VRdmaxVeT1 + ShearFlow_1 / VRdmaxVez
            ' Same strut interaction ratios as without stirrups; they do not depend on the
            ' reinforcement.
            URTorsionY = AbsoluteTorsion / VRdmaxVeT1 + ShearFlow_2 / VRdmaxVey
            URTorsionCircle = AbsoluteTorsion / VRdmaxVeT1 + ShearFlow_T / VRdmaxVez

            ' With stirrups the rectangle also takes the second wall's stirrup ratio into the
            ' maximum.
            If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then
                URTorsion = VRdmaxT
                If URTorsionCircle > URTorsion Then
                    URTorsion = URTorsionCircle
                End If
            Else
                URTorsion = VRdmaxT
                If URTorsionZ > URTorsion Then
                    URTorsion = URTorsionZ
                End If
                If URTorsionY > URTorsion Then
                    URTorsion = URTorsionY
                End If
                If VRdmaxT_2 > URTorsion Then
                    URTorsion = VRdmaxT_2
                End If

            End If

        End If

        '   Create report
        If Me.PrintReport Then

            ' From here on the code only formats values computed above; headings and some
            ' reference cells are text fetched by index from LDB.
            Me.WriteToReport("<h3>" & Me.LDB.GiveLine(387) & "</h3><br/>")

            Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then
                ' The picture is chosen by section type and loaded from the folder returned by
                ' clsPaths.GetResourcesPath.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img height='" & Me.ImageHeight * 0.8 & "' src='" & BrimevioFileIO.clsPaths.GetResourcesPath() & "Report\TorCirc.png' alt='Image'></td><td></td></tr>")
            Else
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><img height='" & Me.ImageHeight * 0.8 & "' src='" & BrimevioFileIO.clsPaths.GetResourcesPath() & "Report\TorRect.png' alt='Image'></td><td></td></tr>")
            End If
            Me.WriteToReport("</table>")

            Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            ' Torque and forces are scaled from newtons to kilonewtons by 1/1000, and lengths
            ' below from metres to millimetres by 1000.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Ed</sub> = " & String.Format("{0:0.00}", AbsoluteTorsion / 1000) & " kNm</td><td>" & "N<sub>Ed</sub> = " & String.Format("{0:0}", Me.NormalForce / 1000) & " kN </td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed,z</sub> = " & String.Format("{0:0}", Me.ShearZ / 1000) & " kN</td><td>" & "V<sub>Ed,y</sub> = " & String.Format("{0:0}", Me.ShearY / 1000) & " kN</td></tr>")
            ' Directional depths, lever arms, widths and wall lengths are printed only for
            ' non-circular sections; the circle prints its single set in the next table.
            If Section.SectionType <> JalmeTra.clsSection.SectionTypes.Circle Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>d<sub>z</sub> = " & String.Format("{0:0}", dz * 1000) & " mm</td><td>" & "d<sub>y</sub> = " & String.Format("{0:0}", dy * 1000) & " mm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>z<sub>z</sub> = 0.9d<sub>z</sub> = " & String.Format("{0:0}", ZZ * 1000) & " mm</td><td>" & "z<sub>y</sub> = 0.9d<sub>y</sub> = " & String.Format("{0:0}", ZY * 1000) & " mm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>b<sub>w,z</sub> = " & String.Format("{0:0}", Bwz * 1000) & " mm</td><td>" & "b<sub>w,y</sub> = " & String.Format("{0:0}", Bwy * 1000) & " mm</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>z<sub>1</sub> = " & String.Format("{0:0}", z1 * 1000) & " mm</td><td>" & "z<sub>2</sub> = " & String.Format("{0:0}", z2 * 1000) & " mm</td></tr>")
            End If
            Me.WriteToReport("</table>")

            Me.WriteToReport("<table width='" & Me.PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&theta; = " & String.Format("{0:0}", Me.ShearConcreteCompressionAngle) & "&deg;</td><td align='right'></td></tr>")
            If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>d<sub>z</sub> = " & String.Format("{0:0}", dz * 1000) & " mm</td><td align='right'></td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>z = 0.77d = " & String.Format("{0:0}", ZZ * 1000) & " mm</td><td align='right'>" & Me.LDB.GiveLine(95) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>b<sub>w</sub> = " & String.Format("{0:0}", Bwz * 1000) & " mm</td><td align='right'>" & "EN 1992-1-1 6.2.3 (1)" & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>z<sub>i</sub> = " & String.Format("{0:0}", z1 * 1000) & " mm</td><td align='right'>" & "EN 1992-1-1 6.3.2 (1)" & "</td></tr>")
            End If

            If Me.Rebars.ShearRebarSpacing <> 0 Then
                ' Stirrup area and spacing appear only when reinforcement exists; the area goes
                ' from m² to mm² through 1000·1000.
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>A<sub>sw</sub> = " & String.Format("{0:0}", AreaSl * 1000 * 1000) & " mm<sup>2</sup></td><td align='right'>" & Me.LDB.GiveLine(121) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>s = " & String.Format("{0:0}", dSlST * 1000) & " mm</td><td align='right'></td></tr>")
            End If

            ' A_k stays in m² with two decimals, unlike the lengths printed in millimetres.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>A<sub>k</sub> = " & String.Format("{0:0.00}", AreaMean) & " m<sup>2</sup></td><td align='right'>" & "EN 1992-1-1 6.3.2 (1)" & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>u = " & String.Format("{0:0}", Uk * 1000) & " mm</td><td align='right'>" & "EN 1992-1-1 6.3.2 (1)" & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>u<sub>k</sub> = " & String.Format("{0:0}", Perimeter * 1000) & " mm</td><td align='right'>" & "EN 1992-1-1 6.3.2 (3)" & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>t<sub>ef,i</sub> = A / u = " & String.Format("{0:0}", t_ef_i * 1000) & " mm</td><td align='right'>" & "EN 1992-1-1 6.3.2 (1)" & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&alpha;<sub>cc</sub> = " & String.Format("{0:0.00}", Me.AlphaCC) & "</td><td align='right'>" & "EN 1992-1-1 " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>f<sub>cd</sub> = " & String.Format("{0:0.0}", Me.fcd) & " MPa</td><td align='right'></td></tr>")
            ' f_ctd is shown only without stirrups, the one branch that uses it.
            If Me.Rebars.ShearRebarSpacing = 0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>f<sub>ctd</sub> = " & String.Format("{0:0.0}", Me.fctd) & " MPa</td><td align='right'></td></tr>")
            End If
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.LDB.GiveLine(62) & "</h3></td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&tau;<sub>t,i</sub>t<sub>ef,i</sub>" & " = T<sub>Ed</sub> / 2A<sub>k</sub> = " & String.Format("{0:0}", ShearFlow_1_Ve / 1000) & " kN / m</td><td align='right'>" & "EN 1992-1-1 (6.26)" & "</td></tr>")

            If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed,i,T</sub> = " & "&tau;<sub>t,i</sub>" & "t<sub>ef,i</sub>" & " z<sub>i</sub> = " & String.Format("{0:0.0}", ShearFlow_1_T / 1000) & " kN</td><td align='right'>EN 1992-1-1 (6.27)</td></tr>")

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed,i</sub>" & " = " & "0.25" & "&pi;(V<sub>Ed,z</sub><sup>2</sup>" & " + " & "V<sub>Ed,y</sub><sup>2</sup>" & ")<sup>0.5</sup> = " & String.Format("{0:0.0}", ShearFlow_T / 1000) & " kN</td><td align='right'>" & Me.LDB.GiveLine(17) & "</td></tr>")

            Else

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed,1,T</sub> = " & "&tau;<sub>t,i</sub>" & "t<sub>ef,i</sub>" & " z<sub>1</sub> = " & String.Format("{0:0.0}", ShearFlow_1_T / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 (6.27)" & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed,2,T</sub> = " & "&tau;<sub>t,i</sub>" & "t<sub>ef,i</sub>" & " z<sub>2</sub> = " & String.Format("{0:0.0}", ShearFlow_2_T / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 (6.27)" & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed,1</sub> = " & "0.5" & "V<sub>Ed,z</sub>" & " = " & String.Format("{0:0.0}", ShearFlow_1 / 1000) & " kN</td><td align='right'>" & Me.LDB.GiveLine(17) & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Ed,2</sub> = " & "0.5" & "V<sub>Ed,y</sub>" & " = " & String.Format("{0:0.0}", ShearFlow_2 / 1000) & " kN</td><td align='right'>" & Me.LDB.GiveLine(17) & "</td></tr>")
            End If

            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&alpha;<sub>cw</sub>" & " = " & String.Format("{0:0.00}", alphacw_1) & "</td><td align='right'></td></tr>")

            ' ν is printed as calculated, so an annex outside the list above shows 0.00.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>" & "&nu;" & " = " & String.Format("{0:0.00}", Nyy) & "</td><td align='right'>" & " EN 1992-1-1 / (6.6N) & " & Me.DesignCode.NationalAnnex.ToString & " " & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Rd,max</sub>" & " = " & "2&nu;" & " &alpha;<sub>cw</sub> f<sub>cd</sub> A<sub>k</sub> t<sub>ef,i</sub> sin&theta; cos&theta;" & " = " & String.Format("{0:0.0}", VRdmaxVeT1 / 1000) & " kNm</td><td align='right'>" & "EN 1992-1-1 (6.30)" & "</td></tr>")


            If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,max</sub> = &alpha;<sub>cw</sub>" & " b<sub>w</sub> z" & " &nu;" & " f<sub>cd</sub> / (cot&theta; + tan&theta;) = " & String.Format("{0:0}", VRdmaxVez / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 / (6.9)</td></tr>")
                If Me.Rebars.ShearRebarSpacing = 0 Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Rd,c</sub> = 2" & " f<sub>ctd</sub> t<sub>ef,i</sub>" & " A<sub>k</sub> = " & String.Format("{0:0}", VRdminc / 1000) & " kNm</td><td align='right'>" & "EN 1992-1-1 / (6.8)</td></tr>")
                Else
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,s</sub> = A<sub>sw</sub> / s z<sub>i</sub> f<sub>ywd</sub> cot&theta;  = " & String.Format("{0:0}", VRdSl / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 / (6.8)</td></tr>")
                End If

            Else

                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,max,1</sub> = &alpha;<sub>cw</sub>" & " b<sub>w,z</sub> z<sub>z</sub>" & " &nu;" & " f<sub>cd</sub> / (cot&theta; + tan&theta;) = " & String.Format("{0:0}", VRdmaxVez / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 / (6.9)</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,max,2</sub> = &alpha;<sub>cw</sub>" & " b<sub>w,y</sub> z<sub>y</sub>" & " &nu;" & " f<sub>cd</sub> / (cot&theta; + tan&theta;) = " & String.Format("{0:0}", VRdmaxVey / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 / (6.9)</td></tr>")

                If Me.Rebars.ShearRebarSpacing = 0 Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Rd,c</sub> = 2" & " f<sub>ctd</sub> t<sub>ef,i</sub>" & " A<sub>k</sub> = " & String.Format("{0:0}", VRdminc / 1000) & " kNm</td><td align='right'>" & "EN 1992-1-1 / (6.8)</td></tr>")
                Else
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,s,1</sub> = A<sub>sw</sub> / s z<sub>1</sub> f<sub>ywd</sub> cot&theta;  = " & String.Format("{0:0}", VRdSl / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 / (6.8)</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>V<sub>Rd,s,2</sub> = A<sub>sw</sub> / s z<sub>2</sub> f<sub>ywd</sub> cot&theta;  = " & String.Format("{0:0}", VRdSl_2 / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 / (6.8)</td></tr>")

                End If
            End If

            ' sl is scaled by 1e6 from m² to mm². ΔF,T,1 prints DeltaFTY and ΔF,T,2 prints
            ' DeltaFTZ, matching the z1 and z2 weights used when they were set.
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&Sigma;A<sub>sl</sub> = T<sub>Ed</sub> u<sub>k</sub> cot&theta; / (2A<sub>k</sub> f<sub>yd</sub>)  = " & String.Format("{0:0}", sl * 1000000) & " mm<sup>2</sup></td><td align='right'>" & "EN 1992-1-1 / (6.28)" & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&Delta;<sub>F,T,1</sub>  = " & String.Format("{0:0}", DeltaFTY / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 / (6.28)" & "</td></tr>")
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>&Delta;<sub>F,T,2</sub>  = " & String.Format("{0:0}", DeltaFTZ / 1000) & " kN</td><td align='right'>" & "EN 1992-1-1 / (6.28)" & "</td></tr>")

            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
            ' The heading above the ratio rows depends on whether stirrups exist, as do the rows
            ' that follow.
            If Me.Rebars.ShearRebarSpacing = 0 Then
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.LDB.GiveLine(73) & "</h3></td><td></td></tr>")
            Else
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'><h3>" & Me.LDB.GiveLine(108) & "</h3></td><td></td></tr>")
            End If
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")

            If Section.SectionType = JalmeTra.clsSection.SectionTypes.Circle Then
                If Me.Rebars.ShearRebarSpacing = 0 Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Ed</sub> / T<sub>Rd,c</sub> = " & String.Format("{0:0.00}", VRdmaxT) & "</td><td align='right'>" & "EN 1992-1-1 / (6.29)" & "</td></tr>")
                Else
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>(V<sub>Ed,i</sub> + V<sub>Ed,i,T</sub>) / V<sub>Rd,s</sub> = " & String.Format("{0:0.00}", VRdmaxT) & "</td><td align='right'>" & "EN 1992-1-1 / (6.1)</td></tr>")
                End If
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Ed</sub> / T<sub>Rd,max</sub> + V<sub>Ed</sub> / V<sub>Rd,max</sub> = " & String.Format("{0:0.00}", URTorsionCircle) & "</td><td align='right'>" & "EN 1992-1-1 / (6.29)" & "</td></tr>")
            Else

                If Me.Rebars.ShearRebarSpacing = 0 Then
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Ed</sub> / T<sub>Rd,c</sub> = " & String.Format("{0:0.00}", VRdmaxT) & "</td><td align='right'>" & "EN 1992-1-1 / (6.29)" & "</td></tr>")
                Else
                    ' Both stirrup ratios are shown for non-circular sections, matching what went
                    ' into URTorsion.
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>(V<sub>Ed,1</sub> + V<sub>Ed,1,T</sub>) / V<sub>Rd,s,1</sub> = " & String.Format("{0:0.00}", VRdmaxT) & "</td><td align='right'>" & "EN 1992-1-1 / (6.1)</td></tr>")
                    Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>(V<sub>Ed,2</sub> + V<sub>Ed,2,T</sub>) / V<sub>Rd,s,2</sub> = " & String.Format("{0:0.00}", VRdmaxT_2) & "</td><td align='right'>" & "EN 1992-1-1 / (6.1)</td></tr>")
                End If
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Ed</sub> / T<sub>Rd,max</sub> + V<sub>Ed,1</sub> / V<sub>Rd,max,1</sub> = " & String.Format("{0:0.00}", URTorsionZ) & "</td><td align='right'>" & "EN 1992-1-1 / (6.29)" & "</td></tr>")
                Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'>T<sub>Ed</sub> / T<sub>Rd,max</sub> + V<sub>Ed,2</sub> / V<sub>Rd,max,2</sub> = " & String.Format("{0:0.00}", URTorsionY) & "</td><td align='right'>" & "EN 1992-1-1 / (6.29)" & "</td></tr>")

            End If
            Me.WriteToReport("<tr><td height='" & Me.LineHeight & "'></td><td></td></tr>")
            Me.WriteToReport("</table>")

            ' The pass flag is false above 1 and true at or below 1; a NaN utilisation meets
            ' neither test and draws no bar.
            If URTorsion > 1 Then
                Me.PrintVerificationBar(False, Me.LDB.GiveLine(111))
            End If

            If URTorsion <= 1 Then
                Me.PrintVerificationBar(True, Me.LDB.GiveLine(112))
            End If

        End If

    End Sub


End Class
