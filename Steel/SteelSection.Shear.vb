Partial Public Class SteelSection

#Region "Shear"
    ''' <summary>
    ''' axis must be exactly "Y" or "Z". Any other string leaves Av at 0 for every type that tests
    ''' the axis, so VplRd comes out as 0 and no stress is stored. Reads Section, Material,
    ''' DesignCode, ShearY and ShearZ. Writes VplyRd or VplzRd, the URPlasticShear and URShear
    ''' ratios, and the tauy_ and tauz_ stress fields.
    ''' </summary>
    Public Sub CalculateShear(ByVal axis As String)
        Dim VplRd As Double, Av As Double
        ' These locals are declared inside the Sub, so each call starts them at 0. A stress point
        ' that a section type never computes therefore reaches its class field as 0, not as a
        ' value left over from a previous call.
        Dim tauEd As Double, tauEd_Top2 As Double, tauEd_Top3 As Double, tauEd_Bot2 As Double, tauEd_Bot3 As Double
        Dim tauw_ed_top As Double, tauw_Ed_bot As Double
        Dim tauf_ed_mid As Double, tauf_Ed_mid2 As Double, tauf_Ed_2 As Double, tauf_Ed_3 As Double
        Dim Sy_top2 As Double, Sy_top3 As Double
        Dim Sy_web_top As Double, Sy_web_bot As Double, Sy_flange_mid As Double, Sy_flange_mid2 As Double
        Dim Sy_flange_2 As Double, Sy_flange_3 As Double  'flange2 is the left flange for a C-section for flange3 the right flange for I,U,C,L

        'Av is the effective shear area according to Table 6.6 EN1993-1-1
        Select Case Section.SectionType
            Case JalmeTra.clsSection.SectionTypes.I_section, JalmeTra.clsSection.SectionTypes.H_section
                ' Worked example with A = 0.0054, w = 0.15, tf = 0.0107, tw = 0.0071 and ri =
                ' 0.015 (m). The terms are 0.0054 - 0.00321 + 0.000397, giving Av ≈ 0.002587 m²,
                ' which the report prints as about 2587 mm².
                If axis = "Z" Then Av = Section.Area - 2 * Section.w * Section.tf + (Section.tw + 2 * Section.ri) * Section.tf 'Parallel to the web (excluding fillets)
                If axis = "Y" Then Av = Section.Area - Section.h * Section.tw + Section.tf * Section.tw * 2 'Perpendicular to the web
            Case JalmeTra.clsSection.SectionTypes.I_section_roll
                ' Same as the I/H case above, except that the fillet radius is counted once (tw +
                ' ri) instead of twice.
                If axis = "Z" Then Av = Section.Area - 2 * Section.w * Section.tf + (Section.tw + Section.ri) * Section.tf 'Parallel to the web (excluding fillets)
                If axis = "Y" Then Av = Section.Area - Section.h * Section.tw + Section.tf * Section.tw * 2 'Perpendicular to the web
            Case JalmeTra.clsSection.SectionTypes.C_section
                ' For channels, the 0.9 factor is applied to the area left after removing one
                ' flange width times its thickness.
                If axis = "Z" Then Av = 0.9 * (Section.Area - Section.w * Section.tf) 'Parallel to the web
                If axis = "Y" Then Av = Section.Area - Section.h * Section.tw + Section.tf * Section.tw 'Perpendicular to the web
            Case JalmeTra.clsSection.SectionTypes.T_section, JalmeTra.clsSection.SectionTypes.T_section_roll
                ' For tees, the Z shear area is just the web strip h times tw. The Y shear area is
                ' whatever remains of the gross area.
                If axis = "Z" Then Av = 1.0 * (Section.h * Section.tw) 'Parallel to the web (excluding fillets)
                If axis = "Y" Then Av = Section.Area - Section.h * Section.tw 'Perpendicular to the web
            Case JalmeTra.clsSection.SectionTypes.L_section, JalmeTra.clsSection.SectionTypes.L_section_bent, JalmeTra.clsSection.SectionTypes.FL_section, JalmeTra.clsSection.SectionTypes.L_section_inv
                'For angle either parallel to web or perpendicular to web according to DIN 18800 1.1: A_V1 = A * w1 (web1) / (w1+w2) and A_V1 = A * w2 (web2) / (w1+w2)
                If axis = "Z" Then Av = Section.Area * Section.h / (Section.w + Section.h)
                ' The Z and Y shares always add up to the gross area. Example: A = 0.001 m², h =
                ' 0.1 and w = 0.05 give Av = 0.000667 m² for Z and 0.000333 m² for Y. If w + h
                ' were 0, this Double division would not throw an error.
                If axis = "Y" Then Av = Section.Area * Section.w / (Section.w + Section.h)
            Case JalmeTra.clsSection.SectionTypes.O_section, JalmeTra.clsSection.SectionTypes.tube, JalmeTra.clsSection.SectionTypes.tube_carre_mince
                ' Applied for both axes, whatever axis is passed. Example: A = 0.001 m² gives Av =
                ' 2 × 0.001 / π ≈ 0.000637 m², about 636.6 mm².
                Av = 2 * Section.Area / Math.PI
            Case JalmeTra.clsSection.SectionTypes.Box, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold
                ' Removes one flange strip (w tf) and adds back the overlap tw tf. The Y case does
                ' the same with the web strip h tw.
                If axis = "Z" Then Av = Section.Area - Section.w * Section.tf + Section.tw * Section.tf 'Parallel to the web
                If axis = "Y" Then Av = Section.Area - Section.h * Section.tw + Section.tw * Section.tf 'Perpendicular to the web
            Case JalmeTra.clsSection.SectionTypes.solid_rectangle, JalmeTra.clsSection.SectionTypes.solid_square
                ' Solid sections use the full gross area for either axis.
                Av = Section.Area
            Case JalmeTra.clsSection.SectionTypes.I_Plastique
                If axis = "Z" Then Av = Section.tw * Section.h 'Parallel to the web (excluding fillets)
                If axis = "Y" Then Av = 2 * Section.tf * Section.w 'Perpendicular to the web
            Case JalmeTra.clsSection.SectionTypes.H_Plastique
                If axis = "Z" Then Av = Section.tw * Section.h * 2 'Parallel to the web (excluding fillets)
                ' Sums two flange strips of widths w and W2, both with thickness tf. The Z case
                ' doubles the single web area tw h.
                If axis = "Y" Then Av = Section.tf * Section.w + Section.tf * Section.W2 'Perpendicular to the web
            Case JalmeTra.clsSection.SectionTypes.I_Welded
                If axis = "Z" Then Av = Section.tw * Section.h 'Parallel to the web (excluding fillets)
                If axis = "Y" Then Av = 2 * Section.tf * Section.w 'Perpendicular to the web
            ' For a type not listed here, a modal message box interrupts the calculation. After it
            ' is closed, the full area is used and the method carries on.
            Case Else
                Av = Section.Area
                MsgBox("Section type not supported at Shear plastic verification")
        End Select
        ' Av is in m² and Re is in MPa, so × 10^6 gives VplRd in newtons. Example: Av = 0.002 m²,
        ' Re = 355 and gamma = 1.0 give 0.002 × 10^6 × 355 / 1.732 ≈ 409,900 N, printed as 409.9
        ' kN.
        VplRd = Av * 10 ^ 6 * (Material.Re / Math.Sqrt(3)) / DesignCode.SteelGammaMZero
        ' Only the resistance of the requested axis is updated. The other axis keeps whatever
        ' value an earlier call stored.
        If axis = "Y" Then VplyRd = VplRd
        If axis = "Z" Then VplzRd = VplRd
        ' Both plastic ratios are recomputed on every call, but the one for the other axis divides
        ' by that axis's stored resistance. It is only current if that axis has already been
        ' calculated.
        URPlasticShearY = Math.Abs(ShearY) / VplyRd
        URPlasticShearZ = Math.Abs(ShearZ) / VplzRd

        'If Plastic theory is used for shear and for bending stress requirements cross sections 1 and 2 have to satisfy V_Ed / V_PLrd < 0.5 and the entire magnitude of shear may be neglected only if it is less than 50% of shear capacity
        If UsePlasticTheory And (CrossSectionClass = 1 Or CrossSectionClass = 2) Then
            If axis = "Z" Then 'Sy is always taken from TOP to BOT according to EN1993-1-1 (6.18) and DIN 18800 1.1
                ' In the plastic route the final utilisation is |V| / Vpl,Rd. For classes 1 to 4,
                ' the elastic block further down has the opposite condition, so it does not
                ' overwrite this value.
                URShearZ = Math.Abs(ShearZ) / VplRd
                VplzRd = VplRd 'ensure that the LTB and compression elastic verifications are performed properly at 48.50.520
            End If
            If axis = "Y" Then
                URShearY = Math.Abs(ShearY) / VplRd
                VplyRd = VplRd 'ensure that the LTB and compression elastic verifications are performed properly at 48.50.520
            End If
        End If

        Select Case Section.SectionType
            Case JalmeTra.clsSection.SectionTypes.I_section, JalmeTra.clsSection.SectionTypes.H_section, JalmeTra.clsSection.SectionTypes.I_Plastique
            If axis = "Z" Then     'Parallel to the web (excluding fillets)                'Compute at mid level and also at top/bot of Web
                ' The lever arms are measured from mid-height, so the neutral axis is taken at h /
                ' 2. Example: h = 0.3, w = 0.15, tf = 0.01, tw = 0.007 give 0.0015 × 0.145 + 0.14
                ' × 0.007 × 0.07 ≈ 2.861e-4 m³.
                Sy_flange_mid = Section.tf * Section.w * (Section.h * 0.5 - Section.tf * 0.5) + (Section.h / 2 - Section.tf) / 2 * (Section.h / 2 - Section.tf) * Section.tw 'Static moment of half up the web and upper flange
                ' Adds to the flange term the web strip of height ri just under the flange. Its
                ' lever is the average of h/2 - tf and h/2 - tf - ri, which is h/2 - tf - ri/2.
                Sy_web_top = Section.tf * Section.w * (Section.h * 0.5 - Section.tf * 0.5) + (Section.h / 2 - Section.tf + (Section.h / 2 - Section.tf - Section.ri)) / 2 * Section.ri * Section.tw 'Static moment of the radius (which should be included in the static monent of area) above the neutral axis
                Sy_web_bot = Section.tf * Section.w * (Section.h * 0.5 - Section.tf * 0.5) + (Section.h / 2 - Section.tf + (Section.h / 2 - Section.tf - Section.ri)) / 2 * Section.ri * Section.tw 'Static moment of the radius (which should be included in the static monent of area) above the neutral axis
                ' Flange alone, used with the wider cut tw + 2 ri at the flange-to-fillet level.
                Sy_top3 = Section.tf * Section.w * (Section.h * 0.5 - Section.tf * 0.5)  'Static moment of the top flange (INCLUDING the part in the radius)
                Sy_top2 = Section.tf * Section.w * (Section.h * 0.5 - Section.tf * 0.5)  'Static moment of the top flange (INCLUDING the part in the radius)
            End If
                ' Takes the two flange outstands beyond the web and fillet, one from each flange,
                ' hence the factor 2. Each has its centroid midway between tw/2 + ri and w/2,
                ' which is w/4 + tw/4 + ri/2.
                If axis = "Y" Then Sy_flange_mid = 2 * (Section.tf * (Section.w / 2 - Section.tw * 0.5 - Section.ri)) * (Section.w / 4 + Section.tw / 4 + Section.ri / 2)  'Perpendicular to the web
                ' Same outstand measure as above, but starting at the web face and ignoring the
                ' fillet.
                If axis = "Y" Then Sy_flange_mid2 = 2 * Section.tf * (Section.w / 2 - Section.tw * 0.5) * (Section.w / 4 + Section.tw / 4)  'Perpendicular to the web

                ' Worked example: V = 100 kN (1e5 N), Sy = 2e-4 m³, Iy = 5e-5 m⁴ and tw = 0.006 m
                ' give 1e5 × 2e-4 / 3e-7 ≈ 66.7e6 Pa, printed as 66.7 MPa.
                If axis = "Z" Then tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.tw) 'Taken at the top edge of the section at C1 (inc. radius trib. area) *** if radius is taken into account in thickness see: EN1993-1-1:2004+A1:2014 table 6.6
                If axis = "Z" Then tauw_ed_top = ShearZ * Sy_web_top / (Section.Iy * Section.tw) 'Taken at the top edge of the section at C2 (excl. radius trib. area)
                If axis = "Z" Then tauw_Ed_bot = ShearZ * Sy_web_bot / (Section.Iy * Section.tw) 'Taken at the top edge of the web at C3
                ' The bottom point reuses the top-flange moment, so for this group the top and
                ' bottom values are equal in size.
                If axis = "Z" Then tauEd_Bot2 = ShearZ * Sy_top3 / (Section.Iy * (Section.tw + 2 * Section.ri)) 'Taken just above the flange/web fillets (conservative, since it is not at the surface at C7r) *** include flange plus half radius
                If axis = "Z" Then tauEd_Top2 = ShearZ * Sy_top2 / (Section.Iy * (Section.tw + 2 * Section.ri)) 'Taken just above the flange/web fillets (conservative, since it is not at the surface at C7r) *** include flange plus half radius
                ' The cut width is both flange thicknesses (2 tf) because Sy_flange_mid covers one
                ' outstand from each flange.
                If axis = "Y" Then tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.tf * 2) 'Taken at the inner edge of the flange (not in the fillets)
                If axis = "Y" Then tauf_ed_mid = ShearY * Sy_flange_mid2 / (Section.Iz * (Section.tf + Section.ri) * 2) 'Taken at the inner edge of the flange (not in the fillets)
                ' The same moment is spread over the full depth h instead of the flange
                ' thicknesses, which gives a lower stress than the line above.
                If axis = "Y" Then tauf_Ed_mid2 = ShearY * Sy_flange_mid2 / (Section.Iz * Section.h) 'Taken at the inner edge of the flange (not in the fillets)
            Case JalmeTra.clsSection.SectionTypes.I_section_roll, JalmeTra.clsSection.SectionTypes.T_section, JalmeTra.clsSection.SectionTypes.T_section_roll, JalmeTra.clsSection.SectionTypes.I_Welded
                If axis = "Z" Then     'Parallel to the web (excluding fillets)
                    ' For rolled tees the web thickness tw stands in for the flange thickness in
                    ' every lever and area. The other types in this case use tf.
                    If Section.SectionType = JalmeTra.clsSection.SectionTypes.T_section_roll Then
                        Sy_flange_mid = Section.tw * Section.w * (Section.h * 0.5 - Section.tw * 0.5) + (Section.h / 2 - Section.tw) / 2 * (Section.h / 2 - Section.tw) * Section.tw
                        Sy_top3 = Section.tw * Section.w * (Section.h / 2 - Section.tw / 2)
                        Sy_top2 = Section.tw * Section.w * (Section.h / 2 - Section.tw / 2)
                        Sy_web_top = Section.tw * Section.w * (Section.h / 2 - Section.tw / 2) + Section.tw * Section.ri * (Section.h / 2 - Section.tw - Section.ri / 2)
                        Sy_web_bot = Section.tw * Section.w * (Section.h / 2 - Section.tw / 2) + Section.tw * Section.ri * (Section.h / 2 - Section.tw - Section.ri / 2)
                    Else
                        Sy_flange_mid = Section.tf * Section.w * (Section.h * 0.5 - Section.tf * 0.5) + (Section.h / 2 - Section.tf) / 2 * (Section.h / 2 - Section.tf) * Section.tw
                        Sy_top3 = Section.tf * Section.w * (Section.h / 2 - Section.tf / 2)
                        Sy_top2 = Section.tf * Section.w * (Section.h / 2 - Section.tf / 2)
                        Sy_web_top = Section.tf * Section.w * (Section.h / 2 - Section.tf / 2) + Section.tw * Section.ri * (Section.h / 2 - Section.tf - Section.ri / 2)
                        Sy_web_bot = Section.tf * Section.w * (Section.h / 2 - Section.tf / 2) + Section.tw * Section.ri * (Section.h / 2 - Section.tf - Section.ri / 2)
                    End If
                End If
                ' The Y levers are measured from Section.enY, which the report prints as e y-,
                ' rather than from w / 2.
                If axis = "Y" Then 'Perpendicular
                    If Section.SectionType = JalmeTra.clsSection.SectionTypes.T_section_roll Then
                        Sy_flange_mid = (Section.enY - Section.tw * 0.5) * (Section.h * Section.tw) + (Section.enY - Section.tw) * 0.5 * (Section.enY - Section.tw) * Section.tw * 2
                        Sy_flange_2 = Section.tw * Section.h * (Section.enY - Section.tw / 2) + 2 * Section.tw * Section.ri * (Section.enY - Section.tw - Section.ri / 2)
                    Else
                        Sy_flange_mid = (Section.enY - Section.tw * 0.5) * (Section.h * Section.tw) + (Section.enY - Section.tw) * 0.5 * (Section.enY - Section.tw) * Section.tf * 2
                        Sy_flange_2 = Section.tw * Section.h * (Section.enY - Section.tw / 2) + 2 * Section.tf * Section.ri * (Section.enY - Section.tw - Section.ri / 2)
                    End If
                    ' Web strip alone, with no flange or fillet terms. Both tauf_ed_mid and
                    ' tauf_Ed_mid2 use it.
                    Sy_flange_mid2 = Section.tw * Section.h * (Section.enY - Section.tw / 2)
                End If

                ' In this group the fillet cut is tw + ri, one radius, where the I/H group uses tw
                ' + 2 ri. The Top3 and Bot3 points spread the flange moment over the full width w.
                If axis = "Z" Then
                    tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.tw)
                    tauEd_Bot2 = ShearZ * Sy_top3 / (Section.Iy * (Section.tw + Section.ri))
                    tauEd_Bot3 = ShearZ * Sy_top3 / (Section.Iy * Section.w)
                    tauw_ed_top = ShearZ * Sy_web_top / (Section.Iy * Section.tw)
                    tauw_Ed_bot = ShearZ * Sy_web_bot / (Section.Iy * Section.tw)
                    tauEd_Top2 = ShearZ * Sy_top2 / (Section.Iy * (Section.tw + Section.ri))
                    tauEd_Top3 = ShearZ * Sy_top2 / (Section.Iy * Section.w)
                End If
                If axis = "Y" Then     'Perpendicular
                    ' Here the flange divisor is 2 tw for rolled tees and 2 tf for the others,
                    ' matching the thickness used when the moments were built.
                    If Section.SectionType = JalmeTra.clsSection.SectionTypes.T_section_roll Then
                        tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.tw * 2)
                        tauf_Ed_2 = ShearY * Sy_flange_2 / (Section.Iz * Section.tw * 2)
                        tauf_ed_mid = ShearY * Sy_flange_mid2 / (Section.Iz * (Section.tw + Section.ri) * 2)
                    Else
                        tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.tf * 2)
                        tauf_Ed_2 = ShearY * Sy_flange_2 / (Section.Iz * Section.tf * 2)
                        tauf_ed_mid = ShearY * Sy_flange_mid2 / (Section.Iz * (Section.tf + Section.ri) * 2)
                    End If
                    tauf_Ed_mid2 = ShearY * Sy_flange_mid2 / (Section.Iz * Section.h)
                End If
            Case JalmeTra.clsSection.SectionTypes.C_section
                If axis = "Z" Then
                    ' Only the web strip between the neutral axis and the distance epZ (printed as
                    ' e z+) is counted, with its centroid at epZ / 2.
                    Sy_flange_mid = Section.epZ * Section.tw * (Section.epZ * 0.5)
                    ' Because this is 0, tauz_web_top is stored as 0 for channels.
                    Sy_web_top = 0
                    ' The flange below the neutral axis sits at enZ - tf/2. The fillet strip ri tw
                    ' has a lever equal to the average of enZ - tf and enZ - tf - ri.
                    Sy_web_bot = Section.w * Section.tf * (Section.enZ - Section.tf / 2) + Section.ri * Section.tw * (Section.enZ - Section.tf - Section.ri + (Section.enZ - Section.tf)) / 2 'For rolled section there is a small part of ri added to the flange
                End If
                ' A channel has a single flange on each side, so one outstand is taken. Its lever
                ' is (w/2 + tw/2 + ri) × 0.5.
                If axis = "Y" Then Sy_flange_mid = (Section.w / 2 - Section.tw / 2 - Section.ri) * Section.tf * (Section.w / 2 + Section.tw / 2 + Section.ri) * 0.5  'Perpendicular
                If axis = "Y" Then Sy_flange_mid2 = (Section.w / 2 - Section.tw / 2) * Section.tf * (Section.w / 4 + Section.tw / 4)  'Perpendicular

                If axis = "Z" Then tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.tw) 'NOTE: Usually the result will be slightly conservative at actual condition C1 since the local Sy is smaller than taken at C2 (excluding fillet)
                If axis = "Z" Then tauw_ed_top = ShearZ * Sy_web_top / (Section.Iy * Section.tw) ' Zero not to be taken for U-section, enesuring flexural and buckling checks are done properly
                If axis = "Z" Then tauw_Ed_bot = ShearZ * Sy_web_bot / (Section.Iy * Section.tw)  'Do not delete this line, it is necessary to ensure that compression and LTB checks controll properly at around 48.50.610
                ' Divides by a single tf because the Y static moment above covers one outstand.
                If axis = "Y" Then tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.tf)
                If axis = "Y" Then tauf_Ed_mid2 = ShearY * Sy_flange_mid2 / (Section.Iz * Section.h)
                If axis = "Y" Then tauf_ed_mid = ShearY * Sy_flange_mid2 / (Section.Iz * (Section.tf + Section.ri))
            Case JalmeTra.clsSection.SectionTypes.O_section, JalmeTra.clsSection.SectionTypes.tube, JalmeTra.clsSection.SectionTypes.tube_carre_mince
                ' The same Sy, tw w² / 2, is used for both axes. The divisor 2 tw stands for the
                ' two walls cut at the neutral axis.
                Sy_flange_mid = 2 * Section.tw * (Section.w / 2) ^ 2
                'Conservative and simplified since the actual section is not rectangular
                If axis = "Z" Then tauEd = ShearZ * Sy_flange_mid / (Section.Iy * 2 * Section.tw)
                If axis = "Y" Then tauEd = ShearY * Sy_flange_mid / (Section.Iz * 2 * Section.tw)
            Case JalmeTra.clsSection.SectionTypes.Box, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold
                If axis = "Z" Then
                    ' For boxes the Z moment counts only one wall strip of height epZ, and the cut
                    ' width below is a single tw.
                    Sy_flange_mid = Section.tw * Section.epZ * (Section.epZ / 2)
                    Sy_web_top = 0
                    Sy_web_bot = Section.tf * Section.w * (Section.enZ - Section.tf / 2) + Section.tw * Section.ri * (Section.enZ - Section.tf - Section.ri / 2)
                    ' Flange alone at distance enZ. It feeds the fillet point (width tw + ri) and
                    ' the full-width point (width w).
                    Sy_top2 = Section.tf * Section.w * (Section.enZ - Section.tf / 2)
                End If
                If axis = "Y" Then
                    ' The Y counterpart uses the flange strip of length epY and cuts through a
                    ' single tf.
                    Sy_flange_mid = Section.tf * Section.epY * (Section.epY / 2)
                    Sy_flange_mid2 = Section.tw * Section.h * (Section.enY - Section.tw / 2)
                    Sy_flange_2 = Section.tw * Section.h * (Section.enY - Section.tw / 2) + Section.tf * Section.ri * (Section.enY - Section.tw - Section.ri / 2)
                End If

                If axis = "Z" Then
                    tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.tw)
                    tauw_ed_top = ShearZ * Sy_web_top / (Section.Iy * Section.tw)
                    tauw_Ed_bot = ShearZ * Sy_web_bot / (Section.Iy * Section.tw)
                    tauEd_Top2 = ShearZ * Sy_top2 / (Section.Iy * (Section.tw + Section.ri))
                    tauEd_Top3 = ShearZ * Sy_top2 / (Section.Iy * Section.w)
                End If
                If axis = "Y" Then
                    tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.tf)
                    tauf_Ed_mid2 = ShearY * Sy_flange_mid2 / (Section.Iz * Section.h)
                    tauf_ed_mid = ShearY * Sy_flange_mid2 / (Section.Iz * (Section.tf + Section.ri))
                    ' Sy_flange_2 adds a fillet strip tf ri to the web moment, so tauy_left2 is
                    ' slightly larger than the mid2 value taken at the same thickness.
                    tauf_Ed_2 = ShearY * Sy_flange_2 / (Section.Iz * Section.tf)
                End If
            Case JalmeTra.clsSection.SectionTypes.solid_rectangle
                ' Half the rectangle times its centroid distance h / 4. Example: w = 0.1 and h =
                ' 0.2 give Sy = 5e-4 m³. If Iy is w h³ / 12 (6.667e-5 m⁴), then V = 1e5 N gives
                ' 7.5 MPa, which is 1.5 V / A.
                If axis = "Z" Then Sy_flange_mid = Section.w * (Section.h / 2) * (Section.h / 4)
                If axis = "Y" Then Sy_flange_mid = Section.h * (Section.w / 2) * (Section.w / 4)
                If axis = "Z" Then tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.w)
                If axis = "Y" Then tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.h)
            Case JalmeTra.clsSection.SectionTypes.solid_square
                ' Half of a disc of diameter w times its centroid distance 4r / (3π), which
                ' simplifies to 2r³ / 3 with r = w/2. Example: w = 0.1 gives ≈ 8.33e-5 m³. The
                ' same value is used for both axes.
                Sy_flange_mid = Math.PI * (Section.w / 2) ^ 2 * 0.5 * (4 * (Section.w / 2) / (3 * Math.PI))
                If axis = "Z" Then tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.w)
                If axis = "Y" Then tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.w)
            Case JalmeTra.clsSection.SectionTypes.L_section, JalmeTra.clsSection.SectionTypes.L_section_bent, JalmeTra.clsSection.SectionTypes.FL_section, JalmeTra.clsSection.SectionTypes.L_section_inv
                'let's take both flange and web moments of intertia, conservative for the web vert, hor for the web vert and flange hor
                'since the local stress taken at some local point may mith be smaller than at the neutral axis due to the asymetry of the section
                If axis = "Z" Then  'Parallel to the web (excluding fillets)
                    ' The levers are taken from h / 2, not from a computed centroid. The web term
                    ' is doubled and later divided by 2 tw, so the stress equals that of one web
                    ' strip added to half the flange moment.
                    Sy_flange_mid = Section.tf * Section.w * (Section.h / 2 - Section.tf * 0.5) + 2 * Section.tw * (Section.h / 2 - Section.tf) * (Section.h / 2 - Section.tf) * 0.5 'max static moment of area (at the neutral axis)
                    Sy_web_top = Section.tf * Section.w * (Section.h / 2 - Section.tf * 0.5) + 2 * Section.tw * Section.ri * (Section.h / 2 - Section.tf - Section.ri / 2) 'static moment of area taken at the web/flange fillet
                    Sy_web_bot = Section.tf * Section.w * (Section.h / 2 - Section.tf * 0.5) + 2 * Section.tw * Section.ri * (Section.h / 2 - Section.tf - Section.ri / 2) 'static moment of area taken at the web/flange fillet
                End If
                If axis = "Y" Then 'Perpendicular to the web (excluding fillets)
                    ' Mirror of the Z formula with w and h swapped and tf as the cut thickness.
                    ' Sy_flange_2 and Sy_flange_3 are equal, so the left and right stresses match.
                    Sy_flange_mid = Section.tw * Section.h * (Section.w / 2 - Section.tw * 0.5) + 2 * Section.tf * (Section.w / 2 - Section.tw) * (Section.w / 2 - Section.tw) * 0.5 'max static moment of area just beyond the web/flange fillet (include flange thickness minus fillet thickness plus half fillet thickness
                    Sy_flange_2 = Section.tw * Section.h * (Section.w / 2 - Section.tw / 2) + 2 * Section.tf * Section.ri * (Section.w / 2 - Section.tw - Section.ri / 2) 'static moment of area at point C3 taken at the web/flange fillet interface
                    Sy_flange_3 = Section.tw * Section.h * (Section.w / 2 - Section.tw / 2) + 2 * Section.tf * Section.ri * (Section.w / 2 - Section.tw - Section.ri / 2) 'static moment of area at point C3 taken at the web/flange fillet interface
                End If

                If axis = "Z" Then
                    tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.tw * 2) 'neutral axis
                    tauw_ed_top = ShearZ * Sy_web_top / (Section.Iy * Section.tw * 2) 'web/flange fillet
                    tauw_Ed_bot = ShearZ * Sy_web_bot / (Section.Iy * Section.tw * 2) 'web/flange fillet
                End If
                If axis = "Y" Then
                    tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.tf * 2) 'flange/web fillet
                    tauf_Ed_2 = ShearY * Sy_flange_2 / (Section.Iz * Section.tf * 2) 'web/flange fillet
                    tauf_Ed_3 = ShearY * Sy_flange_3 / (Section.Iz * Section.tf * 2) 'flange/web fillet+flange/free flange-interface
                End If

            Case JalmeTra.clsSection.SectionTypes.H_Plastique
                If axis = "Z" Then  'Parallel to the web (excluding fillets)
                    ' The top flange of width w is measured from epZ and the bottom flange of
                    ' width W2 from enZ. This gives different top and bottom web stresses when the
                    ' flanges differ.
                    Sy_flange_mid = Section.tf * Section.w * (Section.epZ - Section.tf * 0.5) + 2 * Section.tw * (Section.epZ - Section.tf) * (Section.epZ - Section.tf) * 0.5
                    Sy_web_top = Section.tf * Section.w * (Section.epZ - Section.tf * 0.5)
                    Sy_web_bot = Section.tf * Section.W2 * (Section.enZ - Section.tf * 0.5)
                End If

                If axis = "Y" Then  'Perpendicular to the web (excluding fillets)
                    ' Combines half of each flange (w and W2) at a quarter-width lever with the
                    ' web panel between the flanges, placed at w/2 - g - tw/2. Here g sets the web
                    ' position.
                    Sy_flange_mid = Section.w / 2 * Section.tf * Section.w / 4 + Section.W2 / 2 * Section.tf * Section.W2 / 4 + Section.tw * (Section.h - 2 * Section.tf) * (Section.w / 2 - Section.g - Section.tw * 0.5)
                    Sy_flange_2 = Section.g * Section.tf * (Section.w / 2 - Section.g / 2) + (Section.W2 / 2 - (Section.w - Section.g)) * Section.tf * (Section.W2 / 2 + (Section.w / 2 - Section.g)) / 2 + Section.h * Section.tw * (Section.w / 2 - Section.g - Section.tw / 2)
                    Sy_flange_3 = Section.g * Section.tf * (Section.w / 2 - Section.g / 2) + (Section.W2 / 2 - (Section.w - Section.g)) * Section.tf * (Section.W2 / 2 + (Section.w / 2 - Section.g)) / 2 + Section.h * Section.tw * (Section.w / 2 - Section.g - Section.tw / 2)
                    ' Same flange terms as Sy_flange_2 without the web panel. It is used both over
                    ' 2 tf and over h.
                    Sy_flange_mid2 = Section.g * Section.tf * (Section.w / 2 - Section.g / 2) + (Section.W2 / 2 - (Section.w - Section.g)) * Section.tf * (Section.W2 / 2 + (Section.w / 2 - Section.g)) / 2
                End If

                If axis = "Z" Then
                    tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.tw * 2) 'neutral axis
                    tauw_ed_top = ShearZ * Sy_web_top / (Section.Iy * Section.tw * 2) 'web/flange fillet
                    tauw_Ed_bot = ShearZ * Sy_web_bot / (Section.Iy * Section.tw * 2) 'web/flange fillet
                End If
                If axis = "Y" Then
                    tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.tf * 2) 'neutral axis
                    tauf_Ed_2 = ShearY * Sy_flange_2 / (Section.Iz * Section.tf * 2) 'web/flange fillet
                    tauf_Ed_3 = ShearY * Sy_flange_3 / (Section.Iz * Section.tf * 2) 'web/flange fillet
                    tauf_ed_mid = ShearY * Sy_flange_mid2 / (Section.Iz * Section.tf * 2) 'web/flange fillet
                    tauf_Ed_mid2 = ShearY * Sy_flange_mid2 / (Section.Iz * Section.h) 'web/flange fillet
                End If

            Case Else
                ' The Z stress is built from A/2 times h/4 and the Y stress from A/2 times
                ' w/4.
                If axis = "Z" Then Sy_flange_mid = Section.Area / 2 * (Section.h / 4)
                If axis = "Y" Then Sy_flange_mid = Section.Area / 2 * (Section.w / 4)
                ' The cut widths default to tw and tf. For any type that reaches here, the earlier
                ' message box has already appeared, so an unsupported type produces two message
                ' boxes per call.
                If axis = "Z" Then tauEd = ShearZ * Sy_flange_mid / (Section.Iy * Section.tw)
                If axis = "Y" Then tauEd = ShearY * Sy_flange_mid / (Section.Iz * Section.tf)
                MsgBox("Section type not supported at Shear elastic verification")
        End Select

        ' Publishes the point stresses for other checks. Points this section type never set go out
        ' as 0; for example, a solid rectangle about Z gives only a non-zero tauz_web_mid.
        If axis = "Z" Then
            tauz_top2 = tauEd_Top2
            tauz_top3 = tauEd_Top3
            tauz_web_top = tauw_ed_top
            tauz_web_mid = tauEd
            tauz_web_bot = tauw_Ed_bot
            tauz_bot2 = tauEd_Bot2
            tauz_bot3 = tauEd_Bot3
        End If
        ' tauy_right2 comes from tauf_Ed_3, which only the angle group and H_Plastique compute.
        ' For other types it is 0.
        If axis = "Y" Then
            tauy_mid = tauEd
            tauy_web_mid = tauf_ed_mid
            tauy_web_mid2 = tauf_Ed_mid2
            tauy_left2 = tauf_Ed_2
            tauy_right2 = tauf_Ed_3
        End If

        'Calculate Interaction shear ratio UR (without plastic theory)
        If UsePlasticTheory = False Or (CrossSectionClass = 3 Or CrossSectionClass = 4) Then
            ' Only the mid-level stress tauEd enters the elastic ratio; the other point stresses
            ' are only stored. Example: 100 MPa (1e8 Pa) against 355e6 / 1.732 ≈ 204.96e6 Pa gives
            ' 0.49.
            If axis = "Z" Then URShearZ = Math.Abs(tauEd) / (Material.Re * 10 ^ 6 / (Math.Sqrt(3) * DesignCode.SteelGammaMZero))
            If axis = "Y" Then URShearY = Math.Abs(tauEd) / (Material.Re * 10 ^ 6 / (Math.Sqrt(3) * DesignCode.SteelGammaMZero))
        End If

        'Print
        If PrintReport = True Then
            ' Headings and right-hand reference texts are looked up by number in LDB, so the
            ' wording follows the selected language table.
            If axis = "Y" Then WriteToReport("<h3>" + LDB.GiveLine(70) + "</h3><br/>")
            If axis = "Z" Then WriteToReport("<h3>" + LDB.GiveLine(71) + "</h3><br/>")
            ' Opens a two-column table: the left cell holds the formula and value, the right cell
            ' the reference text. The table is closed after the chosen route's rows.
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            ' Forces are in newtons and are shown signed in kN with one decimal. String.Format
            ' uses the current culture's decimal separator.
            If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> = " & String.Format("{0:0.0}", ShearY / 1000) & " kN<td align='right'>" & LDB.GiveLine(72) & "</td></tr>")
            If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> = " & String.Format("{0:0.0}", ShearZ / 1000) & " kN<td align='right'>" & LDB.GiveLine(72) & "</td></tr>")
            ' Dimensions are stored in metres and shown in millimetres (× 1000).
            WriteToReport("<tr><td height='" & LineHeight & "'>w = " & String.Format("{0:0.0}", Section.w * 1000) & " mm<td align='right'>" & LDB.GiveLine(84) & "</td></tr>") 'EN1993-1-1
            WriteToReport("<tr><td height='" & LineHeight & "'>h = " & String.Format("{0:0.0}", Section.h * 1000) & " mm<td align='right'>" & LDB.GiveLine(85) & "</td></tr>") 'EN1993-1-1
            WriteToReport("<tr><td height='" & LineHeight & "'>t<sub>f</sub> = " & String.Format("{0:0.0}", Section.tf * 1000) & " mm<td align='right'>" & LDB.GiveLine(86) & "</td></tr>") 'EN1993-1-1
            WriteToReport("<tr><td height='" & LineHeight & "'>t<sub>w</sub> = " & String.Format("{0:0.0}", Section.tw * 1000) & " mm<td align='right'>" & LDB.GiveLine(87) & "</td></tr>") 'EN1993-1-1
            WriteToReport("<tr><td height='" & LineHeight & "'>r<sub>i</sub> = " & String.Format("{0:0.0}", Section.ri * 1000) & " mm<td align='right'>" & LDB.GiveLine(90) & "</td></tr>") 'EN1993-1-1
            WriteToReport("<tr><td height='" & LineHeight & "'>r<sub>o</sub> = " & String.Format("{0:0.0}", Section.ro * 1000) & " mm<td align='right'>" & LDB.GiveLine(91) & "</td></tr>") 'EN1993-1-1
            ' gamma M0 is printed as stored, next to the national annex setting of the design
            ' code.
            WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M0</sub> = " & DesignCode.SteelGammaMZero & "<td align='right'>EN 1993-1-1 6.1 " & DesignCode.NationalAnnex.ToString & "</td></tr>")

            'Use (6.18) EN1993-1-1 only if the sections are in class 1 or 2 and the Plastic method is used
            If UsePlasticTheory And (CrossSectionClass = 1 Or CrossSectionClass = 2) Then
                ' These rows have the same condition as the plastic ratio above. Each type repeats
                ' its Av formula as text, with the value converted from m² to mm² by × 10^6.
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(74) & "<td align='right'>EN 1993-1-1 / (6.18)</td></tr>")
                Select Case Section.SectionType
                    Case JalmeTra.clsSection.SectionTypes.I_section, JalmeTra.clsSection.SectionTypes.H_section
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> - 2w t<sub>f</sub> + (t<sub>w</sub> + 2r<sub>i</sub>) t<sub>f</sub> = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> - h t<sub>w</sub> + (t<sub>f</sub> t<sub>w</sub>2) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.I_section_roll
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> - 2w t<sub>f</sub> + (t<sub>w</sub> + r<sub>i</sub>)t<sub>f</sub> = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> - - h t<sub>w</sub> + (t<sub>f</sub> t<sub>w</sub>2) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.C_section
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = 0.9(A<sub>x</sub> - w t<sub>f</sub>) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> - (h * t<sub>w</sub>) + (t<sub>f</sub> * t<sub>w</sub>) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.T_section, JalmeTra.clsSection.SectionTypes.T_section_roll
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = 1.0 (h t<sub>w</sub>) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> - (h t<sub>w</sub>) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.L_section, JalmeTra.clsSection.SectionTypes.L_section_bent, JalmeTra.clsSection.SectionTypes.FL_section, JalmeTra.clsSection.SectionTypes.L_section_inv
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> h / (w + h) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> w / (w + h) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.O_section, JalmeTra.clsSection.SectionTypes.tube, JalmeTra.clsSection.SectionTypes.tube_carre_mince
                        WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = 2A<sub>x</sub> / &pi; = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.Box, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> - (w t<sub>f</sub>) + (t<sub>w</sub> t<sub>f</sub>) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> - (h t<sub>w</sub>) + (t<sub>w</sub> t<sub>f</sub>) = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.I_Plastique
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = t<sub>w</sub> h = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = 2 t<sub>f</sub> w = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.H_Plastique
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = 2 t<sub>w</sub> h = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = t<sub>f</sub> w + t<sub>f</sub> w2  = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.I_Welded
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = t<sub>w</sub> h = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = 2 t<sub>f</sub> w = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.solid_rectangle, JalmeTra.clsSection.SectionTypes.solid_square
                        WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>v</sub> = A<sub>x</sub> = " & String.Format("{0:0.0}", Av * 10 ^ 6) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(89) & "</td></tr>") 'EN1993-1-1
                    Case Else
                        Av = Section.Area 'Important: Only for non-conservative calculation omitted at cross-section verification
                End Select

                ' VplRd is the local value from this call, in newtons shown as kN.
                WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>pl,Rd</sub> = A<sub>v</sub> (f<sub>y</sub> / &radic;3) / &gamma;<sub>M0</sub> = " & String.Format("{0:0.0}", VplRd / 1000) & " kN<td align='right'>EN 1993-1-1 / (6.18)</td></tr>") 'EN1993-1-1
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(93) & "</h3><td align='right'></td></tr>") 'EN1993-1-1
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                ' Shows the plastic ratio set earlier in this call for the requested axis.
                If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> / V<sub>pl,Rd</sub> = " & String.Format("{0:0.00}", URShearY) & "<td align='right'>EN 1993-1-1 / (6.17)</td></tr>") 'EN1993-1-1
                If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>V<sub>Ed</sub> / V<sub>pl,Rd</sub> = " & String.Format("{0:0.00}", URShearZ) & "<td align='right'>EN 1993-1-1 / (6.17)</td></tr>") 'EN1993-1-1
            End If

            'Use (6.19) EN1993-1-1 only if the sections are in class 3 or 4 and/or the elastic method is used
            If UsePlasticTheory = False Or (CrossSectionClass = 3 Or CrossSectionClass = 4) Then
                ' The elastic rows print S in m³ with seven or eight decimals and tau in MPa (Pa /
                ' 10^6). The formula text matches the divisor each case used above.
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(75) & "<td align='right'>EN 1993-1-1 / (6.19)</td></tr>")
                Select Case Section.SectionType
                    Case JalmeTra.clsSection.SectionTypes.I_section, JalmeTra.clsSection.SectionTypes.H_section, JalmeTra.clsSection.SectionTypes.I_Plastique
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = t<sub>f</sub> w (h / 2 - t<sub>f</sub> / 2) + (h / 2 - t<sub>f</sub>) t<sub>w</sub> (h / 2 - t<sub>f</sub>) / 2 = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = 2 t<sub>f</sub> (w / 2 - t<sub>w</sub> / 2 - r<sub>i</sub>) (w / 2 + t<sub>w</sub> / 2 + r<sub>i</sub>) / 2= " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>z</sub> 2t<sub>f</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.I_section_roll, JalmeTra.clsSection.SectionTypes.T_section, JalmeTra.clsSection.SectionTypes.I_Welded
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = t<sub>w</sub> w (h / 2 - t<sub>f</sub> / 2) + (h / 2 - t<sub>f</sub>) t<sub>w</sub> (h / 2 - t<sub>f</sub>) / 2 = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = h t<sub>w</sub> (e<sub>y-</sub> - t<sub>w</sub> / 2) + 2 (e<sub>y-</sub> - t<sub>w</sub>) t<sub>f</sub> (e<sub>y-</sub> - t<sub>w</sub>) / 2 = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (2 I<sub>z</sub> t<sub>f</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.T_section_roll
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = t<sub>w</sub> w (h / 2 - t<sub>w</sub> / 2) + (h / 2 - t<sub>w</sub>) t<sub>w</sub> (h / 2 - t<sub>w</sub>) / 2 = " & String.Format("{0:0.00000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = h t<sub>w</sub> (e<sub>y-</sub> - t<sub>w</sub> / 2) + 2 (e<sub>y-</sub> - t<sub>w</sub>) t<sub>w</sub> (e<sub>y-</sub> - t<sub>w</sub>) / 2 = " & String.Format("{0:0.00000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (2 I<sub>z</sub> t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.C_section
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = e<sub>z+</sub> t<sub>w</sub> e<sub>z+</sub> / 2 = " & String.Format("{0:0.00000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = (w / 2 - t<sub>w</sub> - r<sub>i</sub>) t<sub>f</sub> (w / 2  + t<sub>w</sub> + r<sub>i</sub>) / 2 = " & String.Format("{0:0.00000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>z</sub> t<sub>f</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.tube, JalmeTra.clsSection.SectionTypes.O_section, JalmeTra.clsSection.SectionTypes.tube_carre_mince
                        ' The S row is written for either axis because the tube moment does not
                        ' depend on the axis.
                        WriteToReport("<tr><td height='" & LineHeight & "'>S = 2 t<sub>w</sub> (w / 2) <sup>2</sup> = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (2 I<sub>y</sub> t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (2 I<sub>z</sub> t<sub>f</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.Box, JalmeTra.clsSection.SectionTypes.RHSCold, JalmeTra.clsSection.SectionTypes.SHSCold
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = t<sub>w</sub> e<sub>z+</sub> (e<sub>z+</sub> / 2) = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = t<sub>f</sub> e<sub>y+</sub> (e<sub>y+</sub> / 2) = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>z</sub> t<sub>f</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.solid_rectangle
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = w (h / 2) (h / 4) = " & String.Format("{0:0.00000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = h (w / 2) (w / 4) = " & String.Format("{0:0.00000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> w) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>z</sub> h) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.solid_square
                        WriteToReport("<tr><td height='" & LineHeight & "'>S = &pi;(w / 2) ^ 2 0.5(4(w / 2) / (3&pi;)) = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> w) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>z</sub> h) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.L_section, JalmeTra.clsSection.SectionTypes.L_section_bent, JalmeTra.clsSection.SectionTypes.FL_section, JalmeTra.clsSection.SectionTypes.L_section_inv
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = t<sub>f</sub> w (h / 2 - t<sub>f</sub> / 2) + 2t<sub>w</sub> (h / 2 - t<sub>f</sub>) (h / 2 - t<sub>f</sub>) / 2 = " & String.Format("{0:0.00000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = t<sub>w</sub> h (w / 2 - t<sub>w</sub> / 2) + 2t<sub>f</sub> (w / 2 - t<sub>w</sub>) (w / 2 - t<sub>w</sub>) / 2 = " & String.Format("{0:0.00000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> 2t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>z</sub> 2t<sub>f</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case JalmeTra.clsSection.SectionTypes.H_Plastique
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = t<sub>f</sub> w (e<sub>z+</sub> - t<sub>f</sub> / 2) + 2 t<sub>w</sub> (e<sub>z+</sub> - t<sub>f</sub>) (e<sub>z+</sub> - t<sub>f</sub>) / 2 = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        ' For this type the long Y formula and its value are split over two table
                        ' rows.
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = (w / 2)  t<sub>f</sub> (w / 4) + (w<sub>2</sub> / 2) t<sub>f</sub> (w<sub>2</sub> / 4) + t<sub>w</sub> (h - 2t<sub>f</sub>) (w / 2 - g - t<sub>w</sub> / 2) <td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'> = " & String.Format("{0:0.0000000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> 2t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>z</sub> 2t<sub>f</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                    Case Else
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = (A<sub>x</sub> / 2) (h / 4) = " & String.Format("{0:0.00000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>S = (A<sub>x</sub> / 2) (w / 4) = " & String.Format("{0:0.00000}", Sy_flange_mid) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(154) & "</td></tr>") 'EN1993-1-1
                        If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>y</sub> t<sub>w</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                        If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> = V<sub>Ed</sub> S / (I<sub>z</sub> t<sub>f</sub>) = " & String.Format("{0:0.0}", tauEd / 10 ^ 6) & " MPa<td align='right'>EN 1993-1-1 / (6.20)</td></tr>") 'EN1993-1-1
                End Select
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(94) & "</h3><td align='right'></td></tr>") 'EN1993-1-1
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                ' Shows the elastic ratio computed from |tauEd| above.
                If axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> / (f<sub>y</sub> / (&radic;3 &gamma;<sub>M0</sub>)) = " & String.Format("{0:0.00}", URShearY) & "<td align='right'>EN 1993-1-1 / (6.19)</td></tr>") 'EN1993-1-1
                If axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&tau;<sub>Ed</sub> / (f<sub>y</sub> / (&radic;3 &gamma;<sub>M0</sub>)) = " & String.Format("{0:0.00}", URShearZ) & "<td align='right'>EN 1993-1-1 / (6.19)</td></tr>") 'EN1993-1-1
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            ' The table is closed before the pass/fail bar, so the bar sits below it.
            WriteToReport("</table>")
            If axis = "Y" Then
                ' The check fails only when the ratio is above 1, so a ratio of exactly 1.00 is
                ' reported as passing. The same text lookups frame the national annex name in both
                ' outcomes.
                If URShearY > 1 Then PrintVerificationBar(False, LDB.GiveLine(77) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(79)) 'EN1993-1-1
                If URShearY <= 1 Then PrintVerificationBar(True, LDB.GiveLine(78) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(79)) 'EN1993-1-1
            End If
            If axis = "Z" Then
                If URShearZ > 1 Then PrintVerificationBar(False, LDB.GiveLine(77) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(79)) 'EN1993-1-1
                If URShearZ <= 1 Then PrintVerificationBar(True, LDB.GiveLine(78) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(79)) 'EN1993-1-1
            End If
        End If
    End Sub
#End Region


End Class
