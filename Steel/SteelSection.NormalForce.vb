' Computes a steel section's design axial resistance, caps the characteristic resistance Nrk, and
' forms the axial utilisation ratio. When PrintReport is set, it writes these values as an HTML
' table, then a pass or fail bar.
Imports BrimevioFileIO.FileIO

Partial Public Class SteelSection

    Sub CalculateNormalForce()
        If CrossSectionClass = 1 Or CrossSectionClass = 2 Or CrossSectionClass = 3 Then
            ' Area is in m² and Re in MPa, so the factor 1000000 gives newtons. For example, Area
            ' 0.001 and Re 235 with γM0 1.0 give 235000 N, which the report shows as 235 kN.
            NRdC = Section.Area * Material.Re * 1000000 / DesignCode.SteelGammaMZero
        End If
        If CrossSectionClass = 4 Then
            NRdC = Section.Area * Material.Re * 1000000 / DesignCode.SteelGammaMZero
        End If

        ' Multiplying back by γM0 undoes the division above, leaving the unfactored resistance
        ' A·fy in newtons.
        Dim Ndummy As Double
        Ndummy = NRdC * DesignCode.SteelGammaMZero

        ' An Nrk of -1 means no value has been set yet, so it takes A·fy. Any other value is only
        ' lowered, never raised, so Nrk ends at most A·fy.
        If Nrk = -1 Then Nrk = Ndummy Else If Nrk > Ndummy Then Nrk = Ndummy

        ' Taking the absolute value makes tension and compression count alike. For example,
        ' NormalForce -100000 N against an NRdC of 235000 N gives 0.43.
        URNormalForce = Math.Abs(NormalForce) / NRdC
        If PrintReport = True Then
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")
            If CrossSectionClass = 1 Or CrossSectionClass = 2 Or CrossSectionClass = 3 Or CrossSectionClass = 4 Then
                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(113) & "</h3><td align='right'></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>&gamma;<sub>M0</sub> = " & DesignCode.SteelGammaMZero & " </td><td align='right'>EN 1993-1-1 (6.1) " & DesignCode.NationalAnnex.ToString & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'> " & LDB.GiveLine(105) & ": " & CrossSectionClass & "</td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>f<sub>y</sub> = " & Material.Re & " MPa</td><td align='right'> " & LDB.GiveLine(64) & " </td></tr>")
                ' Only the right-hand label depends on the sign of NormalForce, and zero gets its
                ' own label.
                If NormalForce < 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", NormalForce / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(115) & "</td></tr>")
                If NormalForce > 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", NormalForce / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(116) & "</td></tr>")
                If NormalForce = 0 Then WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> = " & String.Format("{0:0}", NormalForce / 1000) & " kN</td><td align='right'>" & LDB.GiveLine(117) & "</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'>A<sub>x</sub> = " & String.Format("{0:0}", Section.Area * 1000000) & " mm<sup>2</sup><td align='right'>" & LDB.GiveLine(62) & "</td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>c,Rd</sub> = A<sub>x</sub> f<sub>y</sub> / &gamma;<sub>M0</sub> = " & String.Format("{0:0}", (NRdC) / 1000) & " kN</td><td align='right'>EN 1993-1-1 (6.10) & (6.6)</td></tr>")

                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'><h3>" & LDB.GiveLine(118) & "</h3><td align='right'></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")
                WriteToReport("<tr><td height='" & LineHeight & "'>N<sub>Ed</sub> / N<sub>c,Rd</sub> = " & String.Format("{0:0.00}", URNormalForce) & "</td><td align='right'>EN 1993-1-1 (6.9) & (6.5)</td></tr>")
            End If
            WriteToReport("<tr><td height='" & LineHeight & "'></td><td></td></tr>")

            WriteToReport("</table>")

            ' At most one verification bar is printed, and a ratio of exactly 1 counts as passing.
            If URNormalForce > 1 Then
                PrintVerificationBar(False, LDB.GiveLine(120) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(101))
            End If

            If URNormalForce <= 1 Then
                PrintVerificationBar(True, LDB.GiveLine(119) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(101))
            End If

        End If

    End Sub

End Class
