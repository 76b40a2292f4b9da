' Checks a concrete section against minimum longitudinal and minimum shear reinforcement, one axis
' per call. Each check stores the required area, the provided area and a usage ratio in the
' class's per-axis fields. When PrintReport is set, it also writes an HTML table and a pass/fail
' verification bar. The longitudinal check picks a compressed-column rule or a beam rule from
' CalculateIsColumn, NormalForce and the chosen axis. The shear check compares stirrup shear
' utilization on both axes and gives a minimum stirrup requirement only to the more utilized one.
' Areas are held in square metres and multiplied by 1e6 for the mm² report values.
Imports ZenneVan.clsMath
Imports JalmeTra

Partial Public Class ConcreteSection



    ''' <summary>
    ''' Works out AsMin, the required minimum bar area, then stores it beside the provided area and
    ''' the ratio AsMin / provided, so a ratio above 1 means too little steel. An axis other than 1
    ''' or 2 stores nothing.
    ''' </summary>
    Public Sub CalculateMinimumReinforcentAreas(ByVal axis As Integer)
        Dim SurfaceArea As Double
        ' SurfaceArea is the provided steel in the beam case; GivenArea from CalculateSteelArea is
        ' the provided steel in the compressed-column case.
        SurfaceArea = CalculateSurfaceRebarArea(axis, 0, False)
        Dim GivenArea As Double
        GivenArea = CalculateSteelArea()
        Dim ConcreteArea As Double
        ConcreteArea = Section.Area
        Dim CrossSectionalArea As Double
        Dim AsMin As Double = 0
        Dim AsMin_c As Double
        Dim AsMin_Ac As Double
        Dim AsMin_b As Double
        Dim Nsd As Double
        Dim Bt As Double
        Dim IsColumn As Boolean
        IsColumn = CalculateIsColumn(axis)
        Dim d As Double
        Dim IsColumn_UseCaseC As Boolean
        IsColumn_UseCaseC = False
        Dim IsColumn_UseAc As Boolean
        IsColumn_UseAc = False
        Dim IsBeam_useCasec As Boolean
        IsBeam_useCasec = False

        Dim Fyd As Double
        ' Fyd here is the unfactored RebarMaterial.Re; only the column rule below divides the
        ' strength by GammaReinforcement.
        Fyd = RebarMaterial.Re

        Dim AsMin_BT As Double
        AsMin_BT = 0

        Dim Xe As Double

        ' Compressed-column rule, taken only when NormalForce is zero or negative. A column with
        ' positive NormalForce enters neither this block nor the beam block, so AsMin stays 0 and
        ' the stored ratio is 0, or NaN when the provided area is also 0.
        If IsColumn = True And NormalForce <= 0 Then
            IsColumn_UseCaseC = True
            Nsd = NormalForce
            ' Example: Re 500 and GammaReinforcement 1.15 give Xe ≈ 434.8e6; NormalForce −500000
            ' then gives AsMin_c = 50000 / 434.8e6 ≈ 1.15e-4, shown as 115 mm² in the report.
            Xe = RebarMaterial.Re / DesignCode.GammaReinforcement * 1000000
            AsMin_c = 0.1 * Math.Abs(Nsd) / (Xe)
            AsMin = AsMin_c
            ' The larger of 0.1 |N| / Xe and 0.002 Ac governs, except under the Finland national
            ' annex, where 0.002 Ac is used even when the force-based value is larger. Continuing
            ' the example with Ac = 0.09, 0.002 Ac = 180 mm² exceeds 115 mm², so AsMin becomes 180
            ' mm² and IsColumn_UseAc selects the matching report line.
            If AsMin <= 0.002 * ConcreteArea Or DesignCode.NationalAnnex = JalmeTra.DesignCode.NationalAnnexes.Finland Then
                IsColumn_UseAc = True
                AsMin = 0.002 * ConcreteArea
                AsMin_Ac = AsMin
            End If
        End If


        ' Beam rule: the larger of 0.26 (fctm / Fyd) Bt d and 0.0013 Bt d. The branches differ
        ' only in where Bt comes from; the positive and negative moment branches of each axis
        ' compute the same values.
        If IsColumn = False Then
            'beam
            IsColumn_UseCaseC = False
            If axis = 1 Then
                If MomentY >= 0 Then
                    ' Width for axis 1: Section.w for a PIPE, the first value of CalculateBw for a
                    ' Truncated_Pyramid, otherwise Section.tw.
                    If Section.SectionType = clsSection.SectionTypes.PIPE Then
                        Bt = Section.w
                    ElseIf Section.SectionType = clsSection.SectionTypes.Truncated_Pyramid Then
                        Bt = CalculateBw(axis)(0)
                    Else
                        Bt = Section.tw
                    End If
                    d = CalculateD(axis, 0, False)
                    ' Example: fctm 2.9 and Fyd 500 give a factor 0.26 x 2.9 / 500 = 0.001508,
                    ' above 0.0013, so with Bt 0.3 and d 0.45 AsMin = 0.001508 x 0.135 ≈ 204 mm².
                    ' With fctm 2.2 the factor 0.001144 falls below 0.0013 and AsMin becomes
                    ' 0.0013 x 0.135 ≈ 175.5 mm².
                    AsMin = 0.26 * (fctm / Fyd) * Bt * d
                    AsMin_b = AsMin
                    ' Equality goes to the 0.0013 rule; IsBeam_useCasec and AsMin_BT only steer
                    ' which formula the report prints.
                    If AsMin <= 0.0013 * Bt * d Then
                        IsBeam_useCasec = True
                        AsMin = 0.0013 * Bt * d
                        AsMin_BT = AsMin
                    End If


                ElseIf MomentY < 0 Then
                    If Section.SectionType = clsSection.SectionTypes.PIPE Then
                        Bt = Section.w
                    ElseIf Section.SectionType = clsSection.SectionTypes.Truncated_Pyramid Then
                        Bt = CalculateBw(axis)(0)
                    Else
                        Bt = Section.tw
                    End If
                    d = CalculateD(axis, 0, False)
                    AsMin = 0.26 * (fctm / Fyd) * Bt * d
                    AsMin_b = AsMin
                    If AsMin <= 0.0013 * Bt * d Then
                        IsBeam_useCasec = True
                        AsMin = 0.0013 * Bt * d
                        AsMin_BT = AsMin
                    End If
                End If

            ElseIf axis = 2 Then
                If MomentZ >= 0 Then
                    ' For axis 2 the width is Section.h for every section type except
                    ' Truncated_Pyramid, which again takes the first value of CalculateBw.
                    If Section.SectionType = clsSection.SectionTypes.PIPE Then
                        Bt = Section.h
                    ElseIf Section.SectionType = clsSection.SectionTypes.Truncated_Pyramid Then
                        Bt = CalculateBw(axis)(0)
                    Else
                        Bt = Section.h
                    End If
                    d = CalculateD(axis, 0, False)
                    AsMin = 0.26 * (fctm / Fyd) * Bt * d
                    AsMin_b = AsMin
                    If AsMin <= 0.0013 * Bt * d Then
                        IsBeam_useCasec = True
                        AsMin = 0.0013 * Bt * d
                        AsMin_BT = AsMin
                    End If

                ElseIf MomentZ < 0 Then
                    If Section.SectionType = clsSection.SectionTypes.PIPE Then
                        Bt = Section.h
                    ElseIf Section.SectionType = clsSection.SectionTypes.Truncated_Pyramid Then
                        Bt = CalculateBw(axis)(0)
                    Else
                        Bt = Section.h
                    End If
                    d = CalculateD(axis, 0, False)
                    AsMin = 0.26 * (fctm / Fyd) * Bt * d
                    AsMin_b = AsMin
                    If AsMin <= 0.0013 * Bt * d Then
                        IsBeam_useCasec = True
                        AsMin = 0.0013 * Bt * d
                        AsMin_BT = AsMin
                    End If
                End If
            End If
        End If

        ' The compressed-column case compares against the whole steel area GivenArea; every other
        ' case compares against SurfaceArea. A provided area of 0 makes the ratio infinite, a
        ' failed check, or NaN when AsMin is also 0.
        If axis = 1 Then
            If IsColumn_UseCaseC = True Then
                CrossSectionalArea = GivenArea
            Else
                CrossSectionalArea = SurfaceArea
            End If
            AsY = CrossSectionalArea
            AsMinY = AsMin
            ' Ratio is required over provided, so 1.2 means the provided steel is 20 % short of
            ' the minimum.
            URMinimumReinforcementY = AsMin / CrossSectionalArea
        End If
        If axis = 2 Then
            If IsColumn_UseCaseC = True Then
                CrossSectionalArea = GivenArea
            Else
                CrossSectionalArea = SurfaceArea
            End If
            AsZ = CrossSectionalArea
            AsMinZ = AsMin
            URminimumReinforcementZ = AsMin / CrossSectionalArea
        End If

        ' Report section: concrete and steel areas, the formula that governed, Bt and d for beams,
        ' then the ratio and a verification bar.
        If PrintReport = True Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>c</sub> = " & String.Format("{0:0.0000}", ConcreteArea) & " m<sup>2</sup>  </td><td align='right'>" & LDB.GiveLine(252) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s</sub> = " & String.Format("{0:0}", GivenArea * 1000000) & " mm<sup>2</sup>  </td><td align='right'>" & LDB.GiveLine(157) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s,T</sub> = " & String.Format("{0:0}", SurfaceArea * 1000000) & " mm<sup>2</sup>  </td><td align='right'>" & LDB.GiveLine(308) & "</td></tr>")

            ' For columns the beam formula line is printed without a value, followed by whichever
            ' column value governed; for a column with positive NormalForce this prints AsMin_c,
            ' which is then 0.
            If IsColumn = True Then
                WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s,min,b</sub> = 0,26 (f<sub>ctm</sub> / f<sub>yk</sub>) b<sub>t</sub> d </td><td align='right'>EN 1992-1-1 / (9.1)</td></tr>")
                If IsColumn_UseAc = False Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s,min, c</sub> = 0,1 (N<sub>Ed</sub> / f<sub>yd</sub>) = " & String.Format("{0:0}", AsMin_c * 1000000) & " mm<sup>2</sup> </td><td align='right'>EN 1992-1-1 / (9.12)</td></tr>")
                End If
                If IsColumn_UseAc = True Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s,min, c</sub> = 0,002 A<sub>c</sub> = " & String.Format("{0:0}", AsMin_Ac * 1000000) & " mm<sup>2</sup> </td><td align='right'>EN 1992-1-1 / (9.12)</td></tr>")
                End If
            Else
                If IsColumn = False Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s,min, c</sub> = 0,1 (N<sub>Ed</sub> / f<sub>yd</sub>) </td><td align='right'>EN 1992-1-1 / (9.12)</td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>t</sub> = " & String.Format("{0:0}", Bt * 1000) & " mm  </td></tr>")
                    WriteToReport("<tr><td height='" & LineHeight & "'>d = " & String.Format("{0:0}", d * 1000) & " mm  </td></tr>")
                    If IsBeam_useCasec = False Then
                        WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s,min, b</sub> = 0,26 (f<sub>ctm</sub> / f<sub>yk</sub>) b<sub>t</sub> d = " & String.Format("{0:0}", AsMin_b * 1000000) & " mm<sup>2</sup> </td><td align='right'>EN 1992-1-1 / (9.1)</td></tr>")
                    Else
                        WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s,min, b</sub> = 0,0013 b<sub>t</sub> d = " & String.Format("{0:0}", AsMin_BT * 1000000) & " mm<sup>2</sup> </td><td align='right'>EN 1992-1-1 / (9.1)</td></tr>")
                    End If

                End If
            End If
            ' The ratio label names the rule used: As against the column minimum, or AsT against
            ' the beam minimum.
            If axis = 1 Then
                If IsColumn_UseCaseC = True Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s</sub> / A<sub>s,min, c</sub> = " & String.Format("{0:0.00}", URMinimumReinforcementY) & " %  </td><td align='right'>EN 1992-1-1 (9.1) & (9.12)</td></tr>")
                ElseIf IsColumn_UseCaseC = False Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>sT</sub> / A<sub>s,min, b</sub> = " & String.Format("{0:0.00}", URMinimumReinforcementY) & " %  </td><td align='right'>EN 1992-1-1 (9.1) & (9.12)</td></tr>")
                End If
            ElseIf axis = 2 Then
                If IsColumn_UseCaseC = True Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>s</sub> / A<sub>s,min, c</sub> = " & String.Format("{0:0.00}", URminimumReinforcementZ) & " %  </td><td align='right'>EN 1992-1-1 (9.1) & (9.12)</td></tr>")
                ElseIf IsColumn_UseCaseC = False Then
                    WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>sT</sub> / A<sub>s,min, b</sub> = " & String.Format("{0:0.00}", URminimumReinforcementZ) & " %  </td><td align='right'>EN 1992-1-1 (9.1) & (9.12)</td></tr>")
                End If
            End If


            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("</table>")

            Dim UsageRatio As Double

            If axis = 1 Then UsageRatio = URMinimumReinforcementY
            If axis = 2 Then UsageRatio = URminimumReinforcementZ

            ' Pass when the ratio is at most 1, fail above 1; the inner column and beam branches
            ' print the same text. A NaN ratio satisfies neither comparison, so no bar is printed.
            If UsageRatio > 1 Then
                If IsColumn_UseCaseC = True Then
                    PrintVerificationBar(False, LDB.GiveLine(89) & " " & LDB.GiveLine(90) & " EN 1992-1-1 / (9.1) & (9.12) " & DesignCode.NationalAnnex.ToString)
                ElseIf IsColumn_UseCaseC = False Then
                    PrintVerificationBar(False, LDB.GiveLine(89) & " " & LDB.GiveLine(90) & " EN 1992-1-1 / (9.1) & (9.12) " & DesignCode.NationalAnnex.ToString)
                End If
            ElseIf UsageRatio <= 1 Then
                If IsColumn_UseCaseC = True Then
                    PrintVerificationBar(True, LDB.GiveLine(89) & " " & LDB.GiveLine(91) & " EN 1992-1-1 / (9.1) & (9.12) " & DesignCode.NationalAnnex.ToString)
                ElseIf IsColumn_UseCaseC = False Then
                    PrintVerificationBar(True, LDB.GiveLine(89) & " " & LDB.GiveLine(91) & " EN 1992-1-1 / (9.1) & (9.12) " & DesignCode.NationalAnnex.ToString)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Computes the minimum stirrup area from the ratio 0.08 √fck / Fyk. An axis keeps it only when
    ''' its shear is the more utilized of the two and above the 0.05 threshold in Uselimits;
    ''' otherwise its stored minimum and ratio are zeroed.
    ''' </summary>
    Public Sub CalculateMinimumShearReinforcentAreas(ByVal Axis As Integer)
        Dim MinimShearReinforcementRatio As Double
        Dim Bw As Double
        Dim Fyk As Double
        Fyk = RebarMaterial.Re
        Dim Asw As Double
        Dim Aswmin As Double
        Dim URaswmin As Double
        Dim S As Double
        S = Rebars.ShearRebarSpacing
        Dim shearRebarDiameter As Double
        shearRebarDiameter = Rebars.ShearRebarDiameter
        Dim numberOfShearRebars As Double
        numberOfShearRebars = Rebars.ShearRebarQuantity
        ' Total stirrup area across all legs: quantity times the area of one bar. Two legs of
        ' diameter 0.008 give 2 π 0.004² ≈ 1.005e-4, or 101 mm².
        Asw = numberOfShearRebars * Math.Pow(shearRebarDiameter / 2, 2) * Math.PI

        Dim controls1 As Boolean
        Dim controls2 As Boolean
        Dim Uselimits As Double
        Uselimits = 0.05
        controls1 = False
        controls2 = False
        Dim VEdZ As Double
        Dim VEdY As Double
        VEdZ = Math.Abs(ShearZ)
        VEdY = Math.Abs(ShearY)
        Dim newFyd As Double
        ' Unlike Fyk below, this strength is divided by GammaReinforcement.
        newFyd = RebarMaterial.Re / DesignCode.GammaReinforcement
        Dim Uselimits_Rd_maxZ As Double
        Dim Uselimits_Rd_maxY As Double

        Dim ZCR As Double
        Dim ZCY As Double

        ZCR = CalculateZ(1)
        ZCY = CalculateZ(2)

        ' Stirrup shear capacity (Asw / S) z fyd cot θ for each axis, with
        ' ShearConcreteCompressionAngle converted from degrees to radians. The Z capacity uses the
        ' lever arm from CalculateZ(1), the Y capacity that from CalculateZ(2).
        Uselimits_Rd_maxZ = (Asw / S) * (ZCR) * newFyd * 1000000 * (Math.Cos(ShearConcreteCompressionAngle / 360 * Math.PI * 2) / Math.Sin(ShearConcreteCompressionAngle / 360 * Math.PI * 2))
        Uselimits_Rd_maxY = (Asw / S) * (ZCY) * newFyd * 1000000 * (Math.Cos(ShearConcreteCompressionAngle / 360 * Math.PI * 2) / Math.Sin(ShearConcreteCompressionAngle / 360 * Math.PI * 2))


        Dim URuselimitsZ As Double
        Dim URuselimitsY As Double
        ' Shear utilization on each axis; absolute shears are used, so the sign of the load does
        ' not matter.
        URuselimitsZ = (VEdZ / Uselimits_Rd_maxZ)
        URuselimitsY = (VEdY / Uselimits_Rd_maxY)

        ' controls1 is set only when some utilization exceeds 0.05 and Z's is strictly larger;
        ' controls2 only when both are at or below 0.05. When one exceeds 0.05 and Y's is at least
        ' Z's, both stay False, the state that selects axis 2 below. Example: URZ 0.3 and URY 0.1
        ' set controls1, so axis 1 keeps the minimum and axis 2 is zeroed.
        If URuselimitsZ > Uselimits Or URuselimitsY > Uselimits Then
            If URuselimitsZ > URuselimitsY Then
                controls1 = True
            End If
        Else
            controls2 = True
        End If

        ' Example: fck 30 and Fyk 500 give 0.08 x 5.477 / 500 ≈ 0.000876.
        MinimShearReinforcementRatio = 0.08 * Math.Sqrt(fck) / Fyk
        Bw = CalculateBw(Axis)(0)
        S = Rebars.ShearRebarSpacing
        ' Minimum stirrup area over one spacing and the web width from CalculateBw. With the ratio
        ' above, S 0.2 and Bw 0.3 give 0.000876 x 0.06 ≈ 53 mm². Against 101 mm² of stirrups,
        ' URaswmin ≈ 0.52, a pass; Asw of 0 makes URaswmin infinite.
        Aswmin = MinimShearReinforcementRatio * S * Bw
        URaswmin = Aswmin / Asw

        ' Axis 1 fills the Z shear fields and axis 2 the Y fields. Each gets the minimum only in
        ' its selecting state of controls1 and controls2, and zero otherwise, while Asw is stored
        ' either way.
        If Axis = 1 Then
            If controls1 = True And controls2 = False Then
                AswZ = Asw
                AswMinZ = Aswmin
                URminimumShearReinforcementZ = URaswmin
            ElseIf controls1 = False Or controls2 = True Then
                AswZ = Asw
                AswMinZ = 0
                URminimumShearReinforcementZ = 0
            End If
        ElseIf Axis = 2 Then
            If controls1 = False And controls2 = False Then
                AswY = Asw
                AsWMinY = Aswmin
                URMinimumShearReinforcementY = URaswmin
            ElseIf controls1 = True Or controls2 = True Then
                AswY = Asw
                AsWMinY = 0
                URMinimumShearReinforcementY = 0
            End If
        End If

        ' The report and its bar use URaswmin directly, so they show the computed minimum and
        ' ratio even for an axis whose stored values were zeroed above.
        If PrintReport = True Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>sw</sub> = " & String.Format("{0:0}", Asw * 1000 * 1000) & " mm<sup>2</sup></td><td align='right'>" & LDB.GiveLine(121) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>s = " & String.Format("{0:0}", S * 1000) & " mm</td><td align='right'>" & LDB.GiveLine(93) & "</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>b<sub>w</sub> = " & String.Format("{0:0}", Bw * 1000) & " mm</td><td align='right'></td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>&rho;<sub>w,min</sub> = (0.08 &radic;f<sub>ck</sub>) / f<sub>yk</sub>  =  " & String.Format("{0:0.000}", MinimShearReinforcementRatio) & " </td><td align='right'>EN 1992-1-1 / (9.5)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>sw,min</sub> = &rho;<sub>w,min</sub> b<sub>w</sub> s = " & String.Format("{0:0}", Aswmin * 1000000) & " mm<sup>2</sup> </td><td align='right'>EN 1992-1-1 / (9.4)</td></tr>")
            ' Shown as a percentage, so 0.52 prints as 52 %.
            WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>sw,min</sub> / A<sub>sw</sub> = " & String.Format("{0:0}", URaswmin * 100) & " %  </td><td align='right'>EN 1992-1-1 (9.4)</td></tr>")
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td align='right'></td></tr>")
            WriteToReport("</table>")

            ' Pass when the ratio is at most 1; a NaN ratio matches neither test and prints no
            ' bar.
            If URaswmin > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(89) & " " & LDB.GiveLine(90) & " EN 1992-1-1 / (9.4) " & DesignCode.NationalAnnex.ToString)
            End If

            If URaswmin <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(89) & " " & LDB.GiveLine(91) & " EN 1992-1-1 / (9.4) " & DesignCode.NationalAnnex.ToString)
            End If

        End If



    End Sub

End Class
