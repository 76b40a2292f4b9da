' Checks a concrete section for the maximum spacing of shear links and for concrete compressive
' stress under characteristic and quasi-permanent loading. Each method reads section state that is
' already set: forces, moments, stresses, rebar layout, materials and design code. It stores its
' limits and unity ratios in shared fields, and when PrintReport is set it adds HTML rows through
' WriteToReport and ends with a pass/fail bar from PrintVerificationBar. Axis 1 fills the Z
' spacing or Y stress results and axis 2 the Y spacing or Z stress results.
Imports System.Math

Partial Public Class ConcreteSection

    '----------------- Data for the Report -----------------


    '----------------- Materials -----------------

    'Output from Serviceability Limit State
    '-----------------------------------------------------------------------------------

    Public Sub CalculateMaximumShearReinforcementSpacing(ByVal Axis As Integer, Optional ByVal StaticsCheck As Boolean = False)
        ' Beams and columns take separate paths. Beams use 0.75d, or with compression bars the
        ' least of width, bar-diameter limit and 0.4 m. Columns always use that detailing limit.
        ' The unity ratio is the provided spacing divided by the chosen limit, so values above 1
        ' fail.
        Dim effectiveDepth As Double = 0
        Dim shearSpacing As Double = Rebars.ShearRebarSpacing
        Dim webWidth1 As Double = 0
        Dim webWidth2 As Double = 0
        ' In the beam branch, a shear utilisation at or below 5% counts as negligible, and the
        ' spacing outputs are zeroed or left unset instead of checked.
        Dim minShearRatio As Double = 0.05
        Dim unityRatio As Double
        Dim isColumn As Boolean = CalculateIsColumn(Axis)
        Dim useDepthLimit As Boolean = False
        Dim useDetailingLimit As Boolean = False
        Dim widthIsHeight As Boolean = False
        Dim widthIsBreadth As Boolean = False
        Dim zGoverns As Boolean = False
        Dim barSpacingLimit As Double = 0
        Dim governingWidth As Double = 0
        ' Total link area in m² from leg count and diameter; for example, 2 legs of 10 mm give 2 ×
        ' 0.005² × π ≈ 1.571e-4 m².
        Dim shearRebarArea As Double = Rebars.ShearRebarQuantity * (Rebars.ShearRebarDiameter * 0.5) ^ 2 * PI
        ' Design yield strength; the ×1e6 below scales it to Pa, so the capacities come out in N.
        Dim fyd As Double = RebarMaterial.Re / DesignCode.GammaReinforcement
        Dim leverArm1 As Double = CDbl(CalculateZ(1))
        Dim leverArm2 As Double = CDbl(CalculateZ(2))
        ' Link shear resistance is A/s × z × fyd × cot θ, with θ turned from degrees to radians.
        ' For example, A = 1.571e-4 m², s = 0.2 m, z = 0.45 m, fyd = 434.8 MPa and θ = 45° give
        ' about 153.7 kN. The Y capacity on the next line uses the second lever arm.
        Dim shearCapacityZ As Double = shearRebarArea / shearSpacing * leverArm1 * fyd * 1000000.0 * (Cos(ShearConcreteCompressionAngle / 360 * PI * 2) / Sin(ShearConcreteCompressionAngle / 360 * PI * 2))
        Dim shearCapacityY As Double = shearRebarArea / shearSpacing * leverArm2 * fyd * 1000000.0 * (Cos(ShearConcreteCompressionAngle / 360 * PI * 2) / Sin(ShearConcreteCompressionAngle / 360 * PI * 2))
        Dim absShearZ As Double = Abs(ShearZ)
        Dim absShearY As Double = Abs(ShearY)
        ' These are Double divisions, so a zero capacity or zero spacing gives Infinity or NaN
        ' rather than an exception.
        Dim shearRatioZ As Double = absShearZ / shearCapacityZ
        Dim shearRatioY As Double = absShearY / shearCapacityY
        ' The test is strictly greater, so on an exact tie zGoverns stays False while the width
        ' choice below still takes the second width.
        If shearRatioZ > shearRatioY Then
            zGoverns = True
        End If
        webWidth1 = CalculateBw(1)(0)
        webWidth2 = CalculateBw(2)(0)
        ' governingWidth feeds the detailing limit. widthIsHeight and widthIsBreadth only select
        ' which s_max2 row the report prints, and exactly one of them is set.
        If shearRatioZ >= shearRatioY Then
            governingWidth = webWidth2
            widthIsHeight = True
        Else
            governingWidth = webWidth1
            widthIsBreadth = True
        End If
        ' Effective depth for this axis; it drives both 0.75d and the reference moment below.
        effectiveDepth = CalculateD(Axis, 0, False)
        Dim hasCompressionBars As Boolean = False
        ' These locals stay 0 unless a branch assigns them, so barSpacingLimit = 0 later means no
        ' bar-diameter limit was set.
        Dim momentCapacity, surfaceDiameter1, surfaceDiameter2, compressionBarDiameter, depthSpacingLimit, ratioSpacingLimit, detailingSpacing, rhoMin1, rhoMin2, columnRatioSpacing As Double
        If Not isColumn Then
            depthSpacingLimit = 0
            ratioSpacingLimit = 0
            detailingSpacing = 0
            ' Reference moment is surface rebar area × fyd × d in N·m. A moment above 20% of it,
            ' with a nonzero diameter on the chosen face, marks compression bars. For example,
            ' 1e-3 m² × 434.8 MPa × 0.5 m gives 217 kN·m, so the threshold is 43.5 kN·m.
            momentCapacity = CalculateSurfaceRebarArea(Axis, 0, False) * fyd * 1000000.0 * effectiveDepth
            surfaceDiameter1 = CalculateSurfaceRebarDiameter(Axis, 1, True)
            surfaceDiameter2 = CalculateSurfaceRebarDiameter(Axis, 2, True)
            ' The moment sign picks the face: positive takes diameter 1, negative takes diameter
            ' 2, and zero means no compression bars.
            If Axis = 1 Then
                If MomentY > 0 Then
                    compressionBarDiameter = surfaceDiameter1
                ElseIf MomentY < 0 Then
                    compressionBarDiameter = surfaceDiameter2
                ElseIf MomentY = 0 Then
                    compressionBarDiameter = 0
                End If
                If compressionBarDiameter > 0 AndAlso Abs(MomentY) > momentCapacity * 0.2 Then
                    hasCompressionBars = True
                End If
            End If
            If Axis = 2 Then
                If MomentZ > 0 Then
                    compressionBarDiameter = surfaceDiameter1
                ElseIf MomentZ < 0 Then
                    compressionBarDiameter = surfaceDiameter2
                ElseIf MomentZ = 0 Then
                    compressionBarDiameter = 0
                End If
                If compressionBarDiameter > 0 AndAlso Abs(MomentZ) > momentCapacity * 0.2 Then
                    hasCompressionBars = True
                End If
            End If
            If Axis = 1 Then
                ' Depth limit; for example, d = 0.5 m gives 0.375 m.
                depthSpacingLimit = 0.75 * effectiveDepth
                ' The minimum link ratio 0.08√fck / Re becomes the spacing at which the provided
                ' links just reach it. For example, fck 30 and Re 500 give 8.76e-4, and with A =
                ' 1.571e-4 m² and bw = 0.3 m the spacing is about 0.598 m. smaxZ takes the smaller
                ' of this and the chosen limit, while maxShearSpacingZ and the ratio use the
                ' chosen limit alone.
                rhoMin1 = 0.08 * Sqrt(Material.fck) / RebarMaterial.Re
                ratioSpacingLimit = shearRebarArea / (rhoMin1 * webWidth1)
                If Not hasCompressionBars Then
                    ' Without compression bars only 0.75d applies, and only when Z governs above
                    ' 5%. Otherwise every Z output is zeroed and unityRatio becomes 0, a pass,
                    ' while useDepthLimit still makes the report print d and an s_max of 0.
                    If shearRatioZ > minShearRatio And zGoverns Then
                        maxShearSpacingZ = depthSpacingLimit
                        useDepthLimit = True
                        smaxZ = Min(depthSpacingLimit, ratioSpacingLimit)
                        URsmaxSpacingZ = shearSpacing / maxShearSpacingZ
                        unityRatio = URsmaxSpacingZ
                    Else
                        maxShearSpacingZ = 0
                        useDepthLimit = True
                        smaxZ = 0
                        URsmaxSpacingZ = 0
                        unityRatio = URsmaxSpacingZ
                    End If
                ElseIf hasCompressionBars Then
                    ' Belgium multiplies the bar diameter by 15, while Recommended, Netherlands, Finland and
                    ' Sweden multiply it by 20. Any other annex leaves barSpacingLimit at 0.
                    If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Belgium Then
                        barSpacingLimit = 15 * compressionBarDiameter
                    ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Netherlands Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
                        barSpacingLimit = 20 * compressionBarDiameter
                    End If
                    ' With Z governing above 5%, the limit is the least of governing width, bar
                    ' limit and 0.4 m, unless 0.75d is smaller. For example, width 0.3 m, 20 × 16
                    ' mm = 0.32 m and d = 0.5 m give 0.3 < 0.375, so 0.3 m governs and s = 0.2 m
                    ' gives a ratio of 0.67. When Z governs at or below 5%, no Z field is assigned
                    ' and unityRatio stays 0.
                    If shearRatioZ > minShearRatio And zGoverns Then
                        ' When barSpacingLimit is 0, this Min yields 0, which then beats 0.75d and
                        ' turns the ratio into a Double infinity.
                        detailingSpacing = Min(governingWidth, barSpacingLimit)
                        detailingSpacing = Min(0.4, detailingSpacing)
                        If detailingSpacing < depthSpacingLimit Then
                            useDetailingLimit = True
                            maxShearSpacingZ = detailingSpacing
                            smaxZ = Min(detailingSpacing, ratioSpacingLimit)
                            URsmaxSpacingZ = shearSpacing / maxShearSpacingZ
                            unityRatio = URsmaxSpacingZ
                        ElseIf detailingSpacing >= depthSpacingLimit Then
                            maxShearSpacingZ = depthSpacingLimit
                            useDepthLimit = True
                            smaxZ = Min(depthSpacingLimit, ratioSpacingLimit)
                            URsmaxSpacingZ = shearSpacing / maxShearSpacingZ
                            unityRatio = URsmaxSpacingZ
                        End If
                    End If
                    ' When Y governs, the Z limit is the bare bar-diameter limit, with no width,
                    ' 0.4 m or 0.75d cap and no 5% threshold.
                    If Not zGoverns Then
                        maxShearSpacingZ = barSpacingLimit
                        smaxZ = barSpacingLimit
                        URsmaxSpacingZ = shearSpacing / maxShearSpacingZ
                        unityRatio = URsmaxSpacingZ
                    End If
                End If
            End If
            If Axis = 2 Then
                ' Mirrors axis 1 for Y, using webWidth2 and the Y fields. Here "Y governs" means
                ' Not zGoverns, so an exact tie counts as Y governing.
                depthSpacingLimit = 0.75 * effectiveDepth
                rhoMin2 = 0.08 * Sqrt(Material.fck) / RebarMaterial.Re
                ratioSpacingLimit = shearRebarArea / (rhoMin2 * webWidth2)
                If Not hasCompressionBars Then
                    If shearRatioY > minShearRatio And Not zGoverns Then
                        maxShearSpacingY = depthSpacingLimit
                        useDepthLimit = True
                        smaxY = Min(depthSpacingLimit, ratioSpacingLimit)
                        URsmaxSpacingY = shearSpacing / maxShearSpacingY
                        unityRatio = URsmaxSpacingY
                    Else
                        maxShearSpacingY = 0
                        useDepthLimit = True
                        smaxY = 0
                        URsmaxSpacingY = 0
                        unityRatio = URsmaxSpacingY
                    End If
                ElseIf hasCompressionBars Then
                    If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Belgium Then
                        barSpacingLimit = 15 * compressionBarDiameter
                    ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Netherlands Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
                        barSpacingLimit = 20 * compressionBarDiameter
                    End If
                    If shearRatioY > minShearRatio And Not zGoverns Then
                        detailingSpacing = Min(governingWidth, barSpacingLimit)
                        detailingSpacing = Min(0.4, detailingSpacing)
                        If detailingSpacing < depthSpacingLimit Then
                            useDetailingLimit = True
                            maxShearSpacingY = detailingSpacing
                            smaxY = Min(detailingSpacing, ratioSpacingLimit)
                            URsmaxSpacingY = shearSpacing / maxShearSpacingY
                            unityRatio = URsmaxSpacingY
                        ElseIf detailingSpacing >= depthSpacingLimit Then
                            useDepthLimit = True
                            maxShearSpacingY = depthSpacingLimit
                            smaxY = Min(depthSpacingLimit, ratioSpacingLimit)
                            URsmaxSpacingY = shearSpacing / maxShearSpacingY
                            unityRatio = URsmaxSpacingY
                        End If
                    End If
                    ' When Z governs, the Y limit falls back to the bare bar-diameter limit, as in
                    ' the Z case.
                    If zGoverns Then
                        maxShearSpacingY = barSpacingLimit
                        smaxY = barSpacingLimit
                        URsmaxSpacingY = shearSpacing / maxShearSpacingY
                        unityRatio = URsmaxSpacingY
                    End If
                End If
            End If
        ElseIf isColumn Then
            ' Columns always take the detailing limit, with no 5% threshold. The smaller of the
            ' two face diameters drives the bar limit, and a 0 there leaves only the width and 0.4
            ' m.
            Dim columnDiameter1 As Double = CalculateSurfaceRebarDiameter(Axis, 1, True)
            Dim columnSpacing As Double
            Dim columnDiameter2 As Double = CalculateSurfaceRebarDiameter(Axis, 2, True)
            barSpacingLimit = Min(columnDiameter1, columnDiameter2)
            If Axis = 1 Then
                ' Shear of 0.01 or less sets the ratio spacing to 1. Because the column limit
                ' never exceeds 0.4, smaxZ then equals the detailing limit.
                If absShearZ > 0.01 Then
                    Dim columnRhoMin1 As Double = 0.08 * Sqrt(Material.fck) / RebarMaterial.Re
                    columnRatioSpacing = shearRebarArea / (columnRhoMin1 * webWidth1)
                ElseIf absShearZ <= 0.01 Then
                    columnRatioSpacing = 1
                End If
                If barSpacingLimit = 0 Then
                    columnSpacing = Min(governingWidth, 0.4)
                    useDetailingLimit = True
                    maxShearSpacingZ = columnSpacing
                    smaxZ = Min(columnSpacing, columnRatioSpacing)
                    URsmaxSpacingZ = shearSpacing / maxShearSpacingZ
                    unityRatio = URsmaxSpacingZ
                ElseIf barSpacingLimit <> 0 Then
                    ' hasCompressionBars is set here only so the report prints the s_max1 rows.
                    ' The annex factor scales the smaller diameter in place, and for an annex
                    ' outside the five the raw diameter stays. For example, 16 and 20 mm with
                    ' Belgium give 15 × 0.016 = 0.24 m, which beats a 0.3 m width.
                    hasCompressionBars = True
                    If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Belgium Then
                        barSpacingLimit = 15 * barSpacingLimit
                    ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Netherlands Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
                        barSpacingLimit = 20 * barSpacingLimit
                    End If
                    columnSpacing = Min(governingWidth, barSpacingLimit)
                    columnSpacing = Min(0.4, columnSpacing)
                    useDetailingLimit = True
                    maxShearSpacingZ = columnSpacing
                    smaxZ = Min(columnSpacing, columnRatioSpacing)
                    URsmaxSpacingZ = shearSpacing / maxShearSpacingZ
                    unityRatio = URsmaxSpacingZ
                End If
            ElseIf Axis = 2 Then
                ' Y counterpart of the axis 1 column path, using ShearY, webWidth2 and the Y
                ' fields.
                If absShearY > 0.01 Then
                    Dim columnRhoMin2 As Double = 0.08 * Sqrt(Material.fck) / RebarMaterial.Re
                    columnRatioSpacing = shearRebarArea / (columnRhoMin2 * webWidth2)
                ElseIf absShearY <= 0.01 Then
                    columnRatioSpacing = 1
                End If
                If barSpacingLimit = 0 Then
                    columnSpacing = Min(governingWidth, 0.4)
                    useDetailingLimit = True
                    maxShearSpacingY = columnSpacing
                    smaxY = Min(columnSpacing, columnRatioSpacing)
                    URsmaxSpacingY = shearSpacing / maxShearSpacingY
                    unityRatio = URsmaxSpacingY
                ElseIf barSpacingLimit <> 0 Then
                    hasCompressionBars = True
                    If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Belgium Then
                        barSpacingLimit = 15 * barSpacingLimit
                    ElseIf DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Netherlands Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
                        barSpacingLimit = 20 * barSpacingLimit
                    End If
                    columnSpacing = Min(governingWidth, barSpacingLimit)
                    columnSpacing = Min(0.4, columnSpacing)
                    useDetailingLimit = True
                    maxShearSpacingY = columnSpacing
                    smaxY = Min(columnSpacing, columnRatioSpacing)
                    URsmaxSpacingY = shearSpacing / maxShearSpacingY
                    unityRatio = URsmaxSpacingY
                End If
            End If
        End If
        ' The report reads the flags set above. Each flag adds its own row, so several rows can
        ' appear together. Lengths are metres, printed as whole millimetres.
        If PrintReport Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            If Axis = 1 Then
                ' The provided spacing s is printed first in every case.
                WriteToReport("<tr><td height='" & LineHeight & "'>s = " & String.Format("{0:0}", shearSpacing * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(93) & "</td></tr>")
                If useDepthLimit Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>d = " & String.Format("{0:0}", effectiveDepth * 1000) & " mm </td></tr>")
                End If
                If useDepthLimit Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max, z</sub> = 0.75d = " & String.Format("{0:0}", maxShearSpacingZ * 1000) & " mm </td><td align='right'>EN 1992-1-1 (9.6)</td></tr>")
                End If
                ' Prints the annex-scaled bar limit; an annex outside the listed five gets no
                ' s_max1 row.
                If hasCompressionBars And DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Belgium Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max1</sub> = 15&#8960; = " & String.Format("{0:0}", barSpacingLimit * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3 (3)</td></tr>")
                End If
                If hasCompressionBars And (DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Netherlands Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden) Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max1</sub> = 20&#8960; = " & String.Format("{0:0}", barSpacingLimit * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5 (3)</td></tr>")
                End If
                If useDetailingLimit And widthIsBreadth Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max2</sub> = b = " & String.Format("{0:0}", webWidth1 * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3 (3) </td></tr>")
                End If
                If useDetailingLimit And widthIsHeight Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max2</sub> = h = " & String.Format("{0:0}", webWidth2 * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3 (3) </td></tr>")
                End If
                ' The three final rows split on which limits applied: width and bars, bars only
                ' (the detailing limit was not taken), or width only.
                If useDetailingLimit And hasCompressionBars Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max, z</sub> = Min (s<sub>max1</sub>, s<sub>max2</sub>, 400mm ) = " & String.Format("{0:0}", maxShearSpacingZ * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3(3) </td></tr>")
                End If
                If Not useDetailingLimit And hasCompressionBars Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max, z</sub> = Min (s<sub>max1</sub> , 400mm ) = " & String.Format("{0:0}", maxShearSpacingZ * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3(3) </td></tr>")
                End If
                If useDetailingLimit And Not hasCompressionBars Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max, z</sub> = Min (s<sub>max2</sub> , 400mm ) = " & String.Format("{0:0}", maxShearSpacingZ * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3(3) </td></tr>")
                End If
            ElseIf Axis = 2 Then
                ' Same row sequence for Y, printing maxShearSpacingY.
                WriteToReport("<tr><td height='" & LineHeight & "'>s = " & String.Format("{0:0}", shearSpacing * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(93) & "</td></tr>")
                If useDepthLimit Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>d = " & String.Format("{0:0}", effectiveDepth * 1000) & " mm </td></tr>")
                End If
                If useDepthLimit Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max, y</sub> = 0,75d = " & String.Format("{0:0}", maxShearSpacingY * 1000) & " mm </td><td align='right'>EN 1992-1-1 (9.6)</td></tr>")
                End If
                If hasCompressionBars And DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Belgium Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max1</sub> = 15&#8960; = " & String.Format("{0:0}", barSpacingLimit * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3 (3)</td></tr>")
                End If
                If hasCompressionBars And (DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Netherlands Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden) Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max1</sub> = 20&#8960; = " & String.Format("{0:0}", barSpacingLimit * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5 (3)</td></tr>")
                End If
                If useDetailingLimit And widthIsBreadth Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max2</sub> = b = " & String.Format("{0:0}", webWidth1 * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3 (3) </td></tr>")
                End If
                If useDetailingLimit And widthIsHeight Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max2</sub> = h = " & String.Format("{0:0}", webWidth2 * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3 (3) </td></tr>")
                End If
                If useDetailingLimit And hasCompressionBars Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max, y</sub> = Min (s<sub>max1</sub>, s<sub>max2</sub>, 400mm ) = " & String.Format("{0:0}", maxShearSpacingY * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3(3) </td></tr>")
                End If
                If Not useDetailingLimit And hasCompressionBars Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max, y</sub> = Min (s<sub>max1</sub> , 400mm ) = " & String.Format("{0:0}", maxShearSpacingY * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3 (3) </td></tr>")
                End If
                If useDetailingLimit And Not hasCompressionBars Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>s<sub>max, y</sub> = Min (s<sub>max2</sub> , 400mm ) = " & String.Format("{0:0}", maxShearSpacingY * 1000) & " mm </td><td align='right'>EN 1992-1-1 9.5.3 (3) </td></tr>")
                End If
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
            WriteToReport("</table>")
            ' unityRatio holds the ratio from whichever branch assigned it, so a 0 from a zeroed
            ' or skipped check prints as a pass.
            If unityRatio > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(89) & " " & LDB.GiveLine(90) & " EN 1992-1-1 / (9.6) &  9.5.3(3) " & DesignCode.NationalAnnex.ToString())
            End If
            If unityRatio <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(89) & " " & LDB.GiveLine(91) & " EN 1992-1-1 / (9.6) &  9.5.3(3) " & DesignCode.NationalAnnex.ToString())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Characteristic stress check against k1·fck. The limit in Pa goes to
    ''' SigmaClimitCharacteristic, and |σ/limit| goes to the Y field for axis 1 and the Z field for
    ''' axis 2. For example, fck 30 gives 18 MPa, and σ = −12 MPa gives 0.67, printed as 67%.
    ''' </summary>
    Public Sub CalculateConcreteStressCharacteristic(ByVal Axis As Integer)
        Dim k1 As Double = 0.6
        ' Each listed annex assigns the same 0.6 as the default, so k1 is 0.6 for any annex.
        If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Belgium Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Netherlands Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
            k1 = 0.6
        End If
        ' Scaling to Pa matches SigmaCY and SigmaCZ; the report divides by 1e6 again to print MPa.
        Dim stressLimit As Double = Material.fck * k1 * 1000000.0
        SigmaClimitCharacteristic = stressLimit
        If Axis = 1 Then
            ' Abs makes tension and compression compare alike. With fck 0 the limit is 0, and the
            ' ratio becomes Infinity or NaN.
            URConcreteStressYCharacteristic = Abs(SigmaCY / stressLimit)
        End If
        If Axis = 2 Then
            URConcreteStressZCharacteristic = Abs(SigmaCZ / stressLimit)
        End If
        ' unityRatio is filled only inside the report block, to choose the bar; for an axis other
        ' than 1 or 2 it stays 0 and reads as a pass.
        Dim unityRatio As Double
        If PrintReport Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>1</sub> = " & String.Format("{0:0.00}", k1) & "</td><td align='right'>EN 1992-1-1 / 7.2 (2)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,max</sub> = k<sub>1</sub> f<sub>ck</sub> = " & String.Format("{0:0}", stressLimit / 1000000.0) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2 (2)</td></tr>")
            If Axis = 1 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,y</sub> = " & String.Format("{0:0.0}", SigmaCY / 1000000.0) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2 (2) </td></tr>")
            End If
            If Axis = 2 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,z</sub> = " & String.Format("{0:0.0}", SigmaCZ / 1000000.0) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2 (2) </td></tr>")
            End If
            If Axis = 1 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,y</sub> / &sigma;<sub>c,max</sub> = " & String.Format("{0:0}", URConcreteStressYCharacteristic * 100) & " %<td align='right'>EN 1992-1-1 / 7.2 (2)</td></tr>")
            End If
            If Axis = 2 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,z</sub> / &sigma;<sub>c,max</sub> = " & String.Format("{0:0}", URConcreteStressZCharacteristic * 100) & " %<td align='right'>EN 1992-1-1 / 7.2 (2)</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("</table>")
            If Axis = 1 Then
                unityRatio = URConcreteStressYCharacteristic
            End If
            If Axis = 2 Then
                unityRatio = URConcreteStressZCharacteristic
            End If
            ' A ratio above 1 prints a failing bar; anything else prints a passing one.
            If unityRatio > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(81) & " " & LDB.GiveLine(20).ToLower() & " " & LDB.GiveLine(29).ToLower() & " " & LDB.GiveLine(90) & "  EN 1992-1-1 / 7.2(2) " & DesignCode.NationalAnnex.ToString())
            End If
            If unityRatio <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(81) & " " & LDB.GiveLine(20).ToLower() & " " & LDB.GiveLine(29).ToLower() & " " & LDB.GiveLine(91) & "  EN 1992-1-1 / 7.2(2)  " & DesignCode.NationalAnnex.ToString())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Quasi-permanent counterpart using k2·fck and the QuasiPermanent fields. For example, fck 30
    ''' gives 13.5 MPa, and σ = 9 MPa gives 0.67.
    ''' </summary>
    Public Sub CalculateConcreteStressQuasiPerment(ByVal Axis As Integer)
        Dim k2 As Double = 0.45
        ' As with k1, every listed annex keeps the default, so k2 is 0.45 for any annex.
        If DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Belgium Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Recommended Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Netherlands Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Sweden Then
            k2 = 0.45
        End If
        Dim stressLimit As Double = Material.fck * k2 * 1000000.0
        SigmaClimitQuasiPermanent = stressLimit
        If Axis = 1 Then
            URConcreteStressYQuasiPermanent = Abs(SigmaCY / stressLimit)
        End If
        If Axis = 2 Then
            ' Only the field for the given axis is refreshed; the other axis keeps its earlier
            ' value.
            URConcreteStressZQuasiPermanent = Abs(SigmaCZ / stressLimit)
        End If
        Dim unityRatio As Double
        If PrintReport Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'>k<sub>2</sub> = " & String.Format("{0:0.00}", k2) & "</td><td align='right'>EN 1992-1-1 / 7.2 (2)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,max</sub> = k<sub>2</sub> f<sub>ck</sub> = " & String.Format("{0:0}", stressLimit / 1000000.0) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2 (3)</td></tr>")
            If Axis = 1 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,y</sub> = " & String.Format("{0:0.0}", SigmaCY / 1000000.0) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2(3) </td></tr>")
            End If
            If Axis = 2 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,z</sub> = " & String.Format("{0:0.0}", SigmaCZ / 1000000.0) & " MPa</td><td align='right'>EN 1992-1-1 / 7.2(3) </td></tr>")
            End If
            If Axis = 1 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,y</sub> / &sigma;<sub>c,max</sub> = " & String.Format("{0:0}", URConcreteStressYQuasiPermanent * 100) & " %<td align='right'>EN 1992-1-1 / 7.2 (3)</td></tr>")
            End If
            If Axis = 2 Then
                WriteToReport("<tr><td height='" & LineHeight & "'>&sigma;<sub>c,z</sub> / &sigma;<sub>c,max</sub> = " & String.Format("{0:0}", URConcreteStressZQuasiPermanent * 100) & " %<td align='right'>EN 1992-1-1 / 7.2 (3)</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("</table>")
            If Axis = 1 Then
                unityRatio = URConcreteStressYQuasiPermanent
            End If
            If Axis = 2 Then
                unityRatio = URConcreteStressZQuasiPermanent
            End If
            ' Same pass/fail rule as the characteristic check, with a ratio above 1 failing.
            If unityRatio > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(81) & " " & LDB.GiveLine(20).ToLower() & " " & LDB.GiveLine(32).ToLower() & " " & LDB.GiveLine(90) & " EN 1992-1-1 / 7.2(3)  " & DesignCode.NationalAnnex.ToString())
            End If
            If unityRatio <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(81) & " " & LDB.GiveLine(20).ToLower() & " " & LDB.GiveLine(32).ToLower() & " " & LDB.GiveLine(91) & " EN 1992-1-1 / 7.2(3)  " & DesignCode.NationalAnnex.ToString())
            End If
        End If
    End Sub

End Class
