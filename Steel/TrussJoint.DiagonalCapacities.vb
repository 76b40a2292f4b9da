Imports System.Math
Imports Jigi2DGeometry
Imports ZenneVan.clsMath
Imports ZenneVan.clsInterpolation
Imports JigiFileIO
Imports JalmeTra.general
Imports JalmeTra.DatabaseConnection
Imports JalmeTra

Partial Public Class TrussJoint
#Region "Calculation of the diagonal member capacities"
    ''' <summary>
    ''' Checks one member of the joint for one load combination, ElementNumber 1 to 4, and keeps the
    ''' worst ratios in the URxxxN fields and UR. Lengths are in metres, yields in MPa (scaled by
    ''' 1e6 to Pa), forces in N and moments in Nm. The report divides these back to kN, kNm, MPa and
    ''' mm.
    ''' </summary>
    Private Sub CalculateDiagonalCapacities(ByVal ElementNumber As Integer, ByVal CombinationNumber As Integer)
        ' The Br locals hold the member picked by ElementNumber. The Select Case below copies them
        ' from that member's numbered fields, so every later formula reads BrN, Brb, Brh and the
        ' rest without branching on the element again. BrM is loaded from the Mn field and BrMi
        ' from the Mnop field. The ratios treat BrM as the in-plane moment and BrMi as the
        ' out-of-plane one. For an element outside 1 to 4 they keep their default 0.
        Dim BrN, BrM, BrMi, Brtheta, Brb, Brh, Brt, Brfy As Double
        ' sigmaNpertinent is held in Pa. It feeds n and is also printed in the report after
        ' division by 1e6, so a change to its units would change both n and the printed chord
        ' stress.
        Dim sigmaNpertinent As Double
        ' The partial safety factor for joints, taken from the active design code.
        Dim gammaM5 As Double = oDesignCode.SteelGammaMFive
        ' n has no cap, so a chord whose stress exceeds its design yield gives n above 1. Its only
        ' uses are building kn and being printed.
        Dim n As Double
        ' Both arms of the N0 test below assign kn, so this start value is always overwritten. kn
        ' multiplies the chord face axial and moment resistances and NprSB. MiprSB, MoprSB, NprV,
        ' brace failure, punching, chord shear and Np0Rk do not use it, so kn changes only some of
        ' the ratios.
        Dim kn As Double = 1.0
        ' beff is in metres, like Brb. It enters the brace failure axial resistance twice for T, X
        ' and Y joints, once beside Brb for gapped joints, and once beside Brk for overlaps below
        ' 80 %. When it is below Brb it also shrinks both brace failure moment resistances.
        Dim beff As Double
        ' bep is used only by punching shear. The T, X and Y perimeter counts it twice, and the
        ' gapped K, KT and N perimeter counts it once next to Brb. An overlapped K, KT or N member
        ' forms no punching ratio, so bep has no effect there.
        Dim bep As Double
        ' eta enters MiprFF and the single-brace face formula, while the gap face formula uses the
        ' four widths instead. MiprFF has a 1 / (2 eta) term, so Brh must be non-zero.
        Dim eta As Double
        ' Axial resistances are in N. NprFF, NprSB, NprV and NprSW are computed on every call.
        ' NprBF, NprPunch, NprCS and Np0Rk are set only inside the T/X/Y or K/KT/N branches, so
        ' any other joint type leaves them at 0.0.
        Dim NprFF As Double = 0.0
        Dim NprSW As Double = 0.0
        Dim NprSB As Double = 0.0
        Dim NprV As Double = 0.0
        Dim NprBF As Double = 0.0
        Dim NprPunch As Double = 0.0
        Dim NprCS As Double = 0.0
        ' Np0Rk depends on the brace force through shearRatio. The same chord therefore gets a
        ' different axial resistance when each member is checked, and maxCSUR can differ between
        ' members for one combination even though N0 is the same.
        Dim Np0Rk As Double = 0.0
        ' The moment resistances are in Nm. They and their six ratios are formed once, before any
        ' joint-type branch, so every branch reuses the same moment terms and only the axial
        ' resistances differ between paths.
        Dim MiprFF As Double = 0.0
        Dim MiprSB As Double = 0.0
        Dim MiprBF As Double = 0.0
        Dim MoprFF As Double = 0.0
        Dim MoprSB As Double = 0.0
        Dim MoprBF As Double = 0.0
        ' fyk is kept in MPa and scaled by 1e6 only where it enters MiprSB and MoprSB.
        Dim fyk As Double
        ' MiprBF and MoprBF subtract products of metre lengths from these moduli and multiply by a
        ' yield in Pa to get Nm, so the section objects have to supply them in m³.
        Dim WplBrip, WplBrop As Double
        ' Any ratio a branch does not compute stays 0 and so cannot raise a stored maximum.
        Dim maxFFUR As Double = 0.0
        ' The face, brace failure and side wall ratios end as an axial ratio plus the two moment
        ' ratios of that mode. The punching, chord shear and chord axial ratios have no moment
        ' terms.
        Dim maxBFUR As Double = 0.0
        Dim maxPUUR As Double = 0.0
        Dim maxVUR As Double = 0.0
        Dim maxCSUR As Double = 0.0
        Dim maxSBUR As Double = 0.0
        ' -1 means no check has run yet. A joint type that matches neither the T/X/Y branch nor
        ' the K/KT/N branch leaves it at -1. It then never beats a stored URElementN or UR, while
        ' the other ratios stay 0.
        Dim MaxBrUR As Double = -1.0
        ' The moment ratios are grouped by mode: FF for chord face, SB for side wall and BF for
        ' brace failure. Each mode has an in-plane (Mip) and an out-of-plane (Mop) ratio. Each sum
        ' below adds the pair of its own mode and never mixes modes.
        Dim MipFFUR As Double = 0.0
        Dim MipSBUR As Double = 0.0
        Dim MipBFUR As Double = 0.0
        Dim MopFFUR As Double = 0.0
        Dim MopSBUR As Double = 0.0
        Dim MopBFUR As Double = 0.0
        ' bolBrBuckling is read only in the gapped K, KT and N branch and its report section.
        ' There it picks the face formula and decides whether the side wall ratio has an axial
        ' term. The T, X, Y and overlap paths and their report sections ignore it.
        Dim bolBrBuckling As Boolean
        ' fb is a stress in Pa that scales NprSB directly. The report rows divide it by 1e6 and
        ' print it as whole MPa.
        Dim fb As Double = 0.0
        ' lambdaBar, alphaBrFF, maxBrFF and gamma are set only when BrN < 0. For a brace in
        ' tension they keep their default 0, and every report section prints them only under the
        ' same BrN < 0 test.
        Dim lambdaBar, alphaBrFF, maxBrFF, gamma As Double
        ' VeffB is loaded from an h field and HeffB from a b field of the paired member. The gap
        ' sum Brb + HeffB + Brh + VeffB therefore adds the b and h values of both members. Brk
        ' reads HeffB, toutstanding and fyOutstanding.
        Dim VeffB, HeffB, fyOutstanding, toutstanding As Double
        Dim bendingIn0, bendingInEcc0, bendingOut0 As Double
        ' chordA = b0 / (2 t0) is printed as gamma in the report. b0 = 0.2 and t0 = 0.01 give 10,
        ' so sqrt(chordA) = 3.162 in the gap formula.
        Dim chordA As Double = b0 / (2 * t0)
        ' Brk is set only in the overlap path and stays 0 elsewhere. Only the overlap report
        ' prints it.
        Dim Brk As Double
        ' BBar0Ratio is read only by the report, as the subscript of the paired brace. It has no
        ' effect on any resistance.
        Dim BBar0Ratio As Integer
        ' Every case sets this again, so True only lasts for an element number outside 1 to 4.
        Dim bolRectBr As Boolean = True
        ' Both arms of the chord angle test assign bendingMaxChord, so the 0.0 start never
        ' survives.
        Dim bendingMaxChord As Double = 0.0
        ' AvShear is in m² and feeds NprV, NprCS and Np0Rk, so the gap term changes all three
        ' together. alphaGap keeps its default 0 whenever the gapped shear condition below is not
        ' met.
        Dim alphaGap, AvShear As Double
        ' Nbr, MipBr and MopBr are the forces the face and side wall checks are measured with.
        ' MipBr and MopBr also feed the brace failure moment ratios. For g of 0 or more they copy
        ' this member's own values. A negative g swaps in the four-member sums whatever the joint
        ' type, so a T, X or Y member with negative g also gets summed moments in its moment
        ' ratios.
        Dim Nbr, MipBr, MopBr As Double

        ' The chord's angle chooses which section axis takes its bending. Below 45 degrees it uses
        ' height and Iy, otherwise width and Iz. The result is the extreme fibre stress M*c/I in
        ' Pa, already divided by gammaM5.
        If alfa0Deg < 45 Then
            ' M0 is used with its sign; only the axial part below is wrapped in Abs. Example: M0 =
            ' 20000 Nm, h = 0.2 m, Iy = 4e-5 m⁴ and gammaM5 = 1 give 20000 * 0.1 / 4e-5 = 50e6 Pa,
            ' which adds 50 MPa to N0 / A.
            bendingMaxChord = M0 * Chord.Section.h * 0.5 / Chord.Section.Iy / gammaM5
        Else
            ' At exactly 45 degrees this branch is taken, so the lever arm is half the section
            ' width and the inertia is Iz.
            bendingMaxChord = M0 * Chord.Section.w * 0.5 / Chord.Section.Iz / gammaM5
        End If

        ' Abs makes tension and compression raise the chord stress alike. The bending stress
        ' always adds on top.
        sigmaNpertinent = Abs(N0 / Chord.Section.Area) + bendingMaxChord
        ' Both stresses are in Pa. 200 MPa on fy0 = 355 with gammaM5 = 1.0 gives n = 0.563.
        n = sigmaNpertinent / (fy0 * 1000000.0) / gammaM5

        ' The chord stress factor applies only to a compressed chord (N0 < 0) and is capped at 1.0
        ' with no lower limit. n = 0.563 and Beta = 0.6 give 1.3 - 0.375 = 0.925. Beta must be
        ' non-zero on this path.
        If N0 < 0 Then
            ' kn falls as n rises. With Beta = 0.6, 1.3 - 0.4n / 0.6 reaches 1.0 at n = 0.45. The
            ' cap below holds kn at 1.0 up to that stress ratio, and kn drops only beyond it.
            kn = 1.3 - 0.4 * n / Beta
            ' The cap comes after the formula, so a lightly stressed compressed chord never gains
            ' resistance from kn.
            If kn > 1.0 Then kn = 1.0
        Else
            ' A chord in tension and one with N0 = 0 both land here and get kn = 1.0 whatever n
            ' is.
            kn = 1.0
        End If

        ' Only 1 to 4 are handled. Any other number leaves the brace values at zero.
        Select Case ElementNumber
            ' Each case copies one member's scalar fields and tube flag, picks its plastic moduli
            ' by that member's Alfa angle, and copies its buckling flag. Members 1 and 2 read
            ' Diagonal1 and Diagonal2, and members 3 and 4 read VerticalUpper and VerticalLower.
            ' The Section of that object is dereferenced, so the object has to exist when its case
            ' runs.
            Case 1
                BrN = N1
                BrM = M1
                BrMi = M1op
                ' Brtheta goes straight into Math.Sin, which takes radians, while the Alfa1Deg
                ' test below compares with 45 in degrees. A theta stored in degrees would give
                ' wrong sines without raising any error.
                Brtheta = theta1
                Brb = b1
                Brh = h1
                Brt = t1
                Brfy = fy1
                ' When the tube flag is False, every axial resistance that has two forms (face,
                ' side wall, brace failure, punching) takes the pi/4 = 0.785 multiple, and
                ' alphaGap is forced to 0. The moment resistances, NprV, NprCS and Np0Rk have no
                ' circular form.
                bolRectBr = RectangularTube1

                ' A diagonal below 45 degrees takes its in-plane moment about Y and its
                ' out-of-plane moment about Z. At 45 degrees and above the two swap.
                If Alfa1Deg < 45 Then
                    ' Example: Alfa1Deg = 30 takes WplY as the in-plane modulus and WplZ as the
                    ' out-of-plane one, and Alfa1Deg = 60 swaps them. At exactly 45 the swapped
                    ' pair is used.
                    WplBrip = Diagonal1.Section.WplY
                    WplBrop = Diagonal1.Section.WplZ
                Else
                    WplBrip = Diagonal1.Section.WplZ
                    WplBrop = Diagonal1.Section.WplY
                End If
                bolBrBuckling = Buckling1
            ' Case 2 repeats the pattern of case 1 with the number-2 fields, Alfa2Deg, Diagonal2
            ' and Buckling2.
            Case 2
                BrN = N2
                BrM = M2
                BrMi = M2op
                Brtheta = theta2
                Brb = b2
                Brh = h2
                Brt = t2
                Brfy = fy2
                bolRectBr = RectangularTube2

                If Alfa2Deg < 45 Then
                    WplBrip = Diagonal2.Section.WplY
                    WplBrop = Diagonal2.Section.WplZ
                Else
                    WplBrip = Diagonal2.Section.WplZ
                    WplBrop = Diagonal2.Section.WplY
                End If
                bolBrBuckling = Buckling2
            ' Case 3 fills the same locals from the number-3 fields, Alfa3Deg and Buckling3.
            Case 3
                BrN = N3
                BrM = M3
                BrMi = M3op
                Brtheta = theta3
                Brb = b3
                Brh = h3
                Brt = t3
                Brfy = fy3
                bolRectBr = RectangularTube3

                ' Members 3 and 4 take their sections from VerticalUpper and VerticalLower, but
                ' they follow the same 45 degree axis rule.
                If Alfa3Deg < 45 Then
                    WplBrip = VerticalUpper.Section.WplY
                    WplBrop = VerticalUpper.Section.WplZ
                Else
                    WplBrip = VerticalUpper.Section.WplZ
                    WplBrop = VerticalUpper.Section.WplY
                End If
                bolBrBuckling = Buckling3
            ' Case 4 fills the locals from the number-4 fields. No pairing block below handles
            ' member 4, so its paired values stay 0.
            Case 4
                BrN = N4
                BrM = M4
                BrMi = M4op
                Brtheta = theta4
                Brb = b4
                Brh = h4
                Brt = t4
                Brfy = fy4
                bolRectBr = RectangularTube4

                If Alfa4Deg < 45 Then
                    WplBrip = VerticalLower.Section.WplY
                    WplBrop = VerticalLower.Section.WplZ
                Else
                    WplBrip = VerticalLower.Section.WplZ
                    WplBrop = VerticalLower.Section.WplY
                End If
                ' Visual Basic identifiers are case-insensitive, so the lower-case spelling here
                ' does not change which member is read.
                bolBrBuckling = buckling4
        End Select

        ' The other brace of the pair feeds the gap formula (VeffB, HeffB) and the overlap width
        ' Brk. Element 1 pairs with member 3 when VerticalUpper exists, otherwise with member 2.
        ' Element 4 sets none of these, so they stay zero for it.
        If ElementNumber = 1 Then
            'Find the outstanding branch
            If Not VerticalUpper Is Nothing Then
                ' With an upper vertical present, elements 1 and 2 both pair with member 3, so the
                ' two diagonals see the same paired sizes in the gap and overlap formulas.
                VeffB = h3
                HeffB = b3
                fyOutstanding = fy3
                toutstanding = t3
                bendingIn0 = N3
                bendingInEcc0 = M3
                bendingOut0 = M3op
                BBar0Ratio = 3
            Else
                ' Without an upper vertical, members 1 and 2 pair with each other, and BBar0Ratio
                ' names the other diagonal for the report.
                VeffB = h2
                HeffB = b2
                fyOutstanding = fy2
                toutstanding = t2
                bendingIn0 = N2
                ' bendingIn0, bendingInEcc0 and bendingOut0 copy the paired brace's forces, but
                ' nothing below reads them.
                bendingInEcc0 = M2
                bendingOut0 = M2op
                ' BBar0Ratio records which member supplied the paired values, for report
                ' subscripts only.
                BBar0Ratio = 2
            End If
        End If
        ' Element 2 pairs with member 3 when VerticalUpper exists, otherwise with member 1.
        If ElementNumber = 2 Then
            'Find the outstanding branch
            If Not VerticalUpper Is Nothing Then
                VeffB = h3
                HeffB = b3
                fyOutstanding = fy3
                toutstanding = t3
                bendingIn0 = N3
                bendingInEcc0 = M3
                bendingOut0 = M3op
                BBar0Ratio = 3
            Else
                VeffB = h1
                HeffB = b1
                fyOutstanding = fy1
                toutstanding = t1
                bendingIn0 = N1
                bendingInEcc0 = M1
                bendingOut0 = M1op
                BBar0Ratio = 1
            End If
        End If
        ' The upper vertical always pairs with member 1.
        If ElementNumber = 3 Then
            ' Member 3 takes its paired values from member 1 in every layout, so its gap sum is b3
            ' + b1 + h3 + h1.
            VeffB = h1
            HeffB = b1
            fyOutstanding = fy1
            toutstanding = t1
            bendingIn0 = N1
            bendingInEcc0 = M1
            bendingOut0 = M1op
            BBar0Ratio = 1
        End If
        ' The gap term enters the shear area only for K, KT and N joints with a positive gap. g is
        ' in mm (hence * 0.001) and t0 in metres. g = 20 mm and t0 = 0.008 give sqrt(1 / (1 +
        ' 0.0016 / 0.000192)) = 0.327.
        If (JointType = jointTypes.K Or JointType = jointTypes.KT Or JointType = jointTypes.N) And g > 0 Then
            ' alphaGap lies between 0 and 1 and falls as g grows. The 20 mm example gives 0.327,
            ' while 5 mm gives sqrt(1 / (1 + 0.0001 / 0.000192)) = 0.811. A narrow gap therefore
            ' keeps most of b0 in the shear area, and a wide one drops most of it.
            alphaGap = Sqrt(1.0 / (1.0 + 4.0 * (g * 0.001) ^ 2 / (3 * t0 ^ 2)))
            ' A circular brace sets alpha to 0, so only the two chord side walls carry shear.
            If bolRectBr = False Then alphaGap = 0
            ' With h0 = 0.2, b0 = 0.2, t0 = 0.008 and alpha = 0.327: (0.4 + 0.0654) * 0.008 =
            ' 0.00372 m², about 3723 mm², against 3200 mm² for the two walls alone.
            AvShear = (2 * h0 + alphaGap * b0) * t0
        Else
            ' T, X, Y, overlapped and zero-gap joints use the two side walls alone, and alphaGap
            ' stays 0 for the report.
            AvShear = (2.0 * h0) * t0
        End If

        ' The 1e6 factors cancel, so this is 10 fy0 t0 b_i / ((b0 / t0) fy_i t_i). With b0 = 0.2,
        ' t0 = 0.01, t_i = 0.006, b_i = 0.12 and equal yields, it gives 0.1 m.
        beff = 10 * fy0 * 1000000.0 * t0 * Brb / (b0 / t0 * Brfy * 1000000.0 * Brt)
        ' The effective width can never be more than the brace itself.
        If beff > Brb Then beff = Brb
        ' With b0 / t0 = 20 and b_i = 0.12, the punching width is 0.06 m, also capped at b_i.
        bep = 10.0 * Brb / (b0 / t0)
        ' bep reaches the cap only when b0 / t0 is below 10, because only then does 10 Brb / (b0 /
        ' t0) exceed Brb. In the same way, beff is capped when 10 fy0 t0 exceeds (b0 / t0) Brfy
        ' Brt.
        If bep > Brb Then bep = Brb
        ' eta is the brace height over the chord width.
        eta = Brh / b0

        '***************************************************************************
        '
        ' Moment resistances
        '
        '***************************************************************************
        MiprFF = kn * fy0 * 1000000.0 * (t0 ^ 2) * Brh * (((1.0 / (2.0 * eta)) + (2.0 / Sqrt(1.0 - Beta)) + (eta / (1.0 - Beta)))) / gammaM5
        ' MoprFF grows without limit as Beta nears 1, because of the 1 - Beta terms.
        MoprFF = kn * fy0 * 1000000.0 * (t0 ^ 2) * ((Brh * (1.0 + Beta) / (2.0 * (1.0 - Beta))) + Sqrt(2.0 * b0 * Brb * (1.0 + Beta) / (1.0 - Beta))) / gammaM5
        ' S355 and below keep the full value, above it the result is cut by 0.9. The 0.001 margin
        ' keeps exactly 355 from being reduced through rounding. Chord-based resistances key on
        ' fy0 and brace-based ones on Brfy.
        If fy0 > 355.001 Then MiprFF = MiprFF * 0.9
        ' Example with kn = 1, fy0 = 355, t0 = 0.01, h_i = b_i = 0.12, b0 = 0.2, Beta = eta = 0.6
        ' and gammaM5 = 1. MiprFF = 355e6 * 1e-4 * 0.12 * (0.833 + 3.162 + 1.5) = 23.4 kNm. MoprFF
        ' = 355e6 * 1e-4 * (0.24 + 0.438) = 24.1 kNm.
        If fy0 > 355.001 Then MoprFF = MoprFF * 0.9

        ' Only K joints reduce the side wall yield to 0.8 fy0. fyk stays in MPa, unlike fb, which
        ' is held in Pa.
        If JointType = jointTypes.K Then
            ' With fy0 = 355, a K joint gets fyk = 284 MPa, and every other type keeps 355. The
            ' reduction reaches only MiprSB and MoprSB; NprSB uses fb instead.
            fyk = 0.8 * fy0
        Else
            fyk = fy0
        End If

        ' With fyk = 284, t0 = 0.01 and h_i = 0.12: 0.5 * 284e6 * 0.01 * 0.17^2 = 41.0 kNm.
        MiprSB = 0.5 * fyk * 1000000.0 * t0 * (Brh + (5.0 * t0)) ^ 2 / gammaM5
        ' MoprSB example: fyk = 284, t0 = 0.01, b0 = 0.2 and h_i = 0.12 give 284e6 * 0.01 * 0.19 *
        ' 0.17 = 91.7 kNm. MoprSB scales with (b0 - t0), while MiprSB scales with the square of
        ' (h_i + 5 t0).
        MoprSB = fyk * 1000000.0 * t0 * (b0 - t0) * (Brh + (5.0 * t0)) / gammaM5

        ' The 0.9 cut on the side wall moments keys on fy0 even when fyk is 0.8 fy0. A K joint
        ' with fy0 = 420 uses fyk = 336 and still gets the cut.
        If fy0 > 355.001 Then MiprSB = MiprSB * 0.9
        If fy0 > 355.001 Then MoprSB = MoprSB * 0.9

        ' The flange width beyond beff is taken off the plastic modulus. When beff equals Brb the
        ' term is zero and the full Wpl counts.
        MiprBF = Brfy * 1000000.0 * (WplBrip - (1.0 - beff / Brb) * Brb * Brh * Brt) / gammaM5
        ' With beff = 0.1, b_i = h_i = 0.12 and t_i = 0.006, the in-plane term removes 0.167 *
        ' 0.12 * 0.12 * 0.006 = 1.44e-5 m³ from WplBrip. The out-of-plane term here removes 0.5 *
        ' 0.0278 * 0.0144 * 0.006 = 1.2e-6 m³ from WplBrop, so out of plane loses far less.
        MoprBF = Brfy * 1000000.0 * (WplBrop - (0.5 * ((1.0 - beff / Brb) ^ 2) * Brb ^ 2 * Brt)) / gammaM5
        If Brfy > 355.001 Then MiprBF = MiprBF * 0.9
        If Brfy > 355.001 Then MoprBF = MoprBF * 0.9

        ' A negative g marks an overlapped joint.
        If g < 0 Then
            ' Overlapped joints check the chord face and side wall against the signed sum of all
            ' four members. Opposite signs cancel: N1 = -300 kN and N2 = +250 kN give Nbr = -50
            ' kN. Members that are absent have to carry zero forces or they distort the sum.
            Nbr = (N1 + N2 + N3 + N4)
            MipBr = (M1 + M2 + M3 + M4)
            MopBr = (M1op + M2op + M3op + M4op)
        Else
            ' For g of 0 or more, the working forces are just this member's own BrN, BrM and BrMi.
            Nbr = BrN
            MipBr = BrM
            MopBr = BrMi
        End If

        'Moment utilisation ratios
        MipFFUR = Abs(MipBr / MiprFF)
        ' Abs makes the sign of each moment irrelevant, and zero moments add nothing. These two
        ' ratios join the face sums in the T/X/Y, gapped and overlapped paths alike, so a change
        ' to MiprFF or MoprFF shows in all three.
        MopFFUR = Abs(MopBr / MoprFF)

        ' These ratios are computed for every joint type before the branches. Overlapped joints
        ' use the summed moments MipBr and MopBr.
        MipSBUR = Abs(MipBr / MiprSB)
        ' In the gapped branch with the buckling flag off, these two ratios alone form maxSBUR.
        MopSBUR = Abs(MopBr / MoprSB)

        ' MiprBF and MoprBF depend on beff but not on Brk or LambdaOv, so in an overlapped member
        ' only the axial part of maxBFUR reflects the overlap. When g < 0, MipBr and MopBr hold
        ' the summed moments, so these two ratios use the sums too.
        MipBFUR = Abs(MipBr / MiprBF)
        MopBFUR = Abs(MopBr / MoprBF)
        '***************************************************************************
        '
        ' Chord face failure
        '
        '***************************************************************************

        If bolRectBr = True Then
            ' The circular form below is this value times pi/4. Example: kn = 1, fy0 = 355, t0 =
            ' 0.01, Beta = 0.6, eta = 0.6 and theta = 45 degrees give 125.5 kN * 4.227, about 531
            ' kN, with gammaM5 = 1.
            NprFF = kn * fy0 * 1000000.0 * (t0 ^ 2) / ((1.0 - Beta) * Sin(Brtheta)) * ((((2.0 * eta) / Sin(Brtheta)) + (4.0 * Sqrt(1.0 - Beta)))) / gammaM5
        Else
            ' At Beta = 1 the 1 - Beta divisor is zero, and above 1 Math.Sqrt gets a negative
            ' argument and returns NaN. The T, X and Y ratio below does not divide by NprFF once
            ' Beta reaches 1. The circular form of the rectangular example gives 531 * 0.785 = 417
            ' kN.
            NprFF = 0.25 * Math.PI * (kn * fy0 * 1000000.0 * (t0 ^ 2) / ((1.0 - Beta) * Sin(Brtheta))) * ((((2.0 * eta) / Sin(Brtheta)) + (4.0 * Sqrt(1.0 - Beta)))) / gammaM5
        End If

        ' The 0.9 step follows either form, so a circular brace on a chord above 355 MPa gets
        ' 0.785 * 0.9 = 0.707 of the rectangular value.
        If fy0 > 355.001 Then NprFF = NprFF * 0.9

        ' Slenderness and reduction apply only to a compressed brace. Under tension fb is plain
        ' fy0 in Pa.
        If BrN < 0 Then
            ' Chord.Material.E must be in Pa, because fy0 is scaled to Pa here. h0 / t0 = 20,
            ' theta = 45 degrees, E = 210e9 and fy0 = 355 give a lambdaBar of about 0.969.
            lambdaBar = 3.46 * (h0 / t0 - 2.0) * Sqrt(1.0 / Sin(Brtheta)) / (Math.PI * Sqrt(Chord.Material.E / (fy0 * 1000000.0)))
            ' 0.49 is the buckling curve c imperfection factor.
            alphaBrFF = 0.49
            ' The report prints maxBrFF as Phi and gamma as chi. For lambdaBar = 0.969, Phi =
            ' 1.158 and chi = 0.558.
            maxBrFF = 0.5 * (1.0 + alphaBrFF * (lambdaBar - 0.2) + lambdaBar ^ 2)
            ' For lambdaBar of 0 or more, the square root never sees a negative argument. Phi -
            ' lambdaBar = 0.5 (lambdaBar² - 1.51 lambdaBar + 0.902) has no real roots, so Phi
            ' always exceeds lambdaBar.
            gamma = 1.0 / (maxBrFF + Sqrt(maxBrFF ^ 2 - lambdaBar ^ 2))
            ' At low slenderness the formula gives more than 1 (lambdaBar = 0 gives 1.108), so it
            ' is capped.
            If gamma > 1.0 Then gamma = 1.0
            ' Only T, Y, X and K joints set fb under compression. KT and N keep the initial 0.0.
            If JointType = jointTypes.T Or JointType = jointTypes.Y Then fb = gamma * fy0 * 1000000.0
            ' For K and X, fb = 0.8 chi fy0 sin theta. With chi = 0.558, fy0 = 355 and theta = 45
            ' degrees this gives 0.8 * 198 * 0.707 = 112 MPa, against 198 MPa for a T or Y joint.
            If JointType = jointTypes.K Or JointType = jointTypes.X Then fb = 0.8 * gamma * fy0 * 1000000.0 * Sin(Brtheta)
        Else
            ' A BrN of zero or more takes full fy0 for every joint type, KT and N included.
            fb = fy0 * 1000000.0
        End If

        '***************************************************************************
        '
        ' Chord side wall buckling
        '
        '***************************************************************************

        If bolRectBr = True Then
            ' fb already carries the buckling reduction, so this is the side wall buckling value
            ' before the Beta blend below.
            NprSB = kn * fb * t0 / Sin(Brtheta) * ((2.0 * Brh / Sin(Brtheta)) + (10.0 * t0)) / gammaM5
        Else
            ' Example: kn = 1, fb = 198e6 Pa, t0 = 0.01, theta = 45 degrees and h_i = 0.12 give
            ' 2.80e6 * (0.339 + 0.1) = 1230 kN for the rectangular form and 966 kN for this
            ' circular one.
            NprSB = 0.25 * Math.PI * (kn * fb * t0 / Sin(Brtheta)) * ((2.0 * Brh / Sin(Brtheta)) + (10.0 * t0)) / gammaM5
        End If
        ' Like the face value, the side wall cut keys on fy0, although fb may already carry chi
        ' and, for K and X, the 0.8 sin theta factor.
        If fy0 > 355.001 Then NprSB = NprSB * 0.9

        ' The shear area includes the gap term, so for gapped K joints this depends on g.
        NprV = fy0 * 1000000.0 * AvShear / (Sqrt(3.0) * Sin(Brtheta) * gammaM5)
        ' NprV has neither kn nor a circular form. Example: fy0 = 355, AvShear = 2 * 0.2 * 0.01 =
        ' 0.004 m² and theta = 45 degrees give 1.42e6 / 1.225 = 1159 kN. NprCS below uses the same
        ' expression without a 0.9 step. The two are equal for fy0 up to 355.001, and above that
        ' NprV is 0.9 of NprCS.
        If fy0 > 355.001 Then NprV = NprV * 0.9

        ' NprSW first takes the smaller of side wall buckling and chord web shear. The Beta rules
        ' below may then replace it.
        If NprV > NprSB Then
            ' With the examples above, NprSB = 1230 kN and NprV = 1159 kN, so NprSW starts at 1159
            ' kN. When the two are equal, NprV is taken.
            NprSW = NprSB
        Else
            NprSW = NprV
        End If
        ' The side wall resistance blends with the chord face resistance by width ratio. Up to
        ' Beta 0.85 it is the chord face value. Between 0.85 and 1.0 it is a linear blend. From
        ' 1.0 up it is the smaller of buckling and shear.
        If Beta <= 0.85 Then
            ' At Beta up to 0.85, the side wall axial term in the T, X and Y sums equals the face
            ' axial term. maxSBUR then differs from maxFFUR only through the SB and FF moment
            ' ratios.
            NprSW = NprFF
        End If
        If Beta > 0.85 And Beta < 1.0 Then
            ' At Beta = 0.9 with NprFF = 500 kN and NprSW = 800 kN, the result is 500 + 300 * 0.05
            ' / 0.15 = 600 kN, one third of the way across.
            NprSW = NprFF + (NprSW - NprFF) * (Beta - 0.85) / (0.15)
        End If
        ' At Beta 1 or more NprSW keeps the smaller of buckling and shear from above.
        If Beta >= 1.0 Then
            NprSW = NprSW
        End If

        ' Single-brace joints. Every check below runs and MaxBrUR takes the largest ratio.
        If JointType = jointTypes.T Or JointType = jointTypes.X Or JointType = jointTypes.Y Then
            '***************************************************************************
            '
            ' Brace failure
            '
            '***************************************************************************
            If bolRectBr = True Then
                ' Both side walls plus twice beff. With f_yi = 355, t_i = 0.006, h_i = 0.12 and
                ' beff = 0.1: 355e6 * 0.006 * 0.416 is about 886 kN.
                NprBF = Brfy * 1000000.0 * Brt * (2.0 * Brh - (4.0 * Brt) + (2.0 * beff)) / gammaM5
            Else
                ' The circular form of the 886 kN example gives 886 * 0.785 = 696 kN.
                NprBF = 0.25 * Math.PI * Brfy * 1000000.0 * Brt * (2.0 * Brh - (4.0 * Brt) + (2.0 * beff)) / gammaM5
            End If
            If Brfy > 355.001 Then NprBF = NprBF * 0.9
            '***************************************************************************
            '
            ' Punching shear
            '
            '***************************************************************************
            If bolRectBr = True Then
                ' The two sides count over h_i / sin theta, the two flanges over bep only.
                NprPunch = fy0 * 1000000.0 * t0 / (Sqrt(3.0) * Sin(Brtheta)) * ((2.0 * Brh / Sin(Brtheta)) + (2.0 * bep)) / gammaM5
            Else
                ' Example: fy0 = 355, t0 = 0.01, theta = 45 degrees, h_i = 0.12 and bep = 0.06
                ' give 2.90e6 * (0.339 + 0.12) = 1332 kN for the rectangular form and 1046 kN for
                ' this circular one.
                NprPunch = 0.25 * Math.PI * fy0 * 1000000.0 * t0 / (Sqrt(3.0) * Sin(Brtheta)) * ((2.0 * Brh / Sin(Brtheta)) + (2.0 * bep)) / gammaM5
            End If
            If fy0 > 355.001 Then NprPunch = NprPunch * 0.9
            '***************************************************************************
            '
            ' Chord shear
            '
            '***************************************************************************
            NprCS = (10.0 ^ 6) * fy0 * AvShear / (Sqrt(3.0) * Sin(Brtheta)) / gammaM5
            ' The brace axial force stands in as the chord shear here. The cap keeps the square
            ' root below real when the brace force exceeds NprCS.
            Dim shearRatio As Double = Abs(BrN / NprCS)
            ' Example: BrN = -600 kN against NprCS = 1159 kN gives 0.518, so the web area keeps
            ' sqrt(1 - 0.268) = 0.855 of its yield.
            If shearRatio > 1.0 Then shearRatio = 1.0
            ' The web area keeps sqrt(1 - ratio^2) of its yield. A ratio of 0.6 leaves 80 % of the
            ' shear area and all of the rest of the chord area.
            Np0Rk = ((Chord.Section.Area - AvShear) * fy0 * 1000000.0 + (AvShear * fy0 * 1000000.0 * Sqrt(1.0 - shearRatio ^ 2))) / gammaM5
            ' Example: a chord area of 0.0076 m² with AvShear = 0.004 m² and the 0.855 factor
            ' gives 0.0036 * 355e6 + 0.004 * 355e6 * 0.855 = 2492 kN, against 2698 kN unreduced.
            ' The first term stays non-negative only while the chord area is at least AvShear.
            If fy0 > 355.001 Then Np0Rk = Np0Rk * 0.9

            'Utilisation ratios
            If Beta < 1.0 Then
                ' Chord face failure is checked only for Beta below 1. At Beta 1 or more its ratio
                ' is 0 and the side wall check governs.
                maxFFUR = Abs(BrN / NprFF) + MipFFUR + MopFFUR
            Else
                maxFFUR = 0
            End If
            ' MaxBrUR starts at the face ratio, and each check below can only raise it.
            MaxBrUR = maxFFUR

            ' Example: BrN = -600 kN against the 886 kN brace resistance gives 0.677 before the
            ' brace failure moment ratios are added.
            maxBFUR = Abs(BrN / NprBF) + MipBFUR + MopBFUR
            If maxBFUR > MaxBrUR Then MaxBrUR = maxBFUR

            ' Punching has no moment terms. -600 kN against 1332 kN gives 0.450.
            maxPUUR = Abs(BrN / NprPunch)
            If maxPUUR > MaxBrUR Then MaxBrUR = maxPUUR

            ' maxVUR is the shearRatio from above before its cap, so it exceeds 1 exactly when
            ' that cap was applied. With the example it is 0.518.
            maxVUR = Abs(BrN / NprCS)
            If maxVUR > MaxBrUR Then MaxBrUR = maxVUR

            ' The chord's own axial force N0 is checked here, not the brace force.
            maxCSUR = Abs(N0 / Np0Rk)
            ' With N0 = -1500 kN and Np0Rk = 2492 kN this ratio is 0.602. That beats the 0.518
            ' chord shear ratio, so it is the value the shared chord shear slot keeps.
            If maxCSUR > MaxBrUR Then MaxBrUR = maxCSUR

            ' With Beta = 0.6, NprSW equals the 531 kN face resistance. 600 / 531 = 1.13 therefore
            ' appears in maxFFUR and again here, each time with its own moment ratios.
            maxSBUR = Abs(BrN / NprSW) + MipSBUR + MopSBUR
            If maxSBUR > MaxBrUR Then MaxBrUR = maxSBUR
        End If

        ' Gapped and overlapped K, KT and N joints. A zero gap counts as gapped.
        If JointType = jointTypes.K Or JointType = jointTypes.KT Or JointType = jointTypes.N Then
            ' A gap of exactly 0 lands here, although the shear area test above required g > 0. A
            ' zero-gap member therefore uses the gap resistances with alphaGap = 0 and the
            ' two-wall shear area.
            If g >= 0 Then
                ' With the buckling flag off, the gap chord face formula replaces NprFF. With it
                ' on, NprFF keeps the single-brace value from the chord face section above. The
                ' report follows the same flag.
                If bolBrBuckling = False Then
                    ' For member 4, VeffB and HeffB are 0, so the sum is (b4 + h4) / (4 b0). With
                    ' both sizes 0.12 and b0 = 0.2, that is 0.3 instead of 0.6, half the NprFF of
                    ' a matched pair.
                    If bolRectBr = True Then
                        ' Gap formula example: kn = 1, fy0 = 355, t0 = 0.01, b0 = 0.2 (chordA =
                        ' 10), theta = 45 degrees, and all four brace sizes 0.12. That gives 8.9 *
                        ' 355e6 * 1e-4 * 3.162 / 0.7071 * 0.48 / 0.8, which is about 848 kN.
                        NprFF = 8.9 * kn * fy0 * 1000000.0 * (t0 ^ 2) * Sqrt(chordA) / Sin(Brtheta) * ((Brb + HeffB + Brh + VeffB) / (4.0 * b0)) / gammaM5
                    Else
                        ' The circular form of the 848 kN example gives about 666 kN.
                        NprFF = 0.25 * Math.PI * 8.9 * kn * fy0 * 1000000.0 * (t0 ^ 2) * Sqrt(chordA) / Sin(Brtheta) * ((Brb + HeffB + Brh + VeffB) / (4.0 * b0)) / gammaM5
                    End If
                    ' This 0.9 step sits inside the flag-off block, so it applies only to the gap
                    ' value. With the flag on, NprFF already got its cut in the chord face section
                    ' and is not cut twice.
                    If fy0 > 355.001 Then NprFF = NprFF * 0.9
                End If

                ' Same chord shear and chord axial checks as for single-brace joints, with the gap
                ' shear area.
                NprCS = (10.0 ^ 6) * fy0 * AvShear / (Sqrt(3.0) * Sin(Brtheta)) / gammaM5
                ' This shearRatio is declared in a different If block from the T/X/Y one, so the
                ' repeated Dim is legal. When g > 0, AvShear carries the gap term, which raises
                ' NprCS and lowers this ratio.
                Dim shearRatio As Double = Abs(BrN / NprCS)
                If shearRatio > 1.0 Then shearRatio = 1.0
                Np0Rk = ((Chord.Section.Area - AvShear) * fy0 * 1000000.0 + (AvShear * fy0 * 1000000.0 * Sqrt(1.0 - shearRatio ^ 2))) / gammaM5
                If fy0 > 355.001 Then Np0Rk = Np0Rk * 0.9

                ' Example: h_i = b_i = 0.12, t_i = 0.006 and beff = 0.1 give 2.13e6 * (0.24 -
                ' 0.024 + 0.12 + 0.1) = 929 kN. The T, X and Y form counts beff twice and gives
                ' 886 kN.
                If bolRectBr = True Then
                    ' In a gapped joint one flange counts at full width b_i and the other at beff.
                    NprBF = Brfy * 1000000.0 * Brt * (2.0 * Brh - (4.0 * Brt) + Brb + beff) / gammaM5
                Else
                    ' The circular form of the 929 kN example gives about 729 kN.
                    NprBF = 0.25 * Math.PI * Brfy * 1000000.0 * Brt * (2.0 * Brh - (4.0 * Brt) + Brb + beff) / gammaM5
                End If
                ' The 0.9 cut here follows the brace yield Brfy.
                If Brfy > 355.001 Then NprBF = NprBF * 0.9

                ' Example: fy0 = 355, t0 = 0.01, theta = 45 degrees, h_i = b_i = 0.12 and bep =
                ' 0.06 give 2.90e6 * (0.339 + 0.12 + 0.06) = 1506 kN, against 1332 kN for the
                ' single-brace perimeter.
                If bolRectBr = True Then
                    ' The punching perimeter adds b_i and bep for the two flanges.
                    NprPunch = fy0 * 1000000.0 * t0 / (Sqrt(3.0) * Sin(Brtheta)) * ((2.0 * Brh / Sin(Brtheta)) + Brb + bep) / gammaM5
                Else
                    ' The circular form of the 1506 kN example gives about 1182 kN.
                    NprPunch = 0.25 * Math.PI * fy0 * 1000000.0 * t0 / (Sqrt(3.0) * Sin(Brtheta)) * ((2.0 * Brh / Sin(Brtheta)) + Brb + bep) / gammaM5
                End If
                ' Punching in a gapped joint takes its 0.9 cut from the chord yield fy0.
                If fy0 > 355.001 Then NprPunch = NprPunch * 0.9

                'Utilisation ratios
                maxFFUR = Abs(BrN / NprFF) + MipFFUR + MopFFUR
                ' MaxBrUR starts again from the gap face ratio.
                MaxBrUR = maxFFUR

                ' The gapped ratios use BrN throughout, never the summed Nbr, together with the
                ' same six moment ratios formed before the branches.
                maxBFUR = Abs(BrN / NprBF) + MipBFUR + MopBFUR
                If maxBFUR > MaxBrUR Then MaxBrUR = maxBFUR

                maxPUUR = Abs(BrN / NprPunch)
                If maxPUUR > MaxBrUR Then MaxBrUR = maxPUUR

                maxVUR = Abs(BrN / NprCS)
                If maxVUR > MaxBrUR Then MaxBrUR = maxVUR

                ' This is the chord's N0 against the gap Np0Rk. The save block stores it in the
                ' chord shear slot when it is the larger ratio.
                maxCSUR = Abs(N0 / Np0Rk)
                If maxCSUR > MaxBrUR Then MaxBrUR = maxCSUR

                ' Only with the buckling flag on does the side wall ratio include the axial term.
                ' Without it, only the two moment ratios count.
                If bolBrBuckling = True Then
                    ' With the flag on, NprFF was not replaced, and for Beta up to 0.85 NprSW
                    ' holds that same single-brace value. Face and side wall then share one axial
                    ' resistance here.
                    maxSBUR = Abs(BrN / NprSW) + MipSBUR + MopSBUR
                End If
                If bolBrBuckling = False Then
                    ' With the flag off, a member with zero moments gets maxSBUR = 0 whatever its
                    ' axial force.
                    maxSBUR = MipSBUR + MopSBUR
                End If
                If maxSBUR > MaxBrUR Then MaxBrUR = maxSBUR
            End If

            ' Overlapped joint (negative gap). Brk is the width of the overlapped brace that
            ' counts, 10 / (b_j / t_j) * (fy_j t_j) / (fy_i t_i) * b_i, capped at b_i. With b_j =
            ' 0.12, t_j = t_i = 0.006 and equal yields, it is 10 / 20 * 0.12 = 0.06 m.
            If g < 0 Then
                'Overlapped joint: effective width of the overlapped brace
                Brk = 10.0 / (HeffB / toutstanding) * (fyOutstanding * toutstanding) / (Brfy * Brt) * Brb
                ' Written out, Brk = 10 fy_j t_j² b_i / (b_j fy_i t_i). Doubling t_j from 0.006 to
                ' 0.012 raises the 0.06 m example to 0.24 m, which this cap cuts to b_i = 0.12.
                If Brk > Brb Then Brk = Brb
                ' LambdaOv is a percentage. Below 50 only LambdaOv / 50 of the brace walls count,
                ' so 30 % gives 2h * 0.6.
                If LambdaOv < 50 Then
                    ' Example: LambdaOv = 30, beff = 0.1, Brk = 0.06, h_i = 0.12 and t_i = 0.006
                    ' give 2.13e6 * (0.1 + 0.06 + 0.144 - 0.024) = 596 kN for the rectangular
                    ' form.
                    If bolRectBr = True Then
                        NprBF = Brfy * 1000000.0 * Brt * (beff + Brk + 2.0 * Brh * LambdaOv / 50.0 - 4.0 * Brt) / gammaM5
                    Else
                        ' The circular form of the 596 kN example gives about 468 kN.
                        NprBF = 0.25 * Math.PI * Brfy * 1000000.0 * Brt * (beff + Brk + 2.0 * Brh * LambdaOv / 50.0 - 4.0 * Brt) / gammaM5
                    End If
                End If

                ' At LambdaOv = 50, both this formula and the one above count 2 h_i of wall, so
                ' there is no jump at that point. The example becomes 2.13e6 * 0.376 = 801 kN.
                If LambdaOv >= 50 And LambdaOv < 80 Then
                    If bolRectBr = True Then
                        NprBF = Brfy * 1000000.0 * Brt * (beff + Brk + 2.0 * Brh - 4.0 * Brt) / gammaM5
                    Else
                        ' The circular form of the 801 kN example gives about 629 kN.
                        NprBF = 0.25 * Math.PI * Brfy * 1000000.0 * Brt * (beff + Brk + 2.0 * Brh - 4.0 * Brt) / gammaM5
                    End If
                End If
                ' From 80 % overlap the full brace width b_i replaces beff.
                If LambdaOv >= 80 Then
                    ' Here b_i replaces beff, so at 80 % the resistance jumps by (b_i - beff) f_yi
                    ' t_i. With the example that is 0.02 * 2.13e6 = 42.6 kN, from 801 to 843 kN.
                    If bolRectBr = True Then
                        NprBF = Brfy * 1000000.0 * Brt * (Brb + Brk + 2.0 * Brh - 4.0 * Brt) / gammaM5
                    Else
                        ' The circular form of the 843 kN example gives about 662 kN.
                        NprBF = 0.25 * Math.PI * Brfy * 1000000.0 * Brt * (Brb + Brk + 2.0 * Brh - 4.0 * Brt) / gammaM5
                    End If
                End If
                ' The brace yield decides this 0.9 cut because the failing plate is the brace.
                If Brfy > 355.001 Then NprBF = NprBF * 0.9

                'Utilisation ratios
                maxFFUR = Abs(Nbr / NprFF) + MipFFUR + MopFFUR
                ' The overlapped checks reuse NprFF and NprSW from the single-brace formulas above
                ' and load them with the summed Nbr. Brace failure below uses this member's own
                ' BrN.
                MaxBrUR = maxFFUR

                ' Brace failure in an overlap uses only this member's own force and moments.
                maxBFUR = Abs(BrN / NprBF) + MipBFUR + MopBFUR
                ' This is an assignment, not a comparison, so the overlapped result starts again
                ' from the brace failure ratio. The governing value is then the larger of maxBFUR
                ' and maxSBUR. The face ratio from just above is still saved on its own in
                ' URFaceFailureN.
                MaxBrUR = maxBFUR

                ' The side wall check for an overlap takes the summed force like the face check
                ' does.
                maxSBUR = Abs(Nbr / NprSW) + MipSBUR + MopSBUR
                ' In this path maxPUUR, maxVUR and maxCSUR are never formed and stay 0. The save
                ' block therefore leaves their stored values untouched for overlapped K, KT and N
                ' members.
                If maxSBUR > MaxBrUR Then MaxBrUR = maxSBUR
            End If
        End If

        'Save results
        If ElementNumber = 1 Then
            ' Only a strictly larger value replaces the stored maximum. A tie keeps the earlier
            ' combination.
            If URFaceFailure1 < maxFFUR Then
                ' The stored fields persist across calls, and nothing here lowers them. Results
                ' from earlier calls on the same object carry forward until something outside this
                ' method resets them.
                URFaceFailure1 = maxFFUR
                URFaceFailure1Combination = CombinationNumber
            End If
            ' A NaN ratio makes every < comparison false, so it never replaces a stored value.
            If URBraceFailure1 < maxBFUR Then
                URBraceFailure1 = maxBFUR
                URBraceFailure1Combination = CombinationNumber
            End If
            If URPunching1 < maxPUUR Then
                URPunching1 = maxPUUR
                URPunching1Combination = CombinationNumber
            End If
            ' Example: maxVUR = 0.518 and maxCSUR = 0.602 in one combination leave URChordShear1
            ' at 0.602, with this combination recorded, unless an earlier combination stored more.
            If URChordShear1 < maxVUR Then
                URChordShear1 = maxVUR
                URChordShear1Combination = CombinationNumber
            End If
            ' Chord shear (maxVUR) and chord axial capacity (maxCSUR) share one stored slot.
            ' Whichever is larger wins, and its combination number is the one recorded.
            If URChordShear1 < maxCSUR Then
                URChordShear1 = maxCSUR
                URChordShear1Combination = CombinationNumber
            End If
            If URBuckling1 < maxSBUR Then
                URBuckling1 = maxSBUR
                URBuckling1Combination = CombinationNumber
            End If
            ' URElement1 keeps the governing ratio per combination. Its combination can differ
            ' from that of any single URxxx1 field, because each field tracks its own maximum and
            ' combination number.
            If URElement1 < MaxBrUR Then
                URElement1 = MaxBrUR
                URElement1combination = CombinationNumber

            End If
        End If
        ' Member 2 follows the same pattern as member 1, with the number-2 fields.
        If ElementNumber = 2 Then
            If URFaceFailure2 < maxFFUR Then
                URFaceFailure2 = maxFFUR
                URFaceFailure2Combination = CombinationNumber
            End If
            If URBraceFailure2 < maxBFUR Then
                URBraceFailure2 = maxBFUR
                URBraceFailure2Combination = CombinationNumber
            End If
            If URPunching2 < maxPUUR Then
                URPunching2 = maxPUUR
                URPunching2Combination = CombinationNumber
            End If
            If URChordShear2 < maxVUR Then
                URChordShear2 = maxVUR
                URChordShear2Combination = CombinationNumber
            End If
            If URChordShear2 < maxCSUR Then
                URChordShear2 = maxCSUR
                URChordShear2Combination = CombinationNumber
            End If

            If URBuckling2 < maxSBUR Then
                URBuckling2 = maxSBUR
                URBuckling2Combination = CombinationNumber
            End If
            If URElement2 < MaxBrUR Then
                URElement2 = MaxBrUR
                URElement2combination = CombinationNumber

            End If
        End If

        ' Member 3 follows the same pattern, with the number-3 fields.
        If ElementNumber = 3 Then
            If URFaceFailure3 < maxFFUR Then
                URFaceFailure3 = maxFFUR
                URFaceFailure3Combination = CombinationNumber
            End If
            If URBraceFailure3 < maxBFUR Then
                URBraceFailure3 = maxBFUR
                URBraceFailure3Combination = CombinationNumber
            End If
            If URPunching3 < maxPUUR Then
                URPunching3 = maxPUUR
                URPunching3Combination = CombinationNumber
            End If
            If URChordShear3 < maxVUR Then
                URChordShear3 = maxVUR
                URChordShear3Combination = CombinationNumber
            End If
            If URChordShear3 < maxCSUR Then
                URChordShear3 = maxCSUR
                URChordShear3Combination = CombinationNumber
            End If
            If URBuckling3 < maxSBUR Then
                URBuckling3 = maxSBUR
                URBuckling3Combination = CombinationNumber
            End If
            If URElement3 < MaxBrUR Then
                URElement3 = MaxBrUR
                URElement3combination = CombinationNumber

            End If
        End If
        ' Member 4 has no chord face slot, so its face ratio is never stored on its own.
        If ElementNumber = 4 Then
            ' maxFFUR still reaches URElement4 through MaxBrUR when it governs, even though it has
            ' no slot of its own.
            If URBraceFailure4 < maxBFUR Then
                URBraceFailure4 = maxBFUR
                URBraceFailure4Combination = CombinationNumber
            End If
            If URPunching4 < maxPUUR Then
                URPunching4 = maxPUUR
                URPunching4Combination = CombinationNumber
            End If
            If URChordShear4 < maxVUR Then
                URChordShear4 = maxVUR
                URChordShear4Combination = CombinationNumber
            End If
            If URChordShear4 < maxCSUR Then
                URChordShear4 = maxCSUR
                URChordShear4Combination = CombinationNumber
            End If

            If URBuckling4 < maxSBUR Then
                URBuckling4 = maxSBUR
                URBuckling4Combination = CombinationNumber
            End If
            If URElement4 < MaxBrUR Then
                URElement4 = MaxBrUR
                URElement4combination = CombinationNumber

            End If
        End If
        ' UR is a running maximum across all members and combinations and is not reset here.
        If UR < MaxBrUR Then UR = MaxBrUR

        '''''''''''''REPORT''''''''''''''''''''
        If printReport Then
            ' Images are drawn at 55 % of the standard image height.
            Dim imageHt As Double = ImageHeight * 0.55
            ' Every row below goes into this one table. Each exit path has to reach the closing
            ' tag at the end.
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            ' Each row has two cells: the left one holds a formula or value, and the right one a
            ' label or reference text. Rows whose cells are empty act as spacers of height
            ' LineHeight.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'></td>" & "<td align='right'></td>" & "</tr>")

            ' Which label line is shown depends on the sign of the brace force.
            If BrN < 0 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>N<sub>" & ElementNumber & ",Ed</sub> = " & String.Format("{0:0.0}", BrN / 1000) & " kN " & "</td>" & "<td align='right'>" & LDB.GiveLine(115) & "</td>" & "</tr>")
            ' BrN = 0 takes the second label. Forces print in kN with one decimal, so BrN =
            ' -600000 N shows as -600.0 kN.
            If BrN >= 0 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>N<sub>" & ElementNumber & ",Ed</sub> = " & String.Format("{0:0.0}", BrN / 1000) & " kN " & "</td>" & "<td align='right'>" & LDB.GiveLine(116) & "</td>" & "</tr>")
            ' The in-plane row prints BrM and the out-of-plane row prints BrMi, matching how MipBr
            ' and MopBr are loaded for g of 0 or more.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>M<sub>ip," & ElementNumber & ",Ed</sub> = " & String.Format("{0:0.0}", BrM / 1000) & " kNm " & "</td>" & "<td align='right'></td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>M<sub>op," & ElementNumber & ",Ed</sub> = " & String.Format("{0:0.0}", BrMi / 1000) & " kNm " & "</td>" & "<td align='right'></td>" & "</tr>")
            If g < 0 Then
                ' The summed values are shown only for overlapped joints, because only they use
                ' them in the ratios.
                If Nbr < 0 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Sigma;N<sub>Ed</sub> = " & String.Format("{0:0.0}", Nbr / 1000) & " kN " & "</td>" & "<td align='right'>" & LDB.GiveLine(115) & "</td>" & "</tr>")
                If Nbr >= 0 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Sigma;N<sub>Ed</sub> = " & String.Format("{0:0.0}", Nbr / 1000) & " kN " & "</td>" & "<td align='right'>" & LDB.GiveLine(116) & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Sigma;M<sub>ip,Ed</sub> = " & String.Format("{0:0.0}", MipBr / 1000) & " kNm " & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Sigma;M<sub>op,Ed</sub> = " & String.Format("{0:0.0}", MopBr / 1000) & " kNm " & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
            End If

            ' The printed chord stress includes the bending term, not only N/A.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&sigma;<sub>0,Ed</sub> = N<sub>0,Ed</sub> / A = " & String.Format("{0:0.0}", sigmaNpertinent / 1000000) & " MPa " & "</td>" & "<td align='right'>EN 1993-1-8 / 1.5 " & "</td>" & "</tr>")
            ' gammaM5 prints with two decimals, and n and kn below use the same format.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&gamma;<sub>M5</sub> = " & String.Format("{0:0.00}", gammaM5) & " " & "</td>" & "<td align='right'>EN 1993-1-8 / 2.2 " & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "n = (&sigma;<sub>0,Ed</sub> / &fnof;<sub>y0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.00}", n) & "  " & "</td>" & "<td align='right'>EN 1993-1-8 / 2.2 " & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "k<sub>n</sub> = 1.3 - 0.4n / &beta; = " & String.Format("{0:0.00}", kn) & "  " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td align='right'></td>" & "</tr>")
            ' The T, X and Y section runs in this order: chord face, side wall, chord shear, brace
            ' failure, punching, then the ratio summary and the pass or fail bar. It prints the
            ' values the T/X/Y calculation branch set.
            If JointType = jointTypes.T Or JointType = jointTypes.X Or JointType = jointTypes.Y Then
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                ' The same LDB line numbers that head these sections also label the summary rows,
                ' so a heading and its ratio row share one text line.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(350) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                ' Images come from the Report folder under clsPaths.GetResourcesPath, one png per
                ' failure mode, each drawn imageHt high.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailFF.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&eta; = h<sub> " & ElementNumber & " </sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", eta) & "  " & "</td>" & "<td align='right'>EN 1993-1-8 / 1.5" & "</td>" & "</tr>")
                If bolRectBr = True Then
                    ' Each resistance has a pair of mutually exclusive tests on fy0 against
                    ' 355.001, so one variant prints. The value is the same NprFF either way, and
                    ' only the label shows whether the 0.9 cut applied.
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                Else
                    ' The circular variants add the pi/4 factor to the label; the printed value is
                    ' still NprFF.
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = &pi;/4 k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = 0.9&pi;/4 k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                End If
                ' There are four moment rows, two per fy0 test, and they print MiprFF and MoprFF
                ' in kNm.
                If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub>(1/2 &eta; + 2/&radic;(1 - &beta;) + &eta;/(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub>(1+&beta;) / (2(1 - &beta;))+&radic;(2b<sub>0</sub> b<sub>" & ElementNumber & "</sub>(1 + &beta;) / (1 - &beta;)))  / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub>(1/2 &eta; + 2/&radic;(1 - &beta;) + &eta;/(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub>(1+&beta;) / (2(1 - &beta;))+&radic;(2b<sub>0</sub> b<sub>" & ElementNumber & "</sub>(1 + &beta;) / (1 - &beta;)))  / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(351) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailSB.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                ' The slenderness rows print only for a compressed brace, the only case in which
                ' lambdaBar, Phi and chi were computed.
                If BrN < 0 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> = 3.46 (h<sub>0</sub> / t<sub>0</sub> - 2) &radic;(1 / sin &theta;<sub>" & ElementNumber & "</sub>) / (&pi;&radic;(E / &fnof;<sub>y0</sub>)) = " & String.Format("{0:0.00}", lambdaBar) & " " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                If BrN < 0 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Phi; = 0.5[1+&alpha;(<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> - 0.2) + <span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>] = " & String.Format("{0:0.0000}", maxBrFF) & " " & "</td>" & "<td align='right'>EN 1993-1-1 / (6.49)" & "</td>" & "</tr>")
                If BrN < 0 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&chi; = 1 / [&Phi; + &radic;(&Phi;<sup>2</sup>-<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>)] = " & String.Format("{0:0.0000}", gamma) & " " & "</td>" & "<td align='right'>(&chi; < 1) EN 1993-1-1 / (6.49)" & "</td>" & "</tr>")
                ' The fb rows divide the Pa value by 1e6 and print whole MPa.
                If BrN < 0 And (JointType = jointTypes.T Or JointType = jointTypes.Y) Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = &chi; &fnof;<sub>y0</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                If BrN < 0 And JointType = jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = 0.8&chi; &fnof;<sub>y0</sub> sin &theta;<sub>" & ElementNumber & "</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                If BrN >= 0 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = &fnof;<sub>y0</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                If bolRectBr = True Then
                    ' The NprSB rows split first by tube shape and then by fy0, like the face
                    ' rows.
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = 0.9k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                Else
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = &pi;/4 k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = 0.9&pi;/4 k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                End If
                ' The inner format returns a string, which the outer numeric format cannot change,
                ' so the area prints as whole mm².
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "A<sub>v</sub> = 2h<sub>0</sub>  t<sub>0</sub> = " & String.Format("{0:0.00}", String.Format("{0:0}", AvShear * 1000000.0)) & " mm<sup>2</sup> " & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                ' NprV prints in kN, using the two-wall shear area shown in the row above.
                If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b,V</sub> = &fnof;<sub>y0</sub> A<sub>v</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub> &gamma;<sub>M5</sub>)  = " & String.Format("{0:0.0}", NprV / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b,V</sub> = 0.9&fnof;<sub>y0</sub> A<sub>v</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub> &gamma;<sub>M5</sub>)  = " & String.Format("{0:0.0}", NprV / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                ' At exactly Beta = 0.85 the first variant prints, matching the test that set
                ' NprSW to NprFF.
                If Beta <= 0.85 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd.b</sub> = N<sub>" & ElementNumber & ".Rd.f</sub> = " & String.Format("{0:0.0}", NprSW / 1000) & " kN" & "</td>" & "<td align='right'>&beta; < 0.85" & "</td>" & "</tr>")
                If Beta > 0.85 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd.b</sub> = " & String.Format("{0:0.0}", NprSW / 1000) & " kN" & "</td>" & "<td align='right'>&beta; > 0.85" & "</td>" & "</tr>")
                ' fyk is held in MPa, so it prints without scaling.
                If JointType = jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&fnof;<sub>yk</sub> = 0.8&fnof;<sub>y0</sub> = " & String.Format("{0:0.0}", fyk) & " MPa " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                If JointType <> jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&fnof;<sub>yk</sub> = &fnof;<sub>y0</sub> = " & String.Format("{0:0.0}", fyk) & " MPa " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                ' The side wall moment rows print MiprSB and MoprSB in kNm, with fyk from the rows
                ' above in their labels.
                If fy0 < 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,b</sub> = 0.5&fnof;<sub>yk</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>)<sup>2</sup> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                If fy0 < 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,b</sub> = &fnof;<sub>yk</sub> t<sub>0</sub>(b<sub>0</sub> - t<sub>0</sub>)(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>) / / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                If fy0 >= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,b</sub> = 0.9*0.5&fnof;<sub>yk</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>)<sup>2</sup> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                If fy0 >= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,b</sub> = 0.9&fnof;<sub>yk</sub> t<sub>0</sub>(b<sub>0</sub> - t<sub>0</sub>)(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>) / / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                ' The chord shear section prints alpha, Av, NprCS and Np0Rk, in that order.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(354) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailCS.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&alpha; = " & String.Format("{0:0.000}", alphaGap) & " " & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                ' AvShear prints in whole mm², so 0.004 m² shows as 4000.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "A<sub>v</sub> = (2h<sub>0</sub> + &alpha; b<sub>0</sub>) t<sub>0</sub> = " & String.Format("{0:0}", AvShear * 1000000.0) & " mm<sup>2</sup>" & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                ' NprCS prints in kN with a single label, and no 0.9 step applies to it.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,V</sub> = &fnof;<sub>y0</sub> A<sub>v</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub> &gamma;<sub>M5</sub>) = " & String.Format("{0:0.0}", NprCS / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                ' The Np0Rk rows split on fy0 like the other chord-based rows.
                If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>0,Rd</sub> = [(A<sub>0</sub> - A<sub>v</sub>) &fnof;<sub>y0</sub> + A<sub>v</sub> &fnof;<sub>y0</sub> &radic;(1 - (V<sub>Ed</sub> / (V<sub>pl,Rd</sub>)<sup>2</sup>)] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", Np0Rk / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>0,Rd</sub> = 0.9[(A<sub>0</sub> - A<sub>v</sub>) &fnof;<sub>y0</sub> + A<sub>v</sub> &fnof;<sub>y0</sub> &radic;(1 - (V<sub>Ed</sub> / (V<sub>pl,Rd</sub>)<sup>2</sup>)] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", Np0Rk / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(352) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailBF.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                ' beff is in metres and prints in mm.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "b<sub>eff</sub> = 10 &fnof;<sub>y0</sub> t<sub>0</sub> b<sub> " & ElementNumber & " </sub> / (b<sub>0</sub> / t<sub>0</sub> &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>)= " & String.Format("{0:0}", beff * 1000) & " mm " & "</td>" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                ' The brace failure row has one rectangular and one circular variant and no split
                ' on yield. It prints NprBF in kN.
                If bolRectBr = True Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub>t<sub>" & ElementNumber & "</sub>(2h<sub>" & ElementNumber & "</sub>) - 4t<sub>" & ElementNumber & "</sub> + 2b<sub>eff</sub> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                If bolRectBr = False Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &pi;/4  &fnof;<sub>y" & ElementNumber & "</sub>t<sub>" & ElementNumber & "</sub>(2h<sub>" & ElementNumber & "</sub>) - 4t<sub>" & ElementNumber & "</sub> + 2b<sub>eff</sub> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                ' The plastic moduli print with seven decimals, so 1.5e-4 m³ shows as 0.0001500.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "W<sub>pl," & ElementNumber & ",ip</sub> = " & String.Format("{0:0.0000000}", WplBrip) & " " & "</td>" & "<td align='right'>" & LDB.GiveLine(106) & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "W<sub>pl," & ElementNumber & ",op</sub> = " & String.Format("{0:0.0000000}", WplBrop) & " " & "</td>" & "<td align='right'>" & LDB.GiveLine(106) & "</td>" & "</tr>")
                ' These moment rows split on Brfy, the yield that decided the 0.9 cut on MiprBF
                ' and MoprBF.
                If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",ip</sub> -(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)b<sub>" & ElementNumber & "</sub> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",op</sub> -0.5(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)<sup>2</sup>  b<sub>" & ElementNumber & "</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",ip</sub> -(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)b<sub>" & ElementNumber & "</sub> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",op</sub> -0.5(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)<sup>2</sup>  b<sub>" & ElementNumber & "</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(353) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailPU.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                ' bep prints in whole mm, so 0.06 m shows as 60.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "b<sub>e,p</sub> = 10 b<sub> " & ElementNumber & " </sub> / (b<sub>0</sub> / t<sub>0</sub>) = " & String.Format("{0:0}", bep * 1000) & " mm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                ' The punching rows split on fy0 first and then on tube shape.
                If fy0 <= 355.001 Then
                    If bolRectBr = True Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.p</sub> = &fnof;<sub>y0</sub> t<sub>0</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub>) (2h<sub>" & ElementNumber & "</sub>) / sin &theta;<sub>" & ElementNumber & "</sub> + 2b<sub>e,p</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprPunch / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    If bolRectBr = False Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.p</sub> = &pi;/4 &fnof;<sub>y0</sub> t<sub>0</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub>) (2h<sub>" & ElementNumber & "</sub>) / sin &theta;<sub>" & ElementNumber & "</sub> + 2b<sub>e,p</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprPunch / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                Else

                    If bolRectBr = True Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.p</sub> = 0.9&fnof;<sub>y0</sub> t<sub>0</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub>) (2h<sub>" & ElementNumber & "</sub>) / sin &theta;<sub>" & ElementNumber & "</sub> + 2b<sub>e,p</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprPunch / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    If bolRectBr = False Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.p</sub> = 0.9&pi;/4 &fnof;<sub>y0</sub> t<sub>0</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub>) (2h<sub>" & ElementNumber & "</sub>) / sin &theta;<sub>" & ElementNumber & "</sub> + 2b<sub>e,p</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprPunch / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")

                End If
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(355) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                ' The ratios print with two decimals, so 1.129 shows as 1.13. The summary order is
                ' face, side wall, brace failure, chord shear, chord axial, punching.
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.f</sub> + M<sub>ip," & ElementNumber & ",Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,f</sub> + M<sub>op," & ElementNumber & ",Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,f</sub>  = " & String.Format("{0:0.00}", maxFFUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(350) & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.b</sub> + M<sub>ip," & ElementNumber & ",Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,b</sub> + M<sub>op," & ElementNumber & ",Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,b</sub>  = " & String.Format("{0:0.00}", maxSBUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(351) & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.d</sub>  + M<sub>ip," & ElementNumber & ",Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,d</sub> + M<sub>op," & ElementNumber & ",Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,d</sub> = " & String.Format("{0:0.00}", maxBFUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(352) & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.V</sub> = " & String.Format("{0:0.00}", maxVUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(354) & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>0.Ed</sub> /  N<sub>0.Rd</sub> = " & String.Format("{0:0.00}", maxCSUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(354) & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.p</sub> = " & String.Format("{0:0.00}", maxPUUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(353) & "</td>" & "</tr>")
                WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td align='right'></td>" & "</tr>")
                ' Exactly 1.0 still shows the pass bar.
                If MaxBrUR > 1.0 Then
                    ' PrintVerificationBar gets False and one text line on failure, and True and
                    ' another text line on a pass.
                    Call PrintVerificationBar(False, LDB.GiveLine(357))
                Else
                    Call PrintVerificationBar(True, LDB.GiveLine(358))
                End If
            End If

            ' These report sections follow the calculation branches above, and both have to change
            ' together.
            If JointType = jointTypes.K Or JointType = jointTypes.KT Or JointType = jointTypes.N Then
                ' The gapped section is shown for g of 0 or more. It mirrors the gapped
                ' calculation, including its buckling flag choices.
                If g >= 0 Then
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(350) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailFF.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                    ' chordA is printed under the symbol gamma.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&gamma; = b<sub>0</sub> / 2t<sub>0</sub> = " & String.Format("{0:0.00}", chordA) & " " & "</td>" & "<td align='right'>EN 1993-1-8 / 1.5" & "</td>" & "</tr>")
                    ' This flag test matches the one that chose the face formula, so the label
                    ' fits the printed NprFF.
                    If bolBrBuckling = False Then
                        If bolRectBr = True Then
                            ' BBar0Ratio supplies the paired member's subscript. For member 4 it
                            ' is never set and prints as 0.
                            If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.f</sub> = 8.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup>&radic;&gamma; / sin &theta;<sub>" & ElementNumber & "</sub> ((b<sub>" & ElementNumber & "</sub> + b<sub>" & BBar0Ratio & "</sub> + h<sub>" & ElementNumber & "</sub> h<sub>" & BBar0Ratio & "</sub>) / 4b<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                            If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.f</sub> = 0.9*8.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup>&radic;&gamma; / sin &theta;<sub>" & ElementNumber & "</sub> ((b<sub>" & ElementNumber & "</sub> + b<sub>" & BBar0Ratio & "</sub> + h<sub>" & ElementNumber & "</sub> h<sub>" & BBar0Ratio & "</sub>) / 4b<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                        Else
                            If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.f</sub> =  &pi;/4 8.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup>&radic;&gamma; / sin &theta;<sub>" & ElementNumber & "</sub> ((b<sub>" & ElementNumber & "</sub> + b<sub>" & BBar0Ratio & "</sub> + h<sub>" & ElementNumber & "</sub> h<sub>" & BBar0Ratio & "</sub>) / 4b<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                            If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.f</sub> =  0.9&pi;/4 8.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup>&radic;&gamma; / sin &theta;<sub>" & ElementNumber & "</sub> ((b<sub>" & ElementNumber & "</sub> + b<sub>" & BBar0Ratio & "</sub> + h<sub>" & ElementNumber & "</sub> h<sub>" & BBar0Ratio & "</sub>) / 4b<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                        End If
                    Else
                        ' With the buckling flag on, NprFF was never replaced, so the single-brace
                        ' formula is shown.
                        If bolRectBr = True Then
                            If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                            If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        Else
                            If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = &pi;/4 k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                            If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = 0.9&pi;/4 k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        End If
                    End If
                    ' These moment rows are the same as in the T, X and Y section.
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub>(1/2 &eta; + 2/&radic;(1 - &beta;) + &eta;/(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub>(1+&beta;) / (2(1 - &beta;))+&radic;(2b<sub>0</sub> b<sub>" & ElementNumber & "</sub>(1 + &beta;) / (1 - &beta;)))  / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub>(1/2 &eta; + 2/&radic;(1 - &beta;) + &eta;/(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub>(1+&beta;) / (2(1 - &beta;))+&radic;(2b<sub>0</sub> b<sub>" & ElementNumber & "</sub>(1 + &beta;) / (1 - &beta;)))  / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(351) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailSB.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                    ' The side wall axial terms appear only with the buckling flag, to match the
                    ' ratio used.
                    If bolBrBuckling = True Then
                        ' Inside the flag-on block, the slenderness rows still need a compressed
                        ' brace; a brace in tension shows only the fb = fy0 row.
                        If BrN < 0 Then
                            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> = 3.46 (h<sub>0</sub> / t<sub>0</sub> - 2) &radic;(1 / sin &theta;<sub>" & ElementNumber & "</sub>) / (&pi;&radic;(E / &fnof;<sub>y0</sub>)) = " & String.Format("{0:0.00}", lambdaBar) & " " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Phi; = 0.5[1+&alpha;(<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> - 0.2) + <span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>] = " & String.Format("{0:0.0000}", maxBrFF) & " " & "</td>" & "<td align='right'>EN 1993-1-1 / (6.49)" & "</td>" & "</tr>")
                            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&chi; = 1 / [&Phi; + &radic;(&Phi;<sup>2</sup>-<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>)] = " & String.Format("{0:0.0000}", gamma) & " " & "</td>" & "<td align='right'>(&chi; < 1) EN 1993-1-1 / (6.49)" & "</td>" & "</tr>")
                            If JointType = jointTypes.T Or JointType = jointTypes.Y Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = &chi; &fnof;<sub>y0</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                            If JointType = jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = 0.8&chi; &fnof;<sub>y0</sub> sin &theta;<sub>" & ElementNumber & "</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        Else
                            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = &fnof;<sub>y0</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        End If
                        If bolRectBr = True Then
                            If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                            If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = 0.9k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        Else
                            If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = &pi;/4 k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                            If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = 0.9&pi;/4 k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        End If
                        ' Here alpha prints with four decimals, while the chord shear section
                        ' below prints it with three.
                        WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&alpha; = &radic;(1 / (1 + 4g<sup>2</sup> / 3t<sub>0</sub><sup>2</sup>)) = " & String.Format("{0:0.0000}", alphaGap) & " " & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                        WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "A<sub>v</sub> = (2h<sub>0</sub> + &alpha;b<sub>0</sub>) t<sub>0</sub> = " & String.Format("{0:0}", AvShear * 1000000.0) & " mm<sup>2</sup>" & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                        WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b,V</sub> = &fnof;<sub>y0</sub> A<sub>v</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub> &gamma;<sub>M5</sub>)  = " & String.Format("{0:0.0}", NprV / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                        ' The NprSW rows print only under the flag, because only then does the
                        ' side wall ratio have an axial term.
                        If Beta <= 0.85 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd.b</sub> = N<sub>" & ElementNumber & ".Rd.f</sub> = " & String.Format("{0:0.0}", NprSW / 1000) & " kN" & "</td>" & "<td align='right'>&beta; < 0.85" & "</td>" & "</tr>")
                        If Beta > 0.85 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd.b</sub> = " & String.Format("{0:0.0}", NprSW / 1000) & " kN" & "</td>" & "<td align='right'>&beta; > 0.85" & "</td>" & "</tr>")
                        If JointType = jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&fnof;<sub>yk</sub> = 0.8&fnof;<sub>y0</sub> = " & String.Format("{0:0.0}", fyk) & " MPa " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                        If JointType <> jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&fnof;<sub>yk</sub> = &fnof;<sub>y0</sub> = " & String.Format("{0:0.0}", fyk) & " MPa " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    End If
                    ' The side wall moment rows print with or without the flag, because maxSBUR
                    ' includes the moment ratios either way.
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,b</sub> = 0.5&fnof;<sub>yk</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>)<sup>2</sup> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,b</sub> = &fnof;<sub>yk</sub> t<sub>0</sub>(b<sub>0</sub> - t<sub>0</sub>)(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>) / / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,b</sub> = 0.9*0.5&fnof;<sub>yk</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>)<sup>2</sup> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,b</sub> = 0.9*&fnof;<sub>yk</sub> t<sub>0</sub>(b<sub>0</sub> - t<sub>0</sub>)(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>) / / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    ' This is the chord shear section for gapped joints, using the gap shear area.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(354) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailCS.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&alpha; = &radic;(1/(1 + 4g<sup>2</sup> / 3t<sub>0</sub><sup>2</sup>)) = " & String.Format("{0:0.000}", alphaGap) & " " & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "A<sub>v</sub> = (2h<sub>0</sub> + &alpha; b<sub>0</sub>) t<sub>0</sub> = " & String.Format("{0:0}", AvShear * 1000000.0) & " mm<sup>2</sup>" & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,V</sub> = &fnof;<sub>y0</sub> A<sub>v</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub> &gamma;<sub>M5</sub>) = " & String.Format("{0:0.0}", NprCS / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>0,Rd</sub> = [(A<sub>0</sub> - A<sub>v</sub>) &fnof;<sub>y0</sub> + A<sub>v</sub> &fnof;<sub>y0</sub> &radic;(1 - (V<sub>Ed</sub> / (V<sub>pl,Rd</sub>)<sup>2</sup>)] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", Np0Rk / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>0,Rd</sub> = 0.9[(A<sub>0</sub> - A<sub>v</sub>) &fnof;<sub>y0</sub> + A<sub>v</sub> &fnof;<sub>y0</sub> &radic;(1 - (V<sub>Ed</sub> / (V<sub>pl,Rd</sub>)<sup>2</sup>)] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", Np0Rk / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")

                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(352) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailBF.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "b<sub>eff</sub> = 10 &fnof;<sub>y0</sub> t<sub>0</sub> b<sub> " & ElementNumber & " </sub> / (b<sub>0</sub> / t<sub>0</sub> &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) = " & String.Format("{0:0}", beff * 1000) & " mm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")

                    If bolRectBr = True Then
                        ' The gapped brace failure rows count b_i plus beff, matching the
                        ' calculation.
                        If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub>t<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> - 4t<sub>" & ElementNumber & "</sub> + b<sub>" & ElementNumber & "</sub> + b<sub>eff</sub> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                        If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub>t<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> - 4t<sub>" & ElementNumber & "</sub> + b<sub>" & ElementNumber & "</sub> + b<sub>eff</sub> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                    Else
                        WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &pi;/4 &fnof;<sub>y" & ElementNumber & "</sub>t<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> - 4t<sub>" & ElementNumber & "</sub> + b<sub>" & ElementNumber & "</sub> + b<sub>eff</sub> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                    End If
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "W<sub>pl," & ElementNumber & ",ip</sub> = " & String.Format("{0:0.0000000}", WplBrip) & " " & "</td>" & "<td align='right'>" & LDB.GiveLine(106) & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "W<sub>pl," & ElementNumber & ",op</sub> = " & String.Format("{0:0.0000000}", WplBrop) & " " & "</td>" & "<td align='right'>" & LDB.GiveLine(106) & "</td>" & "</tr>")
                    If Brfy < 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",ip</sub> -(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)b<sub>" & ElementNumber & "</sub> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If Brfy < 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",op</sub> -0.5(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)<sup>2</sup>  b<sub>" & ElementNumber & "</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                    If Brfy >= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",ip</sub> -(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)b<sub>" & ElementNumber & "</sub> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If Brfy >= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",op</sub> -0.5(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)<sup>2</sup>  b<sub>" & ElementNumber & "</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    ' The gapped punching rows add b_i and bep to the wall perimeter.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(353) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailPU.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "b<sub>e,p</sub> = 10 b<sub> " & ElementNumber & " </sub> / (b<sub>0</sub> / t<sub>0</sub>) = " & String.Format("{0:0}", bep * 1000) & " mm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    If fy0 <= 355.001 Then
                        If bolRectBr = True Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.p</sub> = &fnof;<sub>y0</sub> t<sub>0</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub>) (2h<sub>" & ElementNumber & "</sub>) / sin &theta;<sub>" & ElementNumber & "</sub> + b<sub>" & ElementNumber & "</sub> + b<sub>e,p</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprPunch / 1000) & " kN</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        If bolRectBr = False Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.p</sub> = &pi;/4 &fnof;<sub>y0</sub> t<sub>0</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub>) (2h<sub>" & ElementNumber & "</sub>) / sin &theta;<sub>" & ElementNumber & "</sub> + b<sub>" & ElementNumber & "</sub> + b<sub>e,p</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprPunch / 1000) & " kN</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    Else
                        If bolRectBr = True Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.p</sub> = 0.9&fnof;<sub>y0</sub> t<sub>0</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub>) (2h<sub>" & ElementNumber & "</sub>) / sin &theta;<sub>" & ElementNumber & "</sub> + b<sub>" & ElementNumber & "</sub> + b<sub>e,p</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprPunch / 1000) & " kN</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        If bolRectBr = False Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ".Rd.p</sub> = 0.9&pi;/4 &fnof;<sub>y0</sub> t<sub>0</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub>) (2h<sub>" & ElementNumber & "</sub>) / sin &theta;<sub>" & ElementNumber & "</sub> + b<sub>" & ElementNumber & "</sub> + b<sub>e,p</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprPunch / 1000) & " kN</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    End If
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(355) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.f</sub> + M<sub>ip," & ElementNumber & ",Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,f</sub> + M<sub>op," & ElementNumber & ",Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,f</sub> = " & String.Format("{0:0.00}", maxFFUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(350) & "</td>" & "</tr>")
                    ' The side wall summary row follows the flag. With it, the axial term is
                    ' shown; without it, only the two moment ratios appear, matching how maxSBUR
                    ' was formed.
                    If bolBrBuckling = True Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.b</sub> + M<sub>ip," & ElementNumber & ",Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,b</sub> + M<sub>op," & ElementNumber & ",Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,b</sub>  = " & String.Format("{0:0.00}", maxSBUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(351) & "</td>" & "</tr>")
                    If bolBrBuckling = False Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,b</sub> + M<sub>op," & ElementNumber & ",Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,b</sub>  = " & String.Format("{0:0.00}", maxSBUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(351) & "</td>" & "</tr>")

                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.d</sub> + M<sub>ip," & ElementNumber & ",Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,d</sub> + M<sub>op," & ElementNumber & ",Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,d</sub>= " & String.Format("{0:0.00}", maxBFUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(352) & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.p</sub> = " & String.Format("{0:0.00}", maxPUUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(353) & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.V</sub> = " & String.Format("{0:0.00}", maxVUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(354) & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>0.Ed</sub> /  N<sub>0.Rd</sub> = " & String.Format("{0:0.00}", maxCSUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(354) & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td align='right'></td>" & "</tr>")
                    ' This is the same pass or fail test on MaxBrUR as in the T, X and Y section.
                    If MaxBrUR > 1.0 Then
                        Call PrintVerificationBar(False, LDB.GiveLine(357))
                    Else
                        Call PrintVerificationBar(True, LDB.GiveLine(358))
                    End If
                End If
                ' Overlapped joints. Face and side wall ratios print against the summed forces.
                If g < 0 Then
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(350) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    ' The overlapped section uses its own face image.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailFFO.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&eta; = h<sub> " & ElementNumber & " </sub> / b<sub>0</sub> = " & String.Format("{0:0.00}", eta) & "  " & "</td>" & "<td align='right'>EN 1993-1-8 / 1.5" & "</td>" & "</tr>")
                    ' These rows show the single-brace NprFF, the value the overlap face ratio
                    ' divided Nbr by.
                    If bolRectBr = True Then
                        If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    Else
                        If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = &pi;/4 k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,f</sub> = 0.9&pi;/4 k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> / ((1-&beta;)sin &theta;<sub>" & ElementNumber & "</sub>) (2&eta; / sin &theta;<sub>" & ElementNumber & "</sub> + 4&radic;(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprFF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    End If
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub>(1/2 &eta; + 2/&radic;(1 - &beta;) + &eta;/(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,f</sub> = k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub>(1+&beta;) / (2(1 - &beta;))+&radic;(2b<sub>0</sub> b<sub>" & ElementNumber & "</sub>(1 + &beta;) / (1 - &beta;)))  / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub>(1/2 &eta; + 2/&radic;(1 - &beta;) + &eta;/(1-&beta;)) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,f</sub> = 0.9k<sub>n</sub> &fnof;<sub>y0</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub>(1+&beta;) / (2(1 - &beta;))+&radic;(2b<sub>0</sub> b<sub>" & ElementNumber & "</sub>(1 + &beta;) / (1 - &beta;)))  / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprFF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(351) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    ' The side wall section for overlaps has its own image.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailGB.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                    ' Unlike the gapped section, the slenderness rows here depend only on BrN, not
                    ' on the buckling flag.
                    If BrN < 0 Then
                        WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> = 3.46 (h<sub>0</sub> / t<sub>0</sub> - 2) &radic;(1 / sin &theta;<sub>" & ElementNumber & "</sub>) / (&pi;&radic;(E / &fnof;<sub>y0</sub>)) = " & String.Format("{0:0.00}", lambdaBar) & " " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Phi; = 0.5[1+&alpha;(<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> - 0.2) + <span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>] = " & String.Format("{0:0.0000}", maxBrFF) & " " & "</td>" & "<td align='right'>EN 1993-1-1 / (6.49)" & "</td>" & "</tr>")
                        WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&chi; = 1 / [&Phi; + &radic;(&Phi;<sup>2</sup>-<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>)] = " & String.Format("{0:0.0000}", gamma) & " " & "</td>" & "<td align='right'>(&chi; < 1) EN 1993-1-1 / (6.49)" & "</td>" & "</tr>")
                        If JointType = jointTypes.T Or JointType = jointTypes.Y Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = &chi; &fnof;<sub>y0</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        If JointType = jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = 0.8&chi; &fnof;<sub>y0</sub> sin &theta;<sub>" & ElementNumber & "</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    Else
                        WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>b</sub> = &fnof;<sub>y0</sub> = " & String.Format("{0:0}", fb / 1000000) & " MPa" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    End If
                    If bolRectBr = True Then
                        If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = 0.9k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    Else
                        If fy0 <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = &pi;/4 k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                        If fy0 > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b</sub> = 0.9&pi;/4 k<sub>n</sub> f<sub>b</sub> t<sub>0</sub> / sin &theta;<sub>" & ElementNumber & "</sub> (2h<sub>" & ElementNumber & "</sub> / sin &theta;<sub>" & ElementNumber & "</sub> +  10t<sub>0</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprSB / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    End If
                    ' g is negative in this section, so alphaGap is 0 and AvShear is 2 h0 t0.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&alpha; = &radic;(1 / (1 + 4g<sup>2</sup> / 3t<sub>0</sub><sup>2</sup>)) = " & String.Format("{0:0.0000}", alphaGap) & " " & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "A<sub>v</sub> = (2h<sub>0</sub> + &alpha;b<sub>0</sub>) t<sub>0</sub> = " & String.Format("{0:0}", AvShear * 1000000.0) & " mm<sup>2</sup>" & "</td>" & "<td align='right'>" & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,b,V</sub> = &fnof;<sub>y0</sub> A<sub>v</sub> / (&radic;3 sin &theta;<sub>" & ElementNumber & "</sub> &gamma;<sub>M5</sub>)  = " & String.Format("{0:0.0}", NprV / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.12" & "</td>" & "</tr>")
                    If Beta <= 0.8 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd.b</sub> = N<sub>" & ElementNumber & ".Rd.f</sub> = " & String.Format("{0:0.0}", NprSW / 1000) & " kN" & "</td>" & "<td align='right'>&beta; < 0.8" & "</td>" & "</tr>")
                    If Beta > 0.8 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd.b</sub> = N<sub>" & ElementNumber & ".Rd.f</sub> + 5(&beta; - 0.8) (N<sub>" & ElementNumber & ".Rd.b</sub> - N<sub>" & ElementNumber & ".Rd.f</sub>)  = " & String.Format("{0:0.0}", NprSW / 1000) & " kN" & "</td>" & "<td align='right'>&beta; > 0.8" & "</td>" & "</tr>")
                    If JointType = jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&fnof;<sub>yk</sub> = 0.8&fnof;<sub>y0</sub> = " & String.Format("{0:0.0}", fyk) & " MPa " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If JointType <> jointTypes.K Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&fnof;<sub>yk</sub> = &fnof;<sub>y0</sub> = " & String.Format("{0:0.0}", fyk) & " MPa " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 < 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,b</sub> = 0.5&fnof;<sub>yk</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>)<sup>2</sup> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 < 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,b</sub> = &fnof;<sub>yk</sub> t<sub>0</sub>(b<sub>0</sub> - t<sub>0</sub>)(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>) / / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                    If fy0 >= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,b</sub> = 0.9*0.5&fnof;<sub>yk</sub> t<sub>0</sub>(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>)<sup>2</sup> / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If fy0 >= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,b</sub> = 0.9&fnof;<sub>yk</sub> t<sub>0</sub>(b<sub>0</sub> - t<sub>0</sub>)(h<sub>" & ElementNumber & "</sub> + 5t<sub>0</sub>) / / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprSB / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(352) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    ' The overlap brace failure section prints beff and Brk before the NprBF rows.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath & "Report\JoFailGA.png' height='" & imageHt & "' alt='Image'>" & "</td>" & "<td></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "b<sub>eff</sub> = 10 &fnof;<sub>y0</sub> t<sub>0</sub> b<sub> " & ElementNumber & " </sub> / (b<sub>0</sub> / t<sub>0</sub> &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>)= " & String.Format("{0:0}", beff * 1000) & " mm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.11" & "</td>" & "</tr>")
                    ' Brk prints as b_e,ov, with the paired brace number as its subscript.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "b<sub>e,ov</sub> = 10 &fnof;<sub>y" & BBar0Ratio & "</sub> t<sub>" & BBar0Ratio & "</sub> b<sub>" & ElementNumber & "</sub> / (b<sub>" & BBar0Ratio & "</sub> / t<sub>" & BBar0Ratio & "</sub> &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>)= " & String.Format("{0:0}", Brk * 1000) & " mm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10" & "</td>" & "</tr>")
                    If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> &lambda;<sub>ov</sub>/50 - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 50%" & "</td>" & "</tr>")
                    If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> &lambda;<sub>ov</sub>/50 - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 50%" & "</td>" & "</tr>")
                    ' These rows follow the same three LambdaOv ranges as the calculation: below
                    ' 50, 50 up to 80, and 80 or more.
                    If LambdaOv < 50 Then
                        If bolRectBr = True Then
                            If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> &lambda;<sub>ov</sub>/50 - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 50%" & "</td>" & "</tr>")
                            If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> &lambda;<sub>ov</sub>/50 - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 50%" & "</td>" & "</tr>")
                        Else
                            If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &pi;/4 &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> &lambda;<sub>ov</sub>/50 - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 50%" & "</td>" & "</tr>")
                            If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = 0.9&pi;/4 &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> &lambda;<sub>ov</sub>/50 - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 50%" & "</td>" & "</tr>")
                        End If
                    End If
                    If LambdaOv >= 50 And LambdaOv < 80 Then
                        If bolRectBr = True Then
                            If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 80%" & "</td>" & "</tr>")
                            If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 80%" & "</td>" & "</tr>")
                        Else
                            If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &pi;/4 &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 80%" & "</td>" & "</tr>")
                            If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = 0.9&pi;/4 &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>eff</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN" & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 80%" & "</td>" & "</tr>")
                        End If
                    End If
                    If LambdaOv >= 80 Then
                        If bolRectBr = True Then
                            If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>" & ElementNumber & "</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 80%" & "</td>" & "</tr>")
                            If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>" & ElementNumber & "</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> < 80%" & "</td>" & "</tr>")
                        Else
                            If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = &pi;/4 &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>" & ElementNumber & "</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> > 80%" & "</td>" & "</tr>")
                            If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Rd,d</sub> = 0.9&pi;/4 &fnof;<sub>y" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub> [b<sub>" & ElementNumber & "</sub> + b<sub>e,ov</sub> + 2h<sub>i</sub> - 4t<sub>i</sub> ] / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", NprBF / 1000) & " kN " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.10 (&lambda;<sub>ov</sub> > 80%" & "</td>" & "</tr>")
                        End If
                    End If
                    ' These moment rows split on Brfy and print the same MiprBF and MoprBF as the
                    ' other sections.
                    If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",ip</sub> -(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)b<sub>" & ElementNumber & "</sub> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If Brfy <= 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,d</sub> = &fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",op</sub> -0.5(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)<sup>2</sup>  b<sub>" & ElementNumber & "</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                    If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>ip," & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",ip</sub> -(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)b<sub>" & ElementNumber & "</sub> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MiprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")
                    If Brfy > 355.001 Then WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "M<sub>op," & ElementNumber & ",Rd,d</sub> = 0.9&fnof;<sub>y" & ElementNumber & "</sub> (W<sub>pl," & ElementNumber & ",op</sub> -0.5(1 - b<sub>eff</sub> / b<sub>" & ElementNumber & "</sub>)<sup>2</sup>  b<sub>" & ElementNumber & "</sub><sup>2</sup> h<sub>" & ElementNumber & "</sub> t<sub>" & ElementNumber & "</sub>) / &gamma;<sub>M5</sub> = " & String.Format("{0:0.0}", MoprBF / 1000) & " kNm " & "</td>" & "<td align='right'>EN 1993-1-8 / 7.14" & "</td>" & "</tr>")

                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    ' This is the overlap summary, with three ratio rows for face, side wall and
                    ' brace failure.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(355) & "</h3></td>" & "<td align='right'></td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td></td>" & "</tr>")
                    ' The summed force and moments appear here because the overlap face and side
                    ' wall ratios use Nbr, MipBr and MopBr.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Sigma;N<sub>Ed</sub> /  N<sub>" & ElementNumber & ".Rd.f</sub> + &Sigma;M<sub>ip,Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,f</sub> + &Sigma;M<sub>op,Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,f</sub> = " & String.Format("{0:0.00}", maxFFUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(350) & "</td>" & "</tr>")
                    ' The side wall summary uses the summed force and moments, matching maxSBUR in
                    ' the overlap path.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Sigma;N<sub>Ed</sub> /  N<sub>" & ElementNumber & ".Rd.b</sub> + &Sigma;M<sub>ip,Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,b</sub> + &Sigma;M<sub>op,Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,b</sub>  = " & String.Format("{0:0.00}", maxSBUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(351) & "</td>" & "</tr>")
                    ' This row prints maxBFUR, whose axial part used this member's BrN.
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>" & ElementNumber & ",Ed</sub> /  N<sub>" & ElementNumber & ".Rd.d</sub> + M<sub>ip," & ElementNumber & ",Ed</sub> /  M<sub>ip," & ElementNumber & ",Rd,d</sub> + M<sub>op," & ElementNumber & ",Ed</sub> /  M<sub>op," & ElementNumber & ",Rd,d</sub> = " & String.Format("{0:0.00}", maxBFUR) & "</td>" & "<td align='right'>" & LDB.GiveLine(352) & "</td>" & "</tr>")
                    WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td align='right'></td>" & "</tr>")
                    ' MaxBrUR here is the larger of maxBFUR and maxSBUR, as the overlap path set
                    ' it.
                    If MaxBrUR > 1.0 Then
                        Call PrintVerificationBar(False, LDB.GiveLine(357))
                    Else
                        Call PrintVerificationBar(True, LDB.GiveLine(358))
                    End If
                End If
            End If

            ' Closes the table opened at the start of the report.
            WriteToReport("</table>")
        End If

    End Sub


#End Region

End Class
