Imports Xunit
Imports ZenneVan
Imports JalmeTra

Public Class ConcreteTests

    ' 300x500 beam, C30/37, B500B (class B), cover 30 mm, 3 bottom bars of 20 mm at 50 mm from the
    ' bottom (d = 450 mm), no stirrups; the default (General) annex: alpha_cc = 1, gamma_c = 1.5.
    Private Shared Function NewBeam(L As Double) As clsBeamConcrete
        Dim oBeam As New clsBeamConcrete With {.StartNode = New clsNode(0, 0, 0), .EndNode = New clsNode(L, 0, 0), .Name = "B1"}
        oBeam.Section = New clsSection(frmSectionDatabase.MaterialTypes.Concrete, "Rectangular", "300x500")
        oBeam.Material = New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C30/37")
        oBeam.RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.ReinforcementSteel, "B500B")
        oBeam.DuctilityClass = "B"
        oBeam.ConcreteCover = 30
        oBeam.ShearRebarDivision = 0
        For Each y As Double In {-0.1, 0.0, 0.1}
            oBeam.MainRebarDiameters.Add(0.02) : oBeam.MainRebarY.Add(y) : oBeam.MainRebarZ.Add(-0.2)
            oBeam.MainBarTypes.Add(clsUIConcreteMember.RebarType.BottomBar)
        Next
        Return oBeam
    End Function

    ' Hand calculation, EN 1992-1-1 3.1.7 (rectangular block) and 6.2.2 (6.2.a):
    ' As fyd = 942.5 mm2 * 434.8 MPa = 409.8 kN, x = 409.8 kN / (0.8 * 300 mm * 20 MPa) = 85.4 mm,
    ' MRd = 409.8 kN * (450 - 0.4 * 85.4) mm = 170.4 kNm;
    ' k = 1 + sqrt(200 / 450) = 1.667, rho = 942.5 / (300 * 450) = 0.00698,
    ' VRd,c = 0.18 / 1.5 * 1.667 * (100 * 0.00698 * 30)^(1/3) * 300 * 450 = 74.4 kN (> vmin b d = 55.7 kN).
    Private Const MRd As Double = 170400.0
    Private Const VRdc As Double = 74400.0

    <Fact>
    Public Sub RectangularBeamBendingAndShearRatiosAgreeWithHandCalculation()
        Dim oBeam As clsBeamConcrete = NewBeam(5)
        oBeam.TopBars.Add(True) : oBeam.BottomBars.Add(True)
        Dim oSection As New concrete.ConcreteSection With {.Section = oBeam.Section, .Material = oBeam.Material, .RebarMaterial = oBeam.RebarMaterial,
            .DucktilityClass = "B", .ConcreteCover = 30, .DesignCode = New DesignCode, .Lenght = 5}
        oSection.Calculatefcd() : oSection.Calculatefctd() : oSection.CalculateEcm() : oSection.GenerateStrips()
        oSection.Rebars = oBeam.GetRebarsByPoint(0)
        oSection.MomentY = 120000.0 : oSection.MaxMomentY = 120000.0 : oSection.MomentZ = 1 : oSection.ShearZ = 60000.0
        oSection.CalculateReinforcement(True)
        oSection.CalculateShearWithoutShearReinforcement(1)
        Assert.InRange(oSection.URY / (120000.0 / MRd), 0.97, 1.03)
        Assert.Equal(60000.0 / VRdc, oSection.URShearZwithoutShearReinforcement, 2)
        ' The Finnish annex takes the recommended C_Rd,c, k1 and v_min, not zero.
        oSection.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland
        oSection.CalculateShearWithoutShearReinforcement(1)
        Assert.Equal(60000.0 / VRdc, oSection.URShearZwithoutShearReinforcement, 2)
        oSection.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.General
        ' Shift rule (9.2.1.3): next to a support (M = 0, V = 125 kN) the bars must carry
        ' dM = 0.5 V cot(theta) z = 0.5 * 125 kN * 0.9 * 0.45 m = 25.3 kNm.
        oSection.MomentY = 1 : oSection.MaxMomentY = 156250.0 : oSection.ShearZ = 125000.0
        oSection.CalculateReinforcement(True)
        Assert.InRange(oSection.URY / (25312.5 / MRd), 0.97, 1.03)
    End Sub

    <Fact>
    Public Sub MemberDesignFindsGoverningBendingAndWritesReports()
        ' Simply supported 5 m beam, 11 points: ULS q = 50 kN/m (M = 156 kNm at mid-span, V = 125 kN
        ' at the ends) and the characteristic combination at 60 % of it.
        Dim L As Double = 5
        Dim oBeam As clsBeamConcrete = NewBeam(L)
        Dim oCode As New DesignCode
        Dim nFactor() As Double = {1.0, 0.6}
        Dim eTypes() As clsLoadCombination.CombinationTypes = {clsLoadCombination.CombinationTypes.ULS, clsLoadCombination.CombinationTypes.SLS_characteristic}
        For c As Integer = 0 To 1
            oCode.LoadCombinations.Add(New clsLoadCombination With {.Nr = c + 1, .Name = "LC " & (c + 1), .CombinationType = eTypes(c)})
            Dim oResult As New clsBeamResults
            For i As Integer = 0 To 10
                Dim x As Double = L * i / 10
                oResult.ForcePoints.Add(New clsResultVector(x, New clsVector3D(0, 0, nFactor(c) * 50000.0 * (L / 2 - x))))
                oResult.MomentPoints.Add(New clsResultVector(x, New clsVector3D(0, nFactor(c) * 25000.0 * x * (L - x), 0)))
                oResult.TiltedDeformations.Add(New clsResultVector(x, New clsVector3D()))
                oResult.GlobalDeformations.Add(New clsResultVector(x, New clsVector3D()))
            Next
            oBeam.Results.Add(oResult)
        Next
        For i As Integer = 0 To 10
            oBeam.TopBars.Add(True) : oBeam.BottomBars.Add(True)
        Next
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString)
        ' Supports at both ends (300 mm wide) and the next, in-line piece of the beam, which is no support.
        Dim oModel As New clsModel(New clsVector3D(0.0, 0.0, -1.0, False), New clsVector3D(1.0, 0.0, 0.0, False), New clsVector3D(1.0, 2.0, -1.0, True))
        oModel.Elements.Add(New clsSupport(oBeam.StartNode, "S1", New clsRelease()))
        oModel.Elements.Add(New clsSupport(oBeam.EndNode, "S2", New clsRelease()))
        oModel.Elements.Add(New clsBeamConcrete With {.StartNode = oBeam.EndNode, .EndNode = New clsNode(L + 2, 0, 0)})
        Dim oMember As New concrete.ConcreteMember(oBeam, oCode, sFolder) With {.LDB = New LanguageDataBase(LanguageDataBase.Report.Concrete), .oModel = oModel}
        oMember.Design(True)

        Assert.InRange(oMember.MaxURYvalue / (156250.0 / MRd), 0.97, 1.03)
        Assert.Equal(5, oMember.MaxURYPoint)
        Assert.Equal(0, oMember.MaxURYCombination)
        ' Points within d of a support face are not checked for shear (6.2.1 (8)): the shear at
        ' x = 1 m and 4 m (75 kN) governs.
        Assert.Equal(2, oMember.BearingChecks.Count)
        Assert.Equal(75000.0 / VRdc, oMember.MaxURshearZvalue, 2)
        Assert.Equal(8, oMember.MaxURshearZPoint)
        ' The larger of the two governs and names its check and combination.
        Assert.Equal(Math.Max(oMember.MaxURYZValue, oMember.MaxURshearZvalue), oMember.UR, 9)
        Assert.Equal("V<sub>Ed</sub>", oMember.DesignFor)
        Assert.Equal("Z", oMember.WeakestDirection)
        Assert.Equal("LC 1", oMember.WeakestCombination)
        Assert.InRange(oMember.MaxURDisplacementZValue(0), 0.01, 1.0)
        Assert.Equal(sFolder, IO.Path.GetDirectoryName(oMember.ReportPath))
        Assert.Contains("<table", IO.File.ReadAllText(oMember.ReportPath))
        Assert.True(IO.File.Exists(oMember.SimpleReportPath))
    End Sub

    <Fact>
    Public Sub MemberAndFootingDrawnWithTheAddDialogsGetTheReinforcementSteel()
        ' A concrete column (0,0,0)-(0,0,3) on a support with a column footing, as a user draws them.
        Dim oUI = NewStatics()
        Dim oAddMember = Dialog(oUI, "ofrmAddMember")
        CType(Member(oAddMember, "ComboBox_MemberType"), ComboBox).SelectedIndex = GalneZa.frmAddMember.MemberTypes.Concrete
        Click(oAddMember, "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0), New clsPoint3D(0, 0, 3))
        Click(Dialog(oUI, "ofrmAddSupport"), "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0))
        Click(Dialog(oUI, "ofrmAddColumnFooting"), "btnOK")
        Snap(oUI, oUI.oModel.GetElement(oUI.DataModel.SupportList(0).Name, "clsSupport"))
        ' A500HW: fyk = 500 MPa.
        Assert.Equal(500.0, CType(oUI.DataModel.MemberList(0), clsUIConcreteMember).RebarMaterial.Re)
        Assert.Equal(500.0, oUI.DataModel.ColumnFootingList(0).RebarMaterial.Re)
    End Sub

    ' The hand-calculation beam with bars in the first point's section, ready for the checks.
    Private Shared Function NewSection(oBeam As clsBeamConcrete) As concrete.ConcreteSection
        oBeam.TopBars.Add(True) : oBeam.BottomBars.Add(True)
        Dim oSection As New concrete.ConcreteSection With {.Section = oBeam.Section, .Material = oBeam.Material, .RebarMaterial = oBeam.RebarMaterial,
            .DucktilityClass = "B", .ConcreteCover = 30, .DesignCode = New DesignCode, .Lenght = 5}
        oSection.Calculatefcd() : oSection.Calculatefctd() : oSection.CalculateEcm() : oSection.GenerateStrips()
        oSection.Rebars = oBeam.GetRebarsByPoint(0)
        Return oSection
    End Function

    ' A concentrated load at av from the face of a 300 mm support at x = 0.
    Private Shared Sub LoadNearSupport(oSection As concrete.ConcreteSection, av As Double)
        oSection.ShearWithConcentratedLoad = True
        oSection.BearingChecks.Add(New concrete.ConcreteMember.BearingCheck With {.CheckName = "E1", .XCoordinate = 0, .BearingLenght = 0.3})
        oSection.xCoordinate = av + 0.15
        oSection.MomentY = 1 : oSection.ShearZ = 60000.0
    End Sub

    <Fact>
    Public Sub BarsAtMidHeightDoNotShortenTheEffectiveDepth()
        ' Two more bars at mid-height and at the top: d stays 450 mm to the bottom bars.
        Dim oBeam As clsBeamConcrete = NewBeam(5)
        For Each z As Double In {0.0, 0.2}
            oBeam.MainRebarDiameters.Add(0.02) : oBeam.MainRebarY.Add(0.1) : oBeam.MainRebarZ.Add(z)
            oBeam.MainBarTypes.Add(clsUIConcreteMember.RebarType.SideBar)
        Next
        Dim oSection As concrete.ConcreteSection = NewSection(oBeam)
        oSection.MomentY = 120000.0
        Assert.Equal(0.45, oSection.CalculateD(1), 6)
    End Sub

    <Fact>
    Public Sub ConcentratedLoadBeyond2dIsCheckedWithoutShearReinforcement()
        ' av = 2 m > 2d: no reduction (6.2.2 (6)), the full V / VRd,c.
        Dim oSection As concrete.ConcreteSection = NewSection(NewBeam(5))
        LoadNearSupport(oSection, 2.0)
        oSection.CalculateShearWithoutShearReinforcement(1)
        Assert.Equal(60000.0 / VRdc, oSection.URShearZwithoutShearReinforcement, 2)
    End Sub

    ' Stirrups of 8 mm, two legs, every 200 mm: VRd,s = 100.5 mm2 / 200 mm * 405 mm * 434.8 MPa = 88.5 kN (6.8).
    Private Const VRds As Double = 88510.0

    <Fact>
    Public Sub ConcentratedLoadBeyond2dIsCheckedWithStirrups()
        Dim oBeam As clsBeamConcrete = NewBeam(5)
        oBeam.ShearRebarDivision = 200
        Dim oSection As concrete.ConcreteSection = NewSection(oBeam)
        LoadNearSupport(oSection, 2.0)
        oSection.CalculateShearReinforcement(1)
        Assert.Equal(60000.0 / VRds, oSection.URShearZ, 2)
    End Sub

    <Fact>
    Public Sub ConcentratedLoadNearSupportIsReducedByBeta()
        ' av = 0.6 m: beta = av / 2d = 0.667 (6.2.3 (8)); the stirrups within 0.75 av carry
        ' 100.5 mm2 * 2 * 2.25 * 434.8 MPa = 197 kN > beta V, so VEd = beta V.
        Dim oBeam As clsBeamConcrete = NewBeam(5)
        oBeam.ShearRebarDivision = 200
        Dim oSection As concrete.ConcreteSection = NewSection(oBeam)
        LoadNearSupport(oSection, 0.6)
        oSection.CalculateShearReinforcement(1)
        Assert.Equal(60000.0 * 0.6 / 0.9 / VRds, oSection.URShearZ, 2)
    End Sub

    <Fact>
    Public Sub TooLittleMinimumReinforcementFailsInTheReport()
        ' 3 bars of 8 mm (151 mm2) against As,min = 0.26 * 2.9 / 500 * 300 * 450 = 204 mm2 (9.1N).
        Dim oBeam As clsBeamConcrete = NewBeam(5)
        For i As Integer = 0 To 2 : oBeam.MainRebarDiameters(i) = 0.008 : Next
        Dim oSection As concrete.ConcreteSection = NewSection(oBeam)
        oSection.LDB = New LanguageDataBase(LanguageDataBase.Report.Concrete)
        oSection.PrintReport = True
        oSection.MomentY = 120000.0
        oSection.CalculateMinimumReinforcentAreas(1)
        Assert.True(oSection.URMinimumReinforcementY > 1)
        Assert.Contains("alt='NOTOK'", oSection.Report)
        Assert.DoesNotContain("alt='OK'", oSection.Report)
    End Sub

    ' Largest global deflection of a 3 m member under one characteristic combination whose
    ' moment grows as a^2 from the free end (a = distance from it), which moves most.
    Private Shared Function GlobalDeflection(bFreeAtStart As Boolean) As Double
        Dim L As Double = 3
        Dim oBeam As clsBeamConcrete = NewBeam(L)
        Dim oCode As New DesignCode
        oCode.LoadCombinations.Add(New clsLoadCombination With {.Nr = 1, .Name = "LC 1", .CombinationType = clsLoadCombination.CombinationTypes.SLS_characteristic})
        Dim oResult As New clsBeamResults
        For i As Integer = 0 To 10
            Dim x As Double = L * i / 10
            Dim a As Double = If(bFreeAtStart, x, L - x)
            oResult.ForcePoints.Add(New clsResultVector(x, New clsVector3D(0, 0, 0)))
            oResult.MomentPoints.Add(New clsResultVector(x, New clsVector3D(0, 10000.0 * a ^ 2, 0)))
            oResult.TiltedDeformations.Add(New clsResultVector(x, New clsVector3D()))
            oResult.GlobalDeformations.Add(New clsResultVector(x, New clsVector3D(0, 0, -0.01 * (L - a) / L)))
            oBeam.TopBars.Add(True) : oBeam.BottomBars.Add(True)
        Next
        oBeam.Results.Add(oResult)
        Dim oMember As New concrete.ConcreteMember(oBeam, oCode, IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString)) With {.LDB = New LanguageDataBase(LanguageDataBase.Report.Concrete)}
        oMember.Design(False)
        Return oMember.MaxDisplacementGZ
    End Function

    <Fact>
    Public Sub GlobalDeflectionOfAMirroredCantileverIsTheSame()
        ' Fixed at the start or, mirrored, at the end: the free end moves the same.
        Dim nFixedAtStart As Double = GlobalDeflection(False)
        Assert.NotEqual(0.0, nFixedAtStart)
        Assert.Equal(nFixedAtStart, GlobalDeflection(True), 6)
    End Sub

    ' Punching of a 0.4 x 0.4 m column 0.1 m from one y edge (YP or YN) of a slab cut as the 300x500
    ' section, under 500 kN and moments Mx, My (Nm) about both axes.
    Private Shared Function EdgePunchingRatio(sEdge As String, dMx As Double, dMy As Double) As Double
        Dim oBeam As clsBeamConcrete = NewBeam(5)
        oBeam.TopBars.Add(True) : oBeam.BottomBars.Add(True)
        Dim oSlab As New concrete.Slab With {.Section = oBeam.Section, .SectionX = oBeam.Section, .SectionY = oBeam.Section, .Material = oBeam.Material,
            .RebarMaterial = oBeam.RebarMaterial, .DucktilityClass = "B", .ConcreteCover = 30, .DesignCode = New DesignCode, .Thickness = 0.5,
            .ColumnX = 0.4, .ColumnY = 0.4, .ColumnForceZ = -500000.0, .ColumnMomentX = dMx, .ColumnMomentY = dMy,
            .EdgeDistanceXP = 5, .EdgeDistanceXN = 5, .EdgeDistanceYP = If(sEdge = "YP", 0.1, 5), .EdgeDistanceYN = If(sEdge = "YN", 0.1, 5)}
        oSlab.Calculatefcd() : oSlab.Calculatefctd() : oSlab.CalculateEcm() : oSlab.GenerateStrips()
        oSlab.RebarsX = oBeam.GetRebarsByPoint(0) : oSlab.RebarsY = oSlab.RebarsX
        oSlab.CalculatePunching()
        Return oSlab.URPunching
    End Function

    <Fact>
    Public Sub MirroredEdgeColumnsGetTheSamePunchingRatio()
        ' The y+ edge with Mx > 0 mirrors the y- edge with Mx < 0 (both take the calculated beta,
        ' as the corners do), and the y+ edge with Mx < 0 mirrors the y- edge with Mx > 0 (both 1.4).
        Assert.Equal(EdgePunchingRatio("YN", -50000.0, 30000.0), EdgePunchingRatio("YP", 50000.0, 30000.0), 9)
        Assert.Equal(EdgePunchingRatio("YN", 50000.0, 30000.0), EdgePunchingRatio("YP", -50000.0, 30000.0), 9)
    End Sub

    <Fact>
    Public Sub SteelStressLimitOfAnotherAnnexTakesTheRecommendedK3()
        ' Norway: sigma_s,max = 0.8 * 500 MPa = 400 MPa (7.2 (5)), so 300 MPa is 75 %.
        Dim oSection As concrete.ConcreteSection = NewSection(NewBeam(5))
        oSection.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Norway
        oSection.SigmaSY = -300000000.0
        oSection.CalculateSteelStressCharacteristic(1)
        Assert.Equal(0.75, oSection.URReinforcementStressYCharacteristic, 6)
    End Sub

    <Fact>
    Public Sub TorsionWallTakesTheLargerCoverDistance()
        ' Bottom bars raised to 100 mm from the bottom face, 50 mm from the side: t_ef = 2 * 100 mm
        ' (6.3.2 (1)), not 2 * 50 mm, so A_k = 0.3 m * 0.1 m. T = 10 kNm without stirrups
        ' against T_Rd,c = 2 fctd t_ef A_k.
        Dim oBeam As clsBeamConcrete = NewBeam(5)
        For i As Integer = 0 To 2 : oBeam.MainRebarZ(i) = -0.15 : Next
        Dim oSection As concrete.ConcreteSection = NewSection(oBeam)
        oSection.MomentX = 10000.0
        oSection.CalculateTorsion()
        Assert.Equal(10000.0 / (2 * oSection.fctd * 1000000.0 * 0.2 * 0.3 * 0.1), oSection.URTorsion, 3)
    End Sub

    <Fact>
    Public Sub TorsionRatioIncludesTheSecondWall()
        ' 8 mm stirrups at 150 mm, t_ef = 0.1 m, so z1 = 0.4 m, z2 = 0.2 m and A_k = 0.08 m2.
        ' T = 10 kNm and V_y = 100 kN far from the support: the 0.3 m wide walls carry
        ' 50 kN + T z2 / (2 A_k) = 62.5 kN against V_Rd,s,2 = A_sw / s z2 fywd = 29.1 kN (6.1).
        Dim oSection As concrete.ConcreteSection = NewSection(NewBeam(5))
        oSection.Rebars.ShearRebarDiameter = 0.008 : oSection.Rebars.ShearRebarSpacing = 0.15
        oSection.BearingChecks.Add(New concrete.ConcreteMember.BearingCheck With {.CheckName = "E1", .XCoordinate = 5, .BearingLenght = 0.3})
        oSection.MomentX = 10000.0 : oSection.ShearY = 100000.0
        oSection.CalculateTorsion()
        Assert.Equal(62500.0 / (Math.PI * 0.004 ^ 2 / 0.15 * 0.2 * 500 / 1.15 * 1000000.0), oSection.URTorsion, 3)
    End Sub

End Class
