' Computes properties of a reinforced concrete cross-section (bar area, first and second moments
' of area about given neutral-axis positions) and its creep coefficient, and writes the creep and
' time-dependent strength values as HTML report rows. Bars come from three index-aligned lists,
' Rebars.MainRebarDiameters, MainRebarY and MainRebarZ, so entry i of each describes one bar.
' Concrete comes from a grid of StripsZ × StripsY pairs, each pair a rectangle StripsZ(i).Width by
' StripsY(j).Width centred at (StripsY(j).x, StripsZ(i).x). Callers pass the neutral-axis
' coordinates NAz and NAy. CalculateCreepCoefficientAndStrenght reads drying time, section
' geometry, concrete grade, cement class and the SLS normal force, then sets CreepCoefficient and
' optionally appends report output.
Imports ZenneVan, BrimevioFileIO, JalmeTra, System.IO, LanlaRa, System.Text, System.Threading

Partial Public Class ConcreteSection

    ''' <summary>
    ''' Sums the circular area π(d/2)² of every main bar, so a 20 and a 16 diameter give 314.16 +
    ''' 201.06 = 515.22; an empty bar list returns 0.
    ''' </summary>
    Private Function CalculateSteelArea()
        Dim total As Double
        For Each item In Rebars.MainRebarDiameters
            total += Math.PI * ((item * 0.5) ^ 2)
        Next
        Return total
    End Function

    ''' <summary>
    ''' Returns a three-element array holding the bar group's second moments about its own area
    ''' centroid: index 0 measured along z, index 1 along y, and index 2 left at 0.
    ''' </summary>
    Private Function CalculateReinforcementMomentOfInertia() As Double()
        Dim total(2) As Double
        Dim TotalArea As Double
        Dim TotalAreaY As Double
        Dim TotalAreaZ As Double
        Dim rArea As Double
        Dim rMy As Double
        Dim yCenter As Double
        Dim zCenter As Double
        Dim Iz As Double
        Dim Iy As Double
        'First calculate reinforcement center of gravity
        For i As Integer = 0 To Rebars.MainRebarDiameters.Count - 1
            rArea = Math.PI * ((Rebars.MainRebarDiameters(i) * 0.5) ^ 2)
            TotalArea += rArea
            TotalAreaY += rArea * Rebars.MainRebarY(i)
            TotalAreaZ += rArea * Rebars.MainRebarZ(i)
        Next
        ' With no bars TotalArea is 0 and these divisions give NaN, but the second loop then does
        ' nothing, so both returned moments stay 0.
        yCenter = TotalAreaY / TotalArea
        zCenter = TotalAreaZ / TotalArea
        ' Second pass applies the parallel-axis rule per bar: the bar's own disc inertia πd⁴/64
        ' plus its area times the squared offset from the group centroid.
        For i As Integer = 0 To Rebars.MainRebarDiameters.Count - 1
            rArea = Math.PI * ((Rebars.MainRebarDiameters(i) * 0.5) ^ 2)
            rMy = Math.PI * ((Rebars.MainRebarDiameters(i)) ^ 4) / 64
            Iz += rMy + rArea * ((zCenter - Rebars.MainRebarZ(i)) ^ 2)
            Iy += rMy + rArea * ((yCenter - Rebars.MainRebarY(i)) ^ 2)

        Next
        total(0) = Iz
        total(1) = Iy
        Return total
    End Function

    ''' <summary>
    ''' Returns the first moment of bar area about the supplied neutral-axis lines: index 0 is Σ
    ''' A·(z − NAz), index 1 is Σ A·(y − NAy), and index 2 is always 0. One 20 diameter bar at z =
    ''' 50 with NAz = 30 gives 314.16 × 20 = 6283.2 in index 0. The result is signed, so bars on
    ''' both sides of an axis cancel.
    ''' </summary>
    Public Function CalculateFirstMomentAreaOfTheReinforcement(ByVal NAz As Double, ByVal NAy As Double) As Double()
        Dim Mz As Double = 0
        Dim Ez As Double = 0
        For i As Integer = 0 To Rebars.MainRebarDiameters.Count - 1
            Dim rArea As Double = Math.PI * ((Rebars.MainRebarDiameters(i) * 0.5) ^ 2)
            Dim ry As Double = Rebars.MainRebarY(i)
            Dim rz As Double = Rebars.MainRebarZ(i)
            Dim rMz As Double = rArea * (ry - NAy)
            Dim re As Double = rArea * (rz - NAz)

            Mz += rMz
            Ez += re
        Next
        Dim Results(2) As Double
        Results(0) = Ez
        Results(1) = Mz
        Results(2) = 0
        Return Results
    End Function

    ''' <summary>
    ''' Returns the second moment of area of concrete plus bars about the given neutral-axis
    ''' positions: Axis 1 returns the y total and Axis 2 the z total. Any other Axis value returns 0
    ''' because Result is never assigned. The last two flags are not read here.
    ''' </summary>
    Public Function CalculateSecondMomentAreaOfTheSection(ByVal Cracked As Boolean, ByVal Axis As Integer, ByVal NAz As Double, ByVal NAy As Double, ByVal MomentY As Boolean, ByVal MomentZ As Boolean) As Double
        Dim Result As Double

        Dim Iy As Double = 0
        Dim Iz As Double = 0

        Dim IyRebars As Double = 0
        Dim IzRebars As Double = 0
        Dim TotalY As Double = 0
        Dim TotalZ As Double = 0

        ' If the section is cracked
        If Cracked = True Then
            For i As Integer = 0 To StripsZ.Count - 1
                For j As Integer = 0 To StripsY.Count - 1

                    Dim Br As Double = StripsZ(i).Width
                    Dim Hr As Double = StripsY(j).Width
                    Dim y1 As Double = StripsY(j).x 'Concrete stress centroid - vertikal
                    Dim z1 As Double = StripsZ(i).x 'Concrete stress centroid - horisontal
                    Dim Ac1 As Double = Br * Hr

                    ' The cell spans z1 ± Hr/2 in z; when its lower edge is at or past NAz the
                    ' whole cell counts, with its own Br·Hr³/12 plus Ac1 times the squared
                    ' distance to NAz.
                    If StripsZ(i).x + StripsY(j).Width * 0.5 > NAz And StripsZ(i).x - StripsY(j).Width * 0.5 >= NAz Then
                        Iz = Iz + (1 / 12) * Br * (Hr ^ 3) + Ac1 * ((NAz - z1) ^ 2)

                    ElseIf StripsZ(i).x + StripsY(j).Width * 0.5 > NAz And StripsZ(i).x - StripsY(j).Width * 0.5 < NAz Then
                        ' Straddling cell: only the height above NAz, Hc2, is kept, and its
                        ' centroid z2 sits Hc2/2 below the cell top. Example: z1 = 0.5, Hr = 0.2,
                        ' NAz = 0.45 gives Hc2 = 0.15 and z2 = 0.525.
                        Dim Hc2 As Double = Hr - (NAz - (StripsZ(i).x - StripsY(j).Width * 0.5))
                        Dim Ac2 As Double = Hc2 * Br
                        Dim z2 As Double = StripsZ(i).x + (StripsY(j).Width * 0.5) - (Hc2 / 2)
                        Iz = Iz + (1 / 12) * Br * (Hc2 ^ 3) + Ac2 * ((NAz - z2) ^ 2)
                    End If

                    ' The same test in y, with the cell spanning y1 ± Br/2 and width Br as the
                    ' dimension cubed for Iy.
                    If StripsY(j).x + StripsZ(i).Width * 0.5 > NAy And StripsY(j).x - StripsZ(i).Width * 0.5 >= NAy Then
                        Iy = Iy + (1 / 12) * Hr * (Br ^ 3) + Ac1 * ((NAy - y1) ^ 2)

                    ElseIf StripsY(j).x + StripsZ(i).Width * 0.5 > NAy And StripsY(j).x - StripsZ(i).Width * 0.5 < NAy Then
                        ' Straddling cell in y: Br2 is the width beyond NAy, with its centroid
                        ' Br2/2 in from the far edge.
                        Dim Br2 As Double = Br - (NAy - (StripsY(j).x - StripsZ(i).Width * 0.5))
                        Dim Ac2 As Double = Br2 * Hr
                        Dim y2 As Double = StripsY(j).x + (StripsZ(i).Width * 0.5) - (Br2 / 2)
                        Iy = Iy + (1 / 12) * Hr * (Br2 ^ 3) + Ac2 * ((NAy - y2) ^ 2)
                    End If
                Next
            Next

            ' If the section is not cracked
        ElseIf Cracked = False Then

            ' Uncracked: every grid cell counts in full, using its own rectangle inertia plus the
            ' parallel-axis term to each neutral axis.
            For i As Integer = 0 To StripsZ.Count - 1
                For j As Integer = 0 To StripsY.Count - 1

                    Dim Br As Double = StripsZ(i).Width
                    Dim Hr As Double = StripsY(j).Width
                    Dim y1 As Double = StripsY(j).x
                    Dim z1 As Double = StripsZ(i).x
                    Dim Ac As Double = Br * Hr

                    Iz = Iz + (1 / 12) * Br * (Hr ^ 3) + Ac * ((NAz - z1) ^ 2)
                    Iy = Iy + (1 / 12) * Hr * (Br ^ 3) + Ac * ((NAy - y1) ^ 2)
                Next
            Next
        End If

        ' Bars are added in both the cracked and uncracked cases, each as a full disc about the
        ' neutral axes rather than about the bar group centroid.
        For i As Integer = 0 To Rebars.MainRebarDiameters.Count - 1
            Dim rArea As Double = Math.PI * ((Rebars.MainRebarDiameters(i) * 0.5) ^ 2)
            Dim rMz As Double = Math.PI * ((Rebars.MainRebarDiameters(i)) ^ 4) / 64
            Dim ry As Double = Rebars.MainRebarY(i)
            Dim rz As Double = Rebars.MainRebarZ(i)

            IyRebars = IyRebars + rMz + rArea * ((ry - NAy) ^ 2)
            IzRebars = IzRebars + rMz + rArea * ((rz - NAz) ^ 2)
        Next

        ' Concrete and steel areas are summed with no modular ratio applied, so both enter this
        ' result with the same weight.
        TotalY = Iy + IyRebars
        TotalZ = Iz + IzRebars

        If Axis = 1 Then
            Result = TotalY

        ElseIf Axis = 2 Then
            Result = TotalZ
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Computes the creep coefficient when CalcCreep is True; otherwise CreepCoefficient keeps its
    ''' previous value. When PrintReport is True it then writes the creep inputs and the
    ''' time-dependent strength and stiffness values.
    ''' </summary>
    Public Sub CalculateCreepCoefficientAndStrenght(Optional CalcCreep As Boolean = True)
        Dim t0 As Double = DryingTime
        Dim u As Double = Section.Ls 'Perimeter of the section in contact with hte atmosfere
        Dim Ac As Double = Section.Area
        Dim Ad As Double = 0
        Dim BetahRH As Double = 0
        Dim Alphas As Double = 0
        Dim Betat0 As Double = 0
        ' CalculateBcct is called even when CalcCreep is False, because its result is printed in
        ' the strength table of the report.
        Dim Betacct0 As Double = CalculateBcct()
        Dim ConcreteStress As Double
        Dim relativeStress As Double
        Dim Betac As Double
        If CalcCreep = True Then
            ' Ac is in m² and u in m, so 2000·Ac/u gives twice the area-to-perimeter ratio in mm,
            ' shown in the report as h0 = 2Ac/u. For example, 0.12 m² and 1.4 m give 171.4 mm.
            Ad = 2000 * Ac / u 'Fictios thickness
            ' The value is clamped to the range 100…1600 before use as the base of the fitted
            ' power laws below.
            If Ad < 100 Then BetahRH = 100
            If Ad > 1600 Then BetahRH = 1600
            If (Ad >= 100 And Ad <= 1600) Then BetahRH = Ad

            ' Each branch picks a power-law fit a·h^b from the concrete grade band. The bands are
            ' half-open [lower, upper), so exactly one line applies for any fck, including fck ≥
            ' 90.
            If dryingOutside = False Then
                If Material.fck < 25 Then Betat0 = (0.229748) * ((BetahRH) ^ 0.415399)
                If (Material.fck < 30 And Material.fck >= 25) Then Betat0 = (0.267495) * ((BetahRH) ^ 0.439255)
                If (Material.fck < 35 And Material.fck >= 30) Then Betat0 = (0.41686192) * ((BetahRH) ^ 0.42275309)
                If (Material.fck < 40 And Material.fck >= 35) Then Betat0 = (1.128241) * ((BetahRH) ^ 0.313175)
                If (Material.fck < 45 And Material.fck >= 40) Then Betat0 = (1.513738) * ((BetahRH) ^ 0.306813)
                If (Material.fck < 50 And Material.fck >= 45) Then Betat0 = (2.431801) * ((BetahRH) ^ 0.277516)
                If (Material.fck < 55 And Material.fck >= 50) Then Betat0 = (3.69182) * ((BetahRH) ^ 0.231786)
                If (Material.fck < 60 And Material.fck >= 55) Then Betat0 = (5.238512) * ((BetahRH) ^ 0.191166)
                If (Material.fck < 70 And Material.fck >= 60) Then Betat0 = (5.958501) * ((BetahRH) ^ 0.191004)
                If (Material.fck < 80 And Material.fck >= 70) Then Betat0 = (9.737585) * ((BetahRH) ^ 0.145949)
                If (Material.fck < 90 And Material.fck >= 80) Then Betat0 = (14.502953) * ((BetahRH) ^ 0.098383)
                If (Material.fck >= 90) Then Betat0 = (18.917029) * ((BetahRH) ^ 0.071867)
            End If

            If dryingOutside = True Then
                If Material.fck < 25 Then Betat0 = (1.056165) * ((BetahRH) ^ 0.231784)
                If (Material.fck < 30 And Material.fck >= 25) Then Betat0 = (1.39037) * ((BetahRH) ^ 0.228514)
                If (Material.fck < 35 And Material.fck >= 30) Then Betat0 = (1.711898) * ((BetahRH) ^ 0.237093)
                If (Material.fck < 40 And Material.fck >= 35) Then Betat0 = (3.211655) * ((BetahRH) ^ 0.176224)
                If (Material.fck < 45 And Material.fck >= 40) Then Betat0 = (5.05264) * ((BetahRH) ^ 0.139727)
                If (Material.fck < 50 And Material.fck >= 45) Then Betat0 = (6.19262) * ((BetahRH) ^ 0.126056)
                If (Material.fck < 55 And Material.fck >= 50) Then Betat0 = (9.014791) * ((BetahRH) ^ 0.096894)
                If (Material.fck < 60 And Material.fck >= 55) Then Betat0 = (11.166988) * ((BetahRH) ^ 0.077033)
                If (Material.fck < 70 And Material.fck >= 60) Then Betat0 = (11.965625) * ((BetahRH) ^ 0.082055)
                If (Material.fck < 80 And Material.fck >= 70) Then Betat0 = (14.787853) * ((BetahRH) ^ 0.072019)
                If (Material.fck < 90 And Material.fck >= 80) Then Betat0 = (16.851298) * ((BetahRH) ^ 0.074876)
                If (Material.fck >= 90) Then Betat0 = (20.711226) * ((BetahRH) ^ 0.061721)
            End If

            ' The arrays are declared with upper bound 15, so each holds 16 entries, one per t0
            ' breakpoint in tableitems.
            Dim tabnumbers As Integer = 15
            Dim tableR As Double() = New Double(tabnumbers) {}
            Dim tableN As Double() = New Double(tabnumbers) {}
            Dim tableS As Double() = New Double(tabnumbers) {}

            Dim tableCEM32R As Double() = New Double(tabnumbers) {}
            Dim tableCEM42R As Double() = New Double(tabnumbers) {}
            Dim tableCEM52R As Double() = New Double(tabnumbers) {}

            ' Breakpoints of t0, in ascending order, that the interpolation loop below searches;
            ' the table arrays hold their values at the same indices.
            Dim tableitems As Double() = New Double(tabnumbers) {}
            tableitems(0) = 1
            tableitems(1) = 1.5
            tableitems(2) = 2
            tableitems(3) = 2.5
            tableitems(4) = 3
            tableitems(5) = 4
            tableitems(6) = 5
            tableitems(7) = 7.5
            tableitems(8) = 10
            tableitems(9) = 15
            tableitems(10) = 20
            tableitems(11) = 30
            tableitems(12) = 40
            tableitems(13) = 50
            tableitems(14) = 75
            tableitems(15) = 100
            'Cement class R
            tableR(0) = 7
            tableR(1) = 5.7
            tableR(2) = 5
            tableR(3) = 4.4
            tableR(4) = 4
            tableR(5) = 3.4
            tableR(6) = 3.1
            tableR(7) = 2.3
            tableR(8) = 2
            tableR(9) = 1.5
            tableR(10) = 1.2
            tableR(11) = 0.9
            tableR(12) = 0.6
            tableR(13) = 0.5
            tableR(14) = 0.2
            ' The last value is a tiny positive number rather than zero, as in every table here.
            tableR(15) = 0.000001
            'Cement class N
            tableN(0) = 5.5
            tableN(1) = 4.6
            tableN(2) = 4.2
            tableN(3) = 3.7
            tableN(4) = 3.5
            tableN(5) = 2.9
            tableN(6) = 2.7
            tableN(7) = 2.2
            tableN(8) = 1.8
            tableN(9) = 1.4
            tableN(10) = 1.2
            tableN(11) = 0.8
            tableN(12) = 0.6
            tableN(13) = 0.5
            tableN(14) = 0.2
            tableN(15) = 0.000001
            'Cement class S
            tableS(0) = 4.3
            tableS(1) = 3.7
            tableS(2) = 3.3
            tableS(3) = 3.1
            tableS(4) = 2.8
            tableS(5) = 2.5
            tableS(6) = 2.3
            tableS(7) = 1.9
            tableS(8) = 1.7
            tableS(9) = 1.3
            tableS(10) = 1.1
            tableS(11) = 0.8
            tableS(12) = 0.6
            tableS(13) = 0.5
            tableS(14) = 0.2
            tableS(15) = 0.000001
            'Cement class R - inside drying
            tableCEM32R(0) = 8.5
            tableCEM32R(1) = 6.8
            tableCEM32R(2) = 5.9
            tableCEM32R(3) = 5.3
            tableCEM32R(4) = 4.8
            tableCEM32R(5) = 4
            tableCEM32R(6) = 3.6
            tableCEM32R(7) = 2.7
            tableCEM32R(8) = 2.3
            tableCEM32R(9) = 1.8
            tableCEM32R(10) = 1.4
            tableCEM32R(11) = 0.9
            tableCEM32R(12) = 0.7
            tableCEM32R(13) = 0.5
            tableCEM32R(14) = 0.2
            tableCEM32R(15) = 0.000001

            tableCEM42R(0) = 6.4
            tableCEM42R(1) = 5.4
            tableCEM42R(2) = 4.8
            tableCEM42R(3) = 4.3
            tableCEM42R(4) = 4
            tableCEM42R(5) = 3.4
            tableCEM42R(6) = 3.1
            tableCEM42R(7) = 2.4
            tableCEM42R(8) = 2.2
            tableCEM42R(9) = 1.6
            tableCEM42R(10) = 1.3
            tableCEM42R(11) = 0.9
            tableCEM42R(12) = 0.7
            tableCEM42R(13) = 0.5
            tableCEM42R(14) = 0.2
            tableCEM42R(15) = 0.000001

            tableCEM52R(0) = 4.9
            tableCEM52R(1) = 4.3
            tableCEM52R(2) = 3.8
            tableCEM52R(3) = 3.5
            tableCEM52R(4) = 3.3
            tableCEM52R(5) = 2.9
            tableCEM52R(6) = 2.7
            tableCEM52R(7) = 2.2
            tableCEM52R(8) = 1.9
            tableCEM52R(9) = 1.5
            tableCEM52R(10) = 1.3
            tableCEM52R(11) = 0.9
            tableCEM52R(12) = 0.7
            tableCEM52R(13) = 0.5
            tableCEM52R(14) = 0.2
            tableCEM52R(15) = 0.000001

            ' Finds Alphas by piecewise-linear interpolation on t0. At or below the first
            ' breakpoint it uses the first entry. Inside an interval (t_i, t_i+1] it interpolates.
            ' If no interval matched, i reaches the last index and the last entry is used, which
            ' covers t0 above 100.
            For i As Integer = 0 To tableitems.GetLength(0) - 1
                ' This test comes first, so at i = 15 the loop never reaches the interpolation
                ' branch, which would read index i + 1 = 16 beyond the array.
                If i = tableitems.GetLength(0) - 1 Then
                    If dryingOutside = True Then
                        If CementClass = clsBeamConcrete.CementClasses.R Then
                            Alphas = tableR(tableitems.GetLength(0) - 1)
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.N Then
                            Alphas = tableN(tableitems.GetLength(0) - 1)
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.S Then
                            Alphas = tableS(tableitems.GetLength(0) - 1)
                        End If
                    Else
                        If CementClass = clsBeamConcrete.CementClasses.R Then
                            Alphas = tableCEM32R(tableitems.GetLength(0) - 1)
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.N Then
                            Alphas = tableCEM42R(tableitems.GetLength(0) - 1)
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.S Then
                            Alphas = tableCEM52R(tableitems.GetLength(0) - 1)
                        End If
                    End If

                    Exit For
                ElseIf t0 <= tableitems(0) Then
                    If dryingOutside = True Then
                        If CementClass = clsBeamConcrete.CementClasses.R Then
                            Alphas = tableR(0)
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.N Then
                            Alphas = tableN(0)
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.S Then
                            Alphas = tableS(0)
                        End If
                    Else
                        If CementClass = clsBeamConcrete.CementClasses.R Then
                            Alphas = tableCEM32R(0)
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.N Then
                            Alphas = tableCEM42R(0)
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.S Then
                            Alphas = tableCEM52R(0)
                        End If
                    End If

                    Exit For
                ElseIf t0 > tableitems(i) And t0 <= tableitems(i + 1) Then
                    ' Example: t0 = 6 falls in (5, 7.5] at i = 6, giving alpha = 0.4 and Alphas =
                    ' 3.1 + 0.4 × (2.3 − 3.1) = 2.78 from tableR.
                    Dim alpha As Double = (t0 - tableitems(i)) / (tableitems(i + 1) - tableitems(i))
                    If dryingOutside = True Then
                        If CementClass = clsBeamConcrete.CementClasses.R Then
                            Alphas = tableR(i) + (alpha * (tableR(i + 1) - tableR(i)))
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.N Then
                            Alphas = tableN(i) + (alpha * (tableN(i + 1) - tableN(i)))
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.S Then
                            Alphas = tableS(i) + (alpha * (tableS(i + 1) - tableS(i)))
                        End If
                    Else
                        If CementClass = clsBeamConcrete.CementClasses.R Then
                            Alphas = tableCEM32R(i) + (alpha * (tableCEM32R(i + 1) - tableCEM32R(i)))
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.N Then
                            Alphas = tableCEM42R(i) + (alpha * (tableCEM42R(i + 1) - tableCEM42R(i)))
                        End If
                        If CementClass = clsBeamConcrete.CementClasses.S Then
                            Alphas = tableCEM52R(i) + (alpha * (tableCEM52R(i + 1) - tableCEM52R(i)))
                        End If
                    End If

                    Exit For
                End If
            Next

            ' Below t0 = 40 the result is Alphas · ln(Betat0/100) / ln(t0/100). At 40 and above, a
            ' fixed factor (0.65 for inside drying, 0.55 for outside) replaces Alphas and t0/100
            ' is fixed at 0.4.
            If t0 < 40 Then
                Betac = Alphas * Math.Log(Betat0 / 100) / Math.Log(t0 / 100)
            ElseIf dryingOutside = False Then
                Betac = 0.65 * Math.Log(Betat0 / 100) / Math.Log(0.4)
            Else
                Betac = 0.55 * Math.Log(Betat0 / 100) / Math.Log(0.4)
            End If

            ' The SLS normal force is divided by the gross area and its sign flipped. Stresses are
            ' in Pa, so fcm, which is in MPa, is scaled by 10⁶ before the comparisons.
            ConcreteStress = -MaxNormalForceSLS / Ac
            relativeStress = Math.Abs(ConcreteStress) / (fcm * 1000000)
            ' When the stress reaches 0.45·fcm the base coefficient is raised by exp(1.5·(k −
            ' 0.45)); for example k = 0.5 gives a factor of exp(0.075) ≈ 1.078.
            If ConcreteStress >= 0.45 * fcm * 1000000 Then
                CreepCoefficient = Betac * Math.Exp(1.5 * (relativeStress - 0.45))
            Else
                CreepCoefficient = Betac
            End If

        End If

        ' The report text comes from numbered LDB lines and raw HTML table rows, written in the
        ' order they must appear.
        If PrintReport = True Then
            WriteToReport("<h3>" & LDB.GiveLine(387) & "</h3><br/>")
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            'Report cement class and drying time
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "t<sub>0</sub> = " & DryingTime & "</td><td align='right'>" & LDB.GiveLine(389) & "</td></tr>")
            If CalcCreep = True Then
                If CementClass = clsBeamConcrete.CementClasses.R Then WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(391) & " " & CementClass.ToString & "</td><td align='right'>" & "CEM 32,5" & "</td></tr>")
                If CementClass = clsBeamConcrete.CementClasses.N Then WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(391) & " " & CementClass.ToString & "</td><td align='right'>" & "CEM 32,5R, CEM 42,5" & "</td></tr>")
                If CementClass = clsBeamConcrete.CementClasses.S Then WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(391) & " " & CementClass.ToString & "</td><td align='right'>" & "CEM 42,5R, CEM 52,5" & "</td></tr>")
                If dryingOutside = True Then WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(392) & " " & LDB.GiveLine(393) & "</td><td align='right'>" & "" & "</td></tr>")
                If dryingOutside = False Then WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(392) & " " & LDB.GiveLine(394) & "</td><td align='right'>" & "" & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "A<sub>c</sub> = " & String.Format("{0:0.000}", Ac) & " m<sup>2</sup> " & "</td><td align='right'>" & LDB.GiveLine(385) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "u = " & String.Format("{0:0.00}", u) & " m" & "</td><td align='right'>" & LDB.GiveLine(395) & "</td></tr>")
                ' Ad is printed here, so when CalcCreep is False this whole block is skipped and
                ' the 0 initial value is never shown.
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "h<sub>0</sub> = 2 A<sub>c</sub> / u = " & String.Format("{0:0}", Ad) & " mm" & "</td><td align='right'>" & LDB.GiveLine(396) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "&phi;(&infin;,t<sub>0</sub>) = " & String.Format("{0:0.00}", Betac) & "</td><td align='right'>" & LDB.GiveLine(397) & "</td></tr>")
            End If
            WriteToReport("</table>")


            ' The illustration depends only on the drying side and is loaded from the resources
            ' folder returned by clsPaths.GetResourcesPath.
            If CalcCreep = True Then
                WriteToReport("<h3>" & LDB.GiveLine(388) & "</h3><br/>")
                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

                If dryingOutside = True Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath() & "Report\CrOutside.png" & "' height='" & ImageHeight & "' alt='ImageEl'>" & "</td><td>" & "" & "</td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "<img src='" & clsPaths.GetResourcesPath() & "Report\CrInside.png" & "' height='" & ImageHeight & "' alt='ImageEl'>" & "</td><td>" & "" & "</td></tr>")
                End If

                WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "</td><td align='right'>")


                WriteToReport("</table>")
            End If

            ' The strength table is always written; fcm, fctm and fck are shown in MPa as stored,
            ' and Ecm is divided by 10⁹ to print in GPa.
            WriteToReport("<h3>" & LDB.GiveLine(401) & "</h3><br/>")
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "&beta;<sub>cc</sub>(t<sub>0</sub>) = e^[s(1-(28 / t<sub>0</sub>)<sup>0.5</sup>)] = " & String.Format("{0:0.00}", Betacct0) & "</td><td align='right'>" & "EN 1992-1-1 (3.2)" & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "f<sub>cm</sub>(t<sub>0</sub>) = &beta;<sub>cc</sub>(t<sub>0</sub>) f<sub>cm</sub> = " & String.Format("{0:0.0}", fcm) & " MPa" & "</td><td align='right'>" & "EN 1992-1-1 (3.1)" & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "f<sub>ctm</sub>(t<sub>0</sub>) = (&beta;<sub>cc</sub>(t<sub>0</sub>))<sup>&alpha;</sup> f<sub>ctm</sub> = " & String.Format("{0:0.0}", fctm) & " MPa" & "</td><td align='right'>" & "EN 1992-1-1 (3.4)" & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>" & "f<sub>ck</sub>(t<sub>0</sub>) = f<sub>cm</sub>(t<sub>0</sub>) - 8 MPa = " & String.Format("{0:0.0}", fck) & " MPa" & "</td><td align='right'>" & "EN 1992-1-1 3.1.2 (5)" & "</td></tr>")
            ' Ecm rows appear only for these national annex settings, and the factor printed in
            ' the formula text follows the selected aggregate; other aggregates add no row.
            If (DesignCode.NationalAnnex = DesignCode.NationalAnnexes.NotDefined Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Sweden Or DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Norway) Then
                If Agregate = clsUIConcreteMember.Agregates.Quartzite Then 'Quartzite
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "E<sub>cm</sub>(t<sub>0</sub>) = 1.0 (f<sub>cm</sub>(t<sub>0</sub>) / f<sub>cm</sub>)<sup>0.3 </sup> E<sub>cm</sub> = " & String.Format("{0:0.0}", Ecm / 1000000000) & " GPa" & "</td><td align='right'>" & "EN 1992-1-1 (3.5) " & LDB.GiveLine(342) & "</td></tr>")
                End If
                If Agregate = clsUIConcreteMember.Agregates.Limestone Then ' Limestone
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "E<sub>cm</sub>(t<sub>0</sub>) = 0.9 (f<sub>cm</sub>(t<sub>0</sub>) / f<sub>cm</sub>)<sup>0.3 </sup> E<sub>cm</sub> = " & String.Format("{0:0.0}", Ecm / 1000000000) & " GPa" & "</td><td align='right'>" & "EN 1992-1-1 (3.5) " & LDB.GiveLine(343) & "</td></tr>")
                End If

                If Agregate = clsUIConcreteMember.Agregates.Sandstone Then 'Sandstone
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "E<sub>cm</sub>(t<sub>0</sub>) = 0.7 (f<sub>cm</sub>(t<sub>0</sub>) / f<sub>cm</sub>)<sup>0.3 </sup> E<sub>cm</sub> = " & String.Format("{0:0.0}", Ecm / 1000000000) & " GPa" & "</td><td align='right'>" & "EN 1992-1-1 (3.5) " & LDB.GiveLine(344) & "</td></tr>")
                End If

                If Agregate = clsUIConcreteMember.Agregates.Basalt Then ' Basalt
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "E<sub>cm</sub>(t<sub>0</sub>) = 1.2 (f<sub>cm</sub>(t<sub>0</sub>) / f<sub>cm</sub>)<sup>0.3 </sup> E<sub>cm</sub> = " & String.Format("{0:0.0}", Ecm / 1000000000) & " GPa" & "</td><td align='right'>" & "EN 1992-1-1 (3.5) " & LDB.GiveLine(345) & "</td></tr>")
                End If
            End If

            If CalcCreep = True Then
                ' The sign of the design normal force chooses the branch. For a value above zero,
                ' the force in kN and the negated stress are printed instead of the comparison
                ' with 0.45·fcm.
                If MaxNormalForce <= 0 Then
                    If ConcreteStress >= 0.45 * fcm * 1000000 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>c</sub> = N / A<sub>c</sub> = " & String.Format("{0:0.0}", ConcreteStress / 1000000) & " MPa" & "</td><td align='right'>" & "> 0,45 f<sub>cm</sub>(t<sub>0</sub>)" & "</td></tr>")
                    Else
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>c</sub> = N / A<sub>c</sub> = " & String.Format("{0:0.0}", ConcreteStress / 1000000) & " MPa" & "</td><td align='right'>" & "< 0,45 f<sub>cm</sub>(t<sub>0</sub>)" & "</td></tr>")
                    End If
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "k<sub>&sigma;</sub> = &sigma;<sub>c</sub> / f<sub>cm</sub>(t<sub>0</sub>) = " & String.Format("{0:0.000}", relativeStress) & "</td><td align='right'>" & "" & "</td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "N = " & String.Format("{0:0}", MaxNormalForceSLS / 1000) & " kN" & "</td><td align='right'>" & LDB.GiveLine(400) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "&sigma;<sub>c</sub> = N / A<sub>c</sub> = " & String.Format("{0:0.0}", -ConcreteStress / 1000000) & " MPa" & "</td><td align='right'>" & "< 0,45 f<sub>cm</sub>(t<sub>0</sub>)" & "</td></tr>")
                End If
                ' The same 0.45·fcm test as the calculation decides which formula text accompanies
                ' the printed CreepCoefficient.
                If ConcreteStress >= 0.45 * fcm * 1000000 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "&phi;<sub>k</sub>(&infin;,t<sub>0</sub>) = &phi;(&infin;,t<sub>0</sub>) e^[1.5(k<sub>&sigma;</sub>-0.45)] = " & String.Format("{0:0.00}", CreepCoefficient) & "</td><td align='right'>" & LDB.GiveLine(398) & "</td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "&phi;<sub>k</sub>(&infin;,t<sub>0</sub>) = &phi;(&infin;,t<sub>0</sub>) = " & String.Format("{0:0.00}", CreepCoefficient) & "</td><td align='right'>" & LDB.GiveLine(398) & "</td></tr>")
                End If
            End If

            WriteToReport("</table>")

        End If
    End Sub

    ''' <summary>
    ''' Extends a linear strain profile past the point at es, by the slope (es − ec)/maxdist over
    ''' the remaining depth. With es = 0.002, ec = −0.0035, maxdist = 0.45 and depth 0.5 the result
    ''' is 0.002 + 0.01222 × 0.05 ≈ 0.00261.
    ''' </summary>
    Private Function CalculateSteelStrainAtSurface(ByVal Axis As Integer, ByVal es As Double, ByVal ec As Double)
        ' maxdist is whatever CalculateDMax returns for this axis; a zero value would make the
        ' slope below divide by zero.
        Dim maxdist As Double = CalculateDMax(Axis, 0, False)
        Dim surfacestress As Double
        Dim height As Double
        ' Axis 1 uses the section height and Axis 2 its width; any other value leaves height at 0,
        ' so the extrapolation runs back past the point at es.
        If Axis = 1 Then
            height = Section.h
        End If
        If Axis = 2 Then
            height = Section.w
        End If
        surfacestress = (((es - ec) / maxdist) * (height - maxdist)) + es
        Return surfacestress
    End Function


End Class 'end class
