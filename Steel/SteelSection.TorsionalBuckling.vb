' Checks a compressed steel member for torsional and flexural-torsional buckling and, when
' reporting is on, writes the working as an HTML table followed by a pass or fail bar. Only a
' negative MaxNormalForce is treated as compression; any other value sets the utilisation to zero.
' The calculation reads values already held on the object (NcrY, Iw, ItU, AlphaZ,
' CrossSectionClass, Section, Material, DesignCode), so these must be set before the call. It
' writes NcrT, NCrTF and URTorsionBuckling back to the object, and the report reads them from
' there.
Imports JalmeTra
Imports ZenneVan
Imports LanlaRa
Imports JigiFileIO

Partial Public Class SteelSection

#Region "Properties"


#Region "Torsion Buckling"
#End Region

#End Region

#Region "Core functions"

    ''' <summary>
    ''' Calculates torsional buckling coeff.
    ''' </summary>
    Public Sub CalculateTorsionalBuckling()

        Dim i0TF As Double
        Dim i0 As Double
        Dim iz As Double
        Dim iy As Double
        ' The offsets start at zero, so any section type not matched below keeps y0 = z0 = 0,
        ' which later makes Beta exactly 1.
        Dim z0 As Double = 0.0
        Dim y0 As Double = 0.0
        Dim LT As Double
        Dim Beta As Double
        Dim KT As Double = 1.0
        Dim LambdaT As Double
        Dim ChiT As Double
        Dim NbTRK As Double
        Dim NcrMin As Double
        Dim Phi As Double

        ' A negative axial force means compression. Tension or zero skips the whole calculation
        ' and goes straight to setting the utilisation to zero.
        If MaxNormalForce < 0 Then

            If Section.SectionType = clsSection.SectionTypes.clsSectionUPE Or Section.SectionType = clsSection.SectionTypes.clsSectionPFC Or Section.SectionType = clsSection.SectionTypes.clsSectionUPN Or Section.SectionType = clsSection.SectionTypes.clsSectionUAP Then

                ' For channel shapes only y0 is derived, from the flange and web dimensions.
                ' Example: tf = 0.01, w = 0.075, h = 0.2, tw = 0.006 gives y0 = 3 × 0.00005625 /
                ' (0.0012 + 0.0045) ≈ 0.0296.
                y0 = 3 * ((Section.tf * Section.w ^ 2) / (Section.h * Section.tw + 6 * Section.tf * Section.w))

            End If

            ' IPE sections take both offsets from values already stored on the section rather than
            ' computing them here.
            If Section.SectionType = clsSection.SectionTypes.clsSectionIPE Then

                z0 = Section.enZ
                y0 = Section.enY

            End If

            ' Custom symmetrical sections take only z0, so y0 stays 0 and Beta stays 1.
            If Section.SectionType = clsSection.SectionTypes.clsSectionCustomSYmmetrical Then

                z0 = Section.enZ

            End If

            '***********************************************************************************
            'i0²=iy²+iz²+y0²+z0²
            iy = Math.Sqrt(Section.Iy / Section.Area)
            ' Radii of gyration come from the second moments divided by the area; both feed the
            ' polar radius below.
            iz = Math.Sqrt(Section.Iz / Section.Area)

            'Check which buckling length should be used
            If UseManualBucklingLenghtY = False Then
                ' KT is fixed at 1.0, so LT equals the chosen length.
                LT = Lenght * KT
            Else
                ' When manual lengths are enabled, the manual length for the y axis is also used
                ' as the torsional length.
                LT = ManualBucklingLenghtY * KT
            End If

            ' The squared value is kept separately because NcrT divides by it directly; i0 itself
            ' is only needed for the y0 / i0 ratio.
            i0TF = iy ^ 2 + iz ^ 2 + y0 ^ 2 + z0 ^ 2
            i0 = Math.Sqrt(i0TF)
            'Eq EN 1993-1-3:2006 - 6.35
            Beta = 1 - (y0 / i0) ^ 2
            '*************************************************************************************

            'Critical normal force for torsional buckling

            NcrT = (Math.PI ^ 2 * Material.E * (Iw) / LT ^ 2 + Material.G *
                    (ItU)) * (1 / i0TF)

            'Critical normal force for flexural-torsional buckling

            NCrTF = ((NcrY / (2 * Beta))) * ((1 + NcrT / NcrY) - ((1 - (NcrT / NcrY)) ^ 2 +
                    4 * ((y0 / i0) ^ 2) * (NcrT / NcrY)) ^ 0.5)

            ' The smaller of the two critical forces governs. With y0 = 0 and r = NcrT / NcrY, the
            ' NCrTF formula reduces to NcrY × min(1, r); for example, r = 0.5 gives NCrTF = NcrT.
            ' So for symmetric sections the choice falls between NcrT and NcrY.
            If NCrTF <= NcrT Then

                NcrMin = NCrTF

            Else

                NcrMin = NcrT

            End If

#Region "Torsion Buckling"

            'Global relative slenderness ratio:
            'Eurocode 3 EN 1993-1-1:2005 - 5.5.2    Eq - 5.20
            If CrossSectionClass = 1 Or CrossSectionClass = 2 Or CrossSectionClass = 3 Then

                ' Area is converted from m² to mm² so that multiplying by Re in MPa gives newtons.
                ' Example: 0.0028 m² → 2800 mm² × 355 = 994000 N; with NcrMin = 600000 N, LambdaT
                ' = √1.657 ≈ 1.287. Both branches use the same expression, so the class does not
                ' change the result.
                LambdaT = (Section.Area * 1000 ^ 2 * Material.Re / NcrMin) ^ 0.5

            Else

                LambdaT = (Section.Area * 1000 ^ 2 * Material.Re / NcrMin) ^ 0.5

            End If

            'EN 1993-1-1:2005    Eq - 6.36 - Imperfection factor
            Phi = 0.5 * (1 + AlphaZ * (LambdaT - 0.2) + LambdaT ^ 2)
            'Reduced factor for global buckling
            'EN 1993-1-1:2005    Eq - 6.49
            ChiT = 1 / (Phi + (Phi ^ 2 - LambdaT ^ 2) ^ 0.5)

            ' Very low slenderness can push the curve above one. For example, LambdaT = 0.1 with
            ' AlphaZ = 0.34 gives Phi ≈ 0.488 and ChiT ≈ 1.036, which is then capped to 1. At
            ' LambdaT = 1.287 the same curve gives Phi ≈ 1.513 and ChiT ≈ 0.433.
            If ChiT > 1 Then
                ChiT = 1
            End If

            ' The design buckling resistance uses the same mm² conversion as the slenderness and
            ' divides by the partial factor γM1 from the design code.
            If CrossSectionClass = 1 Or CrossSectionClass = 2 Or CrossSectionClass = 3 Or CrossSectionClass = 4 Then

                'EN 1993-1-1:2005 - 6.49
                NbTRK = ChiT * Section.Area * 1000 ^ 2 * Material.Re / DesignCode.SteelGammaMOne

            End If

            ' The absolute value turns the negative compressive force into a positive demand. A
            ' ratio above 1 fails the verification further down.
            URTorsionBuckling = Math.Abs(MaxNormalForce) / NbTRK

#End Region
        Else

            ' Tension or zero force cannot cause this buckling mode, so the check reports zero
            ' utilisation.
            URTorsionBuckling = 0

        End If

        ' The report is written even when the force is not compressive. In that case the locals
        ' printed below keep their default value of zero.
        If PrintReport = True Then

            ' The illustration is loaded from the resources folder and scaled to 90 % of the
            ' shared image height.
            Dim ImageHTML As String = "<img src='" & clsPaths.GetResourcesPath() & "Report\FTB.png" & "' height='" &
                    (ImageHeight * 0.9) & "' alt='Image'>"

            ' Each row has two cells: the formula and its value on the left, and a localised
            ' reference or label from LDB.GiveLine on the right.
            WriteToReport("<table width='" & PageWidth & "' cellpadding='0' cellspacing='0' border='0' frame='void'>")

            'Add the report
            'HTML
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3> " & LDB.GiveLine(245) & "</h3>" &
                          "</td>" & "<td>" & "<h3>" & LDB.GiveLine(50) & "</h3>" & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & ImageHTML & "</td>" & "<td>" & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td>" & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>N<sub>cr</sub> " & LDB.GiveLine(53) & "</h3>" &
                          "<td align='right'>" & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td>" & "</td>" & "</tr>")

            ' E and G are divided by 1e9 to print in GPa, which means Material stores them in
            ' pascals.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "E = " & String.Format("{0:0.0}", Material.E / 1000000000) &
                          " GPa" & "</td>" & "<td align='right'>" & LDB.GiveLine(58) & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "G = " & String.Format("{0:0.0}", Material.G / 1000000000) &
                          " GPa" & "</td>" & "<td align='right'>" & "</td>" & "</tr>")

            ' The torsional length is printed in metres, matching the length units used in the
            ' calculation.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "l<sub>T</sub> = " & String.Format("{0:0.0}", LT) &
                          " m" & "</td>" & "<td align='right'>" & LDB.GiveLine(207) & "</td>" & "</tr>")

            ' The torsion and warping constants are printed unformatted, in m⁴ and m⁶.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "I<sub>t</sub> = " & ItU & " m<sup>4</sup>" & "</td>" & "<td align='right'>" & LDB.GiveLine(183) & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "I<sub>w</sub> = " & Iw & " m<sup>6</sup>" & "</td>" & "<td align='right'>" & LDB.GiveLine(184) & "</td>" & "</tr>")

            ' The offsets are multiplied by 1000 to print in millimetres; both rows use the same
            ' reference text.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "z<sub>0</sub> = " & String.Format("{0:0}", z0 * 1000) &
                          " mm" & "</td>" & "<td align='right'>" & LDB.GiveLine(191) & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "y<sub>0</sub> = " & String.Format("{0:0}", y0 * 1000) &
                          " mm" & "</td>" & "<td align='right'>" & LDB.GiveLine(191) & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "i<sub>y</sub> = &radic;(I<sub>y</sub> / A<sub>x</sub>) = " & String.Format("{0:0.000}", iy) & " m" & "</td>" & "<td align='right'>" & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "i<sub>z</sub> = &radic;(I<sub>z</sub> / A<sub>x</sub>) = " & String.Format("{0:0.000}", iz) & " m" & "</td>" & "<td align='right'>" & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "i<sub>0</sub><sup>2</sup>" & " = i<sub>y</sub><sup>2</sup>" & " + i<sub>z</sub><sup>2</sup>" &
                          " + y<sub>0</sub><sup>2</sup> + z<sub>0</sub><sup>2</sup> = " & String.Format("{0:0.000}", i0TF) & " m<sup>2</sup>" & "</td>" & "<td align='right'>EN 1993-1-3 (6.33b)</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&beta; = 1 - (y<sub>0</sub> / i<sub>0</sub>)<sup>2</sup> = " &
                          String.Format("{0:0.00}", Beta) & " </td>" & "<td align='right'>EN 1993-1-3 (6.35)</td>" & "</tr>")

            ' Critical forces are held in newtons and divided by 1000 to print in kN.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>cr,y</sub>" & " = n<sup>2</sup>&pi;<sup>2</sup>E I<sub>y</sub> / l<sub>0</sub><sup>2</sup> = " &
                          String.Format("{0:0}", NcrY / 1000) & " kN" & "<td align='right'>" & LDB.GiveLine(60) & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>cr,T</sub> = 1 / i<sub>0</sub><sup>2</sup> (G I<sub>t</sub> + &pi;<sup>2</sup> E I<sub>w</sub> / l<sub>T</sub><sup>2</sup> ) = " &
                          String.Format("{0:0}", NcrT / 1000) & " kN" & "<td align='right'>EN 1993-1-3 (6.33a)</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>cr,TF</sub> = N<sub>cr,y</sub>" & " / 2&beta; [1 + N<sub>cr,T</sub> / N<sub>cr,y</sub> - &radic;((1 - N<sub>cr,T</sub> / N<sub>cr,y</sub>)<sup>2</sup> + 4(y<sub>0</sub>/i<sub>0</sub>)<sup>2</sup> N<sub>cr,FT</sub> / N<sub>cr,y</sub>)] = " &
                          String.Format("{0:0}", NCrTF / 1000) & " kN" & "<td align='right'>EN 1993-1-3 (6.35)</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td>" & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(61) & "</h3>" &
                          "<td align='right'>" & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td>" & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>Ed</sub> = " &
                          String.Format("{0:0}", MaxNormalForce / 1000) & " kN" & "<td align='right'>" & LDB.GiveLine(52) & "</td>" & "</tr>")

            ' The area is printed in mm², using the same conversion as the resistance calculation.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "A<sub>x</sub> = " &
                          String.Format("{0:0}", Section.Area * 1000 ^ 2) & " mm<sup>2</sup>" & "<td align='right'>" & LDB.GiveLine(62) & "</td>" & "</tr>")

            ' The partial factor is labelled with the national annex currently selected in the
            ' design code.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&gamma;<sub>M1</sub> = " & DesignCode.SteelGammaMOne & "<td align='right'>" &
                          LDB.GiveLine(65) & DesignCode.NationalAnnex.ToString & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "f<sub>y</sub> = " &
                          String.Format("{0:0}", Material.Re) & " MPa" & "<td align='right'>" & LDB.GiveLine(64) & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sub>T</sub>" & " = &radic;(A<sub>x</sub>f<sub>y</sub>/N<sub>cr,TF</sub>) = " &
                          String.Format("{0:0.00}", LambdaT) & "<td align='right'>EN 1993-1-1 / (6.49)</td>" & "</tr>")

            ' The imperfection factor and buckling curve are the ones chosen for the z axis,
            ' reused here for torsional buckling.
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&alpha;<sub>T</sub> = " & AlphaZ & " <td align='right'>" &
                          LDB.GiveLine(66) & " " & UsedBucklingCurveZ & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "&Phi;<sub>T</sub> = 0.5[1 + &alpha;<sub>T</sub>" &
                          "(<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span> - 0.2) + <span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>] = " & String.Format("{0:0.0000}", Phi) & " <td align='right'>EN 1993-1-1 / (6.49)</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" &
                          "&chi;<sub>T</sub> = 1 / [&Phi; + &radic;(&Phi;<sub>T</sub><sup>2</sup>-<span style='text-decoration:overline;'>&nbsp;&lambda;&nbsp;</span><sup>2</sup>)] = " &
                          String.Format("{0:0.0000}", ChiT) & " <td align='right'>(&chi; < 1) EN 1993-1-1 / (6.49)</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" &
                           "N<sub>b,Rd,T</sub> = &chi;<sub>T</sub> A<sub>x</sub> f<sub>y</sub> / &gamma;<sub>M1</sub> = " & String.Format("{0:0.0}", NbTRK / 1000) & " kN" & "<td align='right'>EN 1993-1-1 / (6.47)</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td>" & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "<h3>" & LDB.GiveLine(56) & "</h3>" &
                          "<td align='right'>" & "</td>" & "</tr>")
            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td>" & "</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "N<sub>Ed</sub> / N<sub>b,Rd,T</sub> = " &
                          String.Format("{0:0.00}", URTorsionBuckling) & " <td align='right'>EN 1993-1-1 / (6.46)</td>" & "</tr>")

            WriteToReport("<tr>" & "<td height='" & LineHeight & "'>" & "</td>" & "<td>" & "</td>" & "</tr>")

            WriteToReport("</table>")

#Region "Verifications"

            ' The two conditions together cover every ordinary number, so one pass or fail bar
            ' follows the table, showing the failing message when the utilisation exceeds 1.
            If URTorsionBuckling > 1 Then

                PrintVerificationBar(False, LDB.GiveLine(46) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(47))

            End If

            If URTorsionBuckling <= 1 Then

                PrintVerificationBar(True, LDB.GiveLine(48) & " " & DesignCode.NationalAnnex.ToString & " " & LDB.GiveLine(47))

            End If

#End Region

        End If

    End Sub

#End Region

End Class
