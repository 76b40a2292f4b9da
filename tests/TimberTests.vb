Imports Xunit
Imports ZenneVan
Imports JalmeTra

Public Class TimberTests

    ' Simply supported C24 45x220 beam, span 4 m along x, medium-term load, service class 1, with a
    ' uniform downward load q (N/m) in load case 1 (dead load, psi2 = 1). Supports S1/S2 (bearing
    ' 100 mm) carry q L / 2 each. One ULS and one characteristic combination, both with that load.
    Private Shared Function Design(q As Double, bFloorBeam As Boolean, Optional bFolderExists As Boolean = True) As Timber.TimberMember
        Const L As Double = 4.0
        Dim oCode As New DesignCode
        oCode.LoadCases.Add(New clsLoadCase("Dead", "", 1, 1, 1, False, 1, False, clsLoadCase.Casetype.Dead))
        oCode.LoadCases.Add(New clsLoadCase("Live A", "", 0.7, 0.5, 0.3, True, 2, False, clsLoadCase.Casetype.LiveA))
        oCode.LoadCombinations.Add(New clsLoadCombination With {.Nr = 1, .Name = "ULS 1", .LeadingCaseNr = 1, .CombinationType = clsLoadCombination.CombinationTypes.ULS})
        oCode.LoadCombinations.Add(New clsLoadCombination With {.Nr = 2, .Name = "Char 1", .LeadingCaseNr = 1, .CombinationType = clsLoadCombination.CombinationTypes.Characteristic})

        Dim oModel As New clsModel(New clsVector3D(0.0, 0.0, -1.0, False), New clsVector3D(1.0, 0.0, 0.0, False), New clsVector3D(1.0, 2.0, -1.0, True))
        Dim oBeam As New clsBeamTimber With {.StartNode = New clsNode(0, 0, 0), .EndNode = New clsNode(L, 0, 0), .Name = "B1", .Model = oModel}
        oBeam.Section = New clsSection(frmSectionDatabase.MaterialTypes.Timber, "Sawn timber, dimensioned", "45x220")
        oBeam.Material = New clsMaterial(clsMaterial.MaterialTypes.Timber, "C24")
        oBeam.FloorMaterial = New clsMaterial(clsMaterial.MaterialTypes.Timber, "Lastul. 22 EN312-6")
        oBeam.LoadDuration = DesignCode.LoadDurationClasses.Medium
        oBeam.BucklingLenghtY = 1 : oBeam.BucklingLenghtz = 1
        oBeam.LTBucklingLenghtUpper = 1 : oBeam.LTBucklingLenghtLower = 1
        oBeam.FloorBeam = bFloorBeam : oBeam.FloorWidth = L : oBeam.DistanceBetweenBeams = 0.6
        oBeam.FloorSlabThickness = 0.022 : oBeam.GlueConnection = 1
        Dim oX As New clsVector3D(oBeam.StartPoint, oBeam.EndPoint, True)
        Dim aBase() As clsVector3D = clsMatrixTools.GetSpaceBase(oX, oModel.GravityVector, oModel.VerticalBarFlangeDirection, 0)
        oBeam.SpaceBase = {oX, aBase(0), aBase(1)}
        oBeam.MyDistributionTypes = {1, 1} : oBeam.MzDistributionTypes = {1, 1}
        Dim EI As Double = oBeam.Material.E * oBeam.Section.Iy
        For n As Integer = 0 To 1
            Dim oResult As New clsBeamResults
            For i As Integer = 0 To 10
                Dim x As Double = L * i / 10
                Dim w As Double = -q * x * (L ^ 3 - 2 * L * x ^ 2 + x ^ 3) / (24 * EI)
                oResult.ForcePoints.Add(New clsResultVector(x, New clsVector3D(0, 0, q * (L / 2 - x))))
                oResult.MomentPoints.Add(New clsResultVector(x, New clsVector3D(0, q * x * (L - x) / 2, 0)))
                oResult.TiltedDeformations.Add(New clsResultVector(x, New clsVector3D(0, 0, w)))
                oResult.GlobalDeformations.Add(New clsResultVector(x, New clsVector3D(0, 0, w)))
            Next
            oBeam.Results.Add(oResult)
        Next
        oModel.AddElement(oBeam)
        oModel.AddElement(New clsContinuousTrapezoidalLoad With {.TargetMember = oBeam, .LoadCaseNr = 1, .StartPosition = 0, .EndPosition = L, .ZLoadStart = -q, .ZLoadEnd = -q})

        Dim oUIMember As New clsUITimberMember With {.StartNode = New clsUINode With {.x = 0}, .EndNode = New clsUINode With {.x = L}, .OtherSupportWidth = 100}
        For Each oUINode As clsUINode In {oUIMember.StartNode, oUIMember.EndNode}
            Dim oSupport As New clsSupport With {.Name = "S" & (oUIMember.Supports.Count + 1)}
            oSupport.SetReactionForce(2, q * L / 2, 0)
            oModel.AddElement(oSupport)
            oUIMember.Supports.Add(New clsUISupport With {.Name = oSupport.Name, .Node = oUINode})
        Next

        ' The report goes to an existing folder, as StaticsUI's report tool passes it, or to a new
        ' one, as the timber design control passes it.
        Dim sFolder As String = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString))
        If bFolderExists Then IO.Directory.CreateDirectory(sFolder)
        Dim oMember As New Timber.TimberMember(oBeam, oCode, sFolder) With {.oModel = oModel, .oUIMember = oUIMember}
        oMember.LDB = New LanguageDataBase(LanguageDataBase.Report.Timber)
        oMember.Design(True)
        Assert.Equal(sFolder, IO.Path.GetDirectoryName(oMember.ReportPath))
        Assert.Contains("<h1>", IO.File.ReadAllText(oMember.ReportPath))
        Assert.True(IO.File.Exists(oMember.SimpleReportPath))
        Return oMember
    End Function

    <Fact>
    Public Sub BeamBendingRatioUsesKmodAndGammaMAndSupportsGetFiniteBearingRatio()
        Dim oMember As Timber.TimberMember = Design(2000.0, False)
        ' M = q L^2 / 8 = 4000 Nm, sigma = M z / Iy = 11.02 MPa; f_m,d = k_mod f_m,k / gamma_M =
        ' 0.8 * 24 / 1.3 = 14.77 MPa (k_h = 1 for h = 220 mm), so 0.746.
        Assert.Equal(4000.0 * 0.11 / 0.00003993 / 1000000.0 / (0.8 * 24 / 1.3), oMember.MaxURYValue, 3)
        ' Bearing at an end support (EN 1995-1-1 6.1.5): F = 4 kN on l_ef = 100 + 30 mm and b = 45 mm,
        ' k_c,90 = 1.5, f_c,90,d = 0.8 * 2.5 / 1.3 MPa, so 0.296 for both supports (General annex).
        Assert.Equal(2, oMember.BearingChecks.Count)
        Assert.Equal(4000.0 / (0.13 * 0.045) / 1000000.0 / (1.5 * 0.8 * 2.5 / 1.3), oMember.URBearing, 3)
        Assert.True(oMember.UR >= oMember.MaxURYValue AndAlso oMember.UR < 10, oMember.UR.ToString)
    End Sub

    <Fact>
    Public Sub FloorBeamGetsVibrationRatiosFromItsLoadsAndCompositeStiffness()
        Dim oMember As Timber.TimberMember = Design(600.0, True)
        ' Hand calculation (EN 1995-1-1 7.3, RIL 205-1-2009): the dead load case (psi2 = 1) gives
        ' m = 600 / (0.6 * 9.81) = 101.9 kg/m2; C24 beam with a 22 mm particle board (E = 3500 MPa),
        ' k_g = 0.5: (EI)_l,w = 1.131e6 Nm2/m, f_1 = pi / (2 L^2) sqrt(EI / m) = 10.34 Hz, so
        ' 9 / f_1 = 0.870; k_delta = 0.229, delta = min(1.47, 1.96) mm against 0.5 * 1.292 mm: 2.278.
        Assert.Equal(0.8703, oMember.URVibrationFrequency, 3)
        Assert.Equal(2.2779, oMember.URVibrationDeflection, 3)
        Assert.Equal(oMember.URVibrationDeflection, oMember.URVibration)
        Assert.True(oMember.UR >= oMember.URVibration)
    End Sub

    <Fact>
    Public Sub WorldSystemLoadsOnARotatedFloorBeamKeepTheirVerticalLoad()
        ' A world-system load's Z is vertical whatever the beam's rotation, so the floor mass and
        ' 9 / f_1 stay as unrotated: first for the line load, then for the same 2400 N as a force.
        Dim oMember As Timber.TimberMember = Design(600.0, True)
        oMember.Beam.RotationAngle = Math.PI / 3
        oMember.CalculateVibration(False)
        Assert.Equal(0.8703, oMember.URVibrationFrequency, 3)
        Dim oLoad As clsContinuousTrapezoidalLoad = oMember.oModel.Elements.OfType(Of clsContinuousTrapezoidalLoad).Single
        oLoad.ZLoadStart = 0 : oLoad.ZLoadEnd = 0
        oMember.oModel.AddElement(New clsForceOnMember(New clsVector3D(0, 0, -2400.0), New clsVector3D(0, 0, 0)) With {.TargetMember = oMember.Beam, .LoadCaseNr = 1, .Position = 2.0})
        oMember.CalculateVibration(False)
        Assert.Equal(0.8703, oMember.URVibrationFrequency, 3)
    End Sub

    <Fact>
    Public Sub DesignWithReportCreatesAMissingReportFolder()
        Design(2000.0, False, False)
    End Sub

    Private Shared Function NewSection() As Timber.TimberSection
        Return New Timber.TimberSection With {.DesignCode = New DesignCode, .LoadDuration = DesignCode.LoadDurationClasses.Medium, .Lenght = 4.0,
            .Material = New clsMaterial(clsMaterial.MaterialTypes.Timber, "C24"),
            .Section = New clsSection(frmSectionDatabase.MaterialTypes.Timber, "Sawn timber, dimensioned", "45x220")}
    End Function

    <Fact>
    Public Sub TensionRatioTakesTheSizeFactorOfTheSectionDepth()
        ' 50 kN on 45 x 220 mm: h = 220 mm > 150 mm gives k_h = 1, so f_t,0,d = 0.8 f_t,0,k / 1.3.
        Dim oSection As Timber.TimberSection = NewSection()
        oSection.NormalForce = 50000.0
        oSection.CalculateNormalForce()
        Assert.Equal(50000.0 / 9900.0 / (0.8 * oSection.Material.fat / 1.3), oSection.URNormalForce, 3)
    End Sub

    <Fact>
    Public Sub UnknownMomentShapeTakesTheFullLateralTorsionalBucklingLength()
        ' A uniform moment (MyDist 1, psi = 1) gives l_ef = l; an unclassified shape (MyDist 0) must not be shorter.
        Dim oSection As Timber.TimberSection = NewSection()
        oSection.MomentY = 4000.0 : oSection.StartMomentY = 4000.0 : oSection.EndMomentY = 4000.0 : oSection.MidMomentY = 4000.0
        oSection.MyDist = 1
        oSection.CalculateBuckling()
        oSection.CalculateLateralTorsionalBuckling()
        Dim dUniform As Double = oSection.URLateralTorsionalBuckling
        oSection.MyDist = 0
        oSection.CalculateLateralTorsionalBuckling()
        Assert.True(dUniform > 0.1, dUniform.ToString)
        Assert.Equal(dUniform, oSection.URLateralTorsionalBuckling, 6)
    End Sub

End Class
