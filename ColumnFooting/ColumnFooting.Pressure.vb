' Checks ground bearing under an isolated column footing for one load combination, in newtons,
' metres and pascals, and can write the calculation as HTML to the report. Forces and moments
' first pass through CalculateLocalForces. They then give eccentricities and a reduced effective
' area B'·L'. From there, either an EN 1997-1 Annex D resistance (drained or undrained) or a given
' allowed pressure yields a utilization ratio. The largest ratio over successive calls, with its
' combination number, accumulates in the shared URPressureValue and URPressureCombination fields.
' ForceResultantsX and UpLiftFailure must already hold this combination's vertical load and uplift
' state before the call.
Option Strict Off
Option Explicit On

Imports JigiFileIO
Imports ZenneVan

Partial Public Class ColumnFooting
    ''' <summary>
    ''' ForceX to MomentZ only feed CalculateLocalForces. The vertical load used in every formula is
    ''' ForceResultantsX(CombinationNumber), not ForceZ. CombinationNumber both indexes the stored
    ''' resultants and is recorded when this combination governs. Nothing is returned: results leave
    ''' through the UR fields and the report.
    ''' </summary>
    Private Sub CalculatePressure(ByVal ForceX As Double, ByVal ForceY As Double, ByVal ForceZ As Double, ByVal MomentX As Double, ByVal MomentY As Double, ByVal MomentZ As Double, ByVal CombinationNumber As Integer)

        Dim B As Double                                     'Effective footing width
        Dim L As Double                                     'Effective footing length
        Dim mB As Double                                    'Inclination exponent for load in the direction of B
        Dim mL As Double                                    'Inclination exponent for load in the direction of L
        Dim AccidentalForce As Double                       'Load eccentricity in the direction of B
        Dim AccidentalYForce As Double                      'Load eccentricity in the direction of L
        Dim Eb As Double                                    'Shape factor s_gamma in the direction of B
        Dim El As Double                                    'Shape factor s_gamma in the direction of L
        Dim ES As Double                                    'Combined shape factor s_gamma
        Dim dArea As Double                                 'Effective area
        Dim q_ As Double                                    'Unit weight of the soil
        Dim Total_overburden_pressure As Double             'Total_overburden_pressure  
        Dim ic As Double                                    'Load inclination factor for cohesion
        Dim iq As Double                                    'Load inclination factor for overburden
        Dim ig As Double                                    'Load inclination factor for soil weight
        Dim Vd As Double                                    'Design vertical load
        Dim Hvd As Double                                   'Horizontal load in the direction of B
        Dim Hld As Double                                   'Horizontal load in the direction of L
        Dim Htot As Double                                  'Total horizontal load
        Dim LP As Double                                    'Depth of the footing base
        Dim ApEf As Double                                  'Resistance of the effective area
        Dim Teta As Double                                  'Angle of the horizontal load
        Dim dTeta As Double                                 'Angle of the horizontal load in degrees
        ' Declared Object, so under Option Strict Off the Math calls that take it bind late and
        ' convert the boxed Double at run time.
        Dim Phi_1 As Object                                 'Friction angle in radians
        Dim R As Double                                     'Calculated resistance per unit of area
        Dim Rd As Double                                    'Design bearing resistance
        Dim U1 As Double                                    'Utilization ratio 
        Dim Su As Double                                    'Undrained shear strength 
        Dim Nq As Double                                    'Bearing capacity factor for overburden
        Dim Nc As Double                                    'Bearing capacity factor for cohesion
        Dim Ng As Double                                    'Bearing capacity factor for soil weight
        Dim Sbq_drained_nomin As Double                     'Base inclination factor b_q
        Dim Sbc_drained_nomin As Double                     'Base inclination factor b_c
        Dim Sbg_drained_nomin As Double                     'Base inclination factor b_gamma
        Dim Bq_drained_nomin As Double                      'Shape factor s_q in the direction of L
        Dim Bg_drained_nomin As Double                      'Shape factor s_q in the direction of B
        Dim BBQ_drained_nomin As Double                     'Combined shape factor s_q
        Dim Sc_drained_nomin As Double                      'Shape factor s_c
        Dim MM As Double                                    'The exponent m, 
        Dim LB As Double                                    'Effective dimension in the direction of the horizontal load
        Dim Phi_d As Double                                 'Friction Angle    
        Dim FoundationDepth As Double                       'Foundations Depth    
        Dim c_d As Double                                   'Effective cohesion    
        Dim FoundationMinSide As Double
        Dim FoundationBigSide As Double

        ' Copy of UpLiftFailure used only by the Eurocode route, where it decides both whether to
        ' calculate and what the report shows; the allowed-pressure route reads UpLiftFailure
        ' directly.
        Dim LieTemp As Boolean
        ' Undrained shape factors: Sqb is s_c across B (1 + 0.2 B'/L'), Scb is s_c across L, ESc
        ' is their θ-weighted blend, and bg is the base inclination factor b_c.
        Dim Sqb As Double
        Dim Scb As Double
        Dim ESc As Double
        Dim bg As Double

        ' code suffix for the consistency of the equations with the definitions in EN 1997-1: 2004
        ' [1] denotes the order of the equation in EN 1997-1:2004, section 6.5.2
        ' [2] denotes the order of the equation in EN 1997-1:2004, section D.2 of Annex D
        '-----------------------------------------------

        Dim Load As New clsVector3D
        Dim Moment As New clsVector3D
        ' Receives the output of CalculateLocalForces, with item 0 holding the forces and item 1
        ' the moments.
        Dim ResultAfterStep As List(Of clsVector3D)
        ' Vd divides both eccentricities and sets U1, so it must be positive for meaningful
        ' results. Double division by zero does not throw but yields infinity or NaN, which then
        ' propagates.
        Vd = ForceResultantsX(CombinationNumber)
        Load.i = ForceX
        Load.j = ForceY
        Load.k = ForceZ
        Moment.i = MomentX
        Moment.j = MomentY
        Moment.k = MomentZ

        'displacemnts of forces and moments to the neutral axe
        FoundationDepth = Footing.Thickness + Footing.Height
        ' Must run before the eccentricities, because every H and M below is read from its result
        ' rather than from the raw arguments.
        ResultAfterStep = CalculateLocalForces(Load, Moment)
        'Horizontal forces
        Dim Hx As Double
        Hx = ResultAfterStep(0).i
        Dim Hy As Double
        Hy = ResultAfterStep(0).j
        Dim Hz As Double
        Hz = ResultAfterStep(0).k
        'Moments
        Dim Mx As Double
        Mx = ResultAfterStep(1).i
        Dim My As Double
        My = ResultAfterStep(1).j
        Dim Mz As Double
        Mz = ResultAfterStep(1).k

        ' Hy acts along the width B and Hx along the length L, which is why Hvd pairs with B' and
        ' Hld with L' in the eccentricities.
        Hvd = Hy
        Hld = Hx

        'The eccentricity of the load
        AccidentalYForce = Math.Abs(((Hld * FoundationDepth) + My) / Vd)
        ' The moment enters with the opposite sign here (H_B·h_e − M_x). Example: H_B = 10 kN, h_e
        ' = 0.8 m, M_x = −12 kNm, V = 400 kN gives e_B = (8 + 12)/400 = 0.05 m.
        AccidentalForce = Math.Abs(((Hvd * FoundationDepth) - Mx) / Vd)

        ' Eurocode route: resistance is computed from soil parameters and the partial factor
        ' γ_R,v. It is skipped entirely when UseAllowedPressure is set.
        If Not Footing.UseAllowedPressure Then
            LieTemp = UpLiftFailure
            ' R starts at 0. In the uplift case no formula overwrites it.
            R = 0

            ' Cohesion is held in MPa (the report prints it ×1000 as kPa), so ×10^6 gives Pa to
            ' match forces in N and areas in m².
            c_d = Footing.Cohesion * 1000000.0#
            ' Angle of friction
            Phi_d = Footing.FrictionAngle
            ' Degrees to radians, for example 30° gives 30/360·2π ≈ 0.5236 rad.
            Phi_1 = Phi_d / 360 * 2 * Math.PI

            FoundationMinSide = Footing.Lenght
            FoundationBigSide = Footing.Width
            ' Cu is likewise in MPa and Su in Pa; only the undrained branch uses it.
            Su = Footing.Cu * 1000000.0#
            'Footing is compressed
            'Stress diffiusion through length
            If Not LieTemp Then
                ' Each plan size loses twice its eccentricity. With Length 2.0 m, Width 1.5 m, e_L
                ' = 0.10 m and e_B = 0.05 m, this gives L' = 1.8 m, B' = 1.4 m and A' = 2.52 m².
                ' The ratios L'/B' and B'/L' that follow need both effective sizes to be positive.
                L = Footing.Lenght - (2 * AccidentalYForce)
                'Effective footing width
                B = Footing.Width - (2 * AccidentalForce)

                'Effective Area
                dArea = L * B

                'The correcting factor m 
                mL = (2 + (L / B)) / (1 + (L / B))

                ' m_B and m_L always sum to 3, since (2+r)/(1+r) + (2+1/r)/(1+1/r) = 3. In the
                ' example, r = L'/B' = 1.286 gives m_L = 1.4375 and m_B = 1.5625.
                mB = (2 + (B / L)) / (1 + (B / L))

                'Total horizontal load
                Htot = Math.Sqrt((Hvd ^ 2) + (Hld ^ 2))

                ' With no horizontal load the direction is undefined. θ = 0 then gives m = m_L,
                ' LB' = L' and the L-direction value of every combined factor, while the
                ' inclination factors stay 1 because H_tot is 0.
                If Htot > 0 Then

                    ' Direction of the horizontal action, with the moments included as equivalent
                    ' forces M/h_e. Atan is enough because θ is used only through cos²θ and sin²θ,
                    ' which do not change with the sign of θ or with a 180° shift. Example: (10 +
                    ' 15)/(20 + 30) = 0.5 gives θ ≈ 26.6°, cos²θ = 0.8 and sin²θ = 0.2, so m =
                    ' 0.8·1.4375 + 0.2·1.5625 = 1.4625. A zero denominator with a non-zero
                    ' numerator gives ±∞ and θ = ±90°, which is pure B weighting.
                    Teta = Math.Atan((Hy - (Mx / FoundationDepth)) / (Hx + (My / FoundationDepth)))

                Else

                    Teta = 0

                End If

                ' Angle in degrees
                dTeta = Teta / (2 * Math.PI) * 360


                ' Combined exponent m
                MM = (mL * (Math.Cos(Teta) ^ 2)) + (mB * (Math.Sin(Teta) ^ 2))

                ' Embedment depth d is Thickness + FillHeight. This differs from the lever arm h_e
                ' = Thickness + Height used for the eccentricities. Example: density 1800 kg/m³
                ' gives γ = 17 658 N/m³, and with d = 1.0 m that gives q' ≈ 17.7 kPa.
                LP = Footing.Thickness + Footing.FillHeight
                'Unit weight of the soil
                q_ = Footing.EarthDensity * 9.81

                ' final overburden pressure
                Total_overburden_pressure = q_ * LP

                'Effective dimension in the direction of the horizontal load
                LB = (L * (Math.Cos(Teta) ^ 2)) + (B * (Math.Sin(Teta) ^ 2))

                ' Drained route (D.2), summing cohesion, surcharge and self-weight terms. It needs
                ' φ' > 0, because cot φ' and 1/(N_c tan φ') appear below.
                If Footing.Drained Then

                    'Bearing resistance factors
                    Nq = (Math.E ^ (Math.PI * Math.Tan(Phi_1))) * ((Math.Tan((Math.PI / 4) + (Phi_1 / 2))) ^ 2)

                    ' For φ' = 30°: N_q = e^(π·0.5774)·tan²60° ≈ 6.13·3 ≈ 18.40, so N_c =
                    ' 17.40·cot 30° ≈ 30.14.
                    Nc = (Nq - 1) * (1 / Math.Tan(Phi_1))

                    ' Same example: N_γ = 2·17.40·0.5774 ≈ 20.09.
                    Ng = 2 * (Nq - 1) * Math.Tan(Phi_1)

                    'Shape factors
                    Bq_drained_nomin = 1 + ((L / B) * Math.Sin(Phi_1))
                    ' Bq_ uses L'/B' and Bg_ uses B'/L'; with sin 30° = 0.5 the example gives
                    ' 1.643 and 1.389. The combined value takes the L' factor at θ = 0 and the B'
                    ' factor at θ = 90°.
                    Bg_drained_nomin = 1 + ((B / L) * Math.Sin(Phi_1))
                    ' Combined shape factor
                    BBQ_drained_nomin = (Bq_drained_nomin * (Math.Cos(Teta) ^ 2)) + (Bg_drained_nomin * (Math.Sin(Teta) ^ 2))

                    ' Example values: Eb = 1 − 0.3·0.778 = 0.767 and El = 1 − 0.3·1.286 = 0.614.
                    ' As with s_q, El gets the cos²θ weight.
                    Eb = 1 - (0.3 * (B / L))
                    El = 1 - (0.3 * (L / B))

                    ' Combined shape factor
                    ES = (El * (Math.Cos(Teta) ^ 2)) + (Eb * (Math.Sin(Teta) ^ 2))

                    ' s_c is derived from the combined s_q, so it must be computed after
                    ' BBQ_drained_nomin. Since N_q > 1 whenever φ' > 0, the denominator stays
                    ' non-zero. Example at θ = 0: (1.643·18.40 − 1)/17.40 ≈ 1.68.
                    Sc_drained_nomin = ((BBQ_drained_nomin * Nq) - 1) / (Nq - 1)

                    ' Base inclination factors
                    Sbq_drained_nomin = 1.0
                    ' b_q = b_γ = 1 corresponds to a horizontal base, α = 0, as the report states.
                    Sbg_drained_nomin = 1.0

                    ' With b_q = 1 the correction term is 0, so b_c evaluates to exactly 1.
                    Sbc_drained_nomin = Sbq_drained_nomin - ((1 - Sbq_drained_nomin) / (Nc * Math.Tan(Phi_1)))

                    ' Load inclination factors
                    iq = (1 - (Htot / (Vd + (dArea * c_d * (1 / Math.Tan(Phi_1)))))) ^ MM

                    ' i_q and i_γ share the bracket 1 − H_tot/(V + A'c' cot φ'), raised to m and m
                    ' + 1. Example: H_tot = √(20² + 10²) = 22.4 kN, V = 400 kN, c' = 0 and m =
                    ' 1.4625 give i_q ≈ 0.919 and i_γ ≈ 0.868. The bracket must stay non-negative,
                    ' because a negative base with a fractional exponent gives NaN.
                    ig = (1 - (Htot / (Vd + (dArea * c_d * (1 / Math.Tan(Phi_1)))))) ^ (MM + 1)

                    ' Example with c' = 0 and N_c tan φ' ≈ 17.40: i_c = 0.919 − 0.081/17.40 ≈
                    ' 0.914.
                    ic = iq - ((1 - iq) / (Nc * Math.Tan(Phi_1)))

                    ' Resistance to vertical load (D.2): cohesion, overburden and soil weight
                    R = (c_d * Nc * Sbc_drained_nomin * Sc_drained_nomin * ic) +
                        (Total_overburden_pressure * Nq * BBQ_drained_nomin * iq) +
                        (0.5 * q_ * LB * Ng * Sbg_drained_nomin * ES * ig)

                End If

                ' Undrained route (D.1) on total stresses with c_u; the friction angle plays no
                ' part. The two Ifs comparing H_tot with A'c_u are complementary, so exactly one
                ' sets i_c.
                If Not Footing.Drained Then

                    If Htot <= dArea * Su Then
                        ' Example: H_tot = 0.75·A'c_u gives 0.5·(1 + √0.25) = 0.75. At H_tot =
                        ' A'c_u both branches give 0.5, so i_c is continuous across the limit.
                        ic = 0.5 * (1 + Math.Sqrt(1 - (Htot / (dArea * Su))))
                    End If

                    If Htot > dArea * Su Then
                        ' Beyond the limit the square root would get a negative argument, so i_c
                        ' is held at its limiting value 0.5.
                        ic = 0.5
                    End If

                    'Shape factors
                    Sqb = 1 + (0.2 * (B / L))
                    ' As in the drained factors, the L'/B' factor receives the cos²θ weight.
                    ' Example with B'/L' = 0.778: Sqb = 1.156 and Scb = 1.257. With c_u = 50 kPa,
                    ' s_c = 1.2, i_c = 1 and q' = 17.7 kPa, R = 5.142·50·1.2 + 17.7 ≈ 326 kPa.
                    Scb = 1 + (0.2 * (L / B))


                    ' Combined shape factor
                    ESc = (Scb * (Math.Cos(Teta) ^ 2)) + (Sqb * (Math.Sin(Teta) ^ 2))
                    ' Base inclination factor
                    bg = 1.0
                    ' Resistance to vertical load (D.1)
                    R = (Math.PI + 2) * Su * bg * ESc * ic + Total_overburden_pressure


                End If

                ' Resistance of the effective area
                ApEf = R * dArea

                'Design bearing resistance
                Rd = ApEf / DesignCode.GeoGammaRv
                'Utilization ratio
                U1 = Vd / Rd
                'Print the utilisation ratio value of pressure
                If URPressureValue < U1 Then
                    ' URPressureValue keeps the largest utilization over all calls, and the strict
                    ' < keeps the earlier combination on a tie. Here U1 = V_d·γ_R,v/(R·A').
                    ' Example: R = 326 kPa, A' = 2.52 m², γ_R,v = 1.4 and V_d = 400 kN give R_d ≈
                    ' 587 kN and U1 ≈ 0.68.
                    URPressureValue = U1
                    URPressureCombination = CombinationNumber
                End If
            Else
                ' Under uplift no bearing check is made, and utilization is recorded as 0.
                U1 = 0
                ' With <=, a 0 replaces the stored value only when that value is 0 or less. An
                ' uplift combination is therefore recorded only while no positive utilization has
                ' been stored.
                If URPressureValue <= U1 Then
                    URPressureValue = U1
                    URPressureCombination = CombinationNumber

                End If
            End If
            ' The report is written in the same call as the calculation, so it always shows this
            ' combination's values.
            If PrintReport = True Then
                ' The heading depends on the drainage condition and is written even under uplift.
                If Footing.Drained Then
                    WriteToReport("<h3>" & LDB.GiveLine(112) & "</h3>" & "<br/>")
                End If
                If Not Footing.Drained Then
                    WriteToReport("<h3>" & LDB.GiveLine(113) & "</h3>" & "<br/>")
                End If
                ' Under uplift a one-line message replaces the whole calculation table.
                If LieTemp = True Then
                    WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(111) & "</td><td></td></tr>")
                    WriteToReport("</table>")
                End If
                ' Rows convert for display: forces /1000 to kN, lengths ×1000 to mm and pressures
                ' /1000 to kPa.
                If LieTemp = False Then
                    WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "<img height='240' src='" & clsPaths.GetResourcesPath & "Report\FPress.png' alt='Image'>" & "<" & "/td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "V<sub>d</sub> = " & String.Format("{0:0.0}", Vd / 1000) & " kN" & "<" & "/td><td align='right'>" & LDB.GiveLine(122) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "H<sub>B</sub> = " & String.Format("{0:0.00}", Hvd / 1000) & " kN" & "<" & "/td><td align='right'>" & LDB.GiveLine(121) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "H<sub>L</sub> = " & String.Format("{0:0.00}", Hld / 1000) & " kN" & "<" & "/td><td align='right'>" & LDB.GiveLine(121) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "M<sub>y</sub> = " & String.Format("{0:0.00}", My / 1000) & " kNm" & "<" & "/td><td align='right'>" & LDB.GiveLine(73) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "M<sub>x</sub> = " & String.Format("{0:0.00}", Mx / 1000) & " kNm" & "<" & "/td><td align='right'>" & LDB.GiveLine(73) & "<" & "/td></tr>")
                    ' h_e is recomputed from Footing here and equals FoundationDepth, Thickness +
                    ' Height.
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "h<sub>e</sub> = " & String.Format("{0:0}", (Footing.Thickness + Footing.Height) * 1000) & " mm" & "<" & "/td><td align='right'>" & LDB.GiveLine(123) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "e<sub>B</sub> =(H<sub>B</sub> h<sub>e</sub> - M<sub>x</sub>) / V = " & String.Format("{0:0}", AccidentalForce * 1000) & " mm" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "e<sub>L</sub> =(H<sub>L</sub> h<sub>e</sub> + M<sub>y</sub>) / V = " & String.Format("{0:0}", AccidentalYForce * 1000) & " mm" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "B = " & String.Format("{0:0}", Footing.Width * 1000) & " mm" & "<" & "/td><td align='right'>" & LDB.GiveLine(5) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "L = " & String.Format("{0:0}", Footing.Lenght * 1000) & " mm" & "<" & "/td><td align='right'>" & LDB.GiveLine(4) & "<" & "/td></tr>")
                    ' These rows show the effective sizes B' and L', not the input sizes printed
                    ' just above.
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "B' = B - 2e<sub>B</sub> = " & String.Format("{0:0}", B * 1000) & " mm" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "L' = L - 2e<sub>L</sub> = " & String.Format("{0:0}", L * 1000) & " mm" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "m<sub>B</sub> = (2+(B'/L')) / (1+(B'/L')) = " & String.Format("{0:0.00}", mB) & " " & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "m<sub>L</sub> = (2+(L'/B')) / (1+(L'/B')) = " & String.Format("{0:0.00}", mL) & " " & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "&theta; = tan<sup>-1<" & "/sup> (H<sub>L</sub>+M<sub>y</sub>/h<sub>e</sub>) / (H<sub>B</sub>-M<sub>x</sub>/h<sub>e</sub>) = " & String.Format("{0:0}", dTeta) & " &deg;" & "<" & "/td><td align='right'>" & LDB.GiveLine(127) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "m = m<sub>L</sub> cos<sup>2</sup> &theta; + m<sub>B</sub> sin<sup>2</sup> &theta; = " & String.Format("{0:0.00}", MM) & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "A' = B' L' = " & String.Format("{0:0.00}", dArea) & " m<sup>2<" & "/sup>" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "H<sub>tot</sub> = &radic;(H<sub>L</sub><sup>2</sup>+H<sub>B</sub><sup>2</sup>) = " & String.Format("{0:0.00}", Htot / 1000) & " kN" & "<" & "/td><td align='right'>" & LDB.GiveLine(129) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "d = " & String.Format("{0:0}", LP * 1000) & " mm" & "<" & "/td><td align='right'>" & LDB.GiveLine(135) & "<" & "/td></tr>")
                    ' γ_g is the input density in kg/m³. The γ' row two lines down is that value
                    ' ×9.81 in N/m³, printed with the label Pa.
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "&gamma;<sub>g</sub> = " & String.Format("{0:0}", Footing.EarthDensity) & " kg/m<sup>3<" & "/sup>" & "<" & "/td><td align='right'>" & LDB.GiveLine(50) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "q' = 9.81 &gamma;<sub>g</sub> d  = " & String.Format("{0:0}", Total_overburden_pressure / 1000) & " kPa" & "<" & "/td><td align='right'>" & LDB.GiveLine(136) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "&gamma;' = " & String.Format("{0:0}", q_) & " Pa" & "<" & "/td><td align='right'>" & LDB.GiveLine(140) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "LB' = L' cos<sup>2</sup> &theta; + B' sin<sup>2</sup> &theta; = " & String.Format("{0:0.00}", LB) & "m<" & "/td><td align='right'>" & "<" & "/td></tr>")

                    ' Drained rows repeat the factors in calculation order. b_q and b_γ print 1.00
                    ' because they are fixed above.
                    If Footing.Drained Then

                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(130) & "<" & "/h3>" & "<" & "/td><td>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "&phi;' = " & String.Format("{0:0.00}", Phi_d) & "&deg; " & "<" & "/td><td align='right'>" & LDB.GiveLine(138) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "N<sub>q<" & "/sub> = e<sup>&pi; tan &phi;'<" & "/sup>tan<sup>2<" & "/sup>(45+&phi;'/2) = " & String.Format("{0:0.00}", Nq) & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "N<sub>c<" & "/sub> = (N<sub>q<" & "/sub>-1) cot &phi;' = " & String.Format("{0:0.00}", Nc) & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "N<sub>&gamma;<" & "/sub> = 2(N<sub>q<" & "/sub>-1) tan &phi;' = " & String.Format("{0:0.00}", Ng) & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "&alpha; = 0&deg;" & "<" & "/td><td align='right'>" & LDB.GiveLine(137) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "b<sub>q<" & "/sub> = b<sub>&gamma;<" & "/sub> = (1-&alpha; tan &phi;')<sup>2<" & "/sup> = " & String.Format("{0:0.00}", Sbq_drained_nomin) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(134) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "b<sub>c<" & "/sub> = b<sub>q<" & "/sub> - (1-b<sub>q<" & "/sub>) / (N<sub>c<" & "/sub> tan &phi;') = " & String.Format("{0:0.00}", Sbc_drained_nomin) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(134) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>q.B<" & "/sub> = 1 + (B' / L') sin &phi;' = " & String.Format("{0:0.00}", Bg_drained_nomin) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(133) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>q.L<" & "/sub> = 1 + (L' / B') sin &phi;' = " & String.Format("{0:0.00}", Bq_drained_nomin) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(133) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>q<" & "/sub> = s<sub>q.L<" & "/sub> cos<sup>2<" & "/sup> &theta; + s<sub>q.B<" & "/sub> sin<sup>2<" & "/sup> &theta; = " & String.Format("{0:0.00}", BBQ_drained_nomin) & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>&gamma;.B<" & "/sub> = 1 - 0.3(B' / L') = " & String.Format("{0:0.00}", Eb) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(133) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>&gamma;.L<" & "/sub> = 1 - 0.3(L' / B') = " & String.Format("{0:0.00}", El) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(133) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>&gamma;<" & "/sub> = s<sub>&gamma;.L<" & "/sub> cos<sup>2<" & "/sup> &theta; + s<sub>&gamma;.B<" & "/sub> sin<sup>2<" & "/sup> &theta; = " & String.Format("{0:0.00}", ES) & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>c<" & "/sub> = (s<sub>q<" & "/sub> N<sub>q<" & "/sub> - 1) / (N<sub>q<" & "/sub> - 1) = " & String.Format("{0:0.00}", Sc_drained_nomin) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(133) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "c' = " & String.Format("{0:0.0}", Footing.Cohesion * 1000) & " kPa " & "<" & "/td><td align='right'>" & LDB.GiveLine(139) & "<" & "/td></tr>")

                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "i<sub>&gamma;<" & "/sub> = [1 - H<sub>tot<" & "/sub>/(V + A'c'cot &phi;)]<sup>m+1<" & "/sup> = " & String.Format("{0:0.00}", ig) & " " & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "i<sub>q<" & "/sub> = [1 - H<sub>tot<" & "/sub>/(V + A'c'cot &phi;)]<sup>m<" & "/sup> = " & String.Format("{0:0.00}", iq) & " " & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "i<sub>c<" & "/sub> = i<sub>q<" & "/sub> - (1 - i<sub>q<" & "/sub>) / (N<sub>c<" & "/sub> tan &phi;) = " & String.Format("{0:0.00}", ic) & " " & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        ' R is per unit of effective area, hence kPa; it is multiplied by A' only
                        ' in R_Rd,v.
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "R/A' = c' N<sub>c<" & "/sub> b<sub>c<" & "/sub> s<sub>c<" & "/sub> i<sub>c<" & "/sub> + q' N<sub>q<" & "/sub> b<sub>q<" & "/sub> s<sub>q<" & "/sub> i<sub>q<" & "/sub> + 0.5 &gamma; LB' N<sub>&gamma;<" & "/sub> b<sub>&gamma;<" & "/sub> s<sub>&gamma;<" & "/sub> i<sub>&gamma;<" & "/sub> = " & String.Format("{0:0.0}", R / 1000) & " kPa" & "<" & "/td><td align='right'>EN 1997-1 (D.2)" & "<" & "/td></tr>")
                    Else

                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(131) & "<" & "/h3>" & "<" & "/td><td>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        ' c_u is printed in its input unit, MPa, with four decimals, whereas the
                        ' other stresses are shown in kPa.
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "c<sub>u<" & "/sub> = " & String.Format("{0:0.0000}", Footing.Cu) & " MPa" & "<" & "/td><td align='right'>" & LDB.GiveLine(132) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "i<sub>c<" & "/sub> = 1/2 (1+&radic;(1-H<sub>tot<" & "/sub>/(A'c<sub>u<" & "/sub>))) = " & String.Format("{0:0.00}", ic) & " " & "<" & "/td><td align='right'>H < A'c<sub>u<" & "/sub>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>c.B<" & "/sub> = 1 + 0.2 (B' / L') = " & String.Format("{0:0.00}", Sqb) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(133) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>c.L<" & "/sub> = 1 + 0.2 (L' / B') = " & String.Format("{0:0.00}", Scb) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(133) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "s<sub>c<" & "/sub> = s<sub>c.L<" & "/sub> cos<sup>2<" & "/sup> &theta; + s<sub>c.B<" & "/sub> sin<sup>2<" & "/sup> &theta; = " & String.Format("{0:0.00}", ESc) & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "&alpha; = 0&deg;" & "<" & "/td><td align='right'>" & LDB.GiveLine(137) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "b<sub>c<" & "/sub> = 1-2&alpha; / (&pi;+2) = " & String.Format("{0:0.00}", bg) & " " & "<" & "/td><td align='right'>" & LDB.GiveLine(134) & "<" & "/td></tr>")
                        WriteToReport("<tr><td height='" & LineHeight & "'>" & "R/A' = (&pi;+2) c<sub>u<" & "/sub> b<sub>c<" & "/sub> s<sub>c<" & "/sub> i<sub>c<" & "/sub> + q' = " & String.Format("{0:0.00}", R / 1000) & " kPa" & "<" & "/td><td align='right'>EN 1997-1 (D.1)" & "<" & "/td></tr>")
                    End If
                End If
                ' These closing rows are shared by both drainage conditions and print γ_R,v from
                ' DesignCode together with its national annex.
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(114) & "<" & "/h3>" & "<" & "/td><td>" & "<" & "/td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "&gamma;<sub>R,v<" & "/sub> = " & String.Format("{0:0.00}", DesignCode.GeoGammaRv) & "" & "<" & "/td><td align='right'>EN 1997-1 " & DesignCode.NationalAnnex.ToString & "<" & "/td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "R<sub>Rd,v<" & "/sub> = R/A' A' / &gamma;<sub>R,v<" & "/sub> = " & String.Format("{0:0.0}", Rd / 1000) & " kN " & "<" & "/td><td align='right'>EN 1997-1 (6.1)" & "<" & "/td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "V<sub>d<" & "/sub> / R<sub>Rd,v<" & "/sub> = " & String.Format("{0:0.00}", U1) & "" & "<" & "/td><td align='right'>EN 1997-1 (6.1)" & "<" & "/td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                WriteToReport("</table>")
                ' U1 > 1 prints a failing bar and U1 <= 1 a passing one; a NaN satisfies neither
                ' test and prints no bar. Under uplift U1 is 0, so the passing bar is printed.
                If U1 > 1 Then
                    If Footing.Drained Then
                        PrintVerificationBar(False, LDB.GiveLine(115) & " " & LDB.GiveLine(118) & " " & LDB.GiveLine(117) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(120))
                    Else
                        PrintVerificationBar(False, LDB.GiveLine(115) & " " & LDB.GiveLine(119) & " " & LDB.GiveLine(117) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(120))
                    End If


                End If
                If U1 <= 1 Then
                    If Footing.Drained Then
                        PrintVerificationBar(True, LDB.GiveLine(115) & " " & LDB.GiveLine(118) & " " & LDB.GiveLine(116) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(120))
                    Else
                        PrintVerificationBar(True, LDB.GiveLine(115) & " " & LDB.GiveLine(119) & " " & LDB.GiveLine(116) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(120))
                    End If

                End If
            End If
        End If

        '**************** ALLOWED PRESSURE PAD ***************
        Dim ApplieDPressure As Double
        ' Allowed-pressure route: compares the mean pressure on the effective area with a
        ' user-given limit, without soil strength parameters.
        If Footing.UseAllowedPressure Then
            Dim AllowedPressure As Double
            ' AllowedPressure is in MPa like the other stress inputs, so ×10^6 gives Pa.
            AllowedPressure = Footing.AllowedPressure * 1000000.0#
            ' Reads UpLiftFailure directly because LieTemp is only set in the Eurocode route.
            If Not UpLiftFailure Then
                'Moment in Local x direction
                Dim Mneutralx As Double
                Mneutralx = ForceResultantsXneutral(CombinationNumber)
                'Moment in Local z direction
                Dim Mneutraly As Double
                Mneutraly = ForceResultantsYneutral(CombinationNumber)
                'Stress diffiusion through length
                L = Footing.Lenght - (2 * AccidentalYForce)
                'Effective footing width
                B = Footing.Width - (2 * AccidentalForce)
                'Effective Area
                dArea = L * B
                ' Uses the same eccentricities and effective area as the Eurocode route. Example:
                ' V_d = 400 kN on A' = 2.52 m² gives 158.7 kPa; with 200 kPa allowed, U1 ≈ 0.79.
                ApplieDPressure = Vd / dArea
                U1 = ApplieDPressure / AllowedPressure
                'Print the utilisation ratio value of pressure
                If URPressureValue < U1 Then
                    ' Same running-maximum rule as the Eurocode route, kept in the same shared
                    ' fields.
                    URPressureValue = U1
                    URPressureCombination = CombinationNumber
                End If
            Else
                'When Print sub is calling and the footing results in to uplift failure
                U1 = 0
                ' As in the other route, a 0 from uplift displaces the stored combination only
                ' when no positive ratio is stored.
                If URPressureValue <= U1 Then
                    URPressureValue = U1
                    URPressureCombination = CombinationNumber
                End If
            End If
            ' Heading 141 is written before the uplift test, so it appears in both cases.
            If PrintReport = True Then
                'Footing is compressed
                WriteToReport("<h3>" & LDB.GiveLine(141) & "</h3>" & "<br/>")
                If UpLiftFailure Then
                    WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & LDB.GiveLine(111) & "</td><td></td></tr>")
                    WriteToReport("</table>")
                Else
                    WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "<img height='240' src='" & clsPaths.GetResourcesPath & "Report\FPress.png' alt='Image'>" & "<" & "/td><td></td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "V<sub>d</sub> = " & String.Format("{0:0.0}", Vd / 1000) & " kN" & "<" & "/td><td align='right'>" & LDB.GiveLine(122) & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "e<sub>B</sub> =(H<sub>B</sub> h<sub>e</sub> - M<sub>x</sub>) / V = " & String.Format("{0:0}", AccidentalForce * 1000) & " mm" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "e<sub>L</sub> =(H<sub>L</sub> h<sub>e</sub> + M<sub>y</sub>) / V = " & String.Format("{0:0}", AccidentalYForce * 1000) & " mm" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "B' = B - 2e<sub>B</sub> = " & String.Format("{0:0}", B * 1000) & " mm" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "L' = L - 2e<sub>L</sub> = " & String.Format("{0:0}", L * 1000) & " mm" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "A' = B' L' = " & String.Format("{0:0.00}", dArea) & " m<sup>2<" & "/sup>" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    ' p_Ed is printed in kPa without decimals.
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "p<sub>Ed<" & "/sub> = V<sub>d<" & "/sub> / A'  = " & String.Format("{0:0}", ApplieDPressure / 1000) & " kPa" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(124) & "<" & "/h3>" & "<" & "/td><td>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "p<sub>allow<" & "/sub> = " & String.Format("{0:0}", AllowedPressure / 1000) & " kPa" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "p<sub>Ed<" & "/sub> / p<sub>allow<" & "/sub> = " & String.Format("{0:0.00}", U1) & "" & "<" & "/td><td align='right'>EN 1997-1 (6.1)" & "<" & "/td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>" & "" & "<" & "/td><td align='right'>" & "<" & "/td></tr>")
                    WriteToReport("</table>")
                End If
                If U1 > 1 Then
                    PrintVerificationBar(False, LDB.GiveLine(115) & " " & LDB.GiveLine(145) & " " & LDB.GiveLine(117) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(120))
                End If
                If U1 <= 1 Then
                    PrintVerificationBar(True, LDB.GiveLine(115) & " " & LDB.GiveLine(145) & " " & LDB.GiveLine(116) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(120))
                End If
            End If
        End If
    End Sub


End Class
