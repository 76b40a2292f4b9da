' Checks a steel cross-section for torsion combined with shear under EN 1993-1-1 6.2.7, picking
' formulas by the section's shape type. A first pass computes an approximate torsion constant and
' a warping constant per shape. The approximate constant replaces the stored Section.It only when
' the two differ by more than the accepted ratio band. A second pass derives the torsional
' resistance, the torsional shear stresses in the plates and the shear resistances reduced by
' those stresses, and stores the largest utilisation ratio in URTorsion. The method reads VplyRd,
' VplzRd, MomentX, ShearY and ShearZ, so those must hold current values before it is called; when
' PrintReport is set it also writes an HTML report.
Imports JalmeTra

Partial Public Class SteelSection
    ''' <summary>
    ''' Units follow from the scale factors used below. Lengths are in metres, and fy (Material.Re)
    ''' in MPa becomes Pa through the factor 10^6. MomentX is in Nm and is printed divided by 1000
    ''' as kNm. Iw is in m^6 and is printed multiplied by 10^12 as cm^6.
    ''' </summary>
    Public Sub CalculateTorsion()
        ' EN 1993-1-1 6.2.7 ( (6.23) - (6.25) )
        Dim E_w As Double               ' constant to calculate It
        ' k2 is set only in the flat-bar branch of the first Select and read only in the flat-bar
        ' branch of the second. Both Selects must therefore keep the same type grouping.
        Dim k2 As Double                ' flat bar shear stress factor
        Dim b1, zh As Double            ' rectangular hollow sections
        Dim powerOfk2 As Double         ' T sections
        Dim powerOfk As Double          ' hollow round and flat sections

        ' It1 is the approximate torsion constant compared against Section.It. beffw is the
        ' enclosed area for box types; it is filled in the first Select and reused by the second
        ' Select for stresses and resistance.
        Dim It1, beffw As Double

        Dim TauTEdLimit As Double       ' EN 1993-1-1 6.2.7 (7)
        ' Ap is assigned only in the hollow rectangular branch of the first Select and read in the
        ' matching branch of the second. Changing the type list of one branch without the other
        ' would leave Ap at 0.
        Dim Ap As Double                ' rectangular hollow sections
        Dim VplyRd_T, VplzRd_T As Double
        Dim TauTEd As Double
        Dim TauVzEd, TauVyEd, TauWtau As Double
        Dim TauVzEd2, TauVyEd2, TauWtau2 As Double
        ' Only some of these ratios are assigned for a given shape: ResTauT for round tubes,
        ' ResTauVy and ResTauVz for the others. VB initialises locals to 0, so an unassigned ratio
        ' never wins the maximum taken into URTorsion.
        Dim ResTauT, ResTauVy, ResTauVz As Double
        Dim TTrd As Double

        'In EN1993-1-1
        Select Case Section.SectionType
            ' These three types share one thin-plate torsion formula, scaled by a factor chosen
            ' from the h/w ratio.
            Case clsSection.SectionTypes.I_SECTION_ALVE, clsSection.SectionTypes.I_SECTION_ALVE2, clsSection.SectionTypes.T_SECTION_ALVE
                ' Table 6.4 EN1993-1-1
                If Section.h / Section.w > 1.0 Then
                    ' Example: with h = 0.30 and w = 0.15 the ratio is 2.0, so E_w = 1.31. A
                    ' square outline, ratio 1.0, takes the 1.29 branch instead.
                    E_w = 1.31
                End If
                ' The two tests split the ratio range at 1.0 with no gap, so exactly one of them
                ' applies for any finite positive h and w.
                If Section.h / Section.w <= 1.0 Then
                    E_w = 1.29
                End If
                ' Sums b·t³/3 over two full-width flanges and the web's clear height between them
                ' (h − 2tf), then scales the total by E_w.
                It1 = E_w * (2 * Section.w * Section.tf ^ 3 + (Section.h - 2 * Section.tf) * Section.tw ^ 3) / 3
                ' Iw is written here for report output only; nothing else in this method reads it.
                Iw = (Section.h - Section.tf) ^ 2 * Section.w ^ 3 * Section.tf / 24
            Case clsSection.SectionTypes.TubularRect, clsSection.SectionTypes.RHSCold, clsSection.SectionTypes.SHSCold, clsSection.SectionTypes.TubularRound, _
                 clsSection.SectionTypes.L_PROFIEL, clsSection.SectionTypes.L_PROFIEL_ALVE
                ' b1 is the mean of the outer and inner corner radii, placing the rounded corner
                ' on the wall's midline.
                b1 = (Section.ro + Section.ri) / 2
                ' Ap is the area enclosed by the wall midline, with the rounded corners removed.
                ' Example: h = 0.2, w = 0.1, tf = tw = 0.008, ro = 0.016, ri = 0.008 gives b1 =
                ' 0.012. That gives Ap = 0.192·0.092 − 0.000144·0.8584 ≈ 0.01754 m².
                Ap = (Section.h - Section.tf) * (Section.w - Section.tw) - b1 ^ 2 * (4 - Math.PI)
                ' zh is the length of that midline perimeter, with straight sides shortened by the
                ' corner rounding. For the example above it is 2·(0.192 + 0.092) − 2·0.012·0.8584
                ' ≈ 0.5474 m.
                zh = 2 * (Section.h - Section.tf + (Section.w - Section.tw)) - 2 * b1 * (4 - Math.PI)
                ' It1 = 4·Ap²·t / perimeter, with tf taken as the wall thickness. The example
                ' values give 4·0.0003077·0.008 / 0.5474 ≈ 1.80e-5 m⁴.
                It1 = 4 * Ap ^ 2 * Section.tf / zh
                ' Warping is taken as zero for these closed and angle types, so Iw prints as 0.
                Iw = 0
            Case clsSection.SectionTypes.BOX_AVULVES, clsSection.SectionTypes.BoxWelded
                ' beffw is the enclosed area: height to the flange midlines times a width reduced
                ' by 2g and by one web thickness.
                beffw = (Section.h - Section.tf) * (Section.w - 2 * Section.g - Section.tw)
                ' It1 uses the squared enclosed dimensions in the numerator, divided by a sum of
                ' plate-thickness products. It reuses the same reduced width as beffw, so a change
                ' to one should be mirrored in the other.
                It1 = 2 * Section.tw * Section.tf * (Section.h - Section.tf) ^ 2 * (Section.w - 2 * Section.g - Section.tw) ^ 2 / ((Section.w - 2 * Section.g - Section.tw) * Section.tw + Section.h * Section.tf - Section.tw ^ 2 - Section.tf ^ 2)
                Iw = 0
            Case clsSection.SectionTypes.T_SECTION, clsSection.SectionTypes.T_SECTION_ALVE_ENGEL, _
                clsSection.SectionTypes.NPR_2932
                ' Same thin-plate sum as the alveolated types, but with a fixed factor of 1.12
                ' instead of the h/w-dependent E_w.
                It1 = 1.12 * (2 * Section.w * Section.tf ^ 3 + (Section.h - 2 * Section.tf) * Section.tw ^ 3) / 3
                ' powerOfk2 depends on the web-to-flange area ratio. Example: h = 0.2, tf = 0.01,
                ' tw = 0.008, w = 0.15 gives 0.00152 / 0.00438 ≈ 0.347. So powerOfk2 = 1/2.347 ≈
                ' 0.426.
                powerOfk2 = 1 / (2 + (Section.h - Section.tf) * Section.tw / (3 * (Section.w - 0.5 * Section.tw) * Section.tf))
                ' The warping constant combines the flange offset (h − tf)², the flange width term
                ' cubed, and a bracket built from powerOfk2 and the same area ratio as the line
                ' above.
                Iw = (Section.h - Section.tf) ^ 2 * (Section.w - Section.tw * 0.5) ^ 3 * Section.tf * ( _
                        (1 - 3 * powerOfk2) / 6 + powerOfk2 ^ 2 / 2 * (1 + ( _
                        (Section.h - Section.tf) * Section.tw) / (6 * (Section.w - 0.5 * Section.tw) * Section.tf)))
            Case clsSection.SectionTypes.T_SECTION_INVERTED
                ' The inverted T uses tw in every place where the other T types use tf, including
                ' the flange terms.
                It1 = 1.12 * (2 * Section.w * Section.tw ^ 3 + (Section.h - 2 * Section.tw) * Section.tw ^ 3) / 3
                powerOfk2 = 1 / (2 + (Section.h - Section.tw) * Section.tw / (3 * (Section.w - 0.5 * Section.tw) * Section.tw))
                Iw = (Section.h - Section.tw) ^ 2 * (Section.w - Section.tw * 0.5) ^ 3 * Section.tw * ( _
                        (1 - 3 * powerOfk2) / 6 + powerOfk2 ^ 2 / 2 * (1 + ( _
                        (Section.h - Section.tw) * Section.tw) / (6 * (Section.w - 0.5 * Section.tw) * Section.tw)))
            Case clsSection.SectionTypes.Tube_rond
                ' Solid round bar: It1 = π·d⁴/32, with w taken as the diameter.
                It1 = Math.PI * Section.w ^ 4 / 32
                Iw = 0 ' not defined
            Case clsSection.SectionTypes.Tube_curve, clsSection.SectionTypes.Tube_rond_ALVE, clsSection.SectionTypes.tube_carre_mince
                ' powerOfk is the inner-to-outer diameter ratio. Example: w = 0.1 and tw = 0.005
                ' give 0.9.
                powerOfk = 1 - 2 * Section.tw / Section.w
                ' The polar constant of the full circle minus the bore. The example gives
                ' π·1e-4·(1 − 0.6561)/32 ≈ 3.38e-6 m⁴.
                It1 = Math.PI * Section.w ^ 4 * (1 - powerOfk ^ 4) / 32
                Iw = 0 ' not defined
            Case clsSection.SectionTypes.I_SECTION, clsSection.SectionTypes.IWelded
                It1 = 1.12 * ((Section.h - Section.tf) * Section.tw ^ 3 + Section.w * Section.tf ^ 3) / 3
                Iw = Section.w ^ 3 * Section.tf ^ 3 / 144 + (Section.h - 0.5 * Section.tf) ^ 3 * Section.tw ^ 3 / 36
            Case clsSection.SectionTypes.CHANNEL, clsSection.SectionTypes.CWelded
                It1 = 0.99 * ((Section.h - Section.tf) * Section.tw ^ 3 + Section.w * Section.tf ^ 3) / 3
                Iw = Section.tf ^ 3 * ((Section.h - 0.5 * Section.tf) ^ 3 + (Section.w - 0.5 * Section.tw) ^ 3) / 36
            ' Flat bars take their coefficients from a table keyed on the aspect ratio of the
            ' longer side to the shorter side.
            Case clsSection.SectionTypes.FLAT_SECTION
                'EN 1993-1-1 table 6.5
                ' flat bar
                If Section.h >= Section.w Then powerOfk = Section.h / Section.w
                ' The two tests make powerOfk the longer side over the shorter one, so it is at
                ' least 1 whichever side is larger.
                If Section.w > Section.h Then powerOfk = Section.w / Section.h
                ' The bands are contiguous and each upper boundary belongs to the lower band. For
                ' example, a ratio of exactly 1.75 takes E_w = 0.196.
                If powerOfk <= 1.25 Then
                    E_w = 0.141
                    k2 = 1.0
                End If
                If powerOfk > 1.25 And powerOfk <= 1.75 Then
                    E_w = 0.196
                    k2 = 0.86
                End If
                If powerOfk > 1.75 And powerOfk <= 2.5 Then
                    E_w = 0.229
                    k2 = 0.79
                End If
                If powerOfk > 2.5 And powerOfk <= 3.5 Then
                    E_w = 0.263
                    k2 = 0.75
                End If
                If powerOfk > 3.5 And powerOfk <= 5.0 Then
                    E_w = 0.281
                    k2 = 0.74
                End If
                ' From this band upward k2 stays at 0.743, and only E_w keeps rising with the
                ' ratio.
                If powerOfk > 5.0 And powerOfk <= 7.0 Then
                    E_w = 0.298
                    k2 = 0.743
                End If
                If powerOfk > 7.0 And powerOfk <= 9.0 Then
                    E_w = 0.307
                    k2 = 0.743
                End If
                If powerOfk > 9.0 And powerOfk <= 11.0 Then
                    E_w = 0.312
                    k2 = 0.743
                End If
                If powerOfk > 11.0 Then
                    E_w = 0.333
                    k2 = 0.743
                End If
                ' It1 = E_w · long side · short side³. Example: h = 0.1, w = 0.02 gives a ratio of
                ' 5.0, so E_w = 0.281. That gives It1 = 0.281·0.1·8e-6 ≈ 2.25e-7 m⁴.
                If Section.h >= Section.w Then It1 = E_w * Section.h * Section.w ^ 3
                If Section.w > Section.h Then It1 = E_w * Section.w * Section.h ^ 3
                Iw = 0 ' not defined
            Case Else
                ' An unsupported type only raises a message box. It1 stays 0, Iw keeps its
                ' previous value, and the method carries on.
                MsgBox("Section type not supported at torsional verification", MsgBoxStyle.Critical, "torsion")
        End Select
        ' comparison of torsion constant It,act versus the calculated value
        Dim errorTorsion As Double
        ' The ratio of the stored torsion constant to the approximate one decides which value is
        ' used as ItU.
        errorTorsion = Math.Abs(Section.It / It1)
        ' The stored It is kept while it lies within 0.2 to 1.8 times It1. Example: It = 2e-7 with
        ' It1 = 1.5e-7 gives 1.33, so Section.It is kept. A stored It of 0 gives ratio 0, so the
        ' approximation It1 is used.
        If errorTorsion > 1.8 Or errorTorsion < 0.2 Then
            ItU = It1
        Else
            ItU = Section.It
        End If

        ' The design shear strength in Pa. Example: Re = 235 and γM0 = 1.0 give 235e6/1.732 ≈
        ' 135.7e6 Pa, printed as 136 MPa.
        TauTEdLimit = 10 ^ 6 * Material.Re / (DesignCode.SteelGammaMZero * Math.Sqrt(3))
        ' TauTEd holds the design torsional moment, not a stress. Every stress formula below uses
        ' its absolute value, so its sign only affects the taut_* signs.
        TauTEd = MomentX
        ' EN 1993-1-1 6.2.7

        TauVyEd = 0
        ' The stresses are reset so that a type falling to Case Else leaves zeros. TauWtau and
        ' TauWtau2 are not changed anywhere later in this method.
        TauVzEd = 0
        TauWtau = 0
        TauWtau2 = 0

        ' This Select repeats the grouping of the first one, so Ap, beffw and k2 computed there
        ' are available to the matching branch here.
        Select Case Section.SectionType
            ' EN 1993-1-1 6.2.7 ( (6.23) - (6.25) )
            Case clsSection.SectionTypes.Tube_rond, clsSection.SectionTypes.Tube_curve, clsSection.SectionTypes.Tube_rond_ALVE, clsSection.SectionTypes.tube_carre_mince
                ' TTrd = τRd·It / r, with the outer radius r = w/2 as the point of peak stress.
                TTrd = TauTEdLimit * ItU / (Section.w * 0.5)
                ' For round sections the torsional stress is the same in both directions, so y and
                ' z take identical values.
                TauVyEd = System.Math.Abs(TauTEd) * 0.5 * Section.w / ItU
                TauVzEd = System.Math.Abs(TauTEd) * 0.5 * Section.w / ItU
                ' Linear reduction of the plastic shear resistance by the ratio of torsional
                ' stress to τRd. Example: a stress of 50 MPa against 135.7 MPa keeps 1 − 0.368 =
                ' 0.632 of VplyRd.
                VplyRd_T = VplyRd * (1.0 - TauVyEd / (Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0))))
                VplzRd_T = VplzRd * (1.0 - TauVzEd / (Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0))))
                ' A reduction beyond full capacity is clamped to 0. That zero is later turned into
                ' a utilisation of 2, so the check fails instead of dividing by zero.
                If VplyRd_T < 0 Then VplyRd_T = 0
                If VplzRd_T < 0 Then VplzRd_T = 0

            Case clsSection.SectionTypes.FLAT_SECTION
                ' With h ≥ w the thickness is w, so stress and resistance are taken at the thinner
                ' side.
                If Section.h >= Section.w Then
                    TTrd = TauTEdLimit * ItU / Section.w
                    TauVyEd = System.Math.Abs(TauTEd) * Section.w / ItU
                    ' The k2 factor applies to the z stress when h ≥ w and to the y stress when w
                    ' > h.
                    TauVzEd = k2 * System.Math.Abs(TauTEd) * Section.w / ItU
                End If
                If Section.w > Section.h Then
                    TTrd = TauTEdLimit * ItU / Section.h
                    TauVyEd = k2 * System.Math.Abs(TauTEd) * Section.h / ItU
                    TauVzEd = System.Math.Abs(TauTEd) * Section.h / ItU
                End If
                VplyRd_T = VplyRd * (1.0 - TauVyEd / (Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0))))
                VplzRd_T = VplzRd * (1.0 - TauVzEd / (Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0))))
                If VplyRd_T < 0 Then VplyRd_T = 0
                If VplzRd_T < 0 Then VplzRd_T = 0

            Case clsSection.SectionTypes.I_SECTION_ALVE, clsSection.SectionTypes.I_SECTION_ALVE2, clsSection.SectionTypes.T_SECTION_ALVE
                'EN 1993-1-1 ( 6.24 ) - ( 6.25b )
                If Section.tf >= Section.tw Then TTrd = TauTEdLimit * ItU / Section.tf
                If Section.tf < Section.tw Then TTrd = TauTEdLimit * ItU / Section.tw
                TauVyEd = System.Math.Abs(TauTEd) * Section.tf / ItU
                TauVzEd = System.Math.Abs(TauTEd) * Section.tw / ItU
                ' This reduction divides by 1.25·τRd and feeds a square root. The ratio is clamped
                ' at 0 first so that Math.Sqrt never receives a negative value and returns NaN.
                ' Example: 50 MPa over 169.6 MPa leaves 0.705, and its square root is 0.840.
                TauVyEd2 = 1.0 - TauVyEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVyEd2 < 0 Then TauVyEd2 = 0
                TauVzEd2 = 1.0 - TauVzEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVzEd2 < 0 Then TauVzEd2 = 0
                ' Both factors were clamped to at least 0 before the root, so these resistances
                ' cannot turn negative here and need no further clamp.
                VplyRd_T = VplyRd * Math.Sqrt(TauVyEd2)
                VplzRd_T = VplzRd * Math.Sqrt(TauVzEd2)

            Case clsSection.SectionTypes.T_SECTION, clsSection.SectionTypes.T_SECTION_ALVE_ENGEL, clsSection.SectionTypes.NPR_2932
                ' EN 1993-1-1 ( 6.24 ) - ( 6.25 )
                If Section.tf >= Section.tw Then TTrd = TauTEdLimit * ItU / Section.tf
                If Section.tf < Section.tw Then TTrd = TauTEdLimit * ItU / Section.tw
                TauVyEd = System.Math.Abs(TauTEd) * Section.tf / ItU
                TauVzEd = System.Math.Abs(TauTEd) * Section.tw / ItU
                TauVyEd2 = 1.0 - TauVyEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVyEd2 < 0 Then TauVyEd2 = 0
                TauVzEd2 = 1.0 - TauVzEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVzEd2 < 0 Then TauVzEd2 = 0
                ' Here a second stress term is subtracted after the square root, so the result is
                ' clamped to zero on the following lines.
                VplyRd_T = VplyRd * (Math.Sqrt(TauVyEd2) - TauWtau / (Material.Re * 1000000.0 / DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                VplzRd_T = VplzRd * (Math.Sqrt(TauVzEd2) - TauWtau2 / (Material.Re * 1000000.0 / DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If VplyRd_T < 0 Then VplyRd_T = 0
                If VplzRd_T < 0 Then VplzRd_T = 0

            Case clsSection.SectionTypes.T_SECTION_INVERTED
                ' EN 1993-1-1 ( 6.24 ) - ( 6.25 )
                TTrd = TauTEdLimit * ItU / Section.tw
                TauVyEd = System.Math.Abs(TauTEd) * Section.tw / ItU
                TauVzEd = System.Math.Abs(TauTEd) * Section.tw / ItU
                TauVyEd2 = 1.0 - TauVyEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVyEd2 < 0 Then TauVyEd2 = 0
                TauVzEd2 = 1.0 - TauVzEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVzEd2 < 0 Then TauVzEd2 = 0
                VplyRd_T = VplyRd * (Math.Sqrt(TauVyEd2) - TauWtau / (Material.Re * 1000000.0 / DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                VplzRd_T = VplzRd * (Math.Sqrt(TauVzEd2) - TauWtau2 / (Material.Re * 1000000.0 / DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If VplyRd_T < 0 Then VplyRd_T = 0
                If VplzRd_T < 0 Then VplzRd_T = 0

            Case clsSection.SectionTypes.I_SECTION, clsSection.SectionTypes.IWelded
                If Section.tf >= Section.tw Then TTrd = TauTEdLimit * ItU / Section.tf
                If Section.tf < Section.tw Then TTrd = TauTEdLimit * ItU / Section.tw
                TauVyEd = System.Math.Abs(TauTEd) * Section.tf / ItU
                TauVzEd = System.Math.Abs(TauTEd) * Section.tw / ItU
                TauVyEd2 = 1.0 - TauVyEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVyEd2 < 0 Then TauVyEd2 = 0
                TauVzEd2 = 1.0 - TauVzEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVzEd2 < 0 Then TauVzEd2 = 0
                VplyRd_T = VplyRd * (Math.Sqrt(TauVyEd2) - TauWtau / (Material.Re * 1000000.0 / DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                VplzRd_T = VplzRd * (Math.Sqrt(TauVzEd2) - TauWtau2 / (Material.Re * 1000000.0 / DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If VplyRd_T < 0 Then VplyRd_T = 0
                If VplzRd_T < 0 Then VplzRd_T = 0

            Case clsSection.SectionTypes.CHANNEL, clsSection.SectionTypes.CWelded
                If Section.tf >= Section.tw Then TTrd = TauTEdLimit * ItU / Section.tf
                If Section.tf < Section.tw Then TTrd = TauTEdLimit * ItU / Section.tw
                TauVyEd = System.Math.Abs(TauTEd) * Section.tf / ItU
                TauVzEd = System.Math.Abs(TauTEd) * Section.tw / ItU
                TauVyEd2 = 1.0 - TauVyEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVyEd2 < 0 Then TauVyEd2 = 0
                TauVzEd2 = 1.0 - TauVzEd / (1.25 * Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If TauVzEd2 < 0 Then TauVzEd2 = 0
                VplyRd_T = VplyRd * (Math.Sqrt(TauVyEd2) - TauWtau / (Material.Re * 1000000.0 / DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                VplzRd_T = VplzRd * (Math.Sqrt(TauVzEd2) - TauWtau2 / (Material.Re * 1000000.0 / DesignCode.SteelGammaMZero * Math.Sqrt(3.0)))
                If VplyRd_T < 0 Then VplyRd_T = 0
                If VplzRd_T < 0 Then VplzRd_T = 0

            Case clsSection.SectionTypes.TubularRect, clsSection.SectionTypes.RHSCold, clsSection.SectionTypes.SHSCold, clsSection.SectionTypes.TubularRound, _
                 clsSection.SectionTypes.L_PROFIEL, clsSection.SectionTypes.L_PROFIEL_ALVE
                ' For closed hollow sections the governing wall is the thinner one. When tf ≥ tw
                ' the resistance uses tw, and otherwise it uses tf.
                If Section.tf >= Section.tw Then TTrd = 2 * Ap * TauTEdLimit * Section.tw
                If Section.tf < Section.tw Then TTrd = 2 * Ap * TauTEdLimit * Section.tf
                ' Shear flow in a closed section is T/(2·Ap), and dividing by each wall's
                ' thickness gives that wall's stress.
                TauVyEd = System.Math.Abs(TauTEd) / (2 * Ap * Section.tf)
                TauVzEd = System.Math.Abs(TauTEd) / (2 * Ap * Section.tw)
                VplyRd_T = VplyRd * (1.0 - TauVyEd / (Material.Re * 1000000.0 / _
                        (DesignCode.SteelGammaMZero * Math.Sqrt(3.0))))
                VplzRd_T = VplzRd * (1.0 - TauVzEd / (Material.Re * 1000000.0 / _
                        (DesignCode.SteelGammaMZero * Math.Sqrt(3.0))))
                If VplyRd_T < 0 Then VplyRd_T = 0
                If VplzRd_T < 0 Then VplzRd_T = 0

            Case clsSection.SectionTypes.BOX_AVULVES, clsSection.SectionTypes.BoxWelded
                ' Box types use the enclosed area beffw in place of Ap, and always take tw as the
                ' governing thickness.
                TTrd = 2 * TauTEdLimit * beffw * Section.tw
                TauVyEd = System.Math.Abs(TauTEd) / (2 * beffw * Section.tf)
                TauVzEd = System.Math.Abs(TauTEd) / (2 * beffw * Section.tw)
                VplyRd_T = VplyRd * (1.0 - TauVyEd / (Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0))))
                VplzRd_T = VplzRd * (1.0 - TauVzEd / (Material.Re * 1000000.0 / (DesignCode.SteelGammaMZero * Math.Sqrt(3.0))))
                If VplyRd_T < 0 Then VplyRd_T = 0
                If VplzRd_T < 0 Then VplzRd_T = 0
            Case Else
                ' For an unsupported type TTrd stays at its default of 0 and the stresses stay at
                ' the zeros set above.
                MsgBox("Section type not supported at torsional verication", MsgBoxStyle.Critical, "torsion")
        End Select
        'On the bottom side left and right the shear stress is zero
        If MomentX <= 0.0 Then
            taut_flange_top = TauVyEd
            taut_flange_bot = -TauVyEd
            taut_web_left = TauVzEd
            taut_web_right = -TauVzEd
            ' taut_round follows the flange-top sign pattern, using the y stress.
            taut_round = -TauVyEd
        Else
            'On the top side left and right the shear stress is zero
            taut_flange_top = -TauVyEd
            taut_flange_bot = TauVyEd
            taut_web_left = -TauVzEd
            taut_web_right = TauVzEd
            taut_round = TauVyEd
        End If
        Dim ResTauMom As Double
        ' The same four round types as in both Selects. For them the two shear forces are combined
        ' into one resultant against a single reduced resistance.
        If Section.SectionType = clsSection.SectionTypes.Tube_rond Or Section.SectionType = clsSection.SectionTypes.Tube_curve Or Section.SectionType = clsSection.SectionTypes.Tube_rond_ALVE Or Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
            If VplyRd_T <= 0 Then
                ' The sentinel 2 forces a utilisation above 1 when the reduced resistance has
                ' dropped to zero, and it avoids a division by zero.
                ResTauT = 2
            Else
                ' Example: ShearY = 30 kN and ShearZ = 40 kN combine to 50 kN, which is divided by
                ' VplyRd_T.
                ResTauT = System.Math.Sqrt(System.Math.Pow(ShearY, 2) + System.Math.Pow(ShearZ, 2)) / VplyRd_T
            End If
        Else
            If VplyRd_T <= 0 Then
                ResTauVy = 2
            Else
                ResTauVy = System.Math.Abs(ShearY) / VplyRd_T
            End If
            If VplzRd_T <= 0 Then
                ResTauVz = 2
            Else
                ResTauVz = System.Math.Abs(ShearZ) / VplzRd_T
            End If
        End If
        ' Ratio of the torsional moment to the torsional resistance; this is the check cited as
        ' (6.23) below.
        ResTauMom = System.Math.Abs(TauTEd) / TTrd

        ' URTorsion ends as the largest of the four ratios. Ratios left unassigned for this shape
        ' are 0 and cannot raise it.
        URTorsion = ResTauVy
        If ResTauVz > URTorsion Then URTorsion = ResTauVz
        If ResTauT > URTorsion Then URTorsion = ResTauT
        If ResTauMom > URTorsion Then URTorsion = ResTauMom  '6.23

        ' Everything below only writes output. The check result in URTorsion is already final when
        ' the report starts.
        If PrintReport = True Then
            ' Headings and labels come from LDB.GiveLine by numeric index, so the texts depend on
            ' that line table.
            WriteToReport("<h3>" & LDB.GiveLine(245) & "</h3><br/>")
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' The illustration is loaded from the Report folder under the resources path, scaled
            ' to three quarters of ImageHeight.
            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath & "Report\STorsion.png' height='" & ImageHeight * 0.75 & "' alt='ImageEl'></td><td></td></tr>")

            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(226) & "</h3></td><td></td></tr>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M0</sub> = " & DesignCode.SteelGammaMZero & " </td><td align='right'>EN 1993-1-1 (6.1) " & DesignCode.NationalAnnex.ToString() & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'> " & LDB.GiveLine(105) & ": " & CrossSectionClass & "</td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>y</sub> = " & Material.Re & " MPa</td><td align='right'> " & LDB.GiveLine(64) & " </td></tr>")
            ' τRd is printed rounded to whole MPa through the {0:0} format, after converting Pa by
            ' 10^6.
            WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Rd</sub> = f<sub>y</sub> / (&gamma;<sub>M0</sub>&radic;3) = " & String.Format("{0:0}", TauTEdLimit / 1000000.0) & " MPa</td><td align='right'>" & LDB.GiveLine(236) & "</td></tr>")
            ' The moment is printed in kNm with two decimals; it shows the signed MomentX, not its
            ' absolute value.
            WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Ed</sub> = " & String.Format("{0:0.00}", MomentX / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(227) & "</td></tr>")
            ' The rows below print the formula text as literal strings. The numbers come from the
            ' variables computed above.
            Select Case Section.SectionType
                Case clsSection.SectionTypes.Tube_rond
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = &tau;<sub>Rd</sub> I<sub>t</sub> / (0,5w) = " & String.Format("{0:0.00}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    ' The value printed as It is ItU, which equals Section.It unless the ratio
                    ' band replaced it with the formula result.
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>t</sub> = &pi; w <sup>4</sup> / 32  = " & ItU & " m<sup>4</sup></td><td align='right'> " & LDB.GiveLine(234) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> = " & Iw & " m<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,Ed</sub> = T<sub>Ed</sub> (0,5w) / I<sub>t</sub>  = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd</sub> = V<sub>pl,Rd</sub> [1-&tau;<sub>v,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.00}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(242) & " </td></tr>")
                Case clsSection.SectionTypes.Tube_curve, clsSection.SectionTypes.Tube_rond_ALVE, clsSection.SectionTypes.tube_carre_mince
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = &tau;<sub>Rd</sub> I<sub>t</sub> / (0,5w) = " & String.Format("{0:0.00}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&alpha; = 1 - 2t<sub>w</sub> / w</td><td align='right'></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>t</sub> = &pi; w<sup>4</sup>(1 - &alpha;<sup>4</sup>) / 32= " & ItU & " m<sup>4</sup></td><td align='right'> " & LDB.GiveLine(234) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> = " & Iw & " m<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,Ed</sub> = T<sub>Ed</sub> (0,5w) / I<sub>t</sub>  = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    ' This row uses one decimal for the reduced resistance, while the solid round
                    ' row above uses two.
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd</sub> = V<sub>pl,Rd</sub> [1-&tau;<sub>v,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(242) & " </td></tr>")
                Case clsSection.SectionTypes.FLAT_SECTION
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = &tau;<sub>Rd</sub> I<sub>t</sub> / w = " & String.Format("{0:0.00}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>t</sub> = k h w <sup>3</sup> = " & ItU & " m<sup>4</sup></td><td align='right'> " & LDB.GiveLine(234) & " </td></tr>")
                    ' For flat bars E_w is the table coefficient k selected by the aspect-ratio
                    ' band.
                    WriteToReport("<tr><td height='" & LineHeight & "'>k = " & E_w & " </td><td align='right'> " & LDB.GiveLine(237) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> = " & Iw & " m<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,y,Ed</sub> = T<sub>Ed</sub> w / I<sub>t</sub>  = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,z,Ed</sub> = k<sub>2</sub> T<sub>Ed</sub> w / I<sub>t</sub>  = " & String.Format("{0:0}", TauVzEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>2</sub> = " & String.Format("{0:0.000}", k2) & " </td><td align='right'> " & LDB.GiveLine(237) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Y</sub> = V<sub>pl,y,Rd</sub> [1-&tau;<sub>v,y,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(242) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Z</sub> = V<sub>pl,z,Rd</sub> [1-&tau;<sub>v,z,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplzRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(242) & " </td></tr>")
                Case clsSection.SectionTypes.I_SECTION_ALVE, clsSection.SectionTypes.I_SECTION_ALVE2, clsSection.SectionTypes.T_SECTION_ALVE
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = &tau;<sub>Rd</sub> I<sub>t</sub> / t<sub>max</sub> = " & String.Format("{0:0.00}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>t</sub> = k ( 2wt<sub>f</sub><sup>3</sup> + (h-2t<sub>f</sub>) t<sub> w</sub><sup>3</sup>) / 3 = " & ItU & " m<sup>4</sup></td><td align='right'> " & LDB.GiveLine(234) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>k = " & E_w & " </td><td align='right'> " & LDB.GiveLine(237) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> = (h-t<sub>f</sub>)<sup>2</sup> w<sup>3</sup> t<sub>f</sub> / 24 = " & Iw & " m<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,y,Ed</sub> = T<sub>Ed</sub> t<sub>f</sub> / I<sub>t</sub>  = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,z,Ed</sub> = T<sub>Ed</sub> t<sub>w</sub> / I<sub>t</sub>  = " & String.Format("{0:0}", TauVzEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Y</sub> = V<sub>pl,y,Rd</sub> &radic;[1-&tau;<sub>v,y,Ed</sub> / (1,25 f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(240) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Z</sub> = V<sub>pl,z,Rd</sub> &radic;[1-&tau;<sub>v,z,Ed</sub> / (1,25 f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplzRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(240) & " </td></tr>")
                Case clsSection.SectionTypes.T_SECTION, clsSection.SectionTypes.T_SECTION_ALVE_ENGEL, clsSection.SectionTypes.T_SECTION_INVERTED, clsSection.SectionTypes.NPR_2932
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = &tau;<sub>Rd</sub> I<sub>t</sub> / t<sub>max</sub> = " & String.Format("{0:0.0}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>t</sub> = 1,12 (2wt<sub>f</sub><sup>3</sup> + (h-2t<sub>f</sub>)t<sub>w</sub><sup>3</sup>) / 3  = " & ItU & " m<sup>4</sup></td><td align='right'> " & LDB.GiveLine(234) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&alpha; = 1 / [2+(h-t<sub>f</sub>)t<sub>w</sub> / ( 3(w-0,5t<sub>w</sub>)t<sub>f</sub> )]</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> = (h-t<sub>f</sub>)<sup>2</sup> (w-0,5t<sub>w</sub>)<sup>3</sup> [(1-3&alpha;) / 6 + 0,5&alpha;<sup>2</sup>(1+(h-t<sub>f</sub>)t<sub>w</sub> / ( 6(w-0,5t<sub>w</sub>)t<sub>f</sub> ))]</td></tr>")
                    ' Iw is multiplied by 10^12 to turn m⁶ into cm⁶ and printed with three
                    ' decimals.
                    WriteToReport("<tr><td height='" & LineHeight & "'> = " & String.Format("{0:0.000}", Iw * 1.0E+12) & " cm<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,y,Ed</sub> = T<sub>Ed</sub> t<sub>f</sub> / I<sub>t</sub>  = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,z,Ed</sub> = T<sub>Ed</sub> t<sub>w</sub> / I<sub>t</sub>  = " & String.Format("{0:0}", TauVzEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    ' The warping shear stress row prints a literal 0 MPa rather than a computed
                    ' value.
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>w,Ed</sub> = ES<sub>ws</sub>&theta;''' / t = 0 MPa</td><td align='right'> " & LDB.GiveLine(244) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Y</sub> = V<sub>pl,y,Rd</sub> [&radic;(1-&tau;<sub>v,y,Ed</sub> / (1,25 f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))) </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'> - &tau;<sub>w,y,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(241) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Z</sub> = V<sub>pl,z,Rd</sub> [&radic;(1-&tau;<sub>v,z,Ed</sub> / (1,25 f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))) </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'> - &tau;<sub>w,z,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplzRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(241) & " </td></tr>")
                Case clsSection.SectionTypes.I_SECTION, clsSection.SectionTypes.IWelded
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = &tau;<sub>Rd</sub> I<sub>t</sub> / t<sub>max</sub> = " & String.Format("{0:0.00}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>t</sub> = 1,12 ((h-t<sub>f</sub>)t<sub>w</sub><sup>3</sup> + w t<sub>f</sub><sup>3</sup>) / 3  = " & ItU & " m<sup>4</sup></td><td align='right'> " & LDB.GiveLine(234) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> = w<sup>3</sup> t<sub>f</sub><sup>3</sup> / 144 + (h-0,5t<sub>f</sub>)<sup>3</sup> t<sub>w</sub><sup>3</sup> / 36 = " & String.Format("{0:0.000}", Iw * 1.0E+12) & " cm<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,y,Ed</sub> = T<sub>Ed</sub> t<sub>f</sub> / I<sub>t</sub>  = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,z,Ed</sub> = T<sub>Ed</sub> t<sub>w</sub> / I<sub>t</sub>  = " & String.Format("{0:0}", TauVzEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>w,Ed</sub> = ES<sub>ws</sub>&theta;''' / t = 0 MPa</td><td align='right'> " & LDB.GiveLine(244) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Y</sub> = V<sub>pl,y,Rd</sub> [&radic;(1-&tau;<sub>v,y,Ed</sub> / (1,25 f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))) </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'> - &tau;<sub>w,y,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(241) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Z</sub> = V<sub>pl,z,Rd</sub> [&radic;(1-&tau;<sub>v,z,Ed</sub> / (1,25 f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))) </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'> - &tau;<sub>w,z,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplzRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(241) & " </td></tr>")
                Case clsSection.SectionTypes.CHANNEL, clsSection.SectionTypes.CWelded
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = &tau;<sub>Rd</sub> I<sub>t</sub> / t<sub>max</sub> = " & String.Format("{0:0.00}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>t</sub> = 0,99 [(h-t<sub>f</sub>)t<sub>w</sub><sup>3</sup> + w t<sub>f</sub><sup>3</sup>] / 3  = " & ItU & " m<sup>4</sup></td><td align='right'> " & LDB.GiveLine(234) & " </td></tr>")
                    ' Channels print Iw in cm⁶ with four decimals.
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> = t<sub>f</sub><sup>3</sup> [(h-0,5t<sub>f</sub>)<sup>3</sup> + (w-0,5t<sub>w</sub>)<sup>3</sup>] / 36 = " & String.Format("{0:0.0000}", Iw * 1.0E+12) & " cm<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,y,Ed</sub> = T<sub>Ed</sub> t<sub>f</sub> / I<sub>t</sub>  = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,z,Ed</sub> = T<sub>Ed</sub> t<sub>w</sub> / I<sub>t</sub>  = " & String.Format("{0:0}", TauVzEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>w,Ed</sub> = ES<sub>ws</sub>&theta;''' / t = 0 MPa</td><td align='right'> " & LDB.GiveLine(244) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Y</sub> = V<sub>pl,y,Rd</sub> [&radic;(1-&tau;<sub>v,y,Ed</sub> / (1,25 f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))) </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'> - &tau;<sub>w,y,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(241) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Z</sub> = V<sub>pl,z,Rd</sub> [&radic;(1-&tau;<sub>v,z,Ed</sub> / (1,25 f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))) </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'> - &tau;<sub>w,z,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplzRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(241) & " </td></tr>")
                Case clsSection.SectionTypes.TubularRect, clsSection.SectionTypes.RHSCold, clsSection.SectionTypes.SHSCold, clsSection.SectionTypes.TubularRound, _
                     clsSection.SectionTypes.L_PROFIEL, clsSection.SectionTypes.L_PROFIEL_ALVE
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = 2 A<sub>P</sub> &tau;<sub>Rd</sub> t<sub>min</sub> = " & String.Format("{0:0.00}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>R<sub>C</sub> = (r<sub>o</sub>-r<sub>i</sub>) / 2 = " & b1 & " m</td><td align='right'></td></tr>")
                    ' Ap is printed with six decimals in m². This is the same value that set the
                    ' resistance and stresses above.
                    WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>P</sub> = (h-t<sub>f</sub>) (w-t<sub>w</sub>) - R<sub>C</sub><sup>2</sup> (4-&pi;) = " & String.Format("{0:0.000000}", Ap) & " m<sup>2</sup></td><td align='right'></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> =  " & Iw & " m<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,y,Ed</sub> = T<sub>Ed</sub> / (2 A<sub>P</sub> t<sub>f</sub>) = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,z,Ed</sub> = T<sub>Ed</sub> / (2 A<sub>P</sub> t<sub>w</sub>)  = " & String.Format("{0:0}", TauVzEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Y</sub> = V<sub>pl,y,Rd</sub> [1-&tau;<sub>v,y,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(242) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Z</sub> = V<sub>pl,z,Rd</sub> [1-&tau;<sub>v,z,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplzRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(242) & " </td></tr>")
                Case clsSection.SectionTypes.BOX_AVULVES, clsSection.SectionTypes.BoxWelded
                    WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Rd</sub> = &tau;<sub>Rd</sub> A t<sub>w</sub> = " & String.Format("{0:0.00}", TTrd / 1000) & " kNm</td><td align='right'> " & LDB.GiveLine(232) & " </td></tr>")
                    ' beffw is printed unformatted, so its digit count follows the default Double
                    ' conversion.
                    WriteToReport("<tr><td height='" & LineHeight & "'>A = (h-t<sub>f</sub>) (w-2g-t<sub>w</sub>) = " & beffw & " m<sup>2</sup></td><td align='right'></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>w</sub> =  " & Iw & " m<sup>6</sup></td><td align='right'> " & LDB.GiveLine(235) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,y,Ed</sub> = T<sub>Ed</sub> / (2 A t<sub>f</sub>) = " & String.Format("{0:0}", TauVyEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>v,z,Ed</sub> = T<sub>Ed</sub> / (2 A t<sub>w</sub>)  = " & String.Format("{0:0}", TauVzEd / 1000000.0) & " MPa</td><td align='right'> " & LDB.GiveLine(238) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Y</sub> = V<sub>pl,y,Rd</sub> [1-&tau;<sub>v,y,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplyRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(242) & " </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,T,Rd,Z</sub> = V<sub>pl,z,Rd</sub> [1-&tau;<sub>v,z,Ed</sub> / (f<sub>y</sub> / (&gamma;<sub>M0</sub> &radic;3))] = " & String.Format("{0:0.0}", VplzRd_T / 1000) & " kN</td><td align='right'> " & LDB.GiveLine(242) & " </td></tr>")
            End Select
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(228) & "</h3><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' The moment ratio is printed for every type; it is the same value that entered
            ' URTorsion.
            WriteToReport("<tr><td height='" & LineHeight & "'>T<sub>Ed</sub> / T<sub>Rd</sub> = " & String.Format("{0:0.00}", ResTauMom) & "</td><td align='right'>EN 1993-1-1 (6.23)</td></tr>")
            ' The same type test as the ratio calculation, so a round tube prints the resultant
            ' ratio and other types print the two directional ratios.
            If Section.SectionType = clsSection.SectionTypes.Tube_rond Or Section.SectionType = clsSection.SectionTypes.Tube_curve Or Section.SectionType = clsSection.SectionTypes.Tube_rond_ALVE Or Section.SectionType = clsSection.SectionTypes.tube_carre_mince Then
                WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> / V<sub>pl,T,Rd</sub> = " & String.Format("{0:0.00}", ResTauT) & "</td><td align='right'>EN 1993-1-1 (6.25)</td></tr>")
            Else
                WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>y,Ed</sub> / V<sub>pl,T,Rd,Y</sub> = " & String.Format("{0:0.00}", ResTauVy) & "</td><td align='right'>EN 1993-1-1 (6.25)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>z,Ed</sub> / V<sub>pl,T,Rd,Z</sub> = " & String.Format("{0:0.00}", ResTauVz) & "</td><td align='right'>EN 1993-1-1 (6.25)</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' Closes the table of rows written above before the verification bar is printed.
            WriteToReport("</table>")

            ' A utilisation above 1, including the sentinel value 2, prints a failing bar with the
            ' annex name between two lookup texts.
            If URTorsion > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(230) & " " & DesignCode.NationalAnnex.ToString() & " " & LDB.GiveLine(243))
            End If

            ' For a finite utilisation exactly one of the two bars is printed, since the tests
            ' split the value at 1.
            If URTorsion <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(229) & " " & DesignCode.NationalAnnex.ToString() & " " & LDB.GiveLine(243))
            End If

        End If
    End Sub

End Class
