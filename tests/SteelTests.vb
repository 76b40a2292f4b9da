Imports Xunit
Imports ZenneVan
Imports JalmeTra

Public Class SteelTests

    ' Design code with the shipped default annex (General) and one ULS combination.
    Private Shared Function NewCode() As DesignCode
        Dim oCode As New DesignCode
        oCode.LoadCombinations.Add(New clsLoadCombination With {.Name = "ULS 1", .CombinationType = clsLoadCombination.CombinationTypes.ULS})
        Return oCode
    End Function

    ' A steel member from the section and material libraries, with local axes as StaticsUI sets them.
    Private Shared Function NewBeam(sGroup As String, sSection As String, x0 As Double, z0 As Double, x1 As Double, z1 As Double) As clsBeamSteel
        Dim oModel As New clsModel(New clsVector3D(0.0, 0.0, -1.0, False), New clsVector3D(1.0, 0.0, 0.0, False), New clsVector3D(1.0, 2.0, -1.0, True))
        Dim oBeam As New clsBeamSteel With {.StartNode = New clsNode(x0, 0, z0), .EndNode = New clsNode(x1, 0, z1), .Name = sSection}
        oBeam.Section = New clsSection(frmSectionDatabase.MaterialTypes.Steel, sGroup, sSection)
        oBeam.Material = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355")
        Dim oX As New clsVector3D(oBeam.StartPoint, oBeam.EndPoint, True)
        Dim aBase() As clsVector3D = clsMatrixTools.GetSpaceBase(oX, oModel.GravityVector, oModel.VerticalBarFlangeDirection, 0)
        oBeam.SpaceBase = {oX, aBase(0), aBase(1)}
        oBeam.MyDistributionTypes = {1} : oBeam.MzDistributionTypes = {1}
        Return oBeam
    End Function

    ' One combination's result: constant axial force N and moments My, Mz at 11 points along length L.
    Private Shared Function NewResult(L As Double, N As Double, My As Double, Optional Mz As Double = 0) As clsBeamResults
        Dim oResult As New clsBeamResults
        For i As Integer = 0 To 10
            oResult.ForcePoints.Add(New clsResultVector(L * i / 10, New clsVector3D(N, 0, 0)))
            oResult.MomentPoints.Add(New clsResultVector(L * i / 10, New clsVector3D(0, My, Mz)))
            oResult.TiltedDeformations.Add(New clsResultVector(L * i / 10, New clsVector3D()))
            oResult.GlobalDeformations.Add(New clsResultVector(L * i / 10, New clsVector3D()))
        Next
        Return oResult
    End Function

    Private Shared Function Design(N As Double, My As Double, Optional sGroup As String = "IPE", Optional sSection As String = "IPE 300", Optional Mz As Double = 0) As Steel.SteelMember
        Dim oBeam As clsBeamSteel = NewBeam(sGroup, sSection, 0, 0, 6, 0)
        oBeam.BucklingLenghtY = 1 : oBeam.BucklingLenghtz = 1
        oBeam.LTBucklingTypeUpper = 1 : oBeam.LTBucklingTypeLower = 1
        oBeam.Results.Add(NewResult(6, N, My, Mz))
        Dim oMember As New Steel.SteelMember(oBeam, NewCode(), IO.Path.GetTempPath) With {.LDB = New LanguageDataBase(LanguageDataBase.Report.Steel)}
        oMember.Design(False)
        Return oMember
    End Function

    <Fact>
    Public Sub IpeBeamBendingRatioIsPlasticMomentAndSlenderSpanGetsLtbRatioWithRecommendedImperfection()
        ' IPE 300, S355, 6 m, uniform My = 100 kNm, gamma_M0 = gamma_M1 = 1.0.
        Dim oMember As Steel.SteelMember = Design(0, 100000.0)
        Assert.Equal(100000.0 / (0.000628367 * 355000000.0 / 1.0), oMember.MaxURYValue, 3)
        ' Hand calculation (EN 1993-1-1 6.3.2.2/6.3.2.3, curve b, lambda_LT,0 = 0.4, beta = 0.75):
        ' M_cr = 89.9 kNm, lambda_LT = 1.576, chi_LT = 0.396, so M_Ed / M_b,Rd = 1.131.
        Assert.Equal(1.131, oMember.URLateralTorsionalBuckling, 2)
    End Sub

    <Fact>
    Public Sub CompressedBentMemberGetsInteractionRatioAboveItsBucklingRatios()
        Dim oMember As Steel.SteelMember = Design(-300000.0, 50000.0)
        Assert.True(oMember.URInteraction > Math.Max(oMember.URBucklingY, oMember.URBucklingZ), oMember.URInteraction.ToString)
        Assert.True(oMember.URInteraction < 10, oMember.URInteraction.ToString)
    End Sub

    <Fact>
    Public Sub RhsKJointGetsFailureModeRatiosAndReport()
        ' Chord along x with the joint at x = 2; one brace in compression, one in tension, both at 45 degrees.
        Dim oChord As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 150x100x5", 0, 0, 4, 0)
        Dim oDiagonal1 As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 100x50x4", 2, 0, 1.5, 0.5)
        Dim oDiagonal2 As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 100x50x4", 2, 0, 2.5, 0.5)
        oChord.Results.Add(NewResult(4, -200000.0, 0))
        oDiagonal1.Results.Add(NewResult(0.7071, -100000.0, 0))
        oDiagonal2.Results.Add(NewResult(0.7071, 100000.0, 0))
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString)
        Dim oJoint As New Steel.TrussJoint With {.oDesignCode = NewCode(), .Chord = oChord, .Diagonal1 = oDiagonal1, .Diagonal2 = oDiagonal2,
            .JointNode = oDiagonal1.StartNode, .g = 20, .a = 5, .Name = "J1", .ReportFolder = sFolder}
        oJoint.LDB = New LanguageDataBase(LanguageDataBase.Report.Steel)
        oJoint.Calculate(True)

        Assert.Equal(Steel.TrussJoint.jointTypes.K, oJoint.JointType)
        ' Chord face failure, EN 1993-1-8 Table 7.12: gamma = b0 / 2t0 = 10, beta = 0.3 / 0.4, k_n = 1,
        ' N_1,Rd = 8.9 * sqrt(10) * 355 MPa * (5 mm)^2 / sin 45 * 0.75 = 264.9 kN against 100 kN.
        Assert.Equal(100000.0 / 264934.0, oJoint.URFacefailure, 3)
        For Each nRatio As Double In {oJoint.URFacefailure, oJoint.URBraceFailure, oJoint.URChordShear, oJoint.URWeld}
            Assert.InRange(nRatio, 0.01, oJoint.UR)
        Next
        Assert.Equal(oJoint.UR, Math.Max(oJoint.URElement1, Math.Max(oJoint.URElement2, oJoint.URWeld)), 9)
        Assert.Equal(sFolder, IO.Path.GetDirectoryName(oJoint.ReportPath))
        Dim sReport As String = IO.File.ReadAllText(oJoint.ReportPath)
        Assert.Contains("<h1>", sReport)
        ' The brace pulled with +100 kN is labelled tension, the one pushed with -100 kN compression.
        Assert.Contains(String.Format("= {0:0.0} kN </td><td align='right'>Design normal force, tension<", 100.0), sReport)
        Assert.Contains(String.Format("= {0:0.0} kN </td><td align='right'>Design normal force, compression<", -100.0), sReport)
        Assert.True(IO.File.Exists(oJoint.SimpleReportPath))
    End Sub

    <Fact>
    Public Sub WeldedISectionBucklesOnWeldedCurves()
        ' EN 1993-1-1 Table 6.2: a welded I section with tf <= 40 mm buckles about z on curve c, a
        ' rolled one with h / b > 1.2 on curve b. The same IPE 300 geometry, welded, pinned over 6 m
        ' under N = -300 kN: lambda_z = 2.344, chi_c = 0.1486 against chi_b = 0.1572.
        Dim oRolled As Steel.SteelMember = Design(-300000.0, 0)
        Dim oBeam As clsBeamSteel = NewBeam("IPE", "IPE 300", 0, 0, 6, 0)
        oBeam.Section.SectionType = clsSection.SectionTypes.IWelded
        oBeam.BucklingLenghtY = 1 : oBeam.BucklingLenghtz = 1
        oBeam.LTBucklingTypeUpper = 1 : oBeam.LTBucklingTypeLower = 1
        oBeam.Results.Add(NewResult(6, -300000.0, 0))
        Dim oWelded As New Steel.SteelMember(oBeam, NewCode(), IO.Path.GetTempPath) With {.LDB = New LanguageDataBase(LanguageDataBase.Report.Steel)}
        oWelded.Design(False)
        Assert.Equal(0.1572 / 0.1486, oWelded.URBucklingZ / oRolled.URBucklingZ, 2)
    End Sub

    <Fact>
    Public Sub UserCircularTubeDesignsAsTheSameCircularHollowSection()
        ' A tube added with the section dialog is cold formed; it takes the CHS checks, with no message box.
        WithUserSteelSection(frmAddSection.AvailableSectionSubTypesSteel.ColdFormedTube, "Tube 114.3x5",
            Sub()
                Dim oTube As Steel.SteelMember = Nothing
                Assert.Equal(0, MessageBoxesDuring(Sub() oTube = Design(-100000.0, 5000.0, "User Circular Hollow Sections", "Tube 114.3x5")))
                Dim oChs As Steel.SteelMember = Design(-100000.0, 5000.0, "Circular Hollow Sections", "CHS 114.3x5")
                Assert.Equal(oChs.URInteraction, oTube.URInteraction, 3)
            End Sub, "TextBox_CircWidth", "114.3", "TextBox_Circtw", "5")
    End Sub

    ' The K joint of RhsKJointGetsFailureModeRatiosAndReport with the given brace steel and gap, its report printed.
    Private Shared Function KJointReport(sBraceSteel As String, nGap As Double) As String
        Dim oChord As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 150x100x5", 0, 0, 4, 0)
        Dim oDiagonal1 As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 100x50x4", 2, 0, 1.5, 0.5)
        Dim oDiagonal2 As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 100x50x4", 2, 0, 2.5, 0.5)
        oDiagonal1.Material = New clsMaterial(clsMaterial.MaterialTypes.Steel, sBraceSteel)
        oDiagonal2.Material = New clsMaterial(clsMaterial.MaterialTypes.Steel, sBraceSteel)
        oChord.Results.Add(NewResult(4, -200000.0, 0))
        oDiagonal1.Results.Add(NewResult(0.7071, -100000.0, 0))
        oDiagonal2.Results.Add(NewResult(0.7071, 100000.0, 0))
        Dim oJoint As New Steel.TrussJoint With {.oDesignCode = NewCode(), .Chord = oChord, .Diagonal1 = oDiagonal1, .Diagonal2 = oDiagonal2,
            .JointNode = oDiagonal1.StartNode, .g = nGap, .a = 5, .Name = "J1", .ReportFolder = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString)}
        oJoint.LDB = New LanguageDataBase(LanguageDataBase.Report.Steel)
        oJoint.Calculate(True)
        Return IO.File.ReadAllText(oJoint.ReportPath)
    End Function

    <Fact>
    Public Sub WeldOfS235BracesOnS355ChordUsesTheBraceUltimateStrength()
        ' EN 1993-1-8 4.5.3.2: f_u is that of the weaker part joined, here the S235 braces (360 MPa)
        ' on an S355 chord (490 MPa).
        Dim sReport As String = KJointReport("S235", 20)
        Assert.Contains("&fnof;<sub>u</sub> = 360 MPa", sReport)
        Assert.DoesNotContain("&fnof;<sub>u</sub> = 490 MPa", sReport)
    End Sub

    <Fact>
    Public Sub GapBelowTheSummedBraceWallsFailsTheGapLimit()
        ' EN 1993-1-8 Table 7.8: g >= t1 + t2. A 5 mm gap between 4 mm brace walls is too small.
        Dim sReport As String = KJointReport("S355", 5)
        Dim k As Integer = sReport.IndexOf("g > t<sub>1</sub> + t<sub>2</sub>")
        Assert.Contains("alt='NOTOK'", sReport.Substring(k, sReport.IndexOf("</tr>", k) - k))
    End Sub

    ' The K joint of RhsKJointGetsFailureModeRatiosAndReport with brace 1 an RHS 100x50x3 of fy 460 MPa, one
    ' combination of each given type after another, brace 1 pushed by the first and pulled by the next; its
    ' validity row (Table 7.8) from the printed report's summary.
    Private Shared Function KJointValidityRow(ParamArray aTypes() As clsLoadCombination.CombinationTypes) As String
        Dim oCode As New DesignCode
        Dim oChord As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 150x100x5", 0, 0, 4, 0)
        Dim oDiagonal1 As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 100x50x3", 2, 0, 1.5, 0.5)
        Dim oDiagonal2 As clsBeamSteel = NewBeam("Ruukki Rectangular Hollow Sections", "RHS 100x50x4", 2, 0, 2.5, 0.5)
        oDiagonal1.Material.Re = 460
        For i As Integer = 0 To aTypes.Length - 1
            oCode.LoadCombinations.Add(New clsLoadCombination With {.Name = "LC " & (i + 1), .CombinationType = aTypes(i)})
            oChord.Results.Add(NewResult(4, -200000.0, 0))
            oDiagonal1.Results.Add(NewResult(0.7071, If(i = 0, -100000.0, 100000.0), 0))
            oDiagonal2.Results.Add(NewResult(0.7071, If(i = 0, 100000.0, -100000.0), 0))
        Next
        Dim oJoint As New Steel.TrussJoint With {.oDesignCode = oCode, .Chord = oChord, .Diagonal1 = oDiagonal1, .Diagonal2 = oDiagonal2,
            .JointNode = oDiagonal1.StartNode, .g = 20, .a = 5, .Name = "J1", .ReportFolder = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString)}
        oJoint.LDB = New LanguageDataBase(LanguageDataBase.Report.Steel)
        oJoint.Calculate(True)
        Dim sReport As String = IO.File.ReadAllText(oJoint.ReportPath)
        Dim k As Integer = sReport.IndexOf(oJoint.LDB.GiveLine(346) & " 1 ")
        Return sReport.Substring(k, sReport.IndexOf("</tr>", k) - k)
    End Function

    <Fact>
    Public Sub ValidityRowFlagsTheFailingCombinationItNames()
        ' Pushed, brace 1 has c / t = (100 - 2 * 3 - 2 * 3) / 3 = 29.3 > 38 eps = 27.2 and fails Table 7.8;
        ' pulled, it has no c / t limit and the joint passes.
        Dim sRow As String = KJointValidityRow(clsLoadCombination.CombinationTypes.ULS, clsLoadCombination.CombinationTypes.ULS)
        Assert.Contains(": LC 1</td>", sRow)
        Assert.Contains("NotOK.png", sRow)
        ' With no ULS combination the report is written and the row names the first combination.
        Assert.Contains(": LC 1</td>", KJointValidityRow(clsLoadCombination.CombinationTypes.SLSCharacteristic))
    End Sub

    <Fact>
    Public Sub SlenderColdFormedRhsGetsTheVonMisesStressRatio()
        ' RHS 110x50x3 (cold formed, class 3) under N = -150 kN, My = 4 kNm, Mz = 2 kNm: at the web corner
        ' point (y = 25 mm, z = 49 mm) sigma = 166.5 + 144.9 + 127.0 = 438.4 MPa, 438.4 / 355 = 1.235.
        Dim oMember As Steel.SteelMember = Design(-150000.0, 4000.0, "Ruukki Rectangular Hollow Sections", "RHS 110x50x3", 2000.0)
        Assert.Equal(1.235, oMember.MaxURBiAxialValue, 3)
    End Sub

    <Fact>
    Public Sub ReversedReinforcedISectionTakesItsTopFlangeUndersideAtTw()
        ' The reversed reinforced I measures its flange inner faces with tw, as its web points do: point 6
        ' (top flange underside, mid) lies at z = epZ - tw = 0.15 - 0.02 = 0.13 m, so My = 100 kNm over
        ' Iy = 1e-4 m4 gives 130 MPa there (epZ - tf would give 140 MPa).
        Dim oSection As New Steel.SteelSection With {.Section = New clsSection With {.SectionType = clsSection.SectionTypes.ReversedISection_Reinforced,
            .h = 0.3, .epZ = 0.15, .enZ = 0.15, .enY = 0.05, .epY = 0.1, .tf = 0.01, .tw = 0.02, .Area = 0.01, .Iy = 0.0001, .Iz = 0.00001},
            .Material = New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355"), .DesignCode = NewCode(),
            .LDB = New LanguageDataBase(LanguageDataBase.Report.Steel), .CrossSectionClass = 3, .MomentY = 100000.0, .PrintReport = True}
        oSection.CalculateBiaxial()
        Dim k As Integer = oSection.Report.IndexOf("solid;'>6</td>")
        Dim aCells() As String = oSection.Report.Substring(k, oSection.Report.IndexOf("</tr>", k) - k).Split({"</td>"}, StringSplitOptions.None)
        Assert.Equal(String.Format("{0:0.0}", 130.0), aCells(3).Substring(aCells(3).LastIndexOf(">") + 1))
    End Sub

End Class
