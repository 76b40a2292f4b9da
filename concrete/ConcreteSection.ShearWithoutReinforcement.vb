' Checks whether a concrete section without shear reinforcement resists the shear force about one
' axis, and can write the working as an HTML report. CalculateShearWithoutShearReinforcement
' drives the check: it gets depth, lever arm and tension rebar area from other members of the
' class, the web width from CalculateBw and the strength factor from CalculateV, then stores a
' utilisation in URShearZwithoutShearReinforcement or URShearYwithoutShearReinforcement.
' CalculateAlphaCw and CalculateV1 are not used by this check; like CalculateV, they set values
' only for the SS, Standard, DK and Finland annexes and return 0 for any other. Lengths are in
' metres, forces in newtons and fck and fcd in MPa, so formulas multiply by 1000 to work in
' millimetres.
Option Strict Off
Imports System
Imports ZenneVan.clsMath
Imports System.Math
Imports BrimevioFileIO.clsPaths
Imports JalmeTra


Partial Public Class ConcreteSection

    ''' <summary>
    ''' Returns {AlphaCw, concrete compressive stress in Pa}. The stress is positive for
    ''' compression, because a negative NormalForce is compression here. AlphaCw is set only for the
    ''' SS, Standard, DK and Finland annexes and stays 0 otherwise.
    ''' </summary>
    Public Function CalculateAlphaCw(Axis As Integer) As Double()
        ' The concrete area here is net of the longitudinal steel. Circular sections use their
        ' real area; all other shapes are treated as an h by tw rectangle.
        Dim Area As Double
        Dim SteelArea As Double
        SteelArea = CalculateSteelArea()
        Dim ReductionFactor As Double
        Dim NEd_Acc As Double
        Dim DistanceToSupport As Double : DistanceToSupport = CalculateDistanceToSupport()
        Dim d As Double : d = CalculateD(Axis, 0, False)
        If Section.SectionType = clsSection.SectionTypes.CIRCULAR Then
            Area = Section.Area - SteelArea
        Else
            Area = Section.h * Section.tw - SteelArea
        End If
        ' This is the share of an axial force that the concrete takes when concrete and steel
        ' strain together, weighted by area times modulus. With no steel it is 1, and the whole
        ' force goes to the concrete.
        ReductionFactor = (Area * Material.E) / (Area * Material.E + SteelArea * RebarMaterial.E)
        ' Compression is negative, so the sign flip gives a positive stress in Pa. Tension or zero
        ' force gives 0 stress.
        If NormalForce < 0 Then NEd_Acc = -NormalForce / Area * ReductionFactor
        If NormalForce >= 0 Then NEd_Acc = 0
        ' When the section lies closer to the support than 0.5 d cot(theta), the axial stress is
        ' dropped, which gives AlphaCw = 1. A distance of -1 means no distance was given, and the
        ' stress is kept.
        If DistanceToSupport < (0.5 * d * (1 / Tan(Math.PI * ShearConcreteCompressionAngle / 180))) And Not DistanceToSupport = -1 Then NEd_Acc = 0
        Dim AlphaCw As Double

        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.SS Or
            DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Standard Or
            DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DK Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland Then
            ' fcd is in MPa, so it is scaled by 10^6 to compare with the stress in Pa. For
            ' example, with fcd = 20 MPa and stress = 15e6 Pa, the stress is above 0.6 fcd = 12e6,
            ' so AlphaCw = 2.5 (1 - 0.75) = 0.625. The factor is floored at 0.01 as the stress
            ' nears fcd.
            If NEd_Acc <= 0.6 * fcd * 1000 * 1000 Then AlphaCw = 1.0
            If NEd_Acc > 0.6 * fcd * 1000 * 1000 Then
                AlphaCw = 2.5 * (1 - NEd_Acc / (fcd * 1000 * 1000))
                If AlphaCw < 0.01 Then AlphaCw = 0.01
            End If
        End If
        Dim Result As Double()
        ' ReDim with upper bound 2 creates three elements. Only the first two are filled, and the
        ' third stays 0.
        ReDim Result(2)
        Result(0) = AlphaCw
        Result(1) = NEd_Acc
        Return Result
    End Function

    ''' <summary>
    ''' Returns the strength reduction factor 0.6 (1 - fck/250) with fck in MPa, for example 0.528
    ''' for fck = 30. Any other annex returns 0, and a 0 here makes V_Ed,limit in the shear check 0.
    ''' </summary>
    Public Function CalculateV() As Double
        Dim v As Double

        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.SS Or
            DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Standard Or
            DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DK Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland Then
            v = 0.6 * (1 - Material.fck / 250)
        End If

        Return v
    End Function

    ''' <summary>
    ''' Returns 0.6 up to fck = 60 MPa and 0.9 - fck/200 above that. For example, fck = 70 gives
    ''' 0.55. The 0.5 floor only takes effect above fck = 80, where fck = 90 would give 0.45.
    ''' </summary>
    Public Function CalculateV1() As Double
        Dim v1 As Double

        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.SS Or
            DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Standard Or
            DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DK Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland Then
            If Material.fck <= 60 Then
                v1 = 0.6
            Else
                v1 = 0.9 - Material.fck / 200
                If v1 < 0.5 Then v1 = 0.5
            End If
        End If

        Return v1
    End Function

    ''' <summary>
    ''' Returns a six-element array: index 0 is b_w, and indices 1 to 5 are w, c, e, b_w_t and b_w_c
    ''' for a circular section. For other shapes, slots 1 to 5 stay 0, and any Axis other than 1 or
    ''' 2 also leaves b_w at 0.
    ''' </summary>
    Public Function CalculateBw(Axis As Double) As Double()
        Dim Results(5) As Double
        Dim b_w As Double
        If Section.SectionType = clsSection.SectionTypes.CIRCULAR Then
            Dim z As Double = CalculateZ(Axis)
            Dim d As Double = CalculateD(CInt(Axis), 0, False)
            ' r is the outer radius and w is the radius to the centre of the shear bars. The cover
            ' is in millimetres, hence the factor 0.001.
            Dim r As Double = Section.w * 0.5
            Dim c As Double = d - z
            Dim w As Double = Section.w * 0.5 - ConcreteCover * 0.001 - Rebars.ShearRebarDiameter * 0.5
            ' This equals r + w - d, the distance of the tension rebar level from the edge of the
            ' circle with radius w.
            Dim e As Double = (Section.w + 2 * w) / 2 - d
            ' Each width is the chord length of a circle at a given depth from its edge: 2 sqrt(x
            ' (2R - x)). b_w_c uses depth c = d - z on the outer circle, and b_w_t uses depth e on
            ' the shear-bar circle. A depth outside 0 to 2R makes Math.Sqrt return NaN.
            Dim b_w_c As Double = 2 * Sqrt(c * (2 * r - c))
            Dim b_w_t As Double = 2 * Sqrt(e * (2 * w - e))
            ' The smaller of the two chord widths governs.
            If b_w_c < b_w_t Then
                b_w = b_w_c
            Else
                b_w = b_w_t
            End If

            Results(1) = w
            Results(2) = c
            Results(3) = e
            Results(4) = b_w_t
            Results(5) = b_w_c
        Else
            ' For rectangular-type sections, axis 1 uses the web thickness tw as width, and axis 2
            ' uses the full height h.
            If Axis = 1 Then b_w = Section.tw
            If Axis = 2 Then b_w = Section.h
        End If
        Results(0) = b_w

        Return Results
    End Function

    Public Sub CalculateShearWithoutShearReinforcement(Axis As Integer)


        ' Shear stays -1 when Axis is neither 1 nor 2. In that case no utilisation is written,
        ' because every branch below tests Axis.
        Dim Shear As Double = -1
        Dim ShearDistance As Double : ShearDistance = CalculateDistanceToSupport()
        If Axis = 1 Then Shear = ShearZ
        If Axis = 2 Then Shear = ShearY
        If ShearZ = 0 Then URShearZwithoutShearReinforcement = 0
        Dim d As Double : d = CalculateD(Axis, 0, False)
        Dim z As Double : z = CalculateZ(Axis)
        Dim k As Double
        ' d is in metres, so d * 1000 gives millimetres. For example, d = 0.45 m gives k = 1 +
        ' sqrt(200/450) = 1.67. Any d of 0.2 m or less reaches the cap of 2.
        k = 1 + Sqrt(200 / (d * 1000))
        If k > 2 Then k = 2
        Dim SurfaceArea As Double : SurfaceArea = CalculateSurfaceRebarArea(Axis, 0, False)
        Dim Bw As Double() : Bw = CalculateBw(Axis)
        Dim b_w As Double : b_w = Bw(0)
        Dim w As Double : w = Bw(1)
        Dim c As Double : c = Bw(2)
        Dim e As Double : e = Bw(3)
        Dim b_w_c As Double : b_w_c = Bw(5)
        Dim b_w_t As Double : b_w_t = Bw(4)


        ' The tension reinforcement ratio is capped at 0.02.
        Dim PL_area As Double : PL_area = SurfaceArea / (b_w * d)
        If PL_area > 0.02 Then PL_area = 0.02
        Dim Area As Double
        ' Unlike CalculateAlphaCw, this uses the gross area and applies no stiffness reduction, so
        ' all of the axial compression counts as concrete stress.
        If Section.SectionType = clsSection.SectionTypes.CIRCULAR Then
            Area = Section.Area
        Else
            Area = Section.h * Section.tw
        End If

        Dim NEd_Acc As Double
        ' The compressive stress is in Pa and positive; tension gives 0.
        If NormalForce < 0 Then NEd_Acc = -NormalForce / Area
        If NormalForce >= 0 Then NEd_Acc = 0

        Dim GC As Double
        Dim VMIN As Double
        Dim ks As Double = 0
        Dim k1 As Double
        ' Only SS, DK, Standard and Finland set these factors. Any other annex leaves GC, k1 and VMIN at 0.
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.SS Then
            GC = 0.18 / DesignCode.GammaConcrete
            k1 = 0.15
            VMIN = 0.035 * k ^ (3 / 2) * Material.fck ^ 0.5

        End If
        If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DK Or
           DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Standard Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland Then
            GC = 0.18 / DesignCode.GammaConcrete
            k1 = 0.15
            VMIN = 0.035 * k ^ (3 / 2) * Material.fck ^ 0.5
        End If
        Dim Beta As Double
        Dim DistanceToSupportAfterModification As Double
        ' For a concentrated load at a known distance av of 2d or less, av is raised to at least
        ' 0.5d and beta = av / 2d. For example, with d = 0.5 m, av = 0.2 m is raised to 0.25 m,
        ' giving beta = 0.25, while av = 0.8 m gives beta = 0.8. A concentrated load beyond 2d
        ' leaves beta at 0, but that case uses no beta.
        If ShearWithConcentratedLoad = True And Not ShearDistance = -1 Then
            If ShearDistance <= 2 * d Then
                If ShearDistance <= 0.5 * d Then
                    DistanceToSupportAfterModification = 0.5 * d
                    Beta = DistanceToSupportAfterModification / (2 * d)
                End If
                If ShearDistance > 0.5 * d Then
                    DistanceToSupportAfterModification = ShearDistance
                    Beta = DistanceToSupportAfterModification / (2 * d)
                End If
            End If
        Else : Beta = 1

        End If

        Dim v_Rd_c_01, v_Rd_c_02A, v_Rd_c_02B As Double
        ' The stresses are in MPa and b_w, d in mm, so the product is a force in N. k1 times
        ' sigma_cp is converted from Pa to MPa first.
        v_Rd_c_01 = (GC * k * (100 * PL_area * Material.fck) ^ (1 / 3) + k1 * NEd_Acc / (1000 * 1000)) * b_w * 1000 * d * 1000
        ' The 6.2.a value is kept separately so the report can show it after v_Rd_c_01 has been
        ' replaced by the larger of the two formulas.
        v_Rd_c_02A = v_Rd_c_01
        ' EN 1992-1-1 (6.2.b) 
        v_Rd_c_02B = (VMIN + k1 * NEd_Acc / (1000 * 1000)) * b_w * 1000 * d * 1000

        ' The resistance is the larger of the 6.2.a value and the minimum value.
        If v_Rd_c_02B > v_Rd_c_01 Then v_Rd_c_01 = v_Rd_c_02B
        Dim v As Double
        v = CalculateV()
        Dim v_Ed_limit As Double
        ' This crushing limit is in N: half of b_w d (in mm²) times v times fcd (in MPa). If
        ' CalculateV returns 0, this limit is 0 and the division further down gives Infinity or
        ' NaN.
        v_Ed_limit = 0.5 * b_w * 1000 * d * 1000 * v * fcd
        ' Sqrt(Shear ^ 2) is the absolute value of the shear, so both signs are checked alike. A
        ' concentrated load near the support reduces the shear by beta.
        If ShearDistance <= 2 * d And ShearWithConcentratedLoad = True And Not ShearDistance = -1 Then
            If Axis = 1 Then URShearZwithoutShearReinforcement = Sqrt(Shear ^ 2) * Beta / v_Rd_c_01
            If Axis = 2 Then URShearYwithoutShearReinforcement = Sqrt(Shear ^ 2) * Beta / v_Rd_c_01
        End If
        ' This covers the cases where the full shear is used: a distributed load beyond d, a
        ' concentrated load beyond 2d, or any load with an unknown distance (-1).
        If ((ShearDistance > d Or ShearDistance = -1) And ShearWithConcentratedLoad = False) Or (ShearWithConcentratedLoad = True And (ShearDistance > 2 * d Or ShearDistance = -1)) Then
            If Axis = 1 Then URShearZwithoutShearReinforcement = Sqrt(Shear ^ 2) / v_Rd_c_01
            If Axis = 2 Then URShearYwithoutShearReinforcement = Sqrt(Shear ^ 2) / v_Rd_c_01
        End If

        ' For a load that is not concentrated and lies within d of the support, the shear
        ' utilisation against V_Rd,c is set to 0.
        If ShearDistance <= d And ShearWithConcentratedLoad = False And Not ShearDistance = -1 Then
            If Axis = 1 Then URShearZwithoutShearReinforcement = 0
            If Axis = 2 Then URShearYwithoutShearReinforcement = 0
        End If

        ' The stored utilisation becomes the larger of the V_Rd,c ratio and the V_Ed,limit ratio.
        ' So even a 0 from the branch above can be raised by the crushing check.
        If Axis = 1 Then
            If Sqrt(Shear ^ 2) / v_Ed_limit > URShearZwithoutShearReinforcement Then URShearZwithoutShearReinforcement = Sqrt(Shear ^ 2) / v_Ed_limit
        End If
        If Axis = 2 Then
            If Sqrt(Shear ^ 2) / v_Ed_limit > URShearYwithoutShearReinforcement Then URShearYwithoutShearReinforcement = Sqrt(Shear ^ 2) / v_Ed_limit
        End If

        ' Everything below only writes the report. It shows the values computed above and changes
        ' none of the results.
        If PrintReport = True Then
            ' Print FzλRd
            If Axis = 1 Then
                WriteToReport("<h3>" & LDB.GiveLine(48) & "</h3><br/>")
            End If
            If Axis = 2 Then
                WriteToReport("<h3>" & LDB.GiveLine(49) & "</h3><br/>")
            End If

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            ' The diagram image is chosen by the sign of MomentY, whichever axis is being checked.
            If MomentY >= 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & GetResourcesPath() & "Report\FZNRneg.png" & "' height='" & ImageHeight & "' alt='Image'></td><td></td></tr>")
            If MomentY < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img height='" & ImageHeight & "' src='" & GetResourcesPath() & "Report\FZNRpos.png" & "' alt='Image'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> = " & String.Format("{0:0}", Shear / 1000) & " kN</td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>sl</sub> = " & String.Format("{0:0}", SurfaceArea * 1000 * 1000) & " mm<sup>2</sup></td><td align='right'></td></tr>") ' EN 1992-1-1 (6.2.a)
            WriteToReport("<tr><td height='" & LineHeight & "'>d  = " & String.Format("{0:0}", d * 1000) & " mm </td><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(53) & "</h3></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' Circular sections print the chord-width working from CalculateBw; other shapes print
            ' only b_w.
            If Section.SectionType = clsSection.SectionTypes.CIRCULAR Then

                WriteToReport("<tr><td height='" & LineHeight & "'>r<sub>sw</sub> = " & String.Format("{0:0}", w * 1000) & " mm</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>c = d - z = " & String.Format("{0:0}", c * 1000) & " mm</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>e = (D + 2r<sub>sw</sub>) / 2 - d = " & String.Format("{0:0}", e * 1000) & " mm</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>w,c</sub> = 2 &radic;(c(2r - c)) = " & String.Format("{0:0}", b_w_c * 1000) & " mm</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>w,t</sub> = 2 &radic;(e(2r<sub>sw</sub> - e)) = " & String.Format("{0:0}", b_w_t * 1000) & " mm</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>w</sub> = " & String.Format("{0:0}", b_w * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(57) & "</td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>w</sub> = " & String.Format("{0:0}", b_w * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(57) & "</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'>k = 1 + &radic;(200 / d) = " & String.Format("{0:0.00}", k) & "</td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&rho;<sub>|</sub> = A<sub>sl</sub> / (b<sub>w</sub> d) = " & String.Format("{0:0.000000}", PL_area) & "</td><td align='right'>EN 1992-1-1 (6.2.a)</td></tr>") ' EN 1992-1-1  (6.2.a)

            WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", NormalForce / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(59) & "</td></tr>") ' EN 1992-1-1 (6.2.a)
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>C</sub> = " & String.Format("{0:0}", Area * 1000 * 1000) & " mm<sup>2</sup></td><td align='right'>" & LDB.GiveLine(60) & "</td></tr>") ' EN 1992-1-1 (6.2.a)
            WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>cc</sub> = " & String.Format("{0:0.00}", AlphaCC) & "</td><td align='right'>EN 1992-1-1 " & DesignCode.NationalAnnex.ToString & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>cd</sub> = &alpha;<sub>cc</sub> f<sub>ck</sub> / &gamma;<sub>C</sub> = " & String.Format("{0:0.0}", fcd) & " MPa</td><td align='right'></td></tr>")
            If NormalForce < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>cp</sub> = " & String.Format("{0:0.0}", NEd_Acc / (1000 * 1000)) & " MPa</td><td align='right'>" & LDB.GiveLine(61) & "</td></tr>") ' EN 1992-1-1 (6.2.a)
            ' NEd_Acc is already 0 for tension, so setting it again does not change what is
            ' printed.
            If NormalForce >= 0 Then
                NEd_Acc = 0
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>cp</sub> = " & Math.Round(NEd_Acc, 3) & " MPa</td><td align='right'>" & LDB.GiveLine(61) & "</td></tr>") ' EN 1992-1-1 (6.2.a)

            End If
            If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.SS Then
                WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>Rd,c</sub> = " & String.Format("{0:0.000}", GC) & "</td><td align='right'>EN 1992-1-1 " & DesignCode.NationalAnnex.ToString & "</td></tr>") ' EN 1992-1-1 (6.2.a)
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>1</sub> = " & k1 & "</td><td align='right'>EN 1992-1-1 " & DesignCode.NationalAnnex.ToString & "</td></tr>") ' EN 1992-1-1 (6.2.a)
                WriteToReport("<tr><td height='" & LineHeight & "'>v<sub>min</sub> = 0.0035k<sup>3/2</sup> f<sub>ck</sub><sup>1/2</sup> = " & String.Format("{0:0.000}", VMIN) & "</td><td></td></tr>") ' EN 1992-1-1 (6.2b)
            End If
            If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DK Or
                DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Standard Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland Then
                WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>Rd,c</sub> = " & String.Format("{0:0.000}", GC) & "</td><td align='right'>EN 1992-1-1 " & DesignCode.NationalAnnex.ToString & "</td></tr>") ' EN 1992-1-1 (6.2.a)
                WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>1</sub> = " & k1 & "</td><td align='right'>EN 1992-1-1 " & DesignCode.NationalAnnex.ToString & "</td></tr>") ' EN 1992-1-1 (6.2.a)
                WriteToReport("<tr><td height='" & LineHeight & "'>v<sub>min</sub> = 0.0035k<sup>3/2</sup> f<sub>ck</sub><sup>1/2</sup> = " & String.Format("{0:0.000}", VMIN) & "</td><td></td></tr>") ' EN 1992-1-1 (6.2b)
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(65) & "</h3></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' Concentrated loads at a known distance print av when it exceeds 2d, or else a
            ' diagram of the load close to the support.
            If ShearWithConcentratedLoad = True And Not ShearDistance = -1 Then
                If ShearDistance > 2 * d Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>a<sub>v</sub> = " & String.Format("{0:0}", ShearDistance * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(66) & " > 2d</td></tr>")
                End If
                If ShearDistance <= 2 * d Then
                    If MomentY >= 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & GetResourcesPath() & "Report\FZNRnegs.png' height='" & ImageHeight & "' alt='Image'></td><td></td></tr>")
                    If MomentY < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & GetResourcesPath() & "Report\FZNRposs.png' height='" & ImageHeight & "' alt='Image'></td><td></td></tr>")
                End If
            End If


            ' An unknown distance (-1) prints the "av > 2d" line for any load type.
            If (ShearWithConcentratedLoad = True And ShearDistance > 2 * d) Or ShearDistance = -1 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>a<sub>v</sub> > 2d </td><td align='right'>" & LDB.GiveLine(336) & "</td></tr>")
            End If
            ' The printed av is the value raised to at least 0.5d, matching the beta used in the
            ' utilisation.
            If ShearWithConcentratedLoad = True And Not ShearDistance = -1 Then
                If ShearDistance <= 2 * d Then
                    If ShearDistance <= 0.5 * d Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>a<sub>v</sub> = 0.5d = " & String.Format("{0:0}", DistanceToSupportAfterModification * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(66) & " < 0.5d</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&beta; = a<sub>v</sub> / 2d = " & Math.Round(Beta, 2) & "</td><td align='right'>" & LDB.GiveLine(67) & "</td></tr>")
                    End If
                    If ShearDistance > 0.5 * d Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>a<sub>v</sub> = " & String.Format("{0:0}", DistanceToSupportAfterModification * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(66) & " < 2d</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&beta; = a<sub>v</sub> / 2d = " & Math.Round(Beta, 2) & "</td><td align='right'>" & LDB.GiveLine(68) & "</td></tr>")
                    End If
                End If
            End If

            ' The 6.2.a line prints v_Rd_c_02A, because v_Rd_c_01 may already hold the
            ' minimum-value result.
            WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Rd,c</sub> = [C<sub>Rd,c</sub> k(100&rho;<sub>|</sub> f<sub>ck</sub>)<sup>1/3</sup> + k<sub>1</sub> &sigma;<sub>cp</sub>] b<sub>w</sub> d = " & String.Format("{0:0}", v_Rd_c_02A / 1000) & " kN </td><td align='right'>EN 1992-1-1 / (6.2.a)</td></tr>") ' EN 1992-1-1 (6.2.a)
            WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Rd,c</sub> = (v<sub>min</sub> + k<sub>1</sub> &sigma;<sub>cp</sub>)b<sub>w</sub> d = " & String.Format("{0:0}", v_Rd_c_02B / 1000) & " kN</td><td align='right'>EN 1992-1-1 / (6.2.b)</td></tr>") ' EN 1992-1-1 (6.2b)
            If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.SS Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&nu; = 0.6[1 - f<sub>ck</sub> / 250] = " & String.Format("{0:0.000}", v) & "</td><td align='right'>EN 1992-1-1 / (6.6N) " & DesignCode.NationalAnnex.ToString & "</td></tr>") ' EN 1992-1-1 (6.6N)
            End If
            If DesignCode.NationalAnnex = DesignCode.NationalAnnexes.DK Or
                DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Standard Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&nu; = 0.6[1 - f<sub>ck</sub> / 250] = " & String.Format("{0:0.000}", v) & "</td><td align='right'>EN 1992-1-1 / (6.6N) " & DesignCode.NationalAnnex.ToString & "</td></tr>") ' EN 1992-1-1 (6.6N)
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed,limit</sub> = 0.5b<sub>w</sub> d &nu; f<sub>cd</sub> = " & String.Format("{0:0}", v_Ed_limit / 1000) & " kN</td><td align='right'>EN 1992-1-1 / (6.5)</td></tr>") ' EN 1992-1-1 (6.5)

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(73) & "</h3></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' These three blocks repeat the three distance cases from the calculation above, so
            ' that each utilisation line matches the branch that set it.
            If ShearDistance <= 2 * d And ShearWithConcentratedLoad = True And Not ShearDistance = -1 Then
                If Axis = 1 Then WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub>&beta; / V<sub>Rd,c</sub> = " & String.Format("{0:0.00}", URShearZwithoutShearReinforcement) & "</td><td align='right'>" & LDB.GiveLine(74) & "</td></tr>")
                If Axis = 2 Then WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub>&beta; / V<sub>Rd,c</sub> = " & String.Format("{0:0.00}", URShearYwithoutShearReinforcement) & "</td><td align='right'>" & LDB.GiveLine(74) & "</td></tr>")
            End If


            If ((ShearDistance > d Or ShearDistance = -1) And ShearWithConcentratedLoad = False) Or (ShearWithConcentratedLoad = True And (ShearDistance > 2 * d Or ShearDistance = -1)) Then
                If Axis = 1 Then WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> / V<sub>Rd,c</sub> = " & String.Format("{0:0.00}", URShearZwithoutShearReinforcement) & "</td><td align='right'>" & LDB.GiveLine(75) & "</td></tr>")
                If Axis = 2 Then WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> / V<sub>Rd,c</sub> = " & String.Format("{0:0.00}", URShearYwithoutShearReinforcement) & "</td><td align='right'>" & LDB.GiveLine(75) & "</td></tr>")
            End If


            If ShearDistance <= d And ShearWithConcentratedLoad = False And Not ShearDistance = -1 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> / V<sub>Rd,c</sub> = 0 (a<sub>v</sub> < d) " & LDB.GiveLine(341) & "</td><td align='right'>EN 1992 6.2.1 (8)</td></tr>")
            End If

            ' This ratio is recomputed here, so it appears even when it did not govern the stored
            ' utilisation.
            WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> / V<sub>Ed,limit</sub> = " & String.Format("{0:0.00}", Sqrt(Shear ^ 2) / v_Ed_limit) & "</td><td align='right'>" & LDB.GiveLine(76) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("</table>")
            ' The pass or fail bar uses the final stored utilisation for the checked axis, and a
            ' value above 1 fails.
            Dim URShear As Double = URShearZwithoutShearReinforcement
            If Axis = 2 Then URShear = URShearYwithoutShearReinforcement
            If URShear > 1 Then PrintVerificationBar(False, LDB.GiveLine(77) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(78))
            If URShear <= 1 Then PrintVerificationBar(True, LDB.GiveLine(79) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(78))

        End If
    End Sub
End Class
