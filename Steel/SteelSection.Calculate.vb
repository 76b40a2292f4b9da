' Checks one steel cross-section in bending about a single axis against EN 1993-1-1, in N/mm2. The
' yield strength is first reduced for shear, using the shear utilisations already stored on the
' object. Class 1 and 2 sections under plastic theory get a plastic moment resistance reduced for
' axial force. All other cases get an elastic check of the governing extreme-fibre stress. The
' results land in shared fields (URY/URZ, MyRk/MzRk, SectionModulusY/Z, the bending stresses), and
' an optional HTML report repeats the same intermediate values. URPlasticShearY/Z, URNormalForce,
' NormalForce and the moments must be set before the call, because they are only read here.
Option Strict Off
Option Explicit On

Imports JalmeTra
Imports JalmeTra.clsSection
Imports ZenneVan
Imports System.Math

Imports JigiFileIO


Partial Public Class SteelSection
    ''' <summary>
    ''' Axis must be exactly "Y" or "Z", since every branch compares against these literals. Any
    ''' other value leaves URY, URZ and the resistances untouched. A call for one axis never writes
    ''' the other axis's utilisation, except when a plastic resistance is driven to zero.
    ''' </summary>
    Public Sub Calculate(ByVal Axis As String)
        'Calculations done in N/mm2
        Dim MyMRdPlastic As Double
        Dim MyMRdPlasticReduced As Double
        Dim MyMRkPlastic As Double
        Dim ReducedTheory As Boolean
        Dim MyNormalStress As Double
        Dim StressMyTopFibre As Double
        Dim StressMyBottomFibre As Double
        Dim StressMzTopFibre As Double
        Dim StressMzBottomFibre As Double
        Dim StressAtTopFibre As Boolean
        ' URShearY holds the shear reduction factor rho for whichever shear direction governs, not
        ' only the Y direction. It stays 0 when both shear ratios are below 0.5.
        Dim URShearY As Double      'Ratios and variables for reduced theory.
        ' MyNoLocalBucklingVRd is a yield stress in MPa, not a force. It is Re, or Re reduced for
        ' shear, and both the plastic and elastic checks use it as fy.
        Dim MyNoLocalBucklingVRd As Double
        Dim ReductionFactor As Double
        Dim MyAw As Double


        ' Top fibre is the default, so a tie between the two fibre stresses, or a plastic run,
        ' leaves the report in its top-fibre layout.
        StressAtTopFibre = True
        '----------------------------------------------------------
        'Start with shear coupling, yield strength reduced.
        '----------------------------------------------------------

        If URPlasticShearY >= 0.5 Or URPlasticShearZ >= 0.5 Then
            ' The larger of the two shear utilisations sets rho = (2V/Vpl - 1)^2, and a tie takes
            ' the Y value. For example, a ratio of 0.75 gives (1.5 - 1)^2 = 0.25, so Re = 235
            ' becomes 235 * 0.75 = 176.25 MPa.
            If URPlasticShearY >= URPlasticShearZ Then
                URShearY = (2 * URPlasticShearY - 1) ^ 2 'vgl. 6.2.8 (3)
            End If

            If URPlasticShearY < URPlasticShearZ Then
                URShearY = (2 * URPlasticShearZ - 1) ^ 2 'vgl. 6.2.8 (3)
            End If
            ' The cap at 0.95 takes effect once the governing ratio reaches about 0.987. The
            ' reduced yield strength therefore never falls below 5 % of Re, and later divisions by
            ' it stay finite.
            If URShearY >= 0.95 Then URShearY = 0.95
            MyNoLocalBucklingVRd = Material.Re * (1 - URShearY)
        End If

        ' Below 0.5 in both directions, shear has no effect and the full Re is kept. This
        ' condition is the exact complement of the one above, so fy is always set.
        If URPlasticShearY < 0.5 And URPlasticShearZ < 0.5 Then
            MyNoLocalBucklingVRd = Material.Re
        End If

        '----------------------------------------------------------
        'Continue with bending for Class 1 & 2 CS.
        '----------------------------------------------------------
        Select Case (CrossSectionClass = 1) Or (CrossSectionClass = 2)
            ' This block is entered only for class 1 or 2 sections with UsePlasticTheory. Class 1
            ' or 2 without plastic theory falls through to the elastic block further down.
            Case True
                If UsePlasticTheory Then
                    ' When the library gives no plastic modulus about either axis, both WplY and
                    ' WplZ are rebuilt from plate dimensions. They are written back into Section,
                    ' so the values persist for the next call and for the other axis.
                    If (Section.WplY <= 0) Or (Section.WplZ <= 0) Then
                        Select Case Section.SectionType
                            ' The hollow rectangle is treated as two flanges w*tf at lever arm (h
                            ' - tf) plus two webs tw over the clear height (h - 2tf), whose
                            ' plastic modulus is (h - 2tf)^2*tw/4. WplZ is the same with the roles
                            ' of h/w and tw/tf swapped.
                            Case SectionTypes.RHS, SectionTypes.SHS, SectionTypes.RHSCold, SectionTypes.SHSCold
                                Section.WplY = Section.w * Section.tf * (Section.h - Section.tf) +
                                (Section.h - 2 * Section.tf) ^ 2 * Section.tw / 4
                                Section.WplZ = Section.h * Section.tw * (Section.w - Section.tw) +
                                (Section.w - 2 * Section.tw) ^ 2 * Section.tf / 4
                            ' The channel formulas use the centroid distances epY and enY for the
                            ' minor axis. They therefore depend on those library values being
                            ' present even when Wpl is not.
                            Case SectionTypes.Channel, SectionTypes.Unp, SectionTypes.Upe
                                Section.WplY = 2 * Section.w * Section.tf * (Section.h / 2 - Section.tf / 2) +
                                (Section.h / 2 - Section.tf) * Section.tw * (Section.h / 2 - Section.tf) / 2
                                Section.WplZ = 2 * (Section.epY * Section.tf) * (Section.epY / 2) +
                                2 * (Section.enY * Section.tf) * (Section.enY / 2) +
                             (Section.h - 2 * Section.tw) * Section.tw * (Section.enY - Section.tw / 2)
                            ' The angle leg thicknesses are taken from tf for the horizontal leg
                            ' and tw for the vertical leg. Each leg contributes its own area times
                            ' half its own length as lever arm.
                            Case SectionTypes.LOpen
                                Dim Thickness As Double
                                Thickness = Section.tf
                                Section.WplY = Thickness * Section.w * (Thickness / 2) +
                                (Section.h - Thickness) * Section.tw * (Section.h - Thickness) * 0.5
                                Thickness = Section.tw
                                Section.WplZ = Thickness * Section.h * (Thickness / 2) +
                                (Section.w - Thickness) * Section.tf * (Section.w - Thickness) * 0.5
                            ' For other section types the message is shown and Wpl stays at its
                            ' zero or negative value. This gives a non-positive resistance, which
                            ' the clamp further down turns into a utilisation of at least 1.0001.
                            Case Else
                                MsgBox("Section has no plastic moment in library and not supported in verification.")

                        End Select
                    End If

                    'and calculate plastic modulus with safe data if necessary.
                    If Axis = "Y" Then
                        ' Mpl,Rd = Wpl * fy / gammaM0, with Wpl in m3 and fy in MPa; the factor
                        ' 1e6 turns MPa into N/m2, so the result is in Nm. Example: 0.0005 m3 *
                        ' 235 MPa * 1e6 / 1.0 = 117500 Nm, printed as 117.5 kNm. Because fy here
                        ' is the shear-reduced value, Mpl,Rd already includes shear interaction.
                        MyMRdPlastic = Section.WplY * MyNoLocalBucklingVRd * 1000000 / DesignCode.SteelGammaMZero
                        ' The characteristic moment uses the unreduced Re and no gammaM0.
                        MyMRkPlastic = Section.WplY * Material.Re * 1000000
                        ' MyRk = -1 marks "not yet set". The first call stores the plastic value,
                        ' and later calls keep only the smaller one, so MyRk is a running minimum
                        ' across calls.
                        If MyRk = -1 Then
                            MyRk = MyMRkPlastic
                        Else
                            If MyRk > MyMRkPlastic Then MyRk = MyMRkPlastic
                        End If
                        SectionModulusY = Section.WplY
                    End If
                    If Axis = "Z" Then
                        MyMRdPlastic = Section.WplZ * MyNoLocalBucklingVRd * 1000000 / DesignCode.SteelGammaMZero
                        MyMRkPlastic = Section.WplZ * Material.Re * 1000000
                        ' The same sentinel and running-minimum rule applies to MzRk for the Z
                        ' axis.
                        If MzRk = -1 Then
                            MzRk = MyMRkPlastic
                        Else
                            If MzRk > MyMRkPlastic Then MzRk = MyMRkPlastic
                        End If
                        SectionModulusZ = Section.WplZ

                    End If

                    'Normal force will be taken into account after here.
                    Select Case Section.SectionType
                        ' For these types the moment drops with the square of the axial
                        ' utilisation n, as MN,Rd = Mpl,Rd (1 - n^2). Example: n = 0.5 gives 0.75
                        ' Mpl,Rd; n > 1 turns the result negative, which is clamped below.
                        Case SectionTypes.LOpen, SectionTypes.Bar, SectionTypes.Tee, SectionTypes.I
                            MyMRdPlasticReduced = (1 - URNormalForce ^ 2) * MyMRdPlastic
                        Case SectionTypes.IPE, SectionTypes.HE, SectionTypes.Channel, SectionTypes.Unp, SectionTypes.Upe, SectionTypes.IWelded, SectionTypes.HWelded
                            If Axis = "Y" Then
                                MyMRdPlasticReduced = MyMRdPlastic
                                MyAw = 0.5 * Section.h * Section.tw * Material.Re * 1000000 / DesignCode.SteelGammaMZero
                                If URNormalForce > 0.25 Or Abs(NormalForce) > MyAw Then
                                    'see (6.36)
                                    ReducedTheory = True
                                    ' a = (A - 2 w tf) / A, capped at 0.5, and MN,Rd = Mpl,Rd (1 -
                                    ' n) / (1 - 0.5a). Example: A = 0.01, w = 0.2 and tf = 0.015
                                    ' give a = 0.4; then n = 0.4 gives 0.6 / 0.8 = 0.75 Mpl,Rd.
                                    ReductionFactor = (Section.Area - (2 * Section.w * Section.tf)) / Section.Area
                                    If ReductionFactor > 0.5 Then ReductionFactor = 0.5
                                    MyMRdPlasticReduced = (MyMRdPlastic * (1 - URNormalForce) / (1 - 0.5 * ReductionFactor))
                                    ' For small n, (1 - n)/(1 - 0.5a) exceeds 1; for example, n =
                                    ' 0.1 with a = 0.4 gives 1.125. The cap keeps MN,Rd from ever
                                    ' exceeding Mpl,Rd.
                                    If MyMRdPlasticReduced > MyMRdPlastic Then MyMRdPlasticReduced = MyMRdPlastic
                                End If
                            End If
                            If Axis = "Z" Then
                                MyMRdPlasticReduced = MyMRdPlastic
                                ' Z axis uses the full web term h tw fy / gammaM0 as the
                                ' threshold, and there is no n > 0.25 trigger.
                                MyAw = Section.h * Section.tw * Material.Re * 1000000 / DesignCode.SteelGammaMZero
                                If Abs(NormalForce) > MyAw Then
                                    ReducedTheory = True
                                    ReductionFactor = (Section.Area - (2 * Section.w * Section.tf)) / Section.Area
                                    If ReductionFactor > 0.5 Then ReductionFactor = 0.5
                                    ' Up to n = a there is no reduction. Above it, MN,Rd = Mpl,Rd
                                    ' [1 - ((n - a)/(1 - a))^2]. Example: n = 0.6 with a = 0.4
                                    ' gives (0.2/0.6)^2 = 0.111, so MN,Rd = 0.889 Mpl,Rd.
                                    If URNormalForce <= ReductionFactor Then MyMRdPlasticReduced = MyMRdPlastic
                                    If URNormalForce > ReductionFactor Then MyMRdPlasticReduced = (MyMRdPlastic * (1 - ((URNormalForce - ReductionFactor) / (1 - ReductionFactor)) ^ 2))
                                End If
                            End If

                        ' Hollow and box shapes are always reduced, without a threshold, using the
                        ' same (1 - n)/(1 - 0.5a) form as above. For the Y axis, a uses two walls
                        ' of width w and thickness tw.
                        Case SectionTypes.Box, SectionTypes.RHS, SectionTypes.SHS, SectionTypes.RHSCold, SectionTypes.SHSCold, SectionTypes.CHS, SectionTypes.tube_carre_mince, SectionTypes.RSGR
                            If Axis = "Y" Then
                                ReductionFactor = (Section.Area - (2 * Section.w * Section.tw)) / Section.Area
                                ' For RSGR, a second width W2 that is at least w replaces the
                                ' Y-axis a with one based on W2 and tf.
                                If Section.SectionType = SectionTypes.RSGR Then
                                    If Section.W2 >= Section.w Then
                                        ReductionFactor = (Section.Area - (2 * Section.W2 * Section.tf)) / Section.Area
                                    End If
                                End If
                                ' Testing >= instead of > gives the same result, since a equal to
                                ' 0.5 is simply set to 0.5 again.
                                If ReductionFactor >= 0.5 Then ReductionFactor = 0.5
                                MyMRdPlasticReduced = (MyMRdPlastic * (1 - URNormalForce) / (1 - 0.5 * ReductionFactor))
                                If MyMRdPlasticReduced > MyMRdPlastic Then MyMRdPlasticReduced = MyMRdPlastic
                            End If
                            If Axis = "Z" Then
                                ReductionFactor = (Section.Area - (2 * Section.h * Section.tw)) / Section.Area
                                If ReductionFactor >= 0.5 Then ReductionFactor = 0.5
                                MyMRdPlasticReduced = (MyMRdPlastic * (1 - URNormalForce) / (1 - 0.5 * ReductionFactor))
                                If MyMRdPlasticReduced > MyMRdPlastic Then MyMRdPlasticReduced = MyMRdPlastic
                            End If
                        Case Else
                            ' For unlisted types MyMRdPlasticReduced keeps its initial 0, so the
                            ' zero-resistance rule below sets the utilisation to 1.0001 or to n.
                            MsgBox("Section type not supported at plastic combined Bending & normalforce")
                    End Select
                    ' A negative resistance comes from n > 1 in the squared or linear formulas.
                    ' Clamping it to 0 routes it into the zero-resistance branch and avoids a
                    ' division by zero or by a negative value.
                    If MyMRdPlasticReduced < 0 Then MyMRdPlasticReduced = 0
                    If MyMRdPlasticReduced = 0 Then
                        ' With zero resistance, both URY and URZ are overwritten whatever the
                        ' axis. They get 1.0001 to force a failing check, or n itself when axial
                        ' force alone already exceeds capacity.
                        If URNormalForce < 1 Then
                            URY = 1.0001
                            URZ = 1.0001
                        Else
                            URY = URNormalForce
                            URZ = URNormalForce
                        End If
                    Else
                        ' Utilisation is |M_Ed| / MN,Rd. Both are in Nm, so the sign of the moment
                        ' does not matter for plastic resistance.
                        If Axis = "Y" Then URY = Abs(MomentY) / MyMRdPlasticReduced
                        If Axis = "Z" Then URZ = Abs(MomentZ) / MyMRdPlasticReduced
                    End If
                End If

            ' Classes 3 and 4 skip plastic theory entirely. They are handled only by the elastic
            ' block below.
            Case Else

        End Select

        '----------------------------------------------------------
        'Classes 3 & 4 CS.
        '----------------------------------------------------------

        'Calculation for class 3, but for class 4 reduced thickness has to be calculated.
        '-------------------
        If (CrossSectionClass = 3) Or (CrossSectionClass = 4) Or (UsePlasticTheory = False) Then

            ' The elastic check is also taken for class 1 and 2 when UsePlasticTheory is False.
            ' Axial stress in MPa is N / (A * 1e6), for example 100000 N / (0.005 m2 * 1e6) = 20
            ' MPa.
            MyNormalStress = NormalForce / (Section.Area * 1000000)
            If Axis = "Y" Then
                ' Positive MomentY gives a negative stress at the epZ side and a positive stress
                ' at the enZ side. Adding the same axial stress to both means tension and
                ' compression combine differently at each fibre.
                StressMyTopFibre = (-(MomentY * Section.epZ / Section.Iy)) / 1000000 + MyNormalStress
                StressMyBottomFibre = (MomentY * Section.enZ / Section.Iy) / 1000000 + MyNormalStress
                StressBendingZPositive = -(MomentY * Section.epZ / Section.Iy) / 1000000
                StressBendingZNegative = (MomentY * Section.enZ / Section.Iy) / 1000000
                'calculated in N/mm2 (= Mpa).
                If Section.epZ >= Section.enZ Then
                    ' The variable is reused for the elastic resistance Re * Iy / e_max, in Nm,
                    ' taken at the fibre farther from the centroid. Here it is a characteristic
                    ' value used only for MyRk and not for URY.
                    MyMRdPlasticReduced = (10 ^ 6) * Material.Re * Section.Iy / Section.epZ
                    SectionModulusY = Section.Iy / Section.epZ
                Else
                    MyMRdPlasticReduced = (10 ^ 6) * Material.Re * Section.Iy / Section.enZ
                    SectionModulusY = Section.Iy / Section.enZ
                End If
                ' The elastic path keeps the same -1 sentinel and running minimum for MyRk as the
                ' plastic path.
                If MyRk = -1 Then
                    MyRk = MyMRdPlasticReduced
                End If
                If MyRk > MyMRdPlasticReduced Then MyRk = MyMRdPlasticReduced

                ' The fibre with the larger absolute stress governs, and a tie goes to the top
                ' fibre. Utilisation is |sigma| / (fy / gammaM0), so 150 MPa against 235 / 1.0
                ' gives 0.64.
                If Abs(StressMyTopFibre) >= Abs(StressMyBottomFibre) Then
                    URY = Abs(StressMyTopFibre) / (MyNoLocalBucklingVRd / DesignCode.SteelGammaMZero)
                    StressAtTopFibre = True
                End If

                If Abs(StressMyTopFibre) < Abs(StressMyBottomFibre) Then
                    URY = Abs(StressMyBottomFibre) / (MyNoLocalBucklingVRd / DesignCode.SteelGammaMZero)
                    StressAtTopFibre = False
                End If
            End If

            If Axis = "Z" Then
                ' For the Z axis the sign convention is reversed from the Y axis: positive MomentZ
                ' gives positive stress at the epY side and negative stress at the enY side.
                StressMzTopFibre = (MomentZ * Section.epY / Section.Iz) / 1000000 + MyNormalStress
                StressMzBottomFibre = (-(MomentZ * Section.enY / Section.Iz)) / 1000000 + MyNormalStress
                StressBendingYPositive = (MomentZ * Section.epY / Section.Iz) / 1000000
                StressBendingYNegative = -(MomentZ * Section.enY / Section.Iz) / 1000000
                ' The larger of the two centroid distances sets the elastic section modulus, so
                ' the smaller modulus governs.
                If Section.epY >= Section.enY Then
                    MyMRdPlasticReduced = (10 ^ 6) * Material.Re * Section.Iz / Section.epY
                    SectionModulusZ = Section.Iz / Section.epY
                Else
                    MyMRdPlasticReduced = (10 ^ 6) * Material.Re * Section.Iz / Section.enY
                    SectionModulusZ = Section.Iz / Section.enY
                End If
                If MzRk = -1 Then
                    MzRk = MyMRdPlasticReduced
                End If
                If MzRk > MyMRdPlasticReduced Then MzRk = MyMRdPlasticReduced

                ' The same governing-fibre rule as for the Y axis applies, and it records which
                ' fibre governs for the report.
                If Abs(StressMzTopFibre) >= Abs(StressMzBottomFibre) Then
                    URZ = Abs(StressMzTopFibre) / (MyNoLocalBucklingVRd / DesignCode.SteelGammaMZero)
                    StressAtTopFibre = True
                End If

                If Abs(StressMzTopFibre) < Abs(StressMzBottomFibre) Then
                    URZ = Abs(StressMzBottomFibre) / (MyNoLocalBucklingVRd / DesignCode.SteelGammaMZero)
                    StressAtTopFibre = False
                End If
            End If


        End If


        '-------------------
        'Start print report
        '-------------------
        If PrintReport = True Then
            ' The report goes out through WriteToReport as an HTML fragment in a fixed order. The
            ' table opened here is closed before the verification bar is printed.
            If Axis = "Y" Then WriteToReport("<h3>" & LDB.GiveLine(95) & "</h3><br/>")
            If Axis = "Z" Then WriteToReport("<h3>" & LDB.GiveLine(96) & "</h3><br/>")

            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            'Print pictures
            'Pictures: fur welches Moment und Queschnittklasse.
            If (CrossSectionClass = 3) Or (CrossSectionClass = 4) Then
                ' The picture follows the same choice as the calculation: the elastic image for
                ' class 3 or 4, or for class 1 or 2 without plastic theory, and the plastic image
                ' otherwise.
                WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\SteelEl.png' height='" & ImageHeight * 0.8 & _
                 "' alt='ImageEl'></td><td></td></tr>")
            End If
            If (CrossSectionClass = 1) Or (CrossSectionClass = 2) Then
                If Not UsePlasticTheory Then
                    WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\SteelEl.png' height='" & ImageHeight * 0.8 & _
                      "' alt='ImageEl'></td><td></td></tr>")
                End If
                If UsePlasticTheory Then
                    WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & JigiFileIO.clsPaths.GetResourcesPath() & "Report\SteelPl.png' height='" & ImageHeight * 0.8 & _
                       "' alt='ImagePl'></td><td></td></tr>")
                End If
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            'Verification points see EN1993-1-1
            'Start section
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(122) & "</h3><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            ' These two conditions mirror the shear branches at the top of the method, so exactly
            ' one block of yield-strength text is printed.
            If ((URPlasticShearY < 0.5) And (URPlasticShearZ < 0.5)) Then
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(123) & "</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(124) & "</td><td align='right'>EN 1993-1-1 / 6.2.8 (2)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>y</sub> = " & Material.Re & " MPa</td><td align='right'> " & LDB.GiveLine(64) & " </td></tr>")
            End If

            If ((URPlasticShearY >= 0.5) Or (URPlasticShearZ >= 0.5)) Then
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(125) & "</td><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(126) & "</td><td align='right'>EN 1993-1-1 / 6.2.8 (2)</td></tr>")

                ' rho is printed as URShearY, already capped at 0.95, and the reduced fy is
                ' MyNoLocalBucklingVRd as used in the calculation.
                WriteToReport("<tr><td height='" & LineHeight & "'>&rho; = ( 2V<sub>Ed</sub> / V<sub>pl,Rd</sub> - 1)<sup>2</sup> = " & _
                              String.Format("{0:0.000}", URShearY) & "</td><td align='right'>EN 1993-1-1 (6.29)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>y.0</sub> = " & Material.Re & " MPa</td><td align='right'> " & _
                              LDB.GiveLine(64) & " </td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>y</sub> = (1 - &rho;) f<sub>y.0</sub> = " & _
                              String.Format("{0:0.0}", MyNoLocalBucklingVRd) & " MPa</td><td align='right'>EN 1993-1-1 (6.29)</td></tr>")
            End If

            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


            'Start section
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(104) & "</h3><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            ' Moments are divided by 1000 so the Nm values print in kNm.
            If Axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>Ed</sub> = " & String.Format("{0:0.0}", MomentY / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(102) & "</td></tr>")
            If Axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>Ed</sub> = " & String.Format("{0:0.0}", MomentZ / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(103) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M0</sub> = " & DesignCode.SteelGammaMZero & " </td><td align='right'>EN 1993-1-1 (6.1) " & DesignCode.NationalAnnex.ToString & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'> " & LDB.GiveLine(105) & ": " & CrossSectionClass & "</td><td></td></tr>")
            If ((CrossSectionClass = 1) Or (CrossSectionClass = 2)) And (UsePlasticTheory = True) Then
                If Axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>W<sub>pl</sub> = " & String.Format("{0:0.00000000}", Section.WplY) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(106) & "</td></tr>")
                If Axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>W<sub>pl</sub> = " & String.Format("{0:0.00000000}", Section.WplZ) & " m<sup>3</sup><td align='right'>" & LDB.GiveLine(106) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>pl,Rd</sub> = W<sub>pl</sub>f<sub>y</sub> / &gamma;<sub>M0</sub> = " & String.Format("{0:0.0}", MyMRdPlastic / 1000) & " kNm" & "<td align='right'>EN 1993-1-1 (6.13)</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(73) & "</h3></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                ' The three sign tests on NormalForce choose one of three label lines. Exactly one
                ' matches, including zero.
                If NormalForce < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & _
                                                    String.Format("{0:0.0}", NormalForce / 1000) & " kN<td align='right'>" & LDB.GiveLine(115) & "</td></tr>")
                If NormalForce > 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & _
                                                    String.Format("{0:0.0}", NormalForce / 1000) & " kN<td align='right'>" & LDB.GiveLine(116) & "</td></tr>")
                If NormalForce = 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & _
                                                    String.Format("{0:0.0}", NormalForce / 1000) & " kN<td align='right'>" & LDB.GiveLine(117) & "</td></tr>")
                ' Within each Case only the types named in the inner If print their interaction
                ' formula. IPE and HE, Bar, and RHS, SHS and their cold variants print no MN,Rd
                ' line, and IWelded, HWelded and RSGR match no Case here.
                Select Case Section.SectionType
                    Case SectionTypes.LOpen, SectionTypes.Bar, SectionTypes.Tee, SectionTypes.I
                        If (Section.SectionType = SectionTypes.I) Or (Section.SectionType = SectionTypes.LOpen) Or (Section.SectionType = SectionTypes.Tee) Then
                            WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>N.Rd</sub> = M<sub>pl,Rd</sub> [1 -(N<sub>Ed</sub> / N<sub>Rd</sub>)<sup>2</sup> ] = " & _
                                            String.Format("{0:0.0}", MyMRdPlasticReduced / 1000) & " kNm" & "<td align='right'>EN 1993-1-1 (6.32)</td></tr>")
                        End If
                    Case SectionTypes.IPE, SectionTypes.HE, SectionTypes.Channel, SectionTypes.Unp, SectionTypes.Upe
                        If (Section.SectionType = SectionTypes.Upe) Or _
                        (Section.SectionType = SectionTypes.Channel) Or (Section.SectionType = SectionTypes.Unp) Then
                            If Axis = "Y" Then
                                ' MyAw printed here is the threshold computed in the calculation
                                ' block; its divisor differs between the Y and Z axes.
                                WriteToReport("<tr><td height='" & LineHeight & "'>0.5 h t<sub>w</sub> f<sub>y</sub> / &gamma;<sub>M0</sub> = " & _
                                                String.Format("{0:0.0}", MyAw / 1000) & " kN" & "<td align='right'>EN 1993-1-1 (6.34)</td></tr>")
                                If ReducedTheory = False Then
                                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>N.Rd</sub> = M<sub>pl,Rd</sub> = " & _
                                                   String.Format("{0:0.00}", MyMRdPlasticReduced / 1000) & " kNm" & "<td align='right'>EN 1993-1-1 (6.34) / (6.35)</td></tr>")
                                    WriteToReport("<tr><td height='" & LineHeight & "'> " & LDB.GiveLine(130) & "</td><td></td></tr>")
                                End If
                                If ReducedTheory = True Then

                                    WriteToReport("<tr><td height='" & LineHeight & "'>a = (A<sub>x</sub> - 2 w t<sub>f</sub>) / A<sub>x</sub> = " & _
                                                  String.Format("{0:0.0000}", ReductionFactor) & " <td align='right'>" & LDB.GiveLine(132) & "</td></tr>")

                                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>N.Rd</sub> = M<sub>pl,Rd</sub> [1 -(N<sub>Ed</sub> / N<sub>Rd</sub>)] / [1 - 0.5 a] = " & _
                                                  String.Format("{0:0.0}", MyMRdPlasticReduced / 1000) & " kNm" & "<td align='right'>EN 1993-1-1 (6.36)</td></tr>")
                                End If
                            End If
                            If Axis = "Z" Then
                                WriteToReport("<tr><td height='" & LineHeight & "'>h t<sub>w</sub> f<sub>y</sub> / &gamma;<sub>M0</sub> = " & _
                                           String.Format("{0:0.0}", MyAw / 1000) & " kN" & "<td align='right'>EN 1993-1-1 (6.34)</td></tr>")
                                If ReducedTheory = False Then
                                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>N.Rd</sub> = M<sub>pl,Rd</sub> = " & _
                                                   String.Format("{0:0.0}", MyMRdPlasticReduced / 1000) & " kNm" & "<td align='right'>EN 1993-1-1 (6.34) / (6.35)</td></tr>")
                                    WriteToReport("<tr><td height='" & LineHeight & "'> " & LDB.GiveLine(130) & "</td><td></td></tr>")
                                End If
                                If ReducedTheory = True Then
                                    WriteToReport("<tr><td height='" & LineHeight & "'>a = (A<sub>x</sub> - 2 w t<sub>f</sub>) / A<sub>x</sub> = " & _
                                                  String.Format("{0:0.0000}", ReductionFactor) & " <td align='right'>" & LDB.GiveLine(132) & "</td></tr>")
                                    ' The "n < a" line is added only when the axial utilisation
                                    ' does not exceed a. The (6.38) line follows in both cases and
                                    ' shows the value actually used.
                                    If URNormalForce <= ReductionFactor Then WriteToReport("<tr><td height='" & LineHeight & "'>" & _
                                        "n < a, M<sub>c.Rd</sub> = M<sub>pl,Rd</sub></td><td>EN 1993-1-1 (6.37)</td></tr>")
                                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>N.Rd</sub> = M<sub>pl,Rd</sub> [1 - (((N<sub>Ed</sub> / N<sub>Rd</sub>)-a) / (1 - a))<sup>2</sup>] = " & _
                                                  String.Format("{0:0.0}", MyMRdPlasticReduced / 1000) & " kNm" & "<td align='right'>EN 1993-1-1 (6.38)</td></tr>")
                                End If
                            End If
                        End If
                    Case SectionTypes.Box, SectionTypes.RHS, SectionTypes.SHS, SectionTypes.RHSCold, SectionTypes.SHSCold, SectionTypes.CHS, SectionTypes.tube_carre_mince
                        If (Section.SectionType = SectionTypes.CHS) Or (Section.SectionType = SectionTypes.tube_carre_mince) Or (Section.SectionType = SectionTypes.Box) Then
                            If Axis = "Y" Then
                                ' ReductionFactor printed here is the value capped at 0.5 in the
                                ' calculation. For the Y axis it was computed from w and tw, even
                                ' though the label shows w and tf.
                                WriteToReport("<tr><td height='" & LineHeight & "'>a = (A<sub>x</sub> - 2 w t<sub>f</sub>) / A<sub>x</sub> = " & _
                                                  String.Format("{0:0.0000}", ReductionFactor) & " <td align='right'>" & LDB.GiveLine(134) & "</td></tr>")
                                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>N.Rd</sub> = M<sub>pl,Rd</sub> (1 - N<sub>Ed</sub> / N<sub>Rd</sub>) / (1 - 0.5 a) = " & _
                                              String.Format("{0:0.0}", MyMRdPlasticReduced / 1000) & " kNm" & "<td align='right'>EN 1993-1-1 (6.39)</td></tr>")
                            End If
                            If Axis = "Z" Then
                                WriteToReport("<tr><td height='" & LineHeight & "'>a = (A<sub>x</sub> - 2 h t<sub>w</sub>) / A<sub>x</sub> = " & _
                                               String.Format("{0:0.0000}", ReductionFactor) & " <td align='right'>" & LDB.GiveLine(134) & "</td></tr>")
                                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>N.Rd</sub> = M<sub>pl,Rd</sub> (1 - N<sub>Ed</sub> / N<sub>Rd</sub>) / (1 - 0.5 a) = " & _
                                              String.Format("{0:0.0}", MyMRdPlasticReduced / 1000) & " kNm" & "<td align='right'>EN 1993-1-1 (6.40)</td></tr>")
                            End If
                        End If
                End Select
            End If

            ' The elastic report section is chosen by the same condition as the elastic
            ' calculation, so it never appears together with the plastic section.
            If (CrossSectionClass = 3) Or (CrossSectionClass = 4) Or (UsePlasticTheory = False) Then
                WriteToReport("<tr><td height='" & LineHeight & "'> " & LDB.GiveLine(108) & "</td><td></td></tr>")
                If Axis = "Y" Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>y</sub> = " & _
                                  String.Format("{0:0.000000}", Section.Iy) & " m<sup>4</sup><td align='right'>" & LDB.GiveLine(59) & "</td></tr>")
                End If
                If Axis = "Z" Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>I<sub>z</sub> = " & _
                                  String.Format("{0:0.000000}", Section.Iz) & " m<sup>4</sup><td align='right'>" & LDB.GiveLine(59) & "</td></tr>")
                End If
                If NormalForce < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & _
                                                      String.Format("{0:0.0}", NormalForce / 1000) & " kN<td align='right'>" & LDB.GiveLine(115) & "</td></tr>")
                If NormalForce > 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & _
                                                    String.Format("{0:0.0}", NormalForce / 1000) & " kN<td align='right'>" & LDB.GiveLine(116) & "</td></tr>")
                If NormalForce = 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & _
                                                    String.Format("{0:0.0}", NormalForce / 1000) & " kN<td align='right'>" & LDB.GiveLine(117) & "</td></tr>")
                ' Area is shown in mm2 by multiplying the m2 value by 1e6, which matches the
                ' divisor used for the axial stress.
                WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>x</sub> = " & String.Format("{0:0}", (Section.Area * 1000 * 1000)) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(11) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x.Ed</sub> = N<sub>Ed</sub> / A<sub>x</sub> = " & _
                                  String.Format("{0:0.0}", MyNormalStress) & " MPa<td align='right'>" & LDB.GiveLine(12) & "</td></tr>")

                If Axis = "Y" Then
                    ' Both layouts print the two pure bending stresses. They differ only in
                    ' whether the final combined stress comes from the bottom or the top fibre,
                    ' following StressAtTopFibre set in the calculation.
                    If StressAtTopFibre = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>z-</sub> = M<sub>y</sub> e<sub>z-</sub> / I<sub>y</sub> = " & _
                                  String.Format("{0:0}", StressBendingZNegative) & " MPa<td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>z+</sub> = M<sub>y</sub> e<sub>z+</sub> / I<sub>y</sub> = " & _
                                  String.Format("{0:0}", StressBendingZPositive) & " MPa<td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>y</sub> e<sub>z-</sub> / I<sub>y</sub> + N<sub>Ed</sub> / A<sub>x</sub> = " & _
                                  String.Format("{0:0}", StressMyBottomFibre) & " MPa<td align='right'>" & LDB.GiveLine(111) & "</td></tr>")
                    End If
                    If StressAtTopFibre = True Then

                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>z-</sub> = M<sub>y</sub> e<sub>z-</sub> / I<sub>y</sub> = " & _
                                 String.Format("{0:0}", StressBendingZNegative) & " MPa<td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>z+</sub> = M<sub>y</sub> e<sub>z+</sub> / I<sub>y</sub> = " & _
                                 String.Format("{0:0}", StressBendingZPositive) & " MPa<td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>y</sub> e<sub>z+</sub> / I<sub>y</sub> + N<sub>Ed</sub> / A<sub>x</sub> = " & _
                                 String.Format("{0:0}", StressMyTopFibre) & " MPa<td align='right'>" & LDB.GiveLine(111) & "</td></tr>")
                    End If
                End If
                If Axis = "Z" Then

                    If StressAtTopFibre = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>y-</sub> = M<sub>z</sub> e<sub>y-</sub> / I<sub>z</sub> = " & _
                            String.Format("{0:0}", StressBendingYNegative) & " MPa<td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>y+</sub> = M<sub>z</sub> e<sub>y+</sub> / I<sub>z</sub> = " & _
                            String.Format("{0:0}", StressBendingYPositive) & " MPa<td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>z</sub> e<sub>y-</sub> / I<sub>z</sub> + N<sub>Ed</sub> / A<sub>x</sub> = " & _
                            String.Format("{0:0}", StressMzBottomFibre) & " MPa<td align='right'>" & LDB.GiveLine(111) & "</td></tr>")
                    End If
                    If StressAtTopFibre = True Then

                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>y-</sub> = M<sub>z</sub> e<sub>y-</sub> / I<sub>z</sub> = " & _
                            String.Format("{0:0}", StressBendingYNegative) & " MPa<td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>y+</sub> = M<sub>z</sub> e<sub>y+</sub> / I<sub>z</sub> = " & _
                            String.Format("{0:0}", StressBendingYPositive) & " MPa<td align='right'>" & LDB.GiveLine(8) & "</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> = M<sub>z</sub> e<sub>y+</sub> / I<sub>z</sub> + N<sub>Ed</sub> / A<sub>x</sub> = " & _
                            String.Format("{0:0}", StressMzTopFibre) & " MPa<td align='right'>" & LDB.GiveLine(111) & "</td></tr>")
                    End If
                End If
            End If


            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(112) & "</h3></td><td></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            ' The final ratio line uses the same condition split as the calculation, citing (6.31)
            ' for plastic and (6.42) for elastic.
            If ((CrossSectionClass = 1) Or (CrossSectionClass = 2)) And (UsePlasticTheory = True) Then
                If Axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>Ed</sub> / M<sub>N,Rd</sub> = " & _
                  String.Format("{0:0.00}", URY) & " <td align='right'>EN 1993-1-1 / (6.31)</td></tr>")
                If Axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>Ed</sub> / M<sub>N,Rd</sub> = " & _
                  String.Format("{0:0.00}", URZ) & " <td align='right'>EN 1993-1-1 / (6.31)</td></tr>")
            End If
            If (CrossSectionClass = 3) Or (CrossSectionClass = 4) Or (UsePlasticTheory = False) Then
                If Axis = "Y" Then WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> / (f<sub>y</sub> / &gamma;<sub>M0</sub>) = " & _
            String.Format("{0:0.00}", URY) & " <td align='right'>EN 1993-1-1 / (6.42)</td></tr>")
                If Axis = "Z" Then WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>x,Ed</sub> / (f<sub>y</sub> / &gamma;<sub>M0</sub>) = " & _
          String.Format("{0:0.00}", URZ) & " <td align='right'>EN 1993-1-1 / (6.42)</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("</table>")
            ' The check passes when utilisation is at most 1. The value 1.0001 set for zero
            ' resistance therefore always produces the failing bar.
            If Axis = "Y" Then
                If URY > 1 Then PrintVerificationBar(False, LDB.GiveLine(99) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(101))
                If URY <= 1 Then PrintVerificationBar(True, LDB.GiveLine(100) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(101))
            End If
            If Axis = "Z" Then
                If URZ > 1 Then PrintVerificationBar(False, LDB.GiveLine(97) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(101))
                If URZ <= 1 Then PrintVerificationBar(True, LDB.GiveLine(98) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(101))
            End If


        End If

    End Sub

End Class
