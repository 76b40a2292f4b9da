' Computes a steel member's combined compression-and-bending utilisation and stores it in
' URInteraction; when PrintReport is set, it also writes an HTML table of the inputs, the
' intermediate factors and the verdict. A member whose MaxNormalForce is zero or positive gets a
' ratio of 0 and a one-row note. Otherwise the end and mid moments about each axis are ordered
' into ratios, which feed the factors Cmy, Cmz and CmLT. The method argument then picks one of two
' routes for these factors and for kyy, kyz, kzy and kzz: route 1 uses critical-moment,
' slenderness and modulus terms, and route 2 uses shorter clamped expressions. Both routes end in
' the same two sums, E and F, and the report prints only the rows of the branches actually taken.
Imports JigiFileIO

Partial Public Class SteelSection

    ''' <summary>
    ''' method selects the factor route, 1 or 2. Any other value leaves Cmy, Cmz, CmLT and all four
    ''' k factors at VB's default zero, so E and F reduce to their axial terms. The sub reads many
    ''' members prepared elsewhere (forces, moments, Nrk, MyRk, MzRk, XiY, XiZ, XiLT, LambdaLineY/Z,
    ''' NcrY/Z and the section data). It writes URInteraction, and it sets XiLT to 1 for section
    ''' types outside the first list below. Callers that read XiLT afterwards see that change.
    ''' </summary>
    Public Sub CalculateInteraction(ByVal method As Integer)
        Dim flag_OK As Boolean
        Dim flag_SetXiLT_To1 As Boolean
        Dim A As Double, B As Double, C As Double, D As Double, E As Double, F As Double
        Dim kyy As Double, kzz As Double, kyz As Double, kzy As Double, Cmy As Double, Cmz As Double, CmLT As Double
        Dim KCompresso As Double
        Dim KFlessionante As Double
        Dim KFlesso_z As Double
        Dim MyS As Double, MyM As Double, MyH As Double
        Dim MzS As Double, MzM As Double, MzH As Double
        Dim RatioMy1 As Double, RatioMz1 As Double
        Dim alpha_h_y As Double, alpha_h_z As Double, alpha_s_y As Double, alpha_s_z As Double
        Dim CmyAnima_S As String, CmzAnima_S As String, CmLTAnima_S As String
        Dim KyyAnima_S As String, KyzAnima_S As String, KzyAnima_S As String, KzzAnima_S As String
        Dim Cmy0Anima_S As String, Cmz0Anima_S As String, LambdaMaxAsse_S As String, LambdaMax_S As String, epsilon_S As String
        Dim epsilonY_S As String, zz_18_S As String, wy_S As String, wz_S As String
        Dim MuY_S As String
        Dim MuZ_S As String
        Dim EpsilonG_si As Boolean
        Dim Plastic_si As Boolean
        Dim TLFy_si As Boolean, TLFz_si As Boolean
        Dim Cmy0 As Double, Cmz0 As Double
        Dim LambdaMax As Double, zz_32 As Double, zz_34 As Double, yy_18 As Double, zz_18 As Double
        Dim bLT As Double, cLT As Double, dLT As Double, eLT As Double, wy As Double, wz As Double
        Dim Cyy As Double, Cyz As Double, Czy As Double, Czz As Double, yy_20 As Double, zz_19 As Double
        Dim DeltaMyed As Double, DeltaMzed As Double

        ' A non-negative MaxNormalForce means the member carries no compression, so no interaction
        ' check is made: the ratio is 0 and a single line of text is printed. In the Else branch
        ' MaxNormalForce is strictly negative, so A = |MaxNormalForce| is positive and can be used
        ' as a divisor in every later expression.
        If Me.MaxNormalForce >= 0 Then 'tutta tesa
            Me.URInteraction = 0
            If Me.PrintReport = True Then
                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(51) & "</td><td></td></tr>")
                WriteToReport("</table>")
            End If
            Exit Sub
        Else
            'Preliminari
            flag_OK = False
            ' These three flags become True only on specific paths further down and only decide
            ' which report rows appear in method 1, so they must start False. Plastic_si is not
            ' reset here; method 1 sets it from CrossSectionClass, and it keeps its default False
            ' otherwise.
            EpsilonG_si = False
            TLFy_si = False
            TLFz_si = False
            ' flag_OK becomes True only for the section types listed here, and the two h / w
            ' checks that follow can clear it again. Only method 2 reads it. False selects the
            ' short kzy rule (0.8 kyy or 0.6 kyy, or zero for small z moments). True selects the
            ' rule built from LambdaLineZ and CmLT.
            If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.UPN_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.INP_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.HEM_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.IPE_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.IPN_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ScatolatoSagomato Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Saldato_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.HEA_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.HEB_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.HD_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaTubolare Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Polinomial_I Or _
                 Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaBarraPiena Then

                flag_OK = True

                'UPN - INP - scatolati sagomati con h/w < 1.3 , non vale metodo 1
                If (Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.UPN_I Or _
                    Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.INP_I Or _
                    Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ScatolatoSagomato) And _
                    (Me.Section.h / Me.Section.w < 1.3) Then
                    ' For example, an UPN_I section with h / w = 1.2 fails the 1.3 limit, so it
                    ' ends with flag_OK False and method 2 uses the short kzy rule for it.
                    flag_OK = False
                End If
                'tubolari rettangolari con h/w < 3 non vale metodo 1
                If (Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaTubolare Or _
                       Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Saldato_I Or _
                       Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Polinomial_I Or _
                       Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaBarraPiena) _
                       And (Me.Section.h / Me.Section.w < 3) Then
                    ' This check uses a limit of 3 instead of 1.3. A Saldato_I section with h / w
                    ' = 2.5 ends with flag_OK False, while one with h / w = 3.0 keeps True,
                    ' because the test is a strict less-than.
                    flag_OK = False
                End If

            Else
                ' Section types not in the first list get XiLT forced to 1 on the object itself.
                ' This removes the XiLT reduction from the My terms of E and F, and it sends
                ' method 1 into its XiLT >= 1 branch, where Cmy and Cmz equal Cmy0 and Cmz0 and
                ' CmLT is 1.
                Me.XiLT = 1
                flag_OK = False
            End If

            'Distinzione tra metodo A e B
            flag_SetXiLT_To1 = True
            ' flag_SetXiLT_To1 ends False only for class 1 or 2 combined with UsePlasticTheory.
            ' Despite its name, it does not change XiLT. In method 2 it chooses between the two
            ' k-factor formula sets. In the report it switches the MyRk and MzRk labels between
            ' W_pl and W_el, while the MyRk and MzRk values themselves are used unchanged.
            If Me.CrossSectionClass = 1 Or Me.CrossSectionClass = 2 Then
                If Me.UsePlasticTheory = True Then
                    flag_SetXiLT_To1 = False
                End If
            End If

            ' A, B and C are the non-negative magnitudes used in both interaction sums: axial
            ' force, y moment and z moment. For each moment the larger absolute value of the max
            ' and min is taken. For example, MaxMomentY = 80000 and MinMomentY = -120000 give B =
            ' 120000. A tie keeps the max value.
            A = Math.Abs(Me.MaxNormalForce)
            ' D is the axial utilisation against Nrk / SteelGammaMOne, and only method 2's k
            ' factors use it. For example, A = 300000 and Nrk = 1500000 with SteelGammaMOne = 1.0
            ' give D = 0.2. Method 1 uses its own ratio, Eulero, which divides by SteelGammaMZero
            ' instead.
            D = A / (Me.Nrk / Me.DesignCode.SteelGammaMOne)
            If Math.Abs(Me.MaxMomentY) >= Math.Abs(Me.MinMomentY) Then
                B = Math.Abs(Me.MaxMomentY)
            Else
                B = Math.Abs(Me.MinMomentY)
            End If

            If Math.Abs(Me.MaxmomentZ) >= Math.Abs(Me.MinmomentZ) Then
                C = Math.Abs(Me.MaxmomentZ)
            Else
                C = Math.Abs(Me.MinmomentZ)
            End If

            ' The ordered moments, the extra moments DeltaMyed and DeltaMzed, and the formula
            ' strings are given explicit starting values. A factor whose branch is not reached
            ' therefore prints an empty formula. DeltaMyed and DeltaMzed are added to B and C in E
            ' and F and are printed in the report.
            MyH = 0
            MyM = 0
            MyS = 0

            MzH = 0
            MzM = 0
            MzS = 0
            DeltaMyed = 0
            DeltaMzed = 0

            CmyAnima_S = ""
            CmzAnima_S = ""
            CmLTAnima_S = ""

            KyyAnima_S = ""
            KyzAnima_S = ""
            KzyAnima_S = ""
            KzzAnima_S = ""
            Cmy0Anima_S = ""
            Cmz0Anima_S = ""
            LambdaMaxAsse_S = ""
            LambdaMax_S = ""
            epsilon_S = ""
            epsilonY_S = ""
            zz_18_S = ""
            MuY_S = ""
            MuZ_S = ""
            wy_S = ""
            wz_S = ""
            ' The end with the larger absolute y moment becomes MyH, the other end becomes MyS,
            ' and MyM is always the mid value. For example, StartMomentY = -50000 and EndMomentY =
            ' 100000 give MyH = 100000 and MyS = -50000. On a tie the start value becomes MyH. The
            ' report prints these as M_y,h, M_y,l and M_y,s.
            If Math.Abs(Me.StartMomentY) >= Math.Abs(Me.EndMomentY) Then
                MyH = Me.StartMomentY
                MyM = Me.MidMomentY
                MyS = Me.EndMomentY
            Else
                MyH = Me.EndMomentY
                MyM = Me.MidMomentY
                MyS = Me.StartMomentY
            End If

            ' The same ordering is applied to the z moments. The signs are kept, because the
            ' ratios below depend on whether the ends bend in the same direction.
            If Math.Abs(Me.StartMomentZ) >= Math.Abs(Me.EndMomentZ) Then
                MzH = Me.StartMomentZ
                MzM = Me.MidMomentZ
                MzS = Me.EndMomentZ
            Else
                MzH = Me.EndMomentZ
                MzM = Me.MidMomentZ
                MzS = Me.StartMomentZ
            End If


            'rapporto tra minimo e massimo
            If MyH <> 0 Then
                ' RatioMy1, printed as Ψy, keeps the sign of MyS relative to MyH. With MyH =
                ' 100000 and MyS = -50000 it is -0.5. Because MyH is the end with the larger
                ' magnitude, the ratio always lies in [-1, 1]. A zero MyH implies both ends are
                ' zero, and the ratio is then set to 0 instead of dividing.
                RatioMy1 = MyS / MyH
            Else
                RatioMy1 = 0
            End If

            If MzH <> 0 Then
                RatioMz1 = MzS / MzH
            Else
                RatioMz1 = 0
            End If

            'rapporto tra massimo e intermedio y
            If MyM <> 0 Then
                ' alpha_h_y (printed as αh,y) divides the larger end moment by the mid moment and
                ' clamps the result to [-1, 1]. For example, MyH = 100000 and MyM = 40000 give
                ' 2.5, which is clamped to 1, while MyM = -200000 gives -0.5, which is kept. A
                ' zero mid moment sets it to 0. Method 2 uses it for MyDist 2, 3 and 4.
                alpha_h_y = MyH / MyM
                If alpha_h_y > 1 Then
                    alpha_h_y = 1
                End If
                If alpha_h_y < -1 Then
                    alpha_h_y = -1
                End If
            Else
                alpha_h_y = 0
            End If

            If MyH <> 0 Then
                ' alpha_s_y (printed as αs,y) is the inverse ratio, mid over end, with the same
                ' clamp. MyM = 40000 and MyH = 100000 give 0.4. Method 2 uses it for MyDist 5 and
                ' 6, where its sign chooses between formulas.
                alpha_s_y = MyM / MyH
                If alpha_s_y > 1 Then
                    alpha_s_y = 1
                End If
                If alpha_s_y < -1 Then
                    alpha_s_y = -1
                End If
            Else
                alpha_s_y = 0
            End If

            'rapporto tra massimo e intermedio z
            If MzM <> 0 Then
                ' The z ratios mirror the y ones, using MzH and MzM, with the same clamp to [-1,
                ' 1] and the same zero fallbacks. They feed Cmz in method 2.
                alpha_h_z = MzH / MzM
                If alpha_h_z > 1 Then
                    alpha_h_z = 1
                End If
                If alpha_h_z < -1 Then
                    alpha_h_z = -1
                End If
            Else
                alpha_h_z = 0
            End If

            If MzH <> 0 Then
                alpha_s_z = MzM / MzH
                If alpha_s_z > 1 Then
                    alpha_s_z = 1
                End If
                If alpha_s_z < -1 Then
                    alpha_s_z = -1
                End If
            Else
                alpha_s_z = 0
            End If

            ' Method 1 starts here. KCompresso, KFlessionante and KFlesso_z are copies of A, B and
            ' C, which are already non-negative, so the Math.Abs calls leave them unchanged.
            If method = 1 Then

                KCompresso = Math.Abs(A)
                KFlessionante = Math.Abs(B)
                KFlesso_z = Math.Abs(C)

                'yyFlangia
                Dim yyFlangia_15 As Double
                Dim Izx

                ' Izx is the larger absolute value of epZ and enZ, and yyFlangia_15 = Iy / Izx.
                ' The report formulas label this quotient W_el,y (see epsilonY_S and wy_S). It
                ' feeds yy_18, wy, the class 3 and 4 zz_34, and the lower bounds mma_1 and mma_3.
                Izx = Math.Max(Math.Abs(Me.Section.epZ), Math.Abs(Me.Section.enZ))
                yyFlangia_15 = Me.Section.Iy / Izx

                'zzFlangia
                Dim zzFlangia_15 As Double
                Dim Iyy
                Iyy = Math.Max(Math.Abs(Me.Section.epY), Math.Abs(Me.Section.enY))
                ' zzFlangia_15 = Iz / (larger absolute value of epY and enY) is the z counterpart,
                ' labelled W_el,z in wz_S. It feeds wz and the lower bounds mma_2 and zz_27_2.
                zzFlangia_15 = Me.Section.Iz / Iyy

                ' Cmy0 and Cmz0 stay 0 when MyDist or Mzdist is outside 1 to 6, because no branch
                ' below assigns them then.
                Cmy0 = 0
                Cmz0 = 0

                'Cmy,0
                If Me.MyDist = 1 Then 'perfettamente parabolica
                    ' For MyDist 1 the y factor depends on RatioMy1 and on KCompresso / NcrY. For
                    ' example, ψ = -0.5 and N / Ncr,y = 0.2 give 0.79 - 0.105 - 0.0598 = 0.625.
                    Cmy0 = 0.79 + 0.21 * RatioMy1 + 0.36 * (RatioMy1 - 0.33) * _
                            (KCompresso / Me.NcrY)
                    Cmy0Anima_S = "0.79 + 0.21&psi; + 0.36(&psi; - 0,33)(N<sub>Ed</sub> / N<sub>cr,y</sub>)"
                End If
                If Me.MyDist = 5 Or Me.MyDist = 6 Then ' momento lineare
                    TLFy_si = True
                    ' For MyDist 5 or 6, |DeltaZ|, Lenght, Material.E and Iy enter the formula,
                    ' with the peak y moment KFlessionante as a divisor, so this row needs a
                    ' nonzero y moment. TLFy_si is set so the report prints |δz| in mm (DeltaZ ×
                    ' 1000) next to this factor.
                    Cmy0 = 1 + (((Math.PI ^ 2 * Material.E * Me.Section.Iy * Math.Abs(DeltaZ)) /
                        ((Me.Lenght ^ 2) * KFlessionante)) - 1) * (KCompresso / Me.NcrY)
                    Cmy0Anima_S = "1 + &#91;(&pi;<sup>2</sup> EI<sub>y</sub> &#10072;&delta;<sub>z</sub>&#10072;) " & _
                                 "/ (L<sup>2</sup> &#10072;M<sub>y,Ed</sub>&#10072;) - 1&#93;(N<sub>Ed</sub>" & _
                                 " / N<sub>cr,y</sub>)"
                End If
                If Me.MyDist = 3 Or Me.MyDist = 4 Then
                    ' For MyDist 3 or 4, the factor falls linearly with compression. For example,
                    ' N / Ncr,y = 0.25 gives 1 - 0.045 = 0.955. For MyDist 2 the same ratio raises
                    ' it instead, giving 1 + 0.0075 = 1.0075.
                    Cmy0 = 1 - 0.18 * (KCompresso / Me.NcrY)
                    Cmy0Anima_S = "1 - 0.18 (N<Sub>Ed</Sub> / N<Sub>cr,y</Sub>)"
                End If
                If Me.MyDist = 2 Then
                    Cmy0 = 1 + 0.03 * (KCompresso / Me.NcrY)
                    Cmy0Anima_S = "1 + 0.03 (N<Sub>Ed</Sub> / N<Sub>cr,y</Sub>)"
                End If

                'Cmz,0
                If Me.Mzdist = 1 Then 'perfettamente parabolica
                    ' The z factor repeats the four y cases using RatioMz1, NcrZ, Iz, |DeltaY| and
                    ' KFlesso_z. TLFz_si plays the role of TLFy_si for the |δy| report row.
                    Cmz0 = 0.79 + 0.21 * RatioMz1 + 0.36 * (RatioMz1 - 0.33) * (KCompresso / Me.NcrZ)
                    Cmz0Anima_S = "0.79 + 0.21&psi; + 0.36(&psi; - 0,33)(N<sub>Ed</sub> / N<sub>cr,z</sub>)"

                End If
                If Me.Mzdist = 5 Or Me.Mzdist = 6 Then ' momento lineare
                    TLFz_si = True
                    Cmz0 = 1 + (((Math.PI ^ 2 * Material.E * Me.Section.Iz * Math.Abs(DeltaY)) /
                        ((Me.Lenght ^ 2) * KFlesso_z)) - 1) * (KCompresso / Me.NcrZ)
                    Cmz0Anima_S = "1 + &#91;(&pi;<sup>2</sup> EI<sub>z</sub> &#10072;&delta;<sub>y</sub>&#10072;) " & _
                                 "/ (L<sup>2</sup>&#10072;M<sub>y,Ed</sub>&#10072;) - 1&#93;(N<sub>Ed</sub>" & _
                                 " / N<sub>cr,z</sub>)"
                End If
                If Me.Mzdist = 3 Or Me.Mzdist = 4 Then
                    Cmz0 = 1 - 0.18 * (KCompresso / Me.NcrZ)
                    Cmz0Anima_S = "1 - 0.18(N<Sub>Ed</Sub> / N<Sub>cr,z</Sub>)"
                End If
                If Me.Mzdist = 2 Then
                    Cmz0 = 1 + 0.03 * (KCompresso / Me.NcrZ)
                    Cmz0Anima_S = "1 + 0.03(N<Sub>Ed</Sub> / N<Sub>cr,z</Sub>)"
                End If

                'CmLT
                'determino lambda maggiore
                LambdaMax = Math.Max(Me.LambdaLineY, Me.LambdaLineZ)
                ' LambdaMax is the larger of LambdaLineY and LambdaLineZ. When the two are equal,
                ' the y label is printed. LambdaMax enters only the Cyy, Cyz, Czy and Czz
                ' expressions and its report row.
                If LambdaMax = Me.LambdaLineY Then
                    LambdaMaxAsse_S = "<span style='text-decoration:overline'>&lambda;</span><sub>y</sub>"
                Else
                    If LambdaMax = Me.LambdaLineZ Then
                        LambdaMaxAsse_S = "<span style='text-decoration:overline'>&lambda;</span><sub>z</sub>"
                    End If
                End If
                LambdaMax_S = "max (<span style='text-decoration:overline'>&lambda;</span><sub>y</sub> , <span style='text-decoration:overline'>&lambda;</span><sub>z</sub>)"

                ' yy_18 is printed as εy and computed as (My / N)·(Area / W_el,y). For example, B
                ' = 100000, A = 500000 and Area / (Iy / Izx) = 20 give 0.2 × 20 = 4. It is used
                ' only when Cmy is raised in the XiLT < 1 branch.
                yy_18 = (KFlessionante / KCompresso) * (Me.Section.Area / (Me.Section.Iy / Izx))


                epsilonY_S = "(M<sub>y,Ed</sub> / N<sub>Ed</sub>)(A / W<sub>el,y</sub>)"

                ' zz_18 is printed as aLT. It is floored at 0, so that Cmy, CmLT and bLT to eLT
                ' get no negative factor from it. For example, It / Iy = 0.01 gives 0.99, and an
                ' It larger than Iy gives 0.
                zz_18 = 1 - (Me.Section.It / Me.Section.Iy)
                zz_18_S = "1 - (I<sub>T</sub> / I<sub>y</sub>)"
                If zz_18 < 0 Then
                    zz_18 = 0
                End If


                ' Ctrave and k2 are chosen from kztoInteraction by exact comparison. 2 or 1 give
                ' k2 = 1, 0.7 gives 1.113 and 0.5 gives 1.144. Any other value leaves both at
                ' their default 0, and then zz_32 becomes zero through the Ctrave factor.
                Dim Ctrave As Double, k2 As Double
                'C1 ParametroEqualizzato
                If kztoInteraction = 2 Then
                    Ctrave = 1
                    k2 = 1
                ElseIf kztoInteraction = 1 Then
                    Ctrave = 1
                    k2 = 1
                ElseIf kztoInteraction = 0.7 Then
                    Ctrave = 1
                    k2 = 1.113
                ElseIf kztoInteraction = 0.5 Then
                    Ctrave = 1
                    k2 = 1.144
                End If

                ' alpha1 is fixed at 1 and only divides kztoInteraction in the IwtoInteraction
                ' term of zz_32.
                Dim alpha1 As Double = 1

                ' zz_32, printed in kNm as M_cr0, is Ctrave·π²·E·Iz / (kz·L)² times a bracket. The
                ' bracket is √((kz/alpha1)²·Iw/Iz + (kz·L)²·G·ItU / (π²·E·Iz) + (k2·yj)²) + k2·yj,
                ' using the …toInteraction members. With yjtoInteraction = 0 the k2 terms vanish,
                ' so k2 only matters when yj is nonzero.
                zz_32 = Ctrave * Math.PI ^ 2 * Material.E * Me.Section.Iz / (kztoInteraction * Me.Lenght) ^ 2 * _
                        (Math.Sqrt((((kztoInteraction / alpha1) ^ 2) * (IwtoInteraction / Me.Section.Iz)) + (((kztoInteraction * Me.Lenght) ^ 2) * _
                        Me.ShearModulustoInteraction * ItUtoInteraction / (((Math.PI ^ 2) * Material.E * (Me.Section.Iz))) + (-k2 * yjtoInteraction) ^ 2)) - (-k2 * yjtoInteraction))


                'Classe di sezione
                If CrossSectionClass = 1 Or CrossSectionClass = 2 Then
                    ' zz_34 is printed as λ0 and computed as √(modulus × Re × 1000² / zz_32).
                    ' Class 1 and 2 use WplY, and class 3 and 4 use the Iy / Izx modulus. The
                    ' report prints Re in MPa, so the 1000² factor scales it per square metre
                    ' against zz_32. A class outside 1 to 4 leaves zz_34 at 0 and Plastic_si
                    ' False.
                    Plastic_si = True
                    zz_34 = Math.Sqrt(Me.Section.WplY * (Material.Re * 1000 ^ 2) / zz_32)
                ElseIf CrossSectionClass = 3 Or CrossSectionClass = 4 Then
                    Plastic_si = False
                    zz_34 = Math.Sqrt(yyFlangia_15 * (Material.Re * 1000 ^ 2) / zz_32)
                End If

                'Cmy, Cmz e CmLT
                If XiLT >= 1 Then
                    ' When XiLT is at least 1, including section types whose XiLT was forced to 1
                    ' above, Cmy and Cmz are Cmy0 and Cmz0 unchanged and CmLT is 1. epsilon_S
                    ' stays empty on this path.
                    Cmy = Cmy0
                    CmyAnima_S = "C<sub>my,0</sub>"
                    Cmz = Cmz0
                    CmzAnima_S = "C<sub>mz,0</sub>"
                    CmLT = 1
                    CmLTAnima_S = "1.0"
                Else
                    If XiLT < 1 Then
                        ' λ0 is compared with a threshold made of 0.2·√C1toInteraction times the
                        ' fourth root of ((1 - N/Ncr,z)·(1 - N/Ncr,TF)). For example, C1 = 1 with
                        ' both ratios 0.2 gives 0.2 × 0.64^0.25 ≈ 0.179, so zz_34 = 0.15 stays on
                        ' this first path with unchanged Cm values.
                        If zz_34 <= 0.2 * Math.Sqrt(C1toInteraction) * _
                                    ((1 - (KCompresso / Me.NcrZ)) * (1 - (KCompresso / Me.NCrTF))) ^ (0.25) Then
                            EpsilonG_si = False
                            epsilon_S = "&le; 0.2&radic;C<sub>1</sub>&#8732;&#91;1 - (N<sub>Ed</sub> / N<sub>cr,z</sub>)" & _
                                        "&#93;&#91;1 - (N<sub>Ed</sub> / N<sub>cr,TF</sub>)&#93;"
                            Cmy = Cmy0
                            CmyAnima_S = "C<sub>my,0</sub>"
                            Cmz = Cmz0
                            CmzAnima_S = "C<sub>mz,0</sub>"
                            CmLT = 1
                            CmLTAnima_S = "1.000"
                        ElseIf zz_34 > 0.2 * Math.Sqrt(C1toInteraction) * _
                                    ((1 - (KCompresso / Me.NcrZ)) * (1 - (KCompresso / Me.NCrTF))) ^ (0.25) Then
                            ' Above the threshold, EpsilonG_si turns on the extra report rows. Cmy
                            ' is pulled toward 1 by √εy·aLT / (1 + √εy·aLT). For example, Cmy0 =
                            ' 0.8, yy_18 = 4 and zz_18 = 0.5 give 2 × 0.5 = 1, a weight of 0.5,
                            ' and Cmy = 0.8 + 0.2 × 0.5 = 0.9. Cmz stays at Cmz0.
                            EpsilonG_si = True
                            epsilon_S = "&ge; 0.2&radic;C<sub>1</sub>&#8732;&#91;1 - (N<sub>Ed</sub> / N<sub>cr,z</sub>)" & _
                                        "&#93;&#91;1 - (N<sub>Ed</sub> / N<sub>cr,TF</sub>)&#93;"
                            Cmy = Cmy0 + (1 - Cmy0) * ((Math.Sqrt(yy_18) * zz_18) / (1 + Math.Sqrt(yy_18) * zz_18))
                            CmyAnima_S = "C<sub>my,0</sub> + (1 - C<sub>my,0</sub>)  " & _
                                        "&#91;&#8730;&epsilon;<sub>y</sub>a<sub>LT</sub> / (1 + &#8730&epsilon;<sub>y</sub>a<sub>LT</sub>)&#93;"
                            Cmz = Cmz0
                            CmzAnima_S = "C<sub>mz,0</sub>"
                            ' CmLT = Cmy²·aLT / √((1 - N/Ncr,z)(1 - N/NcrT)), floored at 1. For
                            ' example, Cmy = 0.9, aLT = 0.99 and factors 0.8 and 0.9 give 0.802 /
                            ' 0.849 ≈ 0.945, which the floor raises to 1.
                            CmLT = (Cmy ^ 2) * (zz_18 / Math.Sqrt((1 - KCompresso / Me.NcrZ) * (1 - KCompresso / Me.NcrT)))
                            CmLTAnima_S = "C<sub>my</sub><sup>2</sup> a<sub>LT</sub> / &#8730;&#123;&#91;1 - (N<sub>Ed</sub> / N<sub>cr,z</sub>)" & _
                                          " &#91;1 - (N<sub>Ed</sub> / N<sub>cr,T</sub>)&#93;&#125; &ge; 1"
                            If CmLT < 1 Then
                                CmLT = 1
                            End If
                        End If
                    End If
                End If


                ' yy_20 is printed as μy and equals (1 - N/Ncr,y) / (1 - XiY·N/Ncr,y). For
                ' example, N/Ncr,y = 0.5 and XiY = 0.6 give 0.5 / 0.7 ≈ 0.714. zz_19 is μz, built
                ' the same way from NcrZ and XiZ. Both multiply every method 1 k factor.
                yy_20 = (1 - (KCompresso / Me.NcrY)) / (1 - XiY * (KCompresso / Me.NcrY))
                MuY_S = "&#91;1 - (N<sub>Ed</sub> / N<sub>cr,y</sub>)&#93; / &#91;1 - &chi;<sub>y</sub>(N<sub>Ed</sub> / N<sub>cr,y</sub>)&#93;"

                zz_19 = (1 - (KCompresso / Me.NcrZ)) / (1 - XiZ * (KCompresso / Me.NcrZ))
                MuZ_S = "&#91;1 - (N<sub>Ed</sub> / N<sub>cr,z</sub>)&#93; / &#91;1 - &chi;<sub>z</sub>(N<sub>Ed</sub> / N<sub>cr,z</sub>)&#93;"

                ' wy and wz are the plastic-to-elastic modulus ratios, capped at MaxWyWz = 1.5.
                ' For example, 1.14 is kept and 1.8 becomes 1.5. When a ratio equals 1, the (w -
                ' 1) factor makes the matching Cyy/Czy or Cyz/Czz start from exactly 1.
                Dim MaxWyWz As Double = 1.5


                wy = Me.Section.WplY / yyFlangia_15
                If wy >= MaxWyWz Then
                    wy = MaxWyWz
                End If

                wz = Me.Section.WplZ / zzFlangia_15
                If wz >= MaxWyWz Then
                    wz = MaxWyWz
                End If
                wy_S = "W<sub>pl,y</sub> / W<sub>el,y</sub>"
                wz_S = "W<sub>pl,z</sub> / W<sub>el,z</sub>"

                Dim Eulero As Double
                ' Eulero is the axial ratio used inside Cyy to Czz. It differs from D only in
                ' using SteelGammaMZero in place of SteelGammaMOne.
                Eulero = KCompresso / (Me.Nrk / Me.DesignCode.SteelGammaMZero)

                Dim MyRkcoorr As Double, MzRkcoorr As Double
                ' MyRkcoorr and MzRkcoorr are always built from the plastic moduli WplY and WplZ
                ' with Re × 1000², whatever the class. They serve only the bLT to eLT
                ' denominators. E and F use the separate MyRk and MzRk members.
                MyRkcoorr = ((Me.Section.WplY * (Material.Re)) * (1000 ^ 2))
                MzRkcoorr = ((Me.Section.WplZ * (Material.Re)) * (1000 ^ 2))

                'limiti inferiori dei coefficienti C
                Dim mma_1 As Double
                Dim mma_2 As Double
                Dim mma_3 As Double

                ' These are the lower bounds applied to Cyy, Cyz and Czy. mma_1 is W_el,y /
                ' W_pl,y, and mma_2 and mma_3 scale the elastic-to-plastic ratio by 0.6·√(wz/wy)
                ' or 0.6·√(wy/wz). For example, W_pl,y / W_el,y = 1.14 gives mma_1 ≈ 0.877.
                ' zz_27_2 is the matching bound for Czz.
                mma_1 = yyFlangia_15 / Me.Section.WplY
                mma_2 = 0.6 * Math.Sqrt(wz / wy) * (zzFlangia_15 / Me.Section.WplZ)
                mma_3 = 0.6 * Math.Sqrt(wy / wz) * (yyFlangia_15 / Me.Section.WplY)

                Dim zz_27_2 As Double
                zz_27_2 = zzFlangia_15 / Me.Section.WplZ
                ' bLT and dLT contain the factor KFlesso_z, so they are zero whenever C is zero,
                ' which is why the report leaves them out then. cLT and eLT depend only on the y
                ' moment. cLT, dLT and eLT divide by the final Cmy and Cmz, so this block must run
                ' after the Cm factors are settled.
                bLT = 0.5 * zz_18 * (zz_34 ^ 2) * ((KFlessionante / (XiLT * MyRkcoorr)) * (KFlesso_z / MzRkcoorr))

                cLT = 10 * zz_18 * ((zz_34 ^ 2) / (5 + Me.LambdaLineZ ^ 4)) * (KFlessionante / (Cmy * XiLT * MyRkcoorr))

                dLT = 2 * zz_18 * (zz_34 / (0.1 + Me.LambdaLineZ ^ 4)) * (KFlessionante / (Cmy * XiLT * MyRkcoorr)) * _
                            (KFlesso_z / (Cmz * MzRkcoorr))

                eLT = 1.7 * zz_18 * (zz_34 / (0.1 + Me.LambdaLineZ ^ 4)) * (KFlessionante / (Cmy * XiLT * MyRkcoorr))

                ' For example, wy = 1.14, Cmy = 0.9, LambdaMax = 0.8, Eulero = 0.2 and bLT = 0
                ' give a bracket of 2 - 0.910 - 0.728 = 0.363. Multiplying by 0.2 and then by 0.14
                ' adds 0.010, so Cyy ≈ 1.010, which is above mma_1 and is kept.
                Cyy = 1 + (wy - 1) * ((2 - 1.6 / wy * Cmy ^ 2 * LambdaMax - 1.6 / wy * Cmy ^ 2 * LambdaMax ^ 2) * Eulero - bLT)
                If Cyy < mma_1 Then
                    Cyy = mma_1
                End If

                ' Cyz and Czy divide by w⁵ of the axis they scale and use LambdaMax² alone. Each
                ' is then raised to its own 0.6-scaled bound, mma_2 or mma_3.
                Cyz = 1 + (wz - 1) * ((2 - 14 * (Cmz ^ 2 * LambdaMax ^ 2) / wz ^ 5) * Eulero - cLT)
                If Cyz < mma_2 Then
                    Cyz = mma_2
                End If

                Czy = 1 + (wy - 1) * ((2 - 14 * (Cmy ^ 2 * LambdaMax ^ 2) / wy ^ 5) * Eulero - dLT)
                If Czy < mma_3 Then
                    Czy = mma_3
                End If

                ' Czz subtracts eLT inside the bracket before multiplying by Eulero. Cyy subtracts
                ' bLT after that multiplication. Czz is floored at W_el,z / W_pl,z.
                Czz = 1 + (wz - 1) * ((2 - 1.6 / wz * Cmz ^ 2 * LambdaMax - 1.6 / wz * Cmz ^ 2 * LambdaMax ^ 2 - eLT) * Eulero)
                If Czz < zz_27_2 Then
                    Czz = zz_27_2
                End If


                ' Class 3 and 4 k factors use no C coefficients. For example, Cmy = 0.9, CmLT = 1,
                ' μy = 0.714 and N/Ncr,y = 0.5 give kyy = 0.9 × 0.714 / 0.5 ≈ 1.286. For a class
                ' outside 1 to 4, neither branch runs and all four k factors stay 0.
                If Me.CrossSectionClass = 3 Or Me.CrossSectionClass = 4 Then
                    Plastic_si = False
                    'kyy
                    kyy = Cmy * CmLT * (yy_20 / (1 - KCompresso / Me.NcrY))
                    KyyAnima_S = "C<sub>my</sub> C<sub>mLT</sub> &#123; &mu;<sub>y</sub> / &#91;1 - ( N<Sub>Ed</Sub> / N<Sub>cr,y</Sub> )&#93;&#125;"

                    'kyz
                    kyz = Cmz * (yy_20 / (1 - KCompresso / Me.NcrZ))
                    KyzAnima_S = "C<sub>mz</sub>&#123;&mu;<sub>y</sub> / &#91; 1 - (N<Sub>Ed</Sub> / N<Sub>cr,z</Sub>)&#93;&#125;"

                    'kzy
                    kzy = Cmy * CmLT * (zz_19 / (1 - KCompresso / Me.NcrY))
                    KzyAnima_S = "C<sub>my</sub> C<sub>mLT</sub> &#123;&mu;<sub>z</sub> / &#91;1 - (N<Sub>Ed</Sub> / N<Sub>cr,y</Sub>)&#93;&#125;"

                    'kzz
                    kzz = Cmz * (zz_19 / (1 - KCompresso / Me.NcrZ))
                    KzzAnima_S = "C<sub>mz</sub>&#123; &mu;<sub>z</sub> / &#91;1 - (N<Sub>Ed</Sub> / N<Sub>cr,z</Sub>)&#93;&#125;"

                ElseIf Me.CrossSectionClass = 1 Or Me.CrossSectionClass = 2 Then
                    Plastic_si = True
                    ' Class 1 and 2 divide each k factor by its C coefficient. kyz and kzy are
                    ' further scaled by 0.6·√ of the w ratio. For example, wy = 1.14 and wz = 1.5
                    ' give 0.6 × √(1.5/1.14) ≈ 0.688 on kyz, so Cmz = 1, μy/(1 - N/Ncr,z) = 1.02
                    ' and Cyz = 1 give kyz ≈ 0.70.
                    kyy = Cmy * CmLT * (yy_20 / (1 - KCompresso / Me.NcrY)) * (1 / Cyy)
                    KyyAnima_S = "C<sub>my</sub> C<sub>mLT</sub> &#123;&mu;<sub>y</sub> / &#91;1 - ( N<Sub>Ed</Sub> / N<Sub>cr,y</Sub> )&#93;&#125; ( 1 / C<sub>yy</sub> )"

                    kyz = Cmz * (yy_20 / (1 - KCompresso / Me.NcrZ)) * (1 / Cyz) * 0.6 * Math.Sqrt(wz / wy)
                    KyzAnima_S = "C<sub>mz</sub> &#123; &mu;<sub>y</sub> / &#91;1 - ( N<Sub>Ed</Sub> / N<Sub>cr,z</Sub> )&#93;&#125; (1 / C<sub>yz</sub>) 0.6 &#8730;( w<sub>z</sub> / w<sub>y</sub> )"


                    kzy = Cmy * CmLT * (zz_19 / (1 - KCompresso / Me.NcrY)) * (1 / Czy) * 0.6 * Math.Sqrt(wy / wz)
                    KzyAnima_S = "C<sub>my</sub> C<sub>mLT</sub> &#123; &mu;<sub>z</sub> / &#91;1 - ( N<Sub>Ed</Sub> / N<Sub>cr,y</Sub> )&#93;&#125; (1 / C<sub>zy</sub>) 0.6 &#8730;( w<sub>y</sub> / w<sub>z</sub> )"

                    kzz = Cmz * (zz_19 / (1 - KCompresso / Me.NcrZ)) * (1 / Czz)
                    KzzAnima_S = "C<sub>mz</sub> &#123; &mu;<sub>z</sub> / &#91;1 - ( N<Sub>Ed</Sub> / N<Sub>cr,z</Sub> )&#93;&#125; ( 1 / C<sub>zz</sub> )"


                End If

            ElseIf method = 2 Then
                ' Fattori di ridistribuzione Cm
                If Me.MyDist = 1 Then
                    ' Method 2 starts here. For MyDist 1, Cmy = 0.6 + 0.4ψ with a floor of 0.4, so
                    ' ψ = 0.5 gives 0.8, and ψ = -0.5 gives exactly 0.4. In every y branch, CmLT
                    ' copies the final Cmy and its formula text.
                    Cmy = 0.6 + 0.4 * RatioMy1
                    CmyAnima_S = "0.6 + 0.4&psi;"
                    If Cmy < 0.4 Then
                        Cmy = 0.4
                    End If
                    CmLT = Cmy
                    CmLTAnima_S = CmyAnima_S
                End If

                If Me.MyDist = 5 Or Me.MyDist = 6 Then

                    ' For MyDist 5 or 6 with αs ≥ 0, Cmy = 0.2 + 0.8αs. For example, αs = 0.4
                    ' gives 0.52. Values below 0.4 are raised to 0.4.
                    If alpha_s_y >= 0 Then
                        Cmy = 0.2 + 0.8 * alpha_s_y
                        CmyAnima_S = "0.2 + 0.8&alpha;<Sub>s</Sub>"
                        If Cmy < 0.4 Then
                            Cmy = 0.4
                        End If
                    End If
                    ' With αs negative, the formula depends on the sign of ψ and on whether MyDist
                    ' is 5 or 6, and each result is floored at 0.4. For example, MyDist 5 with ψ =
                    ' -0.5 and αs = -0.6 gives 0.1 × 1.5 + 0.48 = 0.63.
                    If alpha_s_y < 0 Then
                        If RatioMy1 >= 0 Then
                            If Me.MyDist = 5 Then
                                Cmy = 0.1 - 0.8 * alpha_s_y
                                CmyAnima_S = "0.1 - 0.8&alpha;<Sub>s</Sub>"
                                If Cmy < 0.4 Then
                                    Cmy = 0.4
                                End If
                            End If
                            If Me.MyDist = 6 Then
                                Cmy = -0.8 * alpha_s_y
                                CmyAnima_S = "-0.8&alpha;<Sub>s</Sub>"
                                If Cmy < 0.4 Then
                                    Cmy = 0.4
                                End If
                            End If
                        End If
                        If RatioMy1 < 0 Then
                            If Me.MyDist = 5 Then
                                Cmy = 0.1 * (1 - RatioMy1) - 0.8 * alpha_s_y
                                CmyAnima_S = "0.1 (1-&psi;) - 0.8&alpha;<Sub>s</Sub>"
                                If Cmy < 0.4 Then
                                    Cmy = 0.4
                                End If
                            End If
                            If Me.MyDist = 6 Then
                                Cmy = 0.2 * -RatioMy1 - 0.8 * alpha_s_y
                                CmyAnima_S = "0.2 (-&psi;) - 0.8&alpha;<Sub>s</Sub>"
                                If Cmy < 0.4 Then
                                    Cmy = 0.4
                                End If
                            End If
                        End If
                    End If
                    CmLT = Cmy
                    CmLTAnima_S = CmyAnima_S
                End If

                ' MyDist 2 and 4 share the 0.95 / 0.05 pair, and 3 uses 0.9 / 0.1. The (1 + 2ψ)
                ' factor applies only when both αh and ψ are negative. For example, MyDist 3 with
                ' αh = -0.5 and ψ = -0.5 makes the factor 0 and Cmy = 0.9. These branches have no
                ' 0.4 floor.
                If Me.MyDist = 2 Or Me.MyDist = 3 Or Me.MyDist = 4 Then
                    If alpha_h_y >= 0 Then
                        If Me.MyDist = 2 Or Me.MyDist = 4 Then
                            Cmy = 0.95 + 0.05 * (alpha_h_y)
                            CmyAnima_S = "0.95 + 0.05&alpha;<Sub>h</Sub>"
                        End If
                        If Me.MyDist = 3 Then
                            Cmy = 0.9 + 0.1 * (alpha_h_y)
                            CmyAnima_S = "0.9 + 0.1&alpha;<Sub>h</Sub>"
                        End If
                    End If
                    If alpha_h_y < 0 Then
                        If RatioMy1 >= 0 Then
                            If Me.MyDist = 2 Or Me.MyDist = 4 Then
                                Cmy = 0.95 + 0.05 * (alpha_h_y)
                                CmyAnima_S = "0.95 + 0.05&alpha;<Sub>h</Sub>"
                            End If
                            If Me.MyDist = 3 Then
                                Cmy = 0.9 + 0.1 * (alpha_h_y)
                                CmyAnima_S = "0.9 + 0.1&alpha;<Sub>h</Sub>"
                            End If
                        End If
                        If RatioMy1 < 0 Then
                            If Me.MyDist = 2 Or Me.MyDist = 4 Then
                                Cmy = 0.95 + 0.05 * (alpha_h_y) * (1 + 2 * (RatioMy1))
                                CmyAnima_S = "0.95 + 0.05&alpha;<Sub>h</Sub>(1+2&psi;)"
                            End If
                            If Me.MyDist = 3 Then
                                Cmy = 0.9 + 0.1 * (alpha_h_y) * (1 + 2 * (RatioMy1))
                                CmyAnima_S = "0.9 + 0.1&alpha;<Sub>h</Sub>(1+2&psi;)"
                            End If
                        End If
                    End If
                    CmLT = Cmy
                    CmLTAnima_S = CmyAnima_S
                End If
                ' BucklingTypeY 4, 5 or 7 overwrites Cmy with 0.9 after all the distribution
                ' rules. CmLT was copied earlier, so it keeps the distribution value.
                If Me.BucklingTypeY = 4 Or Me.BucklingTypeY = 5 Or Me.BucklingTypeY = 7 Then
                    Cmy = 0.9
                    CmyAnima_S = "0.9"
                End If
                ' kk holds the cap or floor of each k factor in turn. It is reassigned before
                ' every comparison, so its order of use matters.
                Dim kk As Double
                ' Cmz repeats the Cmy rules with Mzdist, RatioMz1, alpha_s_z and alpha_h_z, but
                ' never touches CmLT. An Mzdist outside 1 to 6 leaves Cmz at 0 unless the
                ' BucklingTypeZ override below sets it.
                If Me.Mzdist = 1 Then
                    Cmz = 0.6 + 0.4 * RatioMz1
                    CmzAnima_S = "0.6 + 0.4&psi;"
                    If Cmz < 0.4 Then
                        Cmz = 0.4
                    End If
                End If
                If Me.Mzdist = 5 Or Me.Mzdist = 6 Then
                    If alpha_s_z >= 0 Then
                        Cmz = 0.2 + 0.8 * alpha_s_z
                        CmzAnima_S = "0.2 + 0.8&alpha;<Sub>s</Sub>"
                        If Cmz < 0.4 Then
                            Cmz = 0.4
                        End If
                    End If
                    If alpha_s_z < 0 Then
                        If RatioMz1 >= 0 Then
                            If Me.Mzdist = 5 Then
                                Cmz = 0.1 - 0.8 * alpha_s_z
                                CmzAnima_S = "0.1 - 0.8&alpha;<Sub>s</Sub>"
                                If Cmz < 0.4 Then
                                    Cmz = 0.4
                                End If
                            End If
                            If Me.Mzdist = 6 Then
                                Cmz = -0.8 * alpha_s_z
                                CmzAnima_S = "-0.8&alpha;<Sub>s</Sub>"
                                If Cmz < 0.4 Then
                                    Cmz = 0.4
                                End If
                            End If
                        End If
                        If RatioMz1 < 0 Then
                            If Me.Mzdist = 5 Then
                                Cmz = 0.1 * (1 - RatioMz1) - 0.8 * alpha_s_z
                                CmzAnima_S = "0.1 (1-&psi;) - 0.8&alpha;<Sub>s</Sub>"
                                If Cmz < 0.4 Then
                                    Cmz = 0.4
                                End If
                            End If
                            If Me.Mzdist = 6 Then
                                Cmz = 0.2 * -RatioMz1 - 0.8 * alpha_s_z
                                CmzAnima_S = "0.2 (-&psi;) - 0.8&alpha;<Sub>s</Sub>"
                                If Cmz < 0.4 Then
                                    Cmz = 0.4
                                End If
                            End If
                        End If
                    End If

                End If

                If Me.Mzdist = 2 Or Me.Mzdist = 3 Or Me.Mzdist = 4 Then
                    If alpha_h_z >= 0 Then
                        If Me.Mzdist = 2 Or Me.Mzdist = 4 Then
                            Cmz = 0.95 + 0.05 * alpha_h_z
                            CmzAnima_S = "0.95 + 0.05&alpha;<Sub>h</Sub>"
                        End If
                        If Me.Mzdist = 3 Then
                            Cmz = 0.9 + 0.1 * alpha_h_z
                            CmzAnima_S = "0.9 + 0.1&alpha;<Sub>h</Sub>"
                        End If
                    End If
                    If alpha_h_z < 0 Then

                        If RatioMz1 >= 0 Then
                            If Me.Mzdist = 2 Or Me.Mzdist = 4 Then
                                Cmz = 0.95 + 0.05 * alpha_h_z
                                CmzAnima_S = "0.95 + 0.05&alpha;<Sub>h</Sub>"
                            End If
                            If Me.Mzdist = 3 Then
                                Cmz = 0.9 + 0.1 * alpha_h_z
                                CmzAnima_S = "0.9 + 0.1&alpha;<Sub>h</Sub>"
                            End If
                        End If
                        If RatioMz1 < 0 Then
                            If Me.Mzdist = 2 Or Me.Mzdist = 4 Then
                                Cmz = 0.95 + 0.05 * alpha_h_z * (1 + 2 * RatioMz1)
                                CmzAnima_S = "0.95 + 0.05&alpha;<Sub>h</Sub>(1+2&psi;)"
                            End If
                            If Me.Mzdist = 3 Then
                                Cmz = 0.9 + 0.1 * alpha_h_z * (1 + 2 * RatioMz1)
                                CmzAnima_S = "0.9 + 0.1&alpha;<Sub>h</Sub>(1+2&psi;)"
                            End If
                        End If
                    End If
                End If

                ' BucklingTypeZ 4, 5 or 7 fixes Cmz at 0.9, in the same way the y override does.
                If Me.BucklingTypeZ = 4 Or Me.BucklingTypeZ = 5 Or Me.BucklingTypeZ = 7 Then
                    Cmz = 0.9
                    CmzAnima_S = "0.9"
                End If

                ' In this branch kyy = Cmy(1 + 0.6·λy·D/χy), capped at Cmy(1 + 0.6·D/χy), so the
                ' cap takes effect once λy exceeds 1. For example, Cmy = 0.9, λy = 1.2, D = 0.3
                ' and χy = 0.5 give 1.289, which is capped to 1.224.
                If flag_SetXiLT_To1 = True Then
                    kyy = Cmy * (1 + 0.6 * Me.LambdaLineY * D * (1 / Me.XiY))
                    KyyAnima_S = "C<Sub>my</Sub> (1 + 0.6<span style='text-decoration:overline'>&lambda;</span><sub>y</sub> N<sub>Ed</sub> / (&chi;<sub>y</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>))"
                    kk = Cmy * (1 + 0.6 * D * (1 / Me.XiY))
                    If kyy > kk Then
                        kyy = kk
                    End If
                    ' With flag_OK False, kzy is simply 0.8 kyy. It is then zeroed for the listed
                    ' section types when the z moment is negligible. For example, C = 50 with MzRk
                    ' = 100000 gives 0.0005, which is below 0.001, so kzy = 0.
                    If flag_OK = False Then
                        kzy = 0.8 * kyy
                        KzyAnima_S = "0.8 k<sub>yy</sub>"
                        If Math.Abs(C) / Me.MzRk < 0.001 And _
                            (Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.UPN_I Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.INP_I Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ScatolatoSagomato Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Polinomial_I Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaBarraPiena Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.TubolareCircolare Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.BarraTonda Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaTubolare) Then
                            kzy = 0
                            KzyAnima_S = "0"
                        End If
                    Else
                        ' With flag_OK True, kzy = 1 - 0.05·λz/(CmLT - 0.25)·D/χz. It is floored
                        ' at the same expression with λz replaced by 1, so the floor takes effect
                        ' once λz exceeds 1.
                        kzy = 1 - ((0.05 * Me.LambdaLineZ) / (CmLT - 0.25)) * (D * (1 / Me.XiZ))
                        KzyAnima_S = "1 - 0.05<span style='text-decoration:overline'>&lambda;</span><sub>z</sub> / (C<sub>mLT</sub> - 0.25)  N<sub>Ed</sub> / (&chi;<sub>z</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>)"
                        kk = 1 - (0.05 / (CmLT - 0.25)) * (D * (1 / Me.XiZ))
                        If kzy < kk Then
                            kzy = kk
                        End If
                    End If
                    ' kzz follows the kyy pattern on the z axis, with its cap at λz = 1. kyz is
                    ' then set equal to kzz, and it shares kzz's formula text.
                    kzz = Cmz * (1 + 0.6 * Me.LambdaLineZ * D * (1 / Me.XiZ))
                    KzzAnima_S = "C<sub>my</sub> (1 + 0.6<span style='text-decoration:overline'>&lambda;</span><sub>z</sub> N<sub>Ed</sub> / (&chi;<sub>z</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>))"
                    kk = Cmz * (1 + 0.6 * D * (1 / Me.XiZ))
                    If kzz > kk Then
                        kzz = kk
                    End If
                    kyz = kzz
                    KyzAnima_S = KzzAnima_S
                Else
                    ' In this branch kyy uses (λy - 0.2) with a cap of Cmy(1 + 0.8·D/χy), which
                    ' takes effect above λy = 1. For example, λy = 0.5, D = 0.3, χy = 0.8 and Cmy
                    ' = 1 give 1.1125, below the cap of 1.3.
                    kyy = Cmy * (1 + (Me.LambdaLineY - 0.2) * D * (1 / Me.XiY))
                    KyyAnima_S = "C<sub>my</sub> (1 + (<span style='text-decoration:overline'>&lambda;</span><sub>y</sub> - 0.2) N<sub>Ed</sub> / (&chi;<sub>y</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>))"

                    kk = Cmy * (1 + 0.8 * D * (1 / Me.XiY))

                    If kyy > kk Then
                        kyy = kk
                    End If

                    ' This is the flag_OK False rule for the plastic branch: kzy is 0.6 kyy, with
                    ' the same zeroing for negligible z moment on the listed section types.
                    If flag_OK = False Then
                        kzy = 0.6 * kyy
                        KzyAnima_S = "0.6 k<sub>yy</sub>"
                        If Math.Abs(C) / Me.MzRk < 0.001 And _
                            (Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.UPN_I Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.INP_I Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.ScatolatoSagomato Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Polinomial_I Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaBarraPiena Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.TubolareCircolare Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.BarraTonda Or _
                            Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaTubolare) Then
                            kzy = 0
                            KzyAnima_S = "0"
                        End If
                    Else
                        ' For λz below 0.4, kzy = 0.6 + λz, capped above by the CmLT expression.
                        ' For example, λz = 0.3, CmLT = 1 and D/χz = 0.5 give kzy = 0.9 and kk = 1
                        ' - 0.04 × 0.5 = 0.98, so 0.9 stays. From 0.4 upward, the CmLT expression
                        ' is used with a floor at λz = 1.
                        If Me.LambdaLineZ < 0.4 Then
                            kzy = 0.6 + Me.LambdaLineZ
                            KzyAnima_S = "0.6 + <span style='text-decoration:overline'>&lambda;</span><sub>z</sub> "
                            kk = 1 - ((0.1 * Me.LambdaLineZ) / (CmLT - 0.25)) * (D * (1 / Me.XiZ))
                            If kzy > kk Then
                                kzy = kk
                            End If
                        Else
                            kzy = 1 - ((0.1 * Me.LambdaLineZ) / (CmLT - 0.25)) * (D * (1 / Me.XiZ))
                            KzyAnima_S = "1 - (0.1<span style='text-decoration:overline'>&lambda;</span><sub>z</sub>  / (C<sub>mLT</sub> - 0.25) N<sub>Ed</sub> / (&chi;<sub>z</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>)"
                            kk = 1 - (0.1 / (CmLT - 0.25)) * (D * (1 / Me.XiZ))
                            If kzy < kk Then
                                kzy = kk
                            End If
                        End If
                    End If

                    ' The listed section types use (λz - 0.2) with a 0.8 cap. All others use (2λz
                    ' - 0.6) with a 1.4 cap, and both caps take effect once λz exceeds 1. kyz is
                    ' always 0.6 kzz. For example, Cmz = 1, λz = 0.5 and D/χz = 0.4 on an unlisted
                    ' type give kzz = 1.16 and kyz = 0.696.
                    If Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaTubolare Or _
                        Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.IPFmultiLB_I Or _
                        Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Saldato_I Or _
                        Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.HP_I Or _
                        Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Scatolato Or _
                        Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.Polinomial_I Or _
                        Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.RettangolaBarraPiena Or _
                        Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.TubolareCircolare Or _
                        Me.Section.SectionType = JalmeTra.clsSection.SectionTypes.BarraTonda Then

                        kzz = Cmz * (1 + (Me.LambdaLineZ - 0.2) * D * (1 / Me.XiZ))
                        KzzAnima_S = "C<sub>mz</sub> (1 + (<span style='text-decoration:overline'>&lambda;</span><sub>z</sub> - 0.2) N<sub>Ed</sub> / (&chi;<sub>z</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>))"

                        kk = Cmz * (1 + 0.8 * D * (1 / Me.XiZ))
                        If kzz > kk Then
                            kzz = kk
                        End If

                        kyz = kzz * 0.6
                        KyzAnima_S = "0.6 C<sub>mz</sub> (1 + (<span style='text-decoration:overline'>&lambda;</span><sub>z</sub> - 0.2) N<sub>Ed</sub> / (&chi;<sub>z</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>))"
                    Else
                        kzz = Cmz * (1 + (2 * Me.LambdaLineZ - 0.6) * (D * (1 / Me.XiZ)))
                        KzzAnima_S = "C<sub>mz</sub> (1 + (2<span style='text-decoration:overline'>&lambda;</span><sub>z</sub> - 0.6) N<sub>Ed</sub> / (&chi;<sub>z</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>))"
                        kk = Cmz * (1 + 1.4 * (D * (1 / Me.XiZ)))
                        If kzz > kk Then
                            kzz = kk
                        End If
                        kyz = kzz * 0.6
                        KyzAnima_S = "0.6 C<sub>mz</sub> (1 + (2<span style='text-decoration:overline'>&lambda;</span><sub>z</sub> - 0.6) N<sub>Ed</sub> / (&chi;<sub>z</sub> N<sub>Rk</sub> / &gamma;<sub>M1</sub>))"
                    End If
                End If
            End If

            'Verification of interaction formula
            E = (A / (Me.XiY * Me.Nrk / Me.DesignCode.SteelGammaMOne)) + kyy * (B + DeltaMyed) / (Me.XiLT * Me.MyRk / Me.DesignCode.SteelGammaMOne) + kyz * (C + DeltaMzed) / (Me.MzRk / Me.DesignCode.SteelGammaMOne)
            ' The line before computes E from XiY, kyy and kyz. This line computes F from XiZ, kzy
            ' and kzz. Both divide the moment sums B + DeltaMyed by XiLT·MyRk and C + DeltaMzed by
            ' MzRk, each over SteelGammaMOne. For example, axial terms 0.25 and 0.4, y terms 0.489
            ' and 0.356 and z terms 0.07 and 0.12 give E = 0.809 and F = 0.876.
            F = (A / (Me.XiZ * Me.Nrk / Me.DesignCode.SteelGammaMOne)) + kzy * (B + DeltaMyed) / (Me.XiLT * Me.MyRk / Me.DesignCode.SteelGammaMOne) + kzz * (C + DeltaMzed) / (Me.MzRk / Me.DesignCode.SteelGammaMOne)

            ' The larger of the two sums becomes URInteraction, and a tie keeps E. In the example
            ' above this gives 0.876, which the verdict below treats as passing.
            If E >= F Then
                Me.URInteraction = E
            Else
                Me.URInteraction = F
            End If

            ' Everything below only writes report rows and changes no results. Values divided by
            ' 1000 are labelled kN and kNm. N_Ed is printed with its sign, so it appears negative
            ' here.
            If Me.PrintReport = True Then
                WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(214) & "</h3></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0.0}", Me.MaxNormalForce / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(52) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,Ed</sub> = " & String.Format("{0:0.0}", B / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(102) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,Ed</sub> = " & String.Format("{0:0.0}", C / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(103) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;M<sub>y,Ed</sub> = " & String.Format("{0:0.0}", DeltaMyed / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(102) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&Delta;M<sub>z,Ed</sub> = " & String.Format("{0:0.0}", DeltaMzed / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(103) & "</td></tr>")
                ' The mid moment is printed as M_s, the larger end as M_h and the other end as
                ' M_l. This matches the MyH, MyM and MyS ordering made earlier.
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,s</sub> = " & String.Format("{0:0.0}", MyM / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(215) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,s</sub> = " & String.Format("{0:0.0}", MzM / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(216) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,h</sub> = " & String.Format("{0:0.0}", MyH / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(180) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,h</sub> = " & String.Format("{0:0.0}", MzH / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(217) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,l</sub> = " & String.Format("{0:0.0}", MyS / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(181) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,l</sub> = " & String.Format("{0:0.0}", MzS / 1000) & " kNm</td><td align='right'>" & LDB.GiveLine(218) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(102) & "</h3></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                ' The image is chosen from MyDist. For case 1, equal start and end moments select
                ' M1b and unequal ones select M1a. A value outside 1 to 6 writes an error row in
                ' place of an image. The z block that follows does the same with Mzdist.
                Select Case Me.MyDist
                    Case 1
                        If Me.EndMomentY = Me.StartMomentY Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M1b.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Else
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M1a.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If
                    Case 2
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M2.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 3
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M3.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 4
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M4.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 5
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M5.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 6
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M6.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case Else
                        WriteToReport("<tr><td height='" & LineHeight & "'>ERROR: distribution image not found.</td><td align='right'></td></tr>")
                End Select
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(103) & "</h3></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                Select Case Me.Mzdist
                    Case 1
                        If Me.EndMomentZ = Me.StartMomentZ Then
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M1b.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        Else
                            WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M1a.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                        End If
                    Case 2
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M2.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 3
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M3.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 4
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M4.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 5
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M5.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case 6
                        WriteToReport("<tr><td height='" & LineHeight & "'><img src='" & clsPaths.GetResourcesPath & "Report\M6.png' height='" & ImageHeight * 0.5 & "' alt='ImageEl'></td><td align='right'></td></tr>")
                    Case Else
                        WriteToReport("<tr><td height='" & LineHeight & "'>ERROR: distribution image not found.</td><td align='right'></td></tr>")
                End Select
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(225) & ":</h3><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>y</sub> = " & String.Format("{0:0}", Me.Material.Re) & " MPa</td><td align='right'>" & LDB.GiveLine(64) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Rk</sub> = f<sub>y</sub> A = " & String.Format("{0:0.0}", Me.Nrk / 1000) & " kN</td><td align='right'>EN 1993-1-1 / 6.7</td></tr>")
                ' This flag only switches the printed formula labels between plastic and elastic
                ' moduli. The MyRk and MzRk numbers are printed as stored.
                If flag_SetXiLT_To1 = False Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,Rk</sub> = f<sub>y</sub> W<sub>pl,y</sub> = " & String.Format("{0:0.0}", Me.MyRk / 1000) & " kNm</td><td align='right'>EN 1993-1-1 / 6.7</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,Rk</sub> = f<sub>y</sub> W<sub>pl,z</sub> = " & String.Format("{0:0.0}", Me.MzRk / 1000) & " kNm</td><td align='right'>EN 1993-1-1 / 6.7</td></tr>")
                Else
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>y,Rk</sub> = f<sub>y</sub> W<sub>el,y</sub> = " & String.Format("{0:0.0}", Me.MyRk / 1000) & " kNm</td><td align='right'>EN 1993-1-1 / 6.7</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>z,Rk</sub> = f<sub>y</sub> W<sub>el,z</sub> = " & String.Format("{0:0.0}", Me.MzRk / 1000) & " kNm</td><td align='right'>EN 1993-1-1 / 6.7</td></tr>")
                End If
                ' The χ, χLT and λ rows are printed for both methods and show the values that E
                ' and F actually divided by, including an XiLT forced to 1 earlier.
                WriteToReport("<tr><td height='" & LineHeight & "'>&chi;<sub>y</sub> = 1 / [&Phi; + &radic;(&Phi;<sup>2</sup>-<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>)] = " & String.Format("{0:0.0000}", Me.XiY) & " <td align='right'>(&chi; < 1) EN 1993-1-1 / (6.49)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>&chi;<sub>z</sub> = 1 / [&Phi; + &radic;(&Phi;<sup>2</sup>-<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>)] = " & String.Format("{0:0.0000}", Me.XiZ) & " <td align='right'>(&chi; < 1) EN 1993-1-1 / (6.49)</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>&chi;<sub>LT</sub> = 1 / (&Phi;<sub>LT</sub> + &radic;(&Phi;<sub>LT</sub><sup>2</sup> - &beta;<span style='text-decoration:overline'>&lambda;</span><sub>LT</sub><sup>2</sup>)) = " & _
                String.Format("{0:0.000}", Me.XiLT) & " </td><td align='right'>EN 1993-1-1 (6.57)</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'><span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sub>y</sub> = &radic;(A<sub>x</sub>f<sub>y</sub>/N<sub>cr</sub>) = " & String.Format("{0:0.00}", Me.LambdaLineY) & "<td align='right'>EN 1993-1-1 / (6.49)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'><span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sub>z</sub> = &radic;(A<sub>x</sub>f<sub>y</sub>/N<sub>cr</sub>) = " & String.Format("{0:0.00}", Me.LambdaLineZ) & "<td align='right'>EN 1993-1-1 / (6.49)</td></tr>")

                ' Method 2 prints its ratios, the Cm factors with their chosen formula text, and
                ' the four k factors. When kzy is zero, only the number is printed, without
                ' formula text.
                If method = 2 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(223) & "</h3></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&Psi;<sub>y</sub> = M<sub>y,l</sub> / M<sub>y,h</sub> = " & String.Format("{0:0.000}", RatioMy1) & " </td><td align='right'>" & LDB.GiveLine(224) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&Psi;<sub>z</sub> = M<sub>z,l</sub> / M<sub>z,h</sub> = " & String.Format("{0:0.000}", RatioMz1) & " </td><td align='right'>" & LDB.GiveLine(224) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>s,y</sub> = M<sub>s,y</sub> / M<sub>h,y</sub> = " & String.Format("{0:0.000}", alpha_s_y) & " </td><td align='right'>" & LDB.GiveLine(224) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>s,z</sub> = M<sub>s,z</sub> / M<sub>h,z</sub> = " & String.Format("{0:0.000}", alpha_s_z) & " </td><td align='right'>" & LDB.GiveLine(224) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>h,y</sub> = M<sub>h,y</sub> / M<sub>s,y</sub> = " & String.Format("{0:0.000}", alpha_h_y) & " </td><td align='right'>" & LDB.GiveLine(224) & "</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>&alpha;<sub>h,z</sub> = M<sub>h,z</sub> / M<sub>s,z</sub> = " & String.Format("{0:0.000}", alpha_h_z) & " </td><td align='right'>" & LDB.GiveLine(224) & "</td></tr>")

                    WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>my</sub> = " & CmyAnima_S & " = " & String.Format("{0:0.000}", Cmy) & " </td><td align='right'>EN 1993-1-1 / B.3</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mz</sub> = " & CmzAnima_S & " = " & String.Format("{0:0.000}", Cmz) & " </td><td align='right'>EN 1993-1-1 / B.3</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mLT</sub> = " & CmLTAnima_S & " = " & String.Format("{0:0.000}", CmLT) & " </td><td align='right'>EN 1993-1-1 / B.3</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yy</sub> = " & KyyAnima_S & " = " & String.Format("{0:0.000}", kyy) & " </td><td align='right'>EN 1993-1-1 / B.1, B2.</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yz</sub> = " & KyzAnima_S & " = " & String.Format("{0:0.000}", kyz) & " </td><td align='right'>EN 1993-1-1 / B.1, B2.</td></tr>")
                    If kzy = 0 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zy</sub> = " & String.Format("{0:0.000}", kzy) & " </td><td align='right'>EN 1993-1-1 / B.1, B2.</td></tr>")
                    Else
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zy</sub> = " & KzyAnima_S & " = " & String.Format("{0:0.000}", kzy) & " </td><td align='right'>EN 1993-1-1 / B.1, B2.</td></tr>")
                    End If
                    WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zz</sub> = " & KzzAnima_S & " = " & String.Format("{0:0.000}", kzz) & " </td><td align='right'>EN 1993-1-1 / B.1, B2.</td></tr>")
                End If

                ' Method 1 prints its own intermediate chain. Which rows appear depends on the TLF
                ' flags, on XiLT, on EpsilonG_si, on whether the z moment is zero, and on
                ' Plastic_si.
                If method = 1 Then
                    WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(223) & "</h3></td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'></td><td> </td></tr>")

                    ' The deflection rows appear only when the linear-distribution formula (MyDist
                    ' or Mzdist 5 or 6) actually used DeltaZ or DeltaY.
                    If TLFy_si = True Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&#10072;&delta;<sub>Z</sub>&#10072; = " & String.Format("{0:0.0}", DeltaZ * 1000) & "mm (C<sub>my,0</sub>)</td><td></td></tr>")
                    End If
                    If TLFz_si = True Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&#10072;&delta;<sub>Y</sub>&#10072; = " & String.Format("{0:0.0}", DeltaY * 1000) & "mm (C<sub>mz,0</sub>)</td><td></td></tr>")
                    End If


                    WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>my,0</sub> = " & Cmy0Anima_S & " = " & String.Format("{0:0.000}", Cmy0) & " </td><td align='right'> EN 1993-1-1 / Table A.2</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mz,0</sub> = " & Cmz0Anima_S & " = " & String.Format("{0:0.000}", Cmz0) & " </td><td align='right'> EN 1993-1-1 / Table A.2</td></tr>")

                    WriteToReport("<tr><td height='" & LineHeight & "'><span style='text-decoration:overline;'>&lambda;</span><sub>max</sub> = " & LambdaMax_S & " = " & LambdaMaxAsse_S & " = " & String.Format("{0:0.000}", LambdaMax) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")

                    ' With XiLT at least 1, epsilon_S was never set, so the λ0 row shows no
                    ' threshold comparison. The Cm rows repeat Cmy0, Cmz0 and 1.
                    If XiLT >= 1 Then

                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>my</sub> = C<sub>my,0</sub> = " & " " & String.Format("{0:0.000}", Cmy0) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mz</sub> = C<sub>mz,0</sub> =  " & String.Format("{0:0.000}", Cmz0) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mLT</sub> = 1.000 </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>a<sub>LT</sub> = " & zz_18_S & " = " & String.Format("{0:0.000}", zz_18) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>cr0</sub> = " & String.Format("{0:0.000}", zz_32 / 1000) & " kNm </td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'><span style='text-decoration:overline;'>&lambda;</span><sub>0</sub> = " & String.Format("{0:0.000}", zz_34) & " " & epsilon_S & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")

                    ElseIf XiLT < 1 Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>a<sub>LT</sub> = " & zz_18_S & " = " & String.Format("{0:0.000}", zz_18) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>M<sub>cr0</sub> = " & String.Format("{0:0.000}", zz_32 / 1000) & " kNm </td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'><span style='text-decoration:overline;'>&lambda;</span><sub>0</sub> = " & String.Format("{0:0.000}", zz_34) & " " & epsilon_S & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        ' εy and the raised Cmy and CmLT are shown only when λ0 exceeded the
                        ' threshold. Otherwise the plain Cm0 values and CmLT = 1 are printed.
                        If EpsilonG_si = True Then
                            WriteToReport("<tr><td height='" & LineHeight & "'>&epsilon;<sub>y</sub> = " & epsilonY_S & " = " & String.Format("{0:0.000}", yy_18) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                            WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>my</sub> = " & CmyAnima_S & " = " & String.Format("{0:0.000}", Cmy) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                            WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mz</sub> = " & CmzAnima_S & " = " & String.Format("{0:0.000}", Cmz) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                            WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mLT</sub> = " & CmLTAnima_S & " = " & String.Format("{0:0.000}", CmLT) & " &ge; 1 </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")

                        ElseIf EpsilonG_si = False Then
                            WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>my</sub> = C<sub>my,0</sub> = " & String.Format("{0:0.000}", Cmy0) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                            WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mz</sub> = C<sub>mz,0</sub> =  " & String.Format("{0:0.000}", Cmz0) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                            WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>mLT</sub> = 1.000 </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        End If
                    End If
                    ' The z moment is treated as zero at or below 1e-6. The plastic rows add wy,
                    ' wz and the C coefficients, and with a zero z moment they drop bLT and dLT,
                    ' which are zero then. The elastic rows show only μ and the k factors.
                    If Math.Abs(C) <= 0.000001 And Plastic_si = True Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>y</sub> = " & wy_S & " = " & String.Format("{0:0.000}", wy) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>z</sub> = " & wz_S & " = " & String.Format("{0:0.000}", wz) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>LT</sub> = " & String.Format("{0:0.000}", cLT) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>LT</sub> = " & String.Format("{0:0.000}", eLT) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>yy</sub> = " & String.Format("{0:0.000}", Cyy) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>yz</sub> = " & String.Format("{0:0.000}", Cyz) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>zy</sub> = " & String.Format("{0:0.000}", Czy) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>zz</sub> = " & String.Format("{0:0.000}", Czz) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&mu;<sub>y</sub> = " & MuY_S & " = " & String.Format("{0:0.000}", yy_20) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&mu;<sub>z</sub> = " & MuZ_S & " = " & String.Format("{0:0.000}", zz_19) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yy</sub> = " & KyyAnima_S & " = " & String.Format("{0:0.000}", kyy) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yz</sub> = " & KyzAnima_S & " = " & String.Format("{0:0.000}", kyz) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zy</sub> = " & KzyAnima_S & " = " & String.Format("{0:0.000}", kzy) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zz</sub> = " & KzzAnima_S & " = " & String.Format("{0:0.000}", kzz) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                    ElseIf Math.Abs(C) <= 0.000001 And Plastic_si = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&mu;<sub>y</sub> = " & MuY_S & " = " & String.Format("{0:0.000}", yy_20) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&mu;<sub>z</sub> = " & MuZ_S & " = " & String.Format("{0:0.000}", zz_19) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yy</sub> = " & KyyAnima_S & " = " & String.Format("{0:0.000}", kyy) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yz</sub> = " & KyzAnima_S & " = " & String.Format("{0:0.000}", kyz) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zy</sub> = " & KzyAnima_S & " = " & String.Format("{0:0.000}", kzy) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zz</sub> = " & KzzAnima_S & " = " & String.Format("{0:0.000}", kzz) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                    ElseIf Math.Abs(C) > 0.000001 And Plastic_si = True Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>y</sub> = " & wy_S & " = " & String.Format("{0:0.000}", wy) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>w<sub>z</sub> = " & wz_S & " = " & String.Format("{0:0.000}", wz) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>LT</sub> = " & String.Format("{0:0.000}", bLT) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>c<sub>LT</sub> = " & String.Format("{0:0.000}", cLT) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>d<sub>LT</sub> = " & String.Format("{0:0.000}", dLT) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>e<sub>LT</sub> = " & String.Format("{0:0.000}", eLT) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>yy</sub> = " & String.Format("{0:0.000}", Cyy) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>yz</sub> = " & String.Format("{0:0.000}", Cyz) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>zy</sub> = " & String.Format("{0:0.000}", Czy) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>C<sub>zz</sub> = " & String.Format("{0:0.000}", Czz) & "</td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&mu;<sub>y</sub> = " & MuY_S & " = " & String.Format("{0:0.000}", yy_20) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&mu;<sub>z</sub> = " & MuZ_S & " = " & String.Format("{0:0.000}", zz_19) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yy</sub> = " & KyyAnima_S & " = " & String.Format("{0:0.000}", kyy) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yz</sub> = " & KyzAnima_S & " = " & String.Format("{0:0.000}", kyz) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zy</sub> = " & KzyAnima_S & " = " & String.Format("{0:0.000}", kzy) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zz</sub> = " & KzzAnima_S & " = " & String.Format("{0:0.000}", kzz) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                    ElseIf Math.Abs(C) > 0.000001 And Plastic_si = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>&mu;<sub>y</sub> = " & MuY_S & " = " & String.Format("{0:0.000}", yy_20) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>&mu;<sub>z</sub> = " & MuZ_S & " = " & String.Format("{0:0.000}", zz_19) & " </td><td align='right'> EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yy</sub> = " & KyyAnima_S & " = " & String.Format("{0:0.000}", kyy) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>yz</sub> = " & KyzAnima_S & " = " & String.Format("{0:0.000}", kyz) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zy</sub> = " & KzyAnima_S & " = " & String.Format("{0:0.000}", kzy) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>zz</sub> = " & KzzAnima_S & " = " & String.Format("{0:0.000}", kzz) & " </td><td align='right'>EN 1993-1-1 / Table A.1</td></tr>")
                    End If
                End If

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(219) & "</h3><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                ' These rows restate the two sums with E and F rounded to two decimals, so the
                ' printed values can differ in the last digit from URInteraction.
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub>&gamma;<sub>M1</sub> / (&chi;<sub>y</sub>N<sub>Rk</sub>) + k<sub>yy</sub> &gamma;<sub>M1</sub>(M<sub>y,Ed</sub>+&Delta;M<sub>y,Ed</sub>) / (&chi;<sub>LT</sub>M<sub>y,Rk</sub>)<td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'> + k<sub>yz</sub>&gamma;<sub>M1</sub>(M<sub>z,Ed</sub>+&Delta;M<sub>z,Ed</sub>) / M<sub>z,Rk</sub>  = " & String.Format("{0:0.00}", E) & " <td align='right'>EN 1993-1-1 / (6.61)</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub>&gamma;<sub>M1</sub> / (&chi;<sub>z</sub>N<sub>Rk</sub>) + k<sub>zy</sub> &gamma;<sub>M1</sub>(M<sub>y,Ed</sub>+&Delta;M<sub>y,Ed</sub>) / (&chi;<sub>LT</sub>M<sub>y,Rk</sub>)<td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>+ k<sub>zz</sub>&gamma;<sub>M1</sub>(M<sub>z,Ed</sub>+&Delta;M<sub>z,Ed</sub>) / M<sub>z,Rk</sub>  = " & String.Format("{0:0.00}", F) & " <td align='right'>EN 1993-1-1 / (6.62)</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")


                WriteToReport("</table>")

                ' PrintVerificationBar gets False for a ratio above 1 and True for a ratio of 1 or
                ' less. Its text is built from LDB lines around DesignCode.NationalAnnex.
                If Me.URInteraction > 1 Then
                    Me.PrintVerificationBar(False, LDB.GiveLine(220) & " " & Me.DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(222))
                End If
                If Me.URInteraction <= 1 Then
                    Me.PrintVerificationBar(True, LDB.GiveLine(221) & " " & Me.DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(222))
                End If
            End If
        End If

    End Sub

End Class
