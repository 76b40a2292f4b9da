Imports Xunit
Imports JalmeTra
Imports GalneZa
Imports ZenneVan

Public Class ColumnFootingTests

    ' A 2.0 x 1.6 x 0.4 m C25/30 pad with a 0.5 m high pier (0.4 x 0.4 m unless given), no fill, bars and soil from the UI defaults,
    ' carrying one load combination of the given type with reactions {Fx, Fy, Fz, Mx, My, Mz} (N, Nm).
    Private Shared Function NewFooting(eType As clsLoadCombination.CombinationTypes, aReactions() As Double, Optional sFolder As String = "", Optional dPierLenght As Double = 0.4, Optional dPierWidth As Double = 0.4) As ColumnFooting.ColumnFooting
        Dim oUI As New clsUIColumnFooting With {.Lenght = 2.0, .Width = 1.6, .Thickness = 0.4, .PierLenght = dPierLenght, .PierWidth = dPierWidth, .Height = 0.5}
        oUI.UpdateRebarTable()
        Dim oFooting As New clsColumnFooting With {.Name = "F1", .Support = New clsSupport, .Lenght = 2.0, .Width = 1.6, .Thickness = 0.4,
            .PierLenght = dPierLenght, .PierWidth = dPierWidth, .Height = 0.5, .FillHeight = 0, .EarthDensity = oUI.EarthDensity, .GroundLoading = 0, .Theta = 45, .DryingTime = 28,
            .Friction = oUI.Friction, .FrictionAngle = oUI.FrictionAngle, .Cu = oUI.Cu, .Drained = oUI.Drained,
            .ConcreteCover = 35, .Material = New clsMaterial(clsMaterial.MaterialTypes.Concrete, "C25/30"),
            .RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.ReinforcementSteel, "B500B"),
            .SlabXRebarDiameters = oUI.SlabXRebarDiameters, .SlabXRebarY = oUI.SlabXRebarY, .SlabXRebarZ = oUI.SlabXRebarZ, .SlabXBarTypes = oUI.SlabXBarTypes,
            .SlabYRebarDiameters = oUI.SlabYRebarDiameters, .SlabYRebarY = oUI.SlabYRebarY, .SlabYRebarZ = oUI.SlabYRebarZ, .SlabYBarTypes = oUI.SlabYBarTypes,
            .PierRebarDiameters = oUI.PierRebarDiameters, .PierRebarY = oUI.PierRebarY, .PierRebarZ = oUI.PierRebarZ, .PierBarTypes = oUI.PierBarTypes}
        oFooting.Support.Reactions.Add(aReactions)
        Dim oCode As New DesignCode
        oCode.LoadCombinations.Add(New clsLoadCombination With {.Name = "LC 1", .CombinationType = eType})
        Return New ColumnFooting.ColumnFooting(oFooting, oCode, sFolder)
    End Function

    <Fact>
    Public Sub CentricLoadGivesUniformPressureOfLoadPlusSelfWeightOverArea()
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.Characteristic, {0, 0, 500000.0, 0, 0, 0})
        oCalc.CalculateInternalForces()
        Dim dG As Double = 2500 * 9.81 * (2.0 * 1.6 * 0.4 + 0.4 * 0.4 * 0.5)
        Dim dExpected As Double = (500000.0 + dG) / (2.0 * 1.6)
        For Each dP As Double In {oCalc.PosPx(0), oCalc.NegPx(0), oCalc.PosPy(0), oCalc.NegPy(0)}
            Assert.Equal(dExpected, dP, 3)
        Next
    End Sub

    <Fact>
    Public Sub EccentricLoadRaisesOneEdgePressureAndRotatedFootingKeepsTheMoment()
        ' My = 40 kNm along L = 2.0 m: edge pressures N/A +- 6 M / (B L^2).
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.Characteristic, {0, 0, 500000.0, 0, 40000.0, 0})
        oCalc.CalculateInternalForces()
        Dim dMean As Double = (500000.0 + 2500 * 9.81 * (2.0 * 1.6 * 0.4 + 0.4 * 0.4 * 0.5)) / (2.0 * 1.6)
        Dim dDelta As Double = 6 * 40000.0 / (1.6 * 2.0 ^ 2)
        Assert.Equal(dMean + dDelta, Math.Max(oCalc.PosPx(0), oCalc.NegPx(0)), 3)
        Assert.Equal(dMean - dDelta, Math.Min(oCalc.PosPx(0), oCalc.NegPx(0)), 3)
        Assert.Equal(dMean, oCalc.PosPy(0), 3)
        ' The same footing turned by 45 degrees under Mx = -My: rotating the moment into the footing axes
        ' keeps its size (sqrt 2 x 40 kNm), so the two edge differences together give it back.
        oCalc = NewFooting(clsLoadCombination.CombinationTypes.Characteristic, {0, 0, 500000.0, 40000.0, -40000.0, 0})
        oCalc.Footing.Rotation = Math.PI / 4
        oCalc.CalculateInternalForces()
        Dim dMx As Double = (oCalc.PosPy(0) - oCalc.NegPy(0)) / 2 * 2.0 * 1.6 ^ 2 / 6
        Dim dMy As Double = (oCalc.PosPx(0) - oCalc.NegPx(0)) / 2 * 1.6 * 2.0 ^ 2 / 6
        Assert.Equal(Math.Sqrt(2) * 40000.0, Math.Sqrt(dMx ^ 2 + dMy ^ 2), 3)
    End Sub

    ' 300 kN plus the 33.35 kN self weight with My = +-150 kNm along L = 2.0 m: e = 0.45 m > L / 6, so the
    ' pressure is a triangle over 3 (L / 2 - e) = 1.65 m from the pressed edge, 0.35 m short of the other.
    Private Const FootingWeight As Double = 2500 * 9.81 * (2.0 * 1.6 * 0.4 + 0.4 * 0.4 * 0.5)

    <Fact>
    Public Sub TrianglePressureResultantIsTheVerticalLoad()
        For Each dMy As Double In {150000.0, -150000.0}
            Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.Characteristic, {0, 0, 300000.0, 0, dMy, 0})
            oCalc.CalculateInternalForces()
            Assert.Equal(300000.0 + FootingWeight, oCalc.ForceResultantsX(0), 3)
        Next
    End Sub

    <Fact>
    Public Sub TrianglePressureStartingInACantileverGivesItsSlabMomentAndShear()
        ' At d from the light edge (L - c < d <= 0.8 m, the pier face; contact c = 3 (L / 2 - e)): the soil triangle
        ' gives B q (d - L + c)^3 / (6 c) and B q (d - L + c)^2 / (2 c), q = 2 N / (c B), less the slab weight.
        Dim dSlab As Double = -2500 * 9.81 * 0.4 * 1.6
        Dim c As Double = 3 * (1.0 - 150000.0 / (300000.0 + FootingWeight))
        Dim dQ As Double = 2 * (300000.0 + FootingWeight) / (c * 1.6)
        For Each dMy As Double In {-150000.0, 150000.0}
            Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.Characteristic, {0, 0, 300000.0, 0, dMy, 0})
            oCalc.CalculateInternalForces()
            For j As Integer = 6 To 11
                Dim d As Double = 2.0 / 29 * j
                Dim n As Integer = If(dMy < 0, j, 29 - j)
                Assert.Equal(1.6 * dQ * (d - 2.0 + c) ^ 3 / (6 * c) + dSlab * d ^ 2 / 2, oCalc.ResultsSlabX(0).MomentPoints(n).Vector.j, 3)
                Assert.Equal(1.6 * dQ * (d - 2.0 + c) ^ 2 / (2 * c) + dSlab * d, oCalc.ResultsSlabX(0).ForcePoints(n).Vector.k, 3)
            Next
        Next
    End Sub

    <Fact>
    Public Sub TrianglePressureEndingUnderThePierFallsToZeroThere()
        ' My = 220 kNm: contact c = 3 (1.0 - My / N) = 1.02 m from the x = 0 edge, past the pier face at 0.8 m.
        Dim dN As Double = 300000.0 + FootingWeight
        Dim c As Double = 3 * (1.0 - 220000.0 / dN)
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.Characteristic, {0, 0, 300000.0, 0, 220000.0, 0})
        oCalc.CalculateInternalForces()
        For Each oPoint In oCalc.ResultsXPres(0).ForcePoints
            Assert.Equal(Math.Max(0, 2 * dN / (c * 1.6) * (c - oPoint.Position) / c), oPoint.Vector.k, 3)
        Next
    End Sub

    <Fact>
    Public Sub SecondRunKeepsOnePressureResultPerCombination()
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.Characteristic, {0, 0, 500000.0, 0, 40000.0, 0})
        oCalc.CalculateInternalForces()
        oCalc.CalculateInternalForces()
        Assert.Equal(1, oCalc.ResultsXPres.Count)
        Assert.Equal(1, oCalc.ResultsYPres.Count)
    End Sub

    <Fact>
    Public Sub OneUlsCombinationDesignsAndWritesReportsInTheFolder()
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString)
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.ULS, {20000.0, 20000.0, 1200000.0, 30000.0, 30000.0, 0}, sFolder)
        oCalc.LDB = New LanguageDataBase(LanguageDataBase.Report.Footing)
        oCalc.LDBConcrete = New LanguageDataBase(LanguageDataBase.Report.Concrete)
        oCalc.Design(True)
        ' Large enough for the report to detail Y bending and Y shear of the slab.
        Assert.True(oCalc.MaxURYSlabValue > 0.1 And oCalc.MaxURshearYSlabValue > 0.1, oCalc.MaxURYSlabValue & " " & oCalc.MaxURshearYSlabValue)
        Assert.True(IO.File.Exists(IO.Path.Combine(sFolder, IO.Path.GetFileName(oCalc.ReportPath))), oCalc.ReportPath)
        Assert.True(IO.File.Exists(IO.Path.Combine(sFolder, IO.Path.GetFileName(oCalc.SimpleReportPath))), oCalc.SimpleReportPath)
        Assert.Contains(oCalc.PictureID & "FootingDrawing.png", IO.File.ReadAllText(oCalc.ReportPath))
        Assert.True(IO.File.Exists(IO.Path.Combine(sFolder, oCalc.PictureID & "FootingDrawing.png")))
    End Sub

    <Fact>
    Public Sub PureCompressionPierRatioIsItsAxialRatio()
        ' 300 kN straight down, no moment: the pier's bending ratios are N / NRd on the compression
        ' side, NRd = Ac fcd + As fyd = 0.16 m2 * 16.7 MPa + 4 * 113 mm2 * 435 MPa = 2863 kN.
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.ULS, {0, 0, 300000.0, 0, 0, 0})
        oCalc.Design(False)
        Assert.InRange(oCalc.MaxURXPierValue / (300.0 / 2863.0), 0.98, 1.02)
        Assert.InRange(oCalc.MaxURYPierValue / (300.0 / 2863.0), 0.98, 1.02)
    End Sub

    <Fact>
    Public Sub CombinedPierRatioGovernsTheDesignWithoutAReport()
        ' Mx = My = 30 kNm on the 0.4 x 0.4 m pier: the biaxial check (about 0.72) outweighs each axis alone and the slab.
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.ULS, {0, 0, 300000.0, 30000.0, 30000.0, 0})
        oCalc.Design(False)
        Assert.Equal(oCalc.MaxURXYPierValue, oCalc.UR)
    End Sub

    <Fact>
    Public Sub LaterNetUpliftCombinationKeepsTheEarlierOverturningRatio()
        ' The second combination lifts 32 kN: more than 0.9 of the 33.4 kN self weight, yet no uplift failure.
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.ULSshort, {0, 0, 300000.0, 0, 150000.0, 0})
        oCalc.Design(False)
        Dim dRatio As Double = oCalc.URMomentXStabilityValue
        oCalc = NewFooting(clsLoadCombination.CombinationTypes.ULSshort, {0, 0, 300000.0, 0, 150000.0, 0})
        oCalc.Footing.Support.Reactions.Add({0, 0, -32000.0, 0, 0, 0})
        oCalc.DesignCode.LoadCombinations.Add(New clsLoadCombination With {.Name = "LC 2", .CombinationType = clsLoadCombination.CombinationTypes.ULSshort})
        oCalc.Design(False)
        Assert.True(dRatio > 0.1, dRatio.ToString)
        Assert.Equal(dRatio, oCalc.URMomentXStabilityValue, 6)
    End Sub

    <Fact>
    Public Sub PierOffsetToEitherSideGivesTheSameSlabShearRatios()
        ' Mirror images: the pier 0.3 m and 0.2 m off the centre to one side or the other, under a centric load.
        Dim aRatios As New List(Of Double)
        For Each dOffset As Double In {1, -1}
            Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.ULS, {0, 0, 1200000.0, 0, 0, 0})
            oCalc.Footing.X = 0.3 * dOffset : oCalc.Footing.Y = 0.2 * dOffset
            oCalc.Design(False)
            aRatios.AddRange({oCalc.MaxURshearXSlabValue, oCalc.MaxURshearYSlabValue})
        Next
        Assert.Equal(aRatios(0), aRatios(2), 6)
        Assert.Equal(aRatios(1), aRatios(3), 6)
    End Sub

    <Fact>
    Public Sub PierFlushWithEitherEdgeGivesTheSameSlabBendingRatio()
        ' The 0.4 m pier 0.8 m off the centre of the 2.0 m length reaches the edge: no cantilever on that side.
        Dim aRatios As New List(Of Double)
        For Each dX As Double In {0.8, -0.8}
            Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.ULS, {0, 0, 1200000.0, 0, 0, 0})
            oCalc.Footing.X = dX
            oCalc.Design(False)
            aRatios.Add(oCalc.MaxURXSlabValue)
        Next
        Assert.Equal(aRatios(0), aRatios(1), 6)
    End Sub

    <Fact>
    Public Sub PureCompressionOfAnOblongPierGivesItsAxialRatio()
        ' 300 kN on a 0.3 x 0.6 m pier: NRd = 0.18 m2 * 16.7 MPa + 4 * 113 mm2 * 435 MPa = 3203 kN.
        Dim oCalc As ColumnFooting.ColumnFooting = NewFooting(clsLoadCombination.CombinationTypes.ULS, {0, 0, 300000.0, 0, 0, 0}, "", 0.3, 0.6)
        oCalc.Design(False)
        Assert.InRange(oCalc.MaxURXPierValue / (300.0 / 3203.0), 0.98, 1.02)
        Assert.InRange(oCalc.MaxURYPierValue / (300.0 / 3203.0), 0.98, 1.02)
    End Sub

    <Fact>
    Public Sub PickingASoilWithoutTheSoilFileKeepsLaterEditsOfTheDesignParameters()
        Dim oUI = NewStatics()
        Click(Dialog(oUI, "ofrmAddSupport"), "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0))
        Click(Dialog(oUI, "ofrmAddColumnFooting"), "btnOK")
        Snap(oUI, oUI.oModel.GetElement(oUI.DataModel.SupportList(0).Name, "clsSupport"))
        Dim oFooting As clsUIColumnFooting = oUI.DataModel.ColumnFootingList(0)
        oUI.SelectObject(oFooting.TreeNode, False)
        Dim oParameters = Member(oUI, "oColumnFootingDesignParameters")
        Dim sSoils As String = BrimevioFileIO.clsPaths.GetResourcesPath() & "Soils.txt"
        IO.File.Move(sSoils, sSoils & ".away")
        Try
            CType(Member(oParameters, "ComboBox_Soil"), ComboBox).SelectedIndex = clsUIColumnFooting.Soils.Clay
            CType(Member(oParameters, "TextBox_FillHeight"), TextBox).Text = "1.2"
        Finally
            IO.File.Move(sSoils & ".away", sSoils)
        End Try
        Assert.Equal(1.2, oFooting.FillHeight)
    End Sub
End Class
