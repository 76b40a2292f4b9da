' Checks a steel member for lateral-torsional buckling under its y-axis moment and, when
' PrintReport is set, writes the working as HTML table rows. For supported section types it first
' forms a simplified flange check, kc·Lc/(iz·λ1) against λc0·Mc,Rd/|MEd|. It then builds an
' elastic critical moment from C1, C2 and C3 factors picked by the distribution MyDist and the
' factor kz, which leads to χLT, Mb,Rd and the utilisation. If a type-based selection finds no
' case, the flange ratio becomes the result. Results go to URLateralTorsionalBuckling, XiLT and
' the fields ending in toInteraction; other section types get 0.
Imports BRIMEVIO_2DView
Imports JalmeTra
Imports BrimevioFileIO

Partial Public Class SteelSection
    ''' <summary>
    ''' SectionModulusY, Section.It, the end and mid moments and, for the Netherlands annex,
    ''' CrossSectionClass are read here and not recalculated, so they must hold current values
    ''' before the call. The unit conversions below imply lengths in metres, Re in MPa, E and G in
    ''' Pa, moments in N·m and LoadLevel in millimetres.
    ''' </summary>
    Sub CalculateLateralTorsionalBuckling()

        ' Both the supported branch and the Else branch overwrite this value. -1 survives only if
        ' the calculation throws before the final ratio is assigned.
        URLateralTorsionalBuckling = -1.0#

        ' Only section types 6, 7, 9, 10, 11, 12, 13, 15, 16 and 17 are checked. Every other type
        ' takes the Else branch at the end, which sets the utilisation to 0. Or is used rather
        ' than OrElse, so every comparison is evaluated; this changes nothing here because the
        ' comparisons have no side effects.
        If Me.Section.SectionType = 6 Or Me.Section.SectionType = 7 Or Me.Section.SectionType = 10 Or _
                    Me.Section.SectionType = 9 Or Me.Section.SectionType = 13 Or _
                    Me.Section.SectionType = 11 Or Me.Section.SectionType = 12 Or Me.Section.SectionType = 16 _
                                          Or Me.Section.SectionType = 17 Or Me.Section.SectionType = 15 Then

            Dim MplY As Double 'plastic resistance moment design value
            ' Re is in MPa, so multiplying by 1000² gives Pa; with the modulus in m³ the result is
            ' a moment in N·m. Example: W = 0.00187 m³, Re = 355 and γM1 = 1.0 give 663,850 N·m,
            ' which the report prints as 663.9 kNm. This is the Mc,Rd that sets the flange
            ' slenderness limit further down.
            MplY = SectionModulusY * Me.Material.Re * 1000.0# ^ 2 / Me.DesignCode.SteelGammaMOne

            'Variables

            Dim LTBStartMomentY As Double
            Dim LTBEndMomentY As Double

            ' Orders the two end moments so that the one with the larger magnitude becomes the
            ' start moment, which keeps the ratio ψ between -1 and +1. Example: start -50 kNm and
            ' end 100 kNm are swapped, so ψ = -50 / 100 = -0.5. Signs are kept, so ends of
            ' opposite sign give a negative ψ.
            If Math.Abs(Me.StartMomentY) >= Math.Abs(Me.EndMomentY) Then
                LTBStartMomentY = Me.StartMomentY
                LTBEndMomentY = Me.EndMomentY
            Else
                LTBEndMomentY = Me.StartMomentY
                LTBStartMomentY = Me.EndMomentY
            End If

            Dim LTBfiParameter As Double

            ' The larger magnitude is zero only when both end moments are zero. ψ is then set to 0
            ' instead of dividing by zero. That places it in the ψ = 0 band of the C1 table and,
            ' for distribution 1, gives kc = 1 / 1.33 ≈ 0.752.
            If LTBStartMomentY <> 0.0# Then
                LTBfiParameter = LTBEndMomentY / LTBStartMomentY
            Else
                LTBfiParameter = 0.0#
            End If

            Dim LTBkc As Double

            ' kc (EN 1993-1-1 Table 6.6) is set for every annex.


                Select Case Me.MyDist
                    Case 1

                        ' For the linear distribution kc follows ψ: ψ = 1 gives 1 / 1.0 = 1.0, ψ =
                        ' 0 gives 1 / 1.33 ≈ 0.752 and ψ = -1 gives 1 / 1.66 ≈ 0.602. The other
                        ' distributions take the fixed values below.
                        LTBkc = 1.0# / (1.33 - 0.33 * LTBfiParameter)


                    Case 2
                        LTBkc = 0.94
                    Case 3
                        LTBkc = 0.86
                    Case 4
                        LTBkc = 0.94
                    Case 5
                        LTBkc = 0.9
                    Case 6
                        LTBkc = 0.77
                    ' For any other MyDist the message box is shown and the calculation carries on
                    ' with LTBkc at its default of 0. The flange slenderness derived from it is
                    ' then also 0. The C factors keep their defaults of 1, because none of the
                    ' distribution blocks further down matches.
                    Case Else
                        MsgBox("Moment distribution not supported in steel design.", vbCritical, "Lateral buckling verification")
                End Select


            ' λ1 scales with yield strength: Re = 235 gives 93.9, and Re = 355 gives 93.9 ×
            ' √(235/355) ≈ 76.4. It feeds only the flange slenderness and the report, not λLT.
            Dim LTBlambda1 As Double = 93.9 * Math.Sqrt(235.0# / Me.Material.Re)
            Dim LTBIfz As Double
            Dim LTBM1w As Double

            ' Builds the compression-flange strip used by the flange check. LTBIfz is its second
            ' moment about z and LTBM1w its area. The strip is the flange plus one third of the
            ' compressed half of the web (h/2 - tf), matching the Af formula printed in the
            ' report, and comes out in m⁴ and m².
            Select Case Me.Section.SectionType
                Case 9, 10, 16 'single HEB, HEM 
                    ' Example with h = w = 0.300 m, tf = 0.019 m and tw = 0.011 m: the flange term
                    ' is 0.019 × 0.027 / 12 ≈ 4.275e-5 m⁴ and the web term 0.011³ × 0.131 / 36 ≈
                    ' 4.8e-9 m⁴, so the web adds almost nothing. The area is 0.0057 + 0.131 ×
                    ' 0.011 / 3 ≈ 0.00618 m².
                    LTBIfz = (Me.Section.tf * Me.Section.w ^ 3 / 12.0#) + ((Me.Section.tw ^ 3) * (Me.Section.h * 0.5 - Me.Section.tf) / 36.0#)
                    LTBM1w = Me.Section.tf * Me.Section.w + ((Me.Section.h / 2.0# - Me.Section.tf) * Me.Section.tw / 3.0#)
                ' These types are taken as the flange alone, so no web strip is added to either
                ' the inertia or the area.
                Case 11, 12, 13, 15 'single UNP and flat bar
                    LTBIfz = Me.Section.tf * Me.Section.w ^ 3 / 12.0#
                    LTBM1w = Me.Section.tf * Me.Section.w
                Case 6, 7, 17 'double HEM, HEB, UNP, flat bar
                    ' With two webs, each web strip adds its own small term plus a parallel-axis
                    ' term, because each web sits (w/2 - tw/2) from the centre line. The area gets
                    ' two web thirds instead of one.
                    LTBIfz = (Me.Section.tf * Me.Section.w ^ 3 / 12.0#) + 2.0# * ((Me.Section.tw ^ 3) * (Me.Section.h * 0.5 - Me.Section.tf) _
                    / 36.0#) + 2.0# * Me.Section.tw * ((Me.Section.h / 2.0# - Me.Section.tf) / 3.0#) * (Me.Section.w / 2.0# - Me.Section.tw / 2.0#) ^ 2.0#

                    LTBM1w = Me.Section.tf * Me.Section.w + ((Me.Section.h / 2 - Me.Section.tf) * Me.Section.tw / 3) * 2.0#

                    ' Type 17 repeats the same formulas with a width picked by the moment sign:
                    ' Section.w for MomentY ≥ 0 and Section.W2 for MomentY < 0, so the compressed
                    ' flange sets the width. Together the two If tests cover every moment that is
                    ' not NaN.
                    If Me.Section.SectionType = 17 Then
                        Dim iiwTmp As Double
                        If Me.MomentY >= 0.0# Then
                            iiwTmp = Me.Section.w
                        End If
                        If Me.MomentY < 0.0# Then
                            iiwTmp = Me.Section.W2
                        End If
                        LTBIfz = (Me.Section.tf * (iiwTmp ^ 3) / 12.0#) + 2.0# * ((Me.Section.tw ^ 3) * (Me.Section.h * 0.5 - Me.Section.tf) _
    / 36.0#) + 2.0# * Me.Section.tw * ((Me.Section.h / 2.0# - Me.Section.tf) / 3.0#) * (iiwTmp / 2.0# - Me.Section.tw / 2.0#) ^ 2.0#


                        LTBM1w = Me.Section.tf * iiwTmp + ((Me.Section.h / 2 - Me.Section.tf) * Me.Section.tw / 3) * 2.0#
                    End If
                Case Else
                    MsgBox("Moment distribution not supported in LTB flange second moment of inertia calc.", vbCritical, "Lateral buckling verification")
            End Select


            Dim LTBiz As Double
            ' Radius of gyration of the flange strip. With the numbers above, √(4.2755e-5 /
            ' 0.00618) ≈ 0.0832 m.
            LTBiz = Math.Sqrt(LTBIfz / LTBM1w)


            'Lc buckling length

            Dim LTBLc As Double

            ' Lc comes from the upper-flange settings for a positive moment and from the
            ' lower-flange settings for a negative one. In each case it is either the manual
            ' length or the member length Lenght. When MomentY is exactly 0 neither block runs and
            ' Lc keeps its default of 0.
            If Me.MomentY > 0.0# Then
                If Me.UseManualLTBUpper Then
                    LTBLc = Me.LateralTorsionalBucklingLenghtUpper

                End If
                If Me.UseManualLTBUpper = False Then
                    LTBLc = Me.Lenght

                End If

            End If

            If Me.MomentY < 0.0# Then
                If Me.UseManualLTBLower Then
                    LTBLc = Me.LateralTorsionalBucklingLenghtLower

                End If
                If Me.UseManualLTBLower = False Then
                    LTBLc = Me.Lenght

                End If

            End If


            'Eurocode imperfection

            Dim LTBalphaBarLTzero As Double
            Dim LTBTrLT As Double


            ' Every annex but Spain takes the recommended values 0.4 and 0.75; both feed LTBPhiLT
            ' as well as the report.
            If Not Me.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Spain Then
                LTBalphaBarLTzero = 0.4
                LTBTrLT = 0.75
            End If
            If Me.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Spain Then
                ' Under the Spanish annex, λLT,0 is 0.4 only for types 6, 7, 9, 10 and 16 and 0.2
                ' for all other types. β stays at 0.75, as it does for the other annexes.
                Select Case Me.Section.SectionType
                    Case 6, 7, 9, 10, 16
                        LTBalphaBarLTzero = 0.4
                    Case 11, 12, 13, 15
                        LTBalphaBarLTzero = 0.2
                    Case Else
                        LTBalphaBarLTzero = 0.2
                End Select
                LTBTrLT = 0.75
            End If

            Dim LTBalphaBar As Double

            ' Every annex but the Netherlands takes λLT,0 + 0.1, which gives 0.5, or 0.3 for the
            ' Spanish 0.2 group.
            If Not Me.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Netherlands Then
                LTBalphaBar = LTBalphaBarLTzero + 0.1
            End If
            If Me.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Spain Then
                LTBalphaBar = LTBalphaBarLTzero + 0.1
            End If

            ' For the Netherlands, λc0 comes from the cross-section class instead: classes 1 and 2
            ' give 0.5, and classes 3 and 4 give 0.4. Any other class value leaves λc0 at its
            ' default of 0, which makes the flange limit 0.
            If Me.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Netherlands Then
                If Me.CrossSectionClass = 1 Or Me.CrossSectionClass = 2 Then
                    LTBalphaBar = 0.5
                ElseIf Me.CrossSectionClass = 3 Or Me.CrossSectionClass = 4 Then
                    LTBalphaBar = 0.4
                End If


            End If

            Dim LTBalphaBarLTo As Double
            ' Flange slenderness λf = kc·Lc / (iz·λ1). Example: kc = 1.0, Lc = 5 m, iz = 0.0832 m
            ' and λ1 = 76.4 give 5 / 6.36 ≈ 0.79.
            LTBalphaBarLTo = LTBkc * LTBLc / (LTBiz * LTBlambda1)

            Dim LTBalphaBarLT As Double
            ' Limit λf,lim = λc0·Mc,Rd / |My,Ed|, so a smaller design moment raises the limit.
            ' Example: Mc,Rd = 663.9 kNm, MEd = 400 kNm and λc0 = 0.5 give 0.83. With MomentY = 0
            ' the division yields infinity rather than an exception, because both operands are
            ' Double.
            LTBalphaBarLT = MplY / Math.Abs(Me.MomentY) * LTBalphaBar

            Dim URlt As Double

            ' Simplified check ratio: with the numbers above, 0.79 / 0.83 ≈ 0.95, so the flange
            ' check passes. It becomes the result only when relationalOK is False, and it is
            ' printed whenever a report is written.
            URlt = LTBalphaBarLTo / LTBalphaBarLT

            ' Cleared by any of the three section-type selections below that has no case for the
            ' type. Of the types that reach this point, the shear-centre and torsion selections
            ' cover all of them. The buckling-curve selection has no case for 15 or 17, so those
            ' two always end with the flange ratio as their result and a shorter report.
            Dim relationalOK As Boolean = True

            ' Defaults used when no table entry matches. LTBkwFactor and LTBknFactor stay at 1
            ' throughout, so (kz/kw)² in Mcr reduces to kz² and Kωt uses Lc unscaled.
            Dim LTBC1 As Double = 1.0#
            Dim LTBC2 As Double = 1.0#
            Dim LTBC3 As Double = 1.0#
            Dim LTBkzFactor As Double = 1.0#
            Dim LTBknFactor As Double = 1.0#
            Dim LTBkwFactor As Double = 1.0#
            Dim LTBIw As Double = 1.0#
            Dim LTBIt As Double = 0.0#

            'shear modulus G=E/(2*(1+Nu))
            Dim LTBG As Double = 1.0#
            Dim LTBza As Double = 0.0#
            Dim LTBzs As Double = 0.0#
            Dim LTBzj As Double = 0.0#

            ' G = E / (2(1 + ν)); E = 210 GPa and ν = 0.3 give about 80.8 GPa. This LTBG feeds Mcr
            ' and Kωt, whereas the kz = 2 branch further down reads Material.G instead.
            LTBG = Me.Material.E / (2.0# * (1.0# + Me.Material.Nu))
            ' LoadLevel is in millimetres and becomes za in metres. zs and zj are 0 for every
            ' handled type, and type 17 keeps the initial 0 for zj. So zg equals za, the C3·zj
            ' term drops out of Mcr, and only C2 and the load height shift it.
            LTBza = Me.LoadLevel / 1000.0#
            LTBkwFactor = 1.0
            Select Case Me.Section.SectionType
                Case 6, 7, 9, 10, 16
                    LTBzj = 0.0#
                    LTBzs = 0.0#
                Case 11, 12, 13, 15
                    LTBzs = 0.0#
                    LTBzj = 0.0#
                Case 17
                    LTBzs = 0.0#
                Case Else
                    relationalOK = False
            End Select

            Dim LTBzg As Double = LTBza - LTBzs

            Dim LTBro As Double
            Dim LTBAp As Double
            Dim LTBpLT As Double
            Dim LTBalphaweb As Double

            Dim IwLT As Double = 0.0#
            Select Case Me.Section.SectionType
                Case 9, 10, 16 'HEA, HEB
                    ' Thin-wall torsion constant (2·w·tf³ + (h - tf)·tw³) / 3 and I-section
                    ' warping (h - tf)²·w³·tf / 24. With the example section, Iw ≈ 0.0790 × 0.027
                    ' × 0.019 / 24 ≈ 1.69e-6 m⁶.
                    IwLT = ((2.0# * Me.Section.w * (Me.Section.tf ^ 3.0#)) + ((Me.Section.h - Me.Section.tf) * (Me.Section.tw ^ 3.0#))) / 3.0# 'EXCHANGE FOR HEA, HEB supposed
                    LTBIw = ((Me.Section.h - Me.Section.tf) ^ 2.0#) * (Me.Section.w ^ 3.0#) * Me.Section.tf / 24.0#
                Case 6, 7, 17 'HEAA, HEBB, UNPUNP
                    ' Mean fillet radius. Each of the four rounded corners removes rc²(4 - π)/4
                    ' from the enclosed area and rc(4 - π)/2 from its perimeter, which gives the
                    ' totals rc²(4 - π) and 2rc(4 - π). The closed cell then gives It = 4·Ap²·tf /
                    ' p, and its warping is taken as 0.
                    LTBro = (Me.Section.ro + Me.Section.ri) / 2.0#
                    LTBAp = (Me.Section.h - Me.Section.tf) * (Me.Section.w - Me.Section.tw) - (LTBro ^ 2.0#) * (4.0# - Math.PI)
                    LTBpLT = 2.0# * (Me.Section.h - Me.Section.tf + (Me.Section.w - Me.Section.tw)) - 2.0# * LTBro * (4.0# - Math.PI)
                    IwLT = (4 * LTBAp ^ 2.0#) * Me.Section.tf / LTBpLT

                    LTBIw = 0.0#
                Case 11, 12, 13, 15 'HEAB, HEBA, UNP e flat bar
                    IwLT = (2.0# * (Me.Section.w - Me.Section.tw * 0.5) * (Me.Section.tf ^ 3.0#) / 3.0#) + ((Me.Section.h - Me.Section.tf) * (Me.Section.tw ^ 3.0#) / 3.0#)
                    ' Web factor α = 1 / (2 + Aweb / (3·Aflange)), with Aweb = (h - tf)·tw and
                    ' Aflange = (w - tw/2)·tf measured to the web centre line. It weights the
                    ' terms of the warping formula on the next line.
                    LTBalphaweb = 1.0# / (2.0# + (Me.Section.h - Me.Section.tf) * Me.Section.tw / (3.0# * (Me.Section.w - 0.5 * Me.Section.tw) * Me.Section.tf))
                    LTBIw = ((Me.Section.h - Me.Section.tf) ^ 2.0#) * ((Me.Section.w - Me.Section.tw * 0.5) ^ 3.0#) * Me.Section.tf * _
                    ((1.0# - 3.0# * LTBalphaweb) / 6.0# + LTBalphaweb ^ 2.0# / 2.0# * (1.0# + (Me.Section.h - Me.Section.tf) * Me.Section.tw / (6.0# * (Me.Section.w - 0.5 * Me.Section.tw) * Me.Section.tf)))


                Case Else
                    relationalOK = False
            End Select

            'Fino a qui sono corretti tutti i valori inerziali....
            'ora calcolo e inserisco k_z,  C1, C2, C3  al variare del caso

            Dim ItUfactor As Double
            ' Compares the library torsion constant with the one computed above. When Section.It
            ' is more than 1.8 times or less than 0.2 times IwLT, the computed value is used;
            ' otherwise the library value is kept. Example: 1.85e-6 against 1.60e-6 gives 1.16 and
            ' keeps 1.85e-6. A library value of 0 gives a ratio of 0 and switches to the computed
            ' one.
            ItUfactor = Math.Abs(Me.Section.It / IwLT)

            If ItUfactor > 1.8 Or ItUfactor < 0.2 Then
                LTBIt = IwLT
            Else
                LTBIt = Me.Section.It
            End If


            'k'z is meglio considerarlo diverso da kz => klrz=1.0=ky

            If Me.MomentY > 0.0# Then
                LTBkzFactor = Me.LateralTorsionalBucklingTypeUpper
            End If
            If Me.MomentY < 0.0# Then
                LTBkzFactor = Me.LateralTorsionalBucklingTypeLower
            End If

            Dim LTBPsif As Double
            Dim LTBhs As Double
            Dim LTBA As Double
            Dim LTBC2up As Double
            Dim LTBC2dw As Double
            Dim LTBC3up As Double
            Dim LTBC3dw As Double
            Dim LTBC3dwdw As Double

            ' Distribution 1, end moments only: C2 is 0, and C1 and C3 come from a table in ψ. The
            ' band limits sit halfway between quarter steps, so ψ is rounded to the nearest of 1,
            ' 0.75, 0.5 … -1; for example, ψ in [0.625, 0.875) takes the 0.75 row. The bands touch
            ' without gaps, and since |ψ| ≤ 1 exactly one of them applies.
            If Me.MyDist = 1 Then
                LTBC2 = 0.0#
                ' ψ ≥ 0.875 takes the ψ = 1 row, where equal end moments with kz = 1 give C1 =
                ' 1.0.
                If LTBfiParameter >= (3.0# / 4.0#) + (1.0# / 4.0#) * 0.5 Then
                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 1.0#
                            LTBC3 = 1.0#
                        Case 0.7
                            LTBC1 = 1.0#
                            LTBC3 = 1.113
                        Case 0.5
                            LTBC1 = 1.0#
                            LTBC3 = 1.144
                    End Select
                End If
                ' ψ in [0.625, 0.875) takes the ψ = 0.75 row.
                If LTBfiParameter < (3.0# / 4.0#) + (1.0# / 4.0#) * 0.5 And LTBfiParameter >= (2.0# / 4.0#) + (1.0# / 4.0#) * 0.5 Then

                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 1.141
                            LTBC3 = 0.998
                        Case 0.7
                            LTBC1 = 1.27
                            LTBC3 = 1.565
                        Case 0.5
                            LTBC1 = 1.305
                            LTBC3 = 2.283
                    End Select
                End If

                If LTBfiParameter < (2.0# / 4.0#) + (1.0# / 4.0#) * 0.5 And LTBfiParameter >= (1.0# / 4.0#) + (1.0# / 4.0#) * 0.5 Then
                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 1.323
                            LTBC3 = 0.992
                        Case 0.7
                            LTBC1 = 1.473
                            LTBC3 = 1.556
                        Case 0.5
                            LTBC1 = 1.514
                            LTBC3 = 2.271
                    End Select

                End If
                If LTBfiParameter < (1.0# / 4.0#) + (1.0# / 4.0#) * 0.5 And LTBfiParameter >= (0.0#) + (1.0# / 4.0#) * 0.5 Then
                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 1.563
                            LTBC3 = 0.977
                        Case 0.7
                            LTBC1 = 1.739
                            LTBC3 = 1.531
                        Case 0.5
                            LTBC1 = 1.788
                            LTBC3 = 2.235
                    End Select
                End If
                ' ψ in [-0.125, 0.125) takes the ψ = 0 row. The ψ of 0 set for two zero end
                ' moments also lands here.
                If LTBfiParameter < (0.0#) + (1.0# / 4.0#) * 0.5 And LTBfiParameter >= (-1.0# / 4.0#) + (1.0# / 4.0#) * 0.5 Then
                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 1.879
                            LTBC3 = 0.939
                        Case 0.7
                            LTBC1 = 2.092
                            LTBC3 = 1.473
                        Case 0.5
                            LTBC1 = 2.15
                            LTBC3 = 2.15
                    End Select
                End If
                If LTBfiParameter < (-1.0# / 4.0#) + (1.0# / 4.0#) * 0.5 And LTBfiParameter >= (-2.0# / 4.0#) + (1.0# / 4.0#) * 0.5 Then
                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 2.281
                            LTBC3 = 0.855
                        Case 0.7
                            LTBC1 = 2.538
                            LTBC3 = 1.34
                        Case 0.5
                            LTBC1 = 2.609
                            LTBC3 = 1.957
                    End Select
                End If
                ' ψ in [-0.625, -0.375) takes the ψ = -0.5 row. Example: end moments of 100 and
                ' -50 kNm give ψ = -0.5 and, with kz = 1, C1 = 2.704 and C3 = 0.676.
                If LTBfiParameter < (-2.0# / 4.0#) + (1.0# / 4.0#) * 0.5 And LTBfiParameter >= (-3.0# / 4.0#) + (1.0# / 4.0#) * 0.5 Then
                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 2.704
                            LTBC3 = 0.676
                        Case 0.7
                            LTBC1 = 3.009
                            LTBC3 = 1.059
                        Case 0.5
                            LTBC1 = 3.093
                            LTBC3 = 1.546
                    End Select
                End If

                If LTBfiParameter < (-3.0# / 4.0#) + (1.0# / 4.0#) * 0.5 And LTBfiParameter >= (-4.0# / 4.0#) + (1.0# / 4.0#) * 0.5 Then
                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 2.927
                            LTBC3 = 0.366
                        Case 0.7
                            LTBC1 = 3.009
                            LTBC3 = 0.575
                        Case 0.5
                            LTBC1 = 3.093
                            LTBC3 = 0.837
                    End Select
                End If
                ' ψ below -0.875 takes the ψ = -1 row, where C3 is 0 for every kz.
                If LTBfiParameter < (-4.0# / 4.0#) + (1.0# / 4.0#) * 0.5 Then
                    Select Case LTBkzFactor
                        Case 1.0#
                            LTBC1 = 2.752
                            LTBC3 = 0.0#
                        Case 0.7
                            LTBC1 = 3.063
                            LTBC3 = 0.0#
                        Case 0.5
                            LTBC1 = 3.149
                            LTBC3 = 0.0#
                    End Select


                End If

                'Non-restrained beam under equal moments at the ends and any lateral 
                ' load while remaining straight


                Dim IsSingleCurvatureMoment As Boolean

                ' kz = 2.0 marks the case computed by formula instead of by table. No table row
                ' above matches 2.0, so C1 and C3 are still at their defaults and all three
                ' factors come from this block. The block reads Section.Iz, Section.It, Material.G
                ' and the mid moment.
                If LTBkzFactor = 2.0# Then 'special case

                    'Compute Psi(upper flange yt)...
                    'invent a factor on k_z or type to compute equal & double curvature moment
                    'compute LTBPsif Vgs. H.3.2.3 Formula PsiyT= (If_sup - If_inf)/Iy : I choose to evaluate it as 0 for the single curvature moments
                    'See DISCLOSURE OF DESIGN PARAMETERS FOR LATERAL TORSIONAL BUCKLING EVALUATION
                    'Residual_Stress_Effects_in_Lateral_Torsional_Buckling_Member_Theory"
                    'In Figure 5, there can be seen that the distribution of the residual stresses related to 
                    'the lateral-torsional buckling about the major axis, does not depend
                    'very much on the web slenderness. ENDSQUOTE

                    IsSingleCurvatureMoment = True
                    ' The moment counts as single curvature when the midspan moment exceeds 0.75
                    ' times the mean end moment. Example: ends of 100 and 100 with a middle of 120
                    ' give 1.2, so single curvature. With a mean of 0, Double division gives +∞
                    ' for a positive middle moment, which counts as single. It gives -∞ or NaN
                    ' otherwise, and both fail the test, so double curvature is chosen.
                    Dim averageMoment As Double = (Me.StartMomentY + Me.EndMomentY) * 0.5
                    If (Me.MidMomentY / averageMoment > 0.75) Then
                        IsSingleCurvatureMoment = True
                    Else
                        IsSingleCurvatureMoment = False
                    End If

                    ' **** change the symmetry parameter 

                    LTBPsif = 0.0#

                    ' hs is the distance between flange centre lines. LTBPsif has just been fixed
                    ' at 0, so every Ψf term in the C3 polynomials vanishes.
                    LTBhs = Me.Section.h - Me.Section.tf

                    ' K = (π / Lc)·√(E·Iz·hs² / (4·G·It)), using Material.G and Section.It
                    ' directly instead of LTBG and LTBIt. Example: E = 210e9, Iz = 8.563e-5 m⁴, hs
                    ' = 0.281 m, G = 81e9, It = 1.85e-6 m⁴ and Lc = 5 m give K ≈ 0.628 × 1.539 ≈
                    ' 0.97. An Lc of 0 would make K infinite.
                    LTBA = Math.PI / LTBLc * Math.Sqrt((Me.Material.E * Me.Section.Iz * (LTBhs ^ 2.0#)) / (4.0# * Me.Material.G * Me.Section.It))

                    ' Maps the load level onto 0..1 across the depth: 0 mm gives 0.5, +h/2 gives 1
                    ' and -h/2 gives 0. Example: h = 0.3 m and LoadLevel = 150 give 0.15/0.3 + 0.5
                    ' = 1.0. The clamp is at 0..1, so loads beyond either flange take the flange
                    ' value.
                    Dim LTBload As Double = Me.LoadLevel * 0.001 / Me.Section.h + 0.5
                    If LTBload > 1.0# Then
                        LTBload = 1.0#
                    End If
                    If LTBload < 0.0# Then
                        LTBload = 0.0#
                    End If


                    If IsSingleCurvatureMoment = True Then

                        ' Both terms share √(1 + K²), so C1 runs from 2.462 at K = 0 towards 2.383
                        ' as K grows. With K = 0.97: (2.462 + 2.383 × 0.97) / √1.94 ≈ 3.43.
                        LTBC1 = 2.462 / Math.Sqrt(1.0# + (LTBA ^ 2.0#)) + 2.383 * LTBA / Math.Sqrt(1.0# + (LTBA ^ 2.0#))

                        LTBC2up = 0.38 + 2.092 * LTBA - 0.318 * LTBA ^ 2.0#
                        LTBC2dw = 0.512 + 0.37 * LTBA - 0.033 * LTBA ^ 2.0#

                    Else

                        ' Double curvature uses the same form with 3.962 and 5.531, so C1 runs
                        ' from 3.962 at K = 0 towards 5.531 for large K.
                        LTBC1 = 3.962 / Math.Sqrt(1.0# + (LTBA ^ 2.0#)) + 5.531 * LTBA / Math.Sqrt(1.0# + (LTBA ^ 2.0#))

                        LTBC2up = 1.13 + 1.539 * LTBA - 0.176 * LTBA ^ 2.0#
                        LTBC2dw = 1.049 + 0.234 * LTBA - 0.02 * LTBA ^ 2.0#

                    End If

                    ' C2 is a straight-line blend in the clamped load level: LTBload = 1 gives
                    ' C2up, 0 gives C2dw, and 0.5 gives the mean of the two.
                    LTBC2 = LTBload * (LTBC2up - LTBC2dw) + LTBC2dw

                    If IsSingleCurvatureMoment = True Then

                        ' With LTBPsif = 0 each cubic reduces to its constant coefficients. Here
                        ' that gives C3up = 1.52 + 0.162K + 0.148K², C3dw = 1.808 + 0.06K +
                        ' 0.128K² and C3dwdw = 1.966 + 0.061K + 0.064K².
                        LTBC3up = 1.52 - 1.342 * LTBPsif - 0.01 * LTBPsif ^ 2.0# - 0.424 * LTBPsif ^ 3.0# + _
                        (0.162 + 2.419 * LTBPsif + 0.875 * LTBPsif ^ 2.0# + 0.4 * LTBPsif ^ 3.0#) * LTBA + _
                        (0.148 - 0.623 * LTBPsif - 0.216 * LTBPsif ^ 2.0# + 0.141 * LTBPsif ^ 3.0#) * LTBA ^ 2.0#

                        LTBC3dw = 1.808 - 0.944 * LTBPsif + 0.299 * LTBPsif ^ 2.0# - 0.061 * LTBPsif ^ 3.0# + _
                        (0.06 + 1.235 * LTBPsif - 0.574 * LTBPsif ^ 2.0# - 0.337 * LTBPsif ^ 3.0#) * LTBA + _
                        (0.128 - 0.409 * LTBPsif + 0.047 * LTBPsif ^ 2.0# + 0.237 * LTBPsif ^ 3.0#) * LTBA ^ 2.0#

                        LTBC3dwdw = 1.966 - 0.792 * LTBPsif + 0.139 * LTBPsif ^ 2.0# - 0.341 * LTBPsif ^ 3.0# + _
                        (0.061 + 0.549 * LTBPsif + 0.077 * LTBPsif ^ 2.0# - 0.206 * LTBPsif ^ 3.0#) * LTBA + _
                        (0.064 - 0.135 * LTBPsif - 0.05 * LTBPsif ^ 2.0# + 0.058 * LTBPsif ^ 3.0#) * LTBA ^ 2.0#
                    Else

                        ' For double curvature, again reduced by Ψf = 0: C3up = 2.441 - 0.412K +
                        ' 0.273K², C3dw = 2.609 - 0.445K + 0.244K² and C3dwdw = 2.793 - 0.492K +
                        ' 0.194K².
                        LTBC3up = 2.441 - 1.589 * LTBPsif + 0.176 * LTBPsif ^ 2.0# - 0.658 * LTBPsif ^ 3.0# + _
                        (-0.412 + 2.442 * LTBPsif + 0.635 * LTBPsif ^ 2.0# + 0.261 * LTBPsif ^ 3.0#) * LTBA + _
                        (0.273 - 0.601 * LTBPsif - 0.14 * LTBPsif ^ 2.0# + 0.205 * LTBPsif ^ 3.0#) * LTBA ^ 2.0#

                        LTBC3dw = 2.609 - 1.801 * LTBPsif + 0.522 * LTBPsif ^ 2.0# + 0.461 * LTBPsif ^ 3.0# + _
                        (-0.445 + 2.251 * LTBPsif - 0.62 * LTBPsif ^ 2.0# - 1.443 * LTBPsif ^ 3.0#) * LTBA + _
                        (0.244 - 0.71 * LTBPsif + 0.044 * LTBPsif ^ 2.0# + 0.611 * LTBPsif ^ 3.0#) * LTBA ^ 2.0#

                        LTBC3dwdw = 2.793 - 1.235 * LTBPsif + 0.428 * LTBPsif ^ 2.0# - 0.63 * LTBPsif ^ 3.0# + _
                        (-0.492 + 1.008 * LTBPsif - 0.134 * LTBPsif ^ 2.0# - 0.095 * LTBPsif ^ 3.0#) * LTBA + _
                        (0.194 - 0.263 * LTBPsif - 0.003 * LTBPsif ^ 2.0# + 0.06 * LTBPsif ^ 3.0#) * LTBA ^ 2.0#

                    End If

                    ' Piecewise in LTBload: 1 gives LTBC3up, 0.5 gives LTBC3dw and 0 gives
                    ' LTBC3dwdw. Values in between interpolate along the matching segment.
                    If LTBload >= 0.5 Then
                        ' Example: LTBload = 0.75 gives 0.5·(C3up - C3dw) + C3dw, halfway between
                        ' C3dw and C3up.
                        LTBC3 = (2.0# * LTBload - 1.0#) * (LTBC3up - LTBC3dw) + LTBC3dw
                    Else
                        LTBC3 = 2.0# * LTBload * (LTBC3dw - LTBC3dwdw) + LTBC3dwdw
                    End If

                End If

            End If

            ' Distributions 2 to 6 use fixed factors per kz. In each of these five tables the kz =
            ' 0.7 row is the mean of the 1.0 and 0.5 rows; for distribution 2, (1.132 + 0.972) / 2
            ' = 1.052. A kz of 2.0 or any unlisted value leaves C1, C2 and C3 at 1.
            If Me.MyDist = 2 Then
                Select Case LTBkzFactor
                    Case 1.0#     'if bending only at start 
                        LTBC1 = 1.132
                        LTBC2 = 0.459
                        LTBC3 = 0.525
                    Case 0.7    'if bending only at start 
                        LTBC1 = 1.052
                        LTBC2 = 0.3815
                        LTBC3 = 0.7525
                    Case 0.5    'if bending only at start 
                        LTBC1 = 0.972
                        LTBC2 = 0.304
                        LTBC3 = 0.98
                End Select

            End If

            If Me.MyDist = 3 Then
                Select Case LTBkzFactor
                    Case 1.0#     'if bending only at start 
                        LTBC1 = 1.365
                        LTBC2 = 0.553
                        LTBC3 = 1.73
                    Case 0.7    'if bending only at start 
                        LTBC1 = 1.2175
                        LTBC2 = 0.4925
                        LTBC3 = 2.39
                    Case 0.5    'if bending only at start 
                        LTBC1 = 1.07
                        LTBC2 = 0.432
                        LTBC3 = 3.05
                End Select

            End If

            If Me.MyDist = 4 Then
                Select Case LTBkzFactor
                    Case 1.0#     'if bending only at start 
                        LTBC1 = 1.046
                        LTBC2 = 0.43
                        LTBC3 = 1.12
                    Case 0.7    'if bending only at start 
                        LTBC1 = 1.028
                        LTBC2 = 0.42
                        LTBC3 = 1.505
                    Case 0.5    'if bending only at start 
                        LTBC1 = 1.01
                        LTBC2 = 0.41
                        LTBC3 = 1.89
                End Select

            End If

            If Me.MyDist = 5 Then
                Select Case LTBkzFactor
                    Case 1.0#     'if bending only at start 
                        LTBC1 = 1.285
                        LTBC2 = 1.562
                        LTBC3 = 0.753
                    Case 0.7    'if bending only at start 
                        LTBC1 = 0.9985
                        LTBC2 = 1.107
                        LTBC3 = 0.9115
                    Case 0.5    'if bending only at start 
                        LTBC1 = 0.712
                        LTBC2 = 0.652
                        LTBC3 = 1.07
                End Select

            End If

            If Me.MyDist = 6 Then
                Select Case LTBkzFactor
                    Case 1.0#     'if bending only at start 
                        LTBC1 = 1.565
                        LTBC2 = 1.267
                        LTBC3 = 2.64
                    Case 0.7    'if bending only at start 
                        LTBC1 = 1.2515
                        LTBC2 = 0.991
                        LTBC3 = 3.72
                    Case 0.5    'if bending only at start 
                        LTBC1 = 0.938
                        LTBC2 = 0.715
                        LTBC3 = 4.8
                End Select

            End If

            'For reporting
            C1toInteraction = LTBC1
            ' Copies the Mcr inputs to member fields: yjtoInteraction receives zg and
            ' ystoInteraction receives zj. ItUtoInteraction holds the torsion constant chosen by
            ' the 1.8 / 0.2 test. These fields are set on every supported call, whether or not
            ' relationalOK stays True.
            kztoInteraction = LTBkzFactor
            yjtoInteraction = LTBzg
            ystoInteraction = LTBzj
            IwtoInteraction = LTBIw
            ItUtoInteraction = LTBIt

            ShearModulustoInteraction = LTBG

            'use ItU for lateral-torsional buckling only
            Dim LTBK_omegat As Double

            ' Kωt = (π / (kw·Lc))·√(E·Iw / (G·It)). It only selects which explanatory line the
            ' report prints and does not enter Mcr. With Iw = 0 for the double sections it is 0.
            LTBK_omegat = Math.PI / (LTBknFactor * LTBLc) * Math.Sqrt(Me.Material.E * LTBIw / (LTBG * LTBIt))

            Dim LTBMcry As Double

            ' Elastic critical moment in N·m. With zj = 0 the bracket becomes √(kz²·Iw/Iz +
            ' (kz·Lc)²·G·It / (π²·E·Iz) + (C2·zg)²) - C2·zg, so with C2 > 0 a positive zg lowers
            ' Mcr and a negative one raises it. Example with C1 = 1, kz = 1, zg = 0 and the
            ' section above: 7.10e6 × √(0.0197 + 0.0211) ≈ 1.43e6 N·m.
            LTBMcry = LTBC1 * Math.PI ^ 2 * Me.Material.E * Me.Section.Iz / ((LTBkzFactor * LTBLc) ^ 2) * ( _
            Math.Sqrt(((LTBkzFactor / LTBkwFactor) ^ 2) * (LTBIw / Me.Section.Iz) _
                      + (LTBkzFactor * LTBLc) ^ 2 * LTBG * LTBIt / ((Math.PI ^ 2) * Me.Material.E * Me.Section.Iz) _
                      + (LTBC2 * LTBzg - LTBC3 * LTBzj) ^ 2) - (LTBC2 * LTBzg - LTBC3 * LTBzj))

            ' Takes the same modulus as MplY, so the resistance, λLT and the report all use one
            ' value.
            Dim LTBSectionModulusY As Double = SectionModulusY

            Dim LTBlambdaLT As Double

            'PER STEEL DESIGN GUIDE
            LTBlambdaLT = Math.Sqrt(LTBSectionModulusY * (Me.Material.Re * 1000.0# ^ 2) / LTBMcry)


            'From EC3: imperfection factor
            Dim LTBbucklingCurve As String = "a"

            ' The curve depends on the type group and on h/w, and ratios of 2 or less take the
            ' milder curve. Example: h = w = 0.3 gives h/w = 1, which means curve b for type 9 and
            ' curve c for type 13. Types 15 and 17 reach Case Else, which takes curve d and clears
            ' relationalOK.
            Select Case Me.Section.SectionType
                Case 7, 8, 9, 10, 11, 12
                    If (Me.Section.h / Me.Section.w <= 2.0#) Then LTBbucklingCurve = "b"
                    If (Me.Section.h / Me.Section.w > 2.0#) Then LTBbucklingCurve = "c"
                Case 5, 6, 13, 16
                    If (Me.Section.h / Me.Section.w <= 2.0#) Then LTBbucklingCurve = "c"
                    If (Me.Section.h / Me.Section.w > 2.0#) Then LTBbucklingCurve = "d"

                Case Else
                    LTBbucklingCurve = "d"
                    relationalOK = False

            End Select


            ' Imperfection factor for the curve letter: a is 0.21, b is 0.34, c is 0.49 and d is
            ' 0.76.
            Dim LTBalphaLT As Double

            If LTBbucklingCurve = "a" Then
                LTBalphaLT = 0.21
            End If
            If LTBbucklingCurve = "b" Then
                LTBalphaLT = 0.34
            End If
            If LTBbucklingCurve = "c" Then
                LTBalphaLT = 0.49
            End If
            If LTBbucklingCurve = "d" Then
                LTBalphaLT = 0.76
            End If

            ' Example: λLT = 0.766, α = 0.34, λLT,0 = 0.4 and β = 0.75 give Φ ≈ 0.782 and χ ≈
            ' 0.836.
            Dim LTBPhiLT As Double = 0.5 * (1.0# + LTBalphaLT * (LTBlambdaLT - LTBalphaBarLTzero) _
                                            + LTBTrLT * (LTBlambdaLT ^ 2.0#))

            ' Continuing the running example: λLT = 0.68, α = 0.34, λLT,0 = 0.4 and β = 0.75 give
            ' Φ ≈ 0.5 × (1 + 0.095 + 0.347) ≈ 0.72 and χ ≈ 1 / (0.72 + √(0.52 - 0.35)) ≈ 0.88.
            XiLT = 1.0# / (LTBPhiLT + Math.Sqrt((LTBPhiLT ^ 2.0#) - LTBTrLT * (LTBlambdaLT ^ 2.0#)))

            If XiLT > 1.0# Then
                XiLT = 1.0#
            End If

            ' A second cap, at 1/λLT², binds only at larger slenderness. For example, λLT = 1.2
            ' caps χ at 0.694, while λLT = 0.68 gives 2.16 and leaves χ unchanged. Both caps act
            ' on XiLT itself, so the stored field holds the capped value.
            If XiLT > 1.0# / (LTBlambdaLT ^ 2.0#) Then
                XiLT = 1.0# / (LTBlambdaLT ^ 2.0#)
            End If

            ' Buckling resistance in N·m. The running example gives 0.88 × 663,850 ≈ 584,000 N·m,
            ' and then 400 / 584 ≈ 0.68 as the utilisation.
            Dim LTBMbRd As Double = XiLT * LTBSectionModulusY * (Me.Material.Re * 1000.0# ^ 2 / Me.DesignCode.SteelGammaMOne)

            URLateralTorsionalBuckling = Math.Abs(Me.MomentY) / LTBMbRd

            ' The χLT-based ratio is replaced only after it has been computed, so XiLT and the
            ' interaction fields still hold the values from the Mcr route.
            If relationalOK = False Then 'tralasciare tutto e tenere solo il secondo

                URLateralTorsionalBuckling = URlt
            End If


            ' From here on the method only writes report output and assigns no further values, so
            ' the rows can be reordered without changing the utilisation.
            If PrintReport Then


                WriteToReport("<h3>" & LDB.GiveLine(245) & "</h3><br/>") 'LATERAL TORSIONAL BUCKLING
                WriteToReport("<table width='" & CStr(PageWidth) & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                ' The sketch depends on the moment sign and on whether that side's restraint type
                ' is 2.0. With MomentY = 0 no sketch row is written.
                If Me.MomentY > 0.0# Then
                    If LateralTorsionalBucklingTypeUpper = 2.0# Then
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                                      clsPaths.GetResourcesPath & "Report\LtbUC.png' height='" & CStr(ImageHeight * 0.6) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Else
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                       clsPaths.GetResourcesPath & "Report\LtbU.png' height='" & CStr(ImageHeight * 0.6) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    End If

                End If

                If Me.MomentY < 0.0# Then
                    If LateralTorsionalBucklingTypeLower = 2.0# Then
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                                      clsPaths.GetResourcesPath & "Report\LtbLC.png' height='" & CStr(ImageHeight * 0.6) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Else
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                      clsPaths.GetResourcesPath & "Report\LtbL.png' height='" & CStr(ImageHeight * 0.6) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    End If
                End If


                'iz should ref to the correct axis
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><h3>" & LDB.GiveLine(160) & "</h3></td><td align='right'></td></tr>") 'Properties used for the evaluation
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>y,Ed</sub> = " & _
                              String.Format("{0:0.0}", Me.MomentY / 1000.0#) & " kNm" & "</td><td align='right'>" & LDB.GiveLine(102) & "</td></tr>") 'Design moment at the hinge along the Y axis
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>W<sub>y</sub> = " & _
                              String.Format("{0:0.000000}", LTBSectionModulusY) & " m<sup>3</sup>" & "</td><td align='right'>" & LDB.GiveLine(209) & "</td></tr>") 'Section modulus about Y axis
                ' Both branches print the same MplY value; they differ only in the text looked up
                ' for the label column.
                If Me.UsePlasticTheory Then

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>c,Rd</sub> = W<sub>y</sub> f<sub>y</sub> / &gamma;<sub>M1</sub> = " & _
                              String.Format("{0:0.0}", MplY / 1000.0#) & " kNm" & "</td><td align='right'>" & LDB.GiveLine(161) & "</td></tr>") 'Design resistance of the section

                Else
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>c,Rd</sub> = W<sub>y</sub> f<sub>y</sub> / &gamma;<sub>M1</sub> = " & _
                            String.Format("{0:0.0}", MplY / 1000.0#) & " kNm" & "</td><td align='right'>" & LDB.GiveLine(162) & "</td></tr>") 'Design resistance of the section

                End If
                Select Case Me.MyDist
                    Case 1
                        ' For equal end moments only kc is shown. Otherwise the report lists the
                        ' sorted moments, with the larger magnitude first, followed by ψ and the
                        ' kc formula.
                        If Me.EndMomentY = Me.StartMomentY Then
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                                      clsPaths.GetResourcesPath & "Report\M1b.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>k<sub>c</sub> = " & _
                                          String.Format("{0:0.00}", LTBkc) & "</td><td align='right'>" & LDB.GiveLine(165) & " " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>") 'k_c correction factor
                        Else
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                      clsPaths.GetResourcesPath & "Report\M1a.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")

                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>h</sub> = " & _
                                          String.Format("{0:0.0}", LTBStartMomentY / 1000.0#) & " kNm" & "</td><td align='right'>" & LDB.GiveLine(180) & "</td></tr>") ' maximum moment
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>l</sub> = " & _
                                          String.Format("{0:0.0}", LTBEndMomentY / 1000.0#) & " kNm" & "</td><td align='right'>" & LDB.GiveLine(181) & "</td></tr>") ' minimum moment
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&psi; = M<sub>h</sub> / M<sub>l</sub> = " & _
                                          String.Format("{0:0.00}", LTBfiParameter) & "</td><td align='right'>" & LDB.GiveLine(165) & "</td></tr>") 'Ratio of smaller to larger minimum moments
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>k<sub>c</sub> = 1 / (1,33 - 0,33 &psi;) = " & _
                                          String.Format("{0:0.00}", LTBkc) & "</td><td align='right'>" & LDB.GiveLine(165) & "</td></tr>") 'k_c correction factor
                        End If

                    Case 2
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                           clsPaths.GetResourcesPath & "Report\M2.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 3
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                             clsPaths.GetResourcesPath & "Report\M3.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 4
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                             clsPaths.GetResourcesPath & "Report\M4.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 5
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                      clsPaths.GetResourcesPath & "Report\M5.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 6
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                      clsPaths.GetResourcesPath & "Report\M6.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case Else
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>ERROR: distribution image not found.</td><td align='right'></td></tr>")
                End Select

                ' Distributions other than 1 show only their fixed kc, followed by the annex name.
                If Me.MyDist <> 1 Then
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>k<sub>c</sub> = " & _
                                              String.Format("{0:0.00}", LTBkc) & "</td><td align='right'>" & LDB.GiveLine(165) & " " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>") 'k_c correction factor

                End If

                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>t<sub>f</sub> = " & String.Format("{0:0.0}", Me.Section.tf * 1000.0#) & " mm" & _
                 "</td><td align='right'>" & LDB.GiveLine(86) & "</td></tr>") 'Flange thickness
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>t<sub>w</sub> = " & String.Format("{0:0.0}", Me.Section.tw * 1000.0#) & " mm" & _
                 "</td><td align='right'>" & LDB.GiveLine(87) & "</td></tr>") 'Web thickness
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>w = " & String.Format("{0:0.0}", Me.Section.w * 1000.0#) & " mm" & _
                 "</td><td align='right'>" & LDB.GiveLine(84) & "</td></tr>") 'width
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>h = " & String.Format("{0:0.0}", Me.Section.h * 1000.0#) & " mm" & _
                 "</td><td align='right'>" & LDB.GiveLine(85) & "</td></tr>") 'height



                ' Prints the Af formula matching the area computed earlier. Types 15 and 17 have
                ' no case here, so no Af row is written for them.
                Select Case Me.Section.SectionType
                    Case 9, 10, 16 'single HEB, HEM 

                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>A<sub>f</sub> = t<sub>f</sub> w + (h / 2 - t<sub>f</sub>) t<sub>w</sub> / 3 = " & _
                                      String.Format("{0:0.0}", LTBM1w * 1000000.0#) & " mm<sup>2</sup></td><td align='right'>" & _
                                 LDB.GiveLine(167) & "</td></tr>") 'Area of flange
                    Case 11, 12, 13 'single UNP and flat bar

                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>A<sub>f</sub> = t<sub>f</sub> w = " & _
                                      String.Format("{0:0.0}", LTBM1w * 1000000.0#) & " mm<sup>2</sup></td><td align='right'>" & _
                                 LDB.GiveLine(168) & "</td></tr>") 'Area of flange

                    Case 6, 7 'double HEM, HEB, UNP, flat bar

                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>A<sub>f</sub> = t<sub>f</sub> w +  2 (h / 2 - t<sub>f</sub>) t<sub>w</sub> / 3 = " & _
                                      String.Format("{0:0.0}", LTBM1w * 1000000.0#) & " mm<sup>2</sup></td><td align='right'>" & _
                                 LDB.GiveLine(167) & "</td></tr>") 'Area of flange

                End Select

                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>I<sub>f,Z</sub> = " & _
                              String.Format("{0:0.000000000}", LTBIfz) & " m<sup>4</sup></td><td align='right'>" & LDB.GiveLine(169) & "</td></tr>") 'Second moment of area about z-Z axis of combined cross-section between the centroidal axes of the upper and lower flange Iz
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>i<sub>f,Z</sub> = &radic; (I<sub>f,Z</sub> / A<sub>f</sub>) = " & _
                              String.Format("{0:0.000000}", LTBiz) & " m</td><td align='right'>" & LDB.GiveLine(170) & "</td></tr>") 'Radius of gyration of the combined cross-section between the centroidal axes of the upper and lower flange

                ' These three rows show the annex-dependent values chosen earlier, λLT,0, λc0 and
                ' β, each followed by the annex name.
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><span style='text-decoration:overline'>&lambda;</span><sub>LT,0</sub> = " & String.Format("{0:0.00}", LTBalphaBarLTzero) & "</td><td align='right'>EN 1993 / 6.3.2.3 " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>")
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><span style='text-decoration:overline'>&lambda;</span><sub>c0</sub> = <span style='text-decoration:overline'>&lambda;</span><sub>LT,0</sub> + 0,1 = " & String.Format("{0:0.00}", LTBalphaBar) & "</td><td align='right'>EN 1993 / 6.3.2.4 " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>")
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&beta; = " & String.Format("{0:0.00}", LTBTrLT) & "</td><td align='right'>EN 1993 / 6.3.2.4 " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>")

                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>f<sub>y</sub> = " & String.Format("{0:0}", Me.Material.Re) & " MPa" & "</td><td align='right'>" & LDB.GiveLine(64) & "</td></tr>")
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&lambda;<sub>1</sub> = 93,9 &radic; (235 / f<sub>y</sub>) = " & String.Format("{0:0.000}", LTBlambda1) & "</td><td align='right'>EN 1993 / 6.3.2.4</td></tr>")

                ' Lc is labelled as the upper or lower flange length by moment sign. When MomentY
                ' is 0, no Lc row appears.
                If Me.MomentY > 0.0# Then

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>L<sub>c</sub> = " & _
                              String.Format("{0:0.00}", LTBLc) & " m" & "</td><td align='right'>" & LDB.GiveLine(172) & "</td></tr>") 'Lenght of target span for the Lateral Torsional Buckling, in case of top flange
                End If

                If Me.MomentY < 0.0# Then

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>L<sub>c</sub> = " & _
                              String.Format("{0:0.00}", LTBLc) & " m" & "</td><td align='right'>" & LDB.GiveLine(173) & "</td></tr>")
                End If


                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><h3>" & LDB.GiveLine(174) & "</h3></td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")

                ' The flange-check rows are written for every supported type, including those
                ' whose result is this ratio.
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><span style='text-decoration:overline'>&lambda;</span><sub>f</sub> = k<sub>c</sub> L<sub>c</sub> / (i<sub>f,Z</sub> &lambda;<sub>1</sub>) = " & String.Format("{0:0.00}", LTBalphaBarLTo) & "</td><td align='right'>EN 1993 (6.59)</td></tr>") 'upper flange residual slenderness of the girder
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><span style='text-decoration:overline'>&lambda;</span><sub>f.lim</sub> = &lambda;<sub>c0</sub> M<sub>c,Rd</sub> / M<sub>y,Ed</sub> = " & String.Format("{0:0.00}", LTBalphaBarLT) & "</td><td align='right'>EN 1993 (6.59)</td></tr>") ' limitation ratio of the flange slenderness
                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><span style='text-decoration:overline'>&lambda;</span><sub>f</sub> / <span style='text-decoration:overline'>&lambda;</span><sub>f.lim</sub> = " & String.Format("{0:0.00}", URlt) & "</td><td align='right'>" & LDB.GiveLine(174) & "</td></tr>")


                ' The detailed Mcr and χLT working is written only when relationalOK is True.
                ' Types 15 and 17 therefore get the flange check and the verification bar, but
                ' none of these rows.
                If relationalOK = True Then

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><h3>" & LDB.GiveLine(182) & "</h3></td><td align='right'></td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>" & LDB.GiveLine(84) & " w = " & String.Format("{0:0.0}", Me.Section.w * 1000.0#) & " mm" & "<td align='right'></td></tr>") 'width
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>" & LDB.GiveLine(85) & " h = " & String.Format("{0:0.0}", Me.Section.h * 1000.0#) & " mm" & "<td align='right'></td></tr>") 'height
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>" & LDB.GiveLine(86) & " t<sub>f</sub> = " & String.Format("{0:0.0}", Me.Section.tf * 1000.0#) & " mm" & "<td align='right'></td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>" & LDB.GiveLine(87) & " t<sub>w</sub> = " & String.Format("{0:0.0}", Me.Section.tw * 1000.0#) & " mm" & "<td align='right'></td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>" & LDB.GiveLine(90) & " r<sub>i</sub> = " & String.Format("{0:0.0}", Me.Section.ri * 1000.0#) & " mm" & "<td align='right'></td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>" & LDB.GiveLine(91) & " r<sub>o</sub> = " & String.Format("{0:0.0}", Me.Section.ro * 1000.0#) & " mm" & "<td align='right'></td></tr>")

                    ' Repeats the torsion formulas by type. The value shown as It here is the
                    ' computed IwLT, while the row after this Select shows the library Section.It,
                    ' so both inputs of the 1.8 / 0.2 test appear. The factors 1e12 and 1e18
                    ' convert m⁴ and m⁶ to mm⁴ and mm⁶.
                    Select Case Me.Section.SectionType
                        Case 9, 10, 16 'single HEB, HEM 

                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>I<sub>t</sub> = 2w t<sub>f</sub><sup>3</sup> + (h - t<sub>f</sub>) t<sub>w</sub><sup>3</sup> / 3 = " & _
                                         String.Format("{0:0.000}", IwLT * 1000000000000.0#) & "mm<sup>4<sup></td><td align='right'>" & LDB.GiveLine(183) & "</td></tr>") 'Second moment of area of flanges about the y-Y axis Itef, Iwef
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>I<sub>&omega;</sub> = (h - t<sub>f</sub>)<sup>2</sup> w<sup>3</sup> t<sub>f</sub> / 24 = " & _
                                          String.Format("{0:0.000}", LTBIw * 1000000000000000000.0#) & "mm<sup>6<sup></td><td align='right'>" & LDB.GiveLine(184) & "</td></tr>") 'Second moment of area of flanges about the z-Z axis Itef, Iwef

                        Case 6, 7 'double HEM, HEB, UNP, flat bar
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>r<sub>c</sub> = (r<sub>i</sub> + r<sub>o</sub>) / 2 = " & String.Format("{0:0.0}", LTBro * 1000.0#) & " mm</td><td align='right'>" & LDB.GiveLine(185) & "</td></tr>") 'Mean radius of fillets between web and each flange
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>A<sub>p</sub> = (h - t<sub>f</sub>) (w - t<sub>w</sub>) - r<sub>c</sub><sup>2</sup> (4 - &pi;) = " & _
                                         String.Format("{0:0.000000}", LTBAp) & " m<sup>2<sup></td><td align='right'>" & LDB.GiveLine(186) & "</td></tr>") 'Conventional area of each flange
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>p = 2 ((h - t<sub>f</sub>) (w - t<sub>w</sub>)) - 2r<sub>c</sub> (4 - &pi;) = " & String.Format("{0:0.00000}", LTBpLT) & " m</td><td align='right'>" & LDB.GiveLine(187) & "</td></tr>") 'conventional distance between the center lines of the two flanges

                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>I<sub>t</sub> = 4A<sub>p</sub><sup>2</sup> t<sub>f</sub> / p = " & _
                                          String.Format("{0:0.000000}", IwLT * 1000000000000.0#) & "mm<sup>4<sup></td><td align='right'>" & LDB.GiveLine(183) & "</td></tr>") 'Second moment of area of flanges about the y-Y axis Itef, Iwef
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>I<sub>&omega;</sub> = 0 m<sup>6<sup></td><td align='right'>" & LDB.GiveLine(184) & "</td></tr>") 'Second moment of area of flanges about the z-Z axis Itef, Iwef
                        Case 11, 12, 13 'single UNP and flat bar
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>I<sub>t</sub> = 2(w - t<sub>w</sub> / 2) t<sub>f</sub><sup>3</sup> + (h - t<sub>f</sub>) t<sub>w</sub><sup>3</sup> / 3 = " & String.Format("{0:0.000}", IwLT * 1000000000000.0#) & "mm<sup>4<sup></td><td align='right'>" & LDB.GiveLine(183) & "</td></tr>") 'Second moment of area of flanges about the y-Y axis Itef, Iwef
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&alpha; = 1 / (2 + ((h - t<sub>f</sub>) t<sub>w</sub>) / (3 * (w - 0.5 * t<sub>w</sub>) t<sub>f</sub>)) = " & _
                                          String.Format("{0:0.000}", LTBalphaweb) & "</td><td align='right'></td></tr>") 'web parameter
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>I<sub>&omega;</sub> = (h - t<sub>f</sub>) ^ 2(w - t<sub>w</sub> / 2)<sup>3</sup> t<sub>f</sub> ((1 - 3&alpha;) / 6 + &alpha;<sup>2</sup> / 2 (1 + (h - t<sub>f</sub>) t<sub>w</sub> / (6(w - tw / 2) * t<sub>f</sub>))) = " & String.Format("{0:0.000}", LTBIw * 1000000000000000000.0#) & "mm<sup>6<sup></td><td align='right'>" & LDB.GiveLine(184) & "</td></tr>") 'Second moment of area of flanges about the z-Z axis Itef, Iwef
                    End Select
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>I<sub>t</sub> = " & _
                                              String.Format("{0:0.000}", Me.Section.It * 1000000000000.0#) & "mm<sup>4<sup></td><td align='right'>" & LDB.GiveLine(204) & "</td></tr>") 'Second moment of area of the section about the x-X axis It, Iv

                    ' ν and E are concatenated without a format string, so their digits follow the
                    ' default conversion of Double to string under the current culture.
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>v = " & Me.Material.Nu & "</td><td align='right'>" & LDB.GiveLine(188) & "</td></tr>") ' poisson
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>E = " & Me.Material.E / 1000000000.0# & " GPa" & "</td><td align='right'>" & LDB.GiveLine(58) & "</td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>G = E / (2(1+v)) = " & String.Format("{0:0.0}", LTBG / 1000000000.0#) & " GPa" & "</td><td align='right'>" & LDB.GiveLine(189) & "</td></tr>") 'Shear modulus
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>z<sub>a</sub> = " & String.Format("{0:0.000}", LTBza) & " m" & "</td><td align='right'>" & LDB.GiveLine(190) & "</td></tr>") 'Distance of the point load below the shear recentre
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>z<sub>s</sub> = " & String.Format("{0:0.000}", LTBzs) & " m" & "</td><td align='right'>" & LDB.GiveLine(191) & "</td></tr>") 'Distance of shear center S from the centroid of the cross-section
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>z<sub>j</sub> = z<sub>s</sub> - 0.5 &int;<sub>A</sub>(y<sup>2</sup> + z<sup>2</sup>) z /I<sub>y</sub> dA = " & String.Format("{0:0.000}", LTBzj) & " m" & "</td><td align='right'>ECCS 8 / B.1 (300)</td></tr>") 'Coordinate parameter related to warping
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>z<sub>g</sub> = z<sub>a</sub> - z<sub>s</sub> = " & String.Format("{0:0.000}", LTBzg) & " m" & "</td><td align='right'>ECCS 8 / B.1 (300)</td></tr>") 'Distance of the point load above the shear recentre
                    Select Case Me.MyDist
                        Case 1
                            If Me.EndMomentY = Me.StartMomentY Then
                                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                                          clsPaths.GetResourcesPath & "Report\M1b.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                            Else
                                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                          clsPaths.GetResourcesPath & "Report\M1a.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>h</sub> = " & String.Format("{0:0.0}", LTBStartMomentY / 1000.0#) & " kNm" & "</td><td align='right'>" & LDB.GiveLine(180) & "</td></tr>") ' maximum moment
                                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>l</sub> = " & String.Format("{0:0.0}", LTBEndMomentY / 1000.0#) & " kNm" & "</td><td align='right'>" & LDB.GiveLine(181) & "</td></tr>") ' minimum moment
                                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&psi; = M<sub>h</sub> / M<sub>l</sub> = " & String.Format("{0:0.00}", LTBfiParameter) & "</td><td align='right'>" & LDB.GiveLine(165) & "</td></tr>") 'Ratio of smaller to larger minimum moments
                                WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>k<sub>c</sub> = 1 / (1,33 - 0,33 &psi;) = " & String.Format("{0:0.00}", LTBkc) & "</td><td align='right'>" & LDB.GiveLine(165) & "</td></tr>") 'k_c correction factor
                            End If

                        Case 2
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                              clsPaths.GetResourcesPath & "Report\M2.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Case 3
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                              clsPaths.GetResourcesPath & "Report\M3.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Case 4
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                              clsPaths.GetResourcesPath & "Report\M4.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Case 5
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                          clsPaths.GetResourcesPath & "Report\M5.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Case 6
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><img src='" & _
                          clsPaths.GetResourcesPath & "Report\M6.png' height='" & CStr(ImageHeight * 0.5) & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Case Else
                            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>ERROR: distribution image not found.</td><td align='right'></td></tr>")
                    End Select

                    ' kω is printed from LTBknFactor, which is never changed from 1 in this
                    ' method.
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>k<sub>&omega;</sub> = " & String.Format("{0:0.0}", LTBknFactor) & "</td><td align='right'>" & LDB.GiveLine(192) & "</td></tr>") 'Effective length factor for rotation about the longitudinal axis

                    If Me.MomentY > 0.0# Then
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>k<sub>z</sub> = " & String.Format("{0:0.0}", LTBkzFactor) & "</td><td align='right'>" & LDB.GiveLine(193) & "</td></tr>")
                    End If
                    If Me.MomentY < 0.0# Then
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>k<sub>z</sub> = " & String.Format("{0:0.0}", LTBkzFactor) & "</td><td align='right'>" & LDB.GiveLine(194) & "</td></tr>")
                    End If


                    If Me.MomentY > 0.0# Then

                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>L<sub>c</sub> = " & _
                                  String.Format("{0:0.00}", LTBLc) & " m" & "</td><td align='right'>" & LDB.GiveLine(172) & "</td></tr>") 'Lenght of target span for the Lateral Torsional Buckling, in case of top flange
                    End If

                    If Me.MomentY < 0.0# Then

                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>L<sub>c</sub> = " & _
                                  String.Format("{0:0.00}", LTBLc) & " m" & "</td><td align='right'>" & LDB.GiveLine(173) & "</td></tr>")
                    End If
                    ' For kz = 2.0 the intermediate up, down and down-down factors are printed
                    ' beside the interpolated C2 and C3. For any other kz only the final table
                    ' values appear.
                    If LTBkzFactor = 2.0# Then
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>h<sub>s</sub> = " & String.Format("{0:0}", LTBhs * 1000.0#) & " mm" & "</td><td align='right'>ECCS B3</td></tr>")
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&Psi;<sub>f</sub> = (I<sub>fc</sub> - I<sub>ft</sub>) /(I<sub>fc</sub> + I<sub>ft</sub>) = " & String.Format("{0:0.00}", LTBPsif) & "</td><td align='right'>ECCS B3 (312)</td></tr>")
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>K = &pi;/L &radic;(EI<sub>z</sub> h<sub>s</sub><sup>2</sup> / (4 G I<sub>t</sub>)) = " & String.Format("{0:0.00}", LTBA) & "</td><td align='right'>ECCS B3 (312)</td></tr>")
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>C<sub>1</sub> = " & String.Format("{0:0.000}", LTBC1) & "</td><td align='right'>ECCS B3 / 65</td></tr>") 'C_1 factor
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>C<sub>2</sub> = " & String.Format("{0:0.000}", LTBC2) & " (" & String.Format("{0:0.000}", LTBC2up) & " - " & String.Format("{0:0.000}", LTBC2dw) & ")" & "</td><td align='right'>ECCS B3 / 65</td></tr>") 'C_2 factor
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>C<sub>3</sub> = " & String.Format("{0:0.000}", LTBC3) & " (" & String.Format("{0:0.000}", LTBC3up) & " - " & String.Format("{0:0.000}", LTBC3dw) & " - " & String.Format("{0:0.000}", LTBC3dwdw) & ")" & "</td><td align='right'>ECCS B3 / 67</td></tr>") 'C_3 factor


                    Else
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>C<sub>1</sub> = " & String.Format("{0:0.000}", LTBC1) & "</td><td align='right'>ENV 1993-1-1 F.1.1 & F.1.2</td></tr>") 'C_1 factor
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>C<sub>2</sub> = " & String.Format("{0:0.000}", LTBC2) & "</td><td align='right'>ENV 1993-1-1 F.1.1 & F.1.2</td></tr>") 'C_2 factor
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>C<sub>3</sub> = " & String.Format("{0:0.000}", LTBC3) & "</td><td align='right'>ENV 1993-1-1 F.1.1 & F.1.2</td></tr>") 'C_3 factor

                    End If

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>K<sub>&omega;t</sub> = &pi; / k<sub>&omega;</sub> L<sub>c</sub> &radic;(EI&omega; / GI<sub>t</sub>) = " & String.Format("{0:0.000}", LTBK_omegat) & "</td><td align='right'>ECCS 8  (B.2)</td></tr>") 'ideal warping

                    ' Kωt selects one of three texts. At or below 1, the text depends on whether
                    ' the distribution is 1; above 1, a third text is used.
                    If LTBK_omegat <= 1.0# And Me.MyDist = 1 Then
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>K<sub>&omega;t</sub> < 1 </td><td align='right'>" & LDB.GiveLine(197) & "</td></tr>") 'K_omegat is less than 1 (...)

                    End If

                    If LTBK_omegat <= 1.0# And Me.MyDist <> 1 Then
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>K<sub>&omega;t</sub> < 1 </td><td align='right'>" & LDB.GiveLine(203) & "</td></tr>") 'k_omegat<1

                    End If
                    If LTBK_omegat > 1.0# Then
                        WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>K<sub>&omega;t</sub> > 1 </td><td align='right'>" & LDB.GiveLine(198) & "</td></tr>") 'k_omegat is more than one, so the Lateral torsional bucking can be approximated simply to the buckling

                    End If

                    ' The Mcr formula is split over two table rows, and the value is printed at
                    ' the end of the second row.
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>cr</sub> = C<sub>1</sub> &pi;<sup>2</sup>EI<sub>z</sub> / [(k<sub>z</sub>  L<sub>c</sub>)<sup>2</sup>] {&radic;[(k<sub>z</sub> / k<sub>&omega;</sub>)<sup>2</sup> (I<sub>&omega;</sub> / I<sub>z</sub>) + (k<sub>z</sub>L<sub>c</sub>)<sup>2</sup> GI<sub>t</sub> / (&pi;<sup>2</sup> EI<sub>z</sub>) </td><td align='right'></td></tr>") ' M_cr reguardless the type of section


                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'> + (C<sub>2</sub>z<sub>g</sub> - C<sub>3</sub> z<sub>j</sub>)<sup>2</sup>] - (C<sub>2</sub> z<sub>g</sub> - C<sub>3</sub> z<sub>j</sub>)} = " & _
                                  String.Format("{0:0.0}", LTBMcry / 1000.0#) & " kNm" & "</td><td align='right'>ENV 1993-1-1 (F.2)</td></tr>") 'Elastic critical moment for lateral torsional buckling

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><h3>" & LDB.GiveLine(199) & "</h3></td><td align='right'></td></tr>")

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>W<sub>y</sub>  = " & String.Format("{0:0.000000}", LTBSectionModulusY) & " m<sup>3</sup></td><td align='right'>" & LDB.GiveLine(209) & "</td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><span style='text-decoration:overline'>&lambda;</span><sub>LT</sub> = &radic;(W<sub>y</sub> f<sub>y</sub> / M<sub>cr</sub>) = " & _
                                  String.Format("{0:0.0000}", LTBlambdaLT) & "</td><td align='right'>EN 1993-1-1 (6.56)</td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&alpha;<sub>LT</sub> = " & LTBalphaLT & ", Buckling curve: " & LTBbucklingCurve & " </td><td align='right'>" & LDB.GiveLine(202) & "</td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&Phi;<sub>LT</sub> = 0.5 (1 + &alpha;<sub>LT</sub> (<span style='text-decoration:overline'>&lambda;</span><sub>LT</sub> - <span style='text-decoration:overline'>&lambda;</span><sub>LT,0</sub>) + &beta;<span style='text-decoration:overline'>&lambda;</span><sub>LT</sub> <sup>2</sup>) = " & _
                                   String.Format("{0:0.000}", LTBPhiLT) & " </td><td align='right'>EN 1993-1-1 (6.57)</td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&chi;<sub>LT</sub> = 1 / [&Phi;<sub>LT</sub> + &radic;(&Phi;<sub>LT</sub><sup>2</sup> - &beta;<span style='text-decoration:overline'>&lambda;</span><sub>LT</sub><sup>2</sup>)] = " & _
                                  String.Format("{0:0.000}", XiLT) & " </td><td align='right'>EN 1993-1-1 (6.57)</td></tr>")

                    ' Both limits are printed as fixed text, whichever of them, if any, capped
                    ' χLT.
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&chi;<sub>LT</sub> < 1 </td><td align='right'>EN 1993-1-1 (6.57)</td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&chi;<sub>LT</sub> < 1 / <span style='text-decoration:overline'>&lambda;</span><sub>LT</sub><sup>2</sup></td><td align='right'>EN 1993-1-1 (6.57)</td></tr>")

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>f<sub>y</sub> = " & Me.Material.Re & " MPa" & "</td><td align='right'> " & LDB.GiveLine(64) & " </td></tr>") ' yield tension
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>&gamma;<sub>M1</sub> = " & Me.DesignCode.SteelGammaMOne & "<td align='right'>EN 1993-1-1 6.1 " & Me.DesignCode.NationalAnnex.ToString & "</td></tr>") 'resistance factor
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>b,Rd</sub> = &chi;<sub>LT</sub> W<sub>y</sub> f<sub>y</sub> / &gamma;<sub>M1</sub> = " & _
                                  String.Format("{0:0.0}", LTBMbRd / 1000.0#) & " kNm</td><td align='right'>EN 1993-1-1 (6.55)</td></tr>") 'Design resistance of the section


                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'><h3>" & LDB.GiveLine(201) & "</h3></td><td align='right'></td></tr>")
                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")

                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>M<sub>y,Ed</sub> / M<sub>b,Rd</sub> = " & _
                                  String.Format("{0:0.00}", URLateralTorsionalBuckling) & "</td><td align='right'>EN 1993 (6.54)</td></tr>") ' lateral torsional buckling


                    WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")

                End If

                WriteToReport("</table>")


                ' The bar is chosen from the final utilisation, which is the flange ratio when
                ' relationalOK is False. A NaN utilisation fails both tests, and then no bar is
                ' printed.
                If URLateralTorsionalBuckling > 1.0# Then
                    PrintVerificationBar(False, LDB.GiveLine(157) & " " & Me.DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(159))
                End If
                If URLateralTorsionalBuckling <= 1.0# Then
                    PrintVerificationBar(True, LDB.GiveLine(158) & " " & Me.DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(159))
                End If


            End If

        Else
            ' Types without a lateral-torsional buckling check get a utilisation of 0. The note
            ' table is written through WriteToReport without testing PrintReport.
            URLateralTorsionalBuckling = 0.0#
            WriteToReport("<table width='" & CStr(PageWidth) & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & CStr(LineHeight) & "'>" & LDB.GiveLine(166) & "</td><td align='right'></td></tr>") 'No lateral torsional buckling verification necessary
            WriteToReport("</table>")
        End If
    End Sub

End Class
