Imports Xunit
Imports ZenneVan
Imports JalmeTra

Public Class JalmeTraTests
    ''' <summary>
    ''' E is the Young's modulus given to every test beam, and Iy is the second moment that the
    ''' deflection formulas below divide by. With these values 3·E·Iy = 3 · 2.1e11 · 2e-5 = 1.26e7
    ''' N·m².
    ''' </summary>
    Private Const E As Double = 210000000000.0
    Private Const Iy As Double = 0.00002
    Private Const Iz As Double = 0.000002

    ' Design code with the annex's load cases, and one UI load per given case so that
    ' RefreshLoadCombinations sees those cases in use.
    Private Shared Function NewCode(eAnnex As DesignCode.NationalAnnexes, eClass As DesignCode.ReliabilityClasses, ParamArray aCaseIndex() As Integer) As DesignCode
        ' RefreshCases has to run before the loop indexes LoadCases, and the loads have to be in
        ' LoadList before RefreshLoadCombinations, or the given cases would not count as used.
        Dim oCode As New DesignCode With {.oLanguage = New LanguageDataBase(), .NationalAnnex = eAnnex, .ReliabilityClass = eClass}
        oCode.RefreshCases()
        oCode.LoadList = New List(Of clsUILoad)
        For Each i In aCaseIndex
            oCode.LoadList.Add(New clsUIForceOnMember With {.LoadCase = oCode.LoadCases(i)})
        Next
        oCode.RefreshLoadCombinations()
        Return oCode
    End Function

    Private Shared Function NewModel() As clsModel
        ' Every test model gets these same three vectors, so GravityVector and
        ' VerticalBarFlangeDirection, which AddBeam reads, are the same in every test.
        Return New clsModel(New clsVector3D(0.0, 0.0, -1.0, False), New clsVector3D(1.0, 0.0, 0.0, False), New clsVector3D(1.0, 2.0, -1.0, True))
    End Function

    ' A beam between two new nodes, with local axes and 29 calculation points as StaticsUI sets them.
    Private Shared Function AddBeam(oModel As clsModel, x0 As Double, y0 As Double, L As Double) As clsBeam
        ' Both nodes lie at z = 0, so each beam runs horizontally along global X and the tests' Z
        ' loads act across it.
        Dim n1 As New clsNode(x0, y0, 0), n2 As New clsNode(x0 + L, y0, 0)
        oModel.AddElement(n1) : oModel.AddElement(n2)
        Dim oBeam As New clsBeam With {.StartNode = n1, .EndNode = n2}
        oBeam.Section = New clsSection With {.Area = 0.003, .Iy = Iy, .Iz = Iz, .It = 0.0000001}
        oBeam.Material = New clsMaterial With {.E = E, .G = 81000000000.0}
        ' The local x axis runs from start to end, and GetSpaceBase supplies the two remaining
        ' axes from it, the model's gravity vector and its flange direction.
        Dim oX As New clsVector3D(oBeam.StartPoint, oBeam.EndPoint, True)
        Dim aBase() As clsVector3D = clsMatrixTools.GetSpaceBase(oX, oModel.GravityVector, oModel.VerticalBarFlangeDirection, 0)
        oBeam.SpaceBase = {oX, aBase(0), aBase(1)}
        ' The points sit L/28 apart, so index 14 is mid-span and index 28 is the end node. For L =
        ' 6 the spacing is about 0.214 m and index 14 falls at 3 m, which the uniform-load test
        ' relies on.
        For i As Integer = 0 To 28
            oBeam.CalculationPointDistances.Add(L / 28 * i)
        Next
        oModel.AddElement(oBeam)
        Return oBeam
    End Function

    ''' <summary>
    ''' As the tests read results, DOF 2 is the Z translation and DOF 4 is the moment about Y;
    ''' passing 0 to 5 fixes all six.
    ''' </summary>
    Private Shared Function AddSupport(oModel As clsModel, oNode As clsNode, ParamArray aFixed() As Integer) As clsSupport
        Dim oSupport As New clsSupport With {.TargetNode = oNode}
        For Each i In aFixed
            oSupport.SetDofFixed(i, True)
        Next
        oModel.AddElement(oSupport)
        Return oSupport
    End Function

    Private Shared Function AddTipLoad(oModel As clsModel, oNode As clsNode, P As Double) As clsNodalLoad
        ' The force points in -Z with magnitude P and carries no nodal moment. Case number 1 is
        ' the case NewCode receives as index 0, and its factors are the ones the assertions check.
        Dim oLoad As New clsNodalLoad(New clsVector3D(0, 0, -P, False), New clsVector3D(0, 0, 0, False))
        oLoad.TargetNode = oNode
        oLoad.LoadCaseNr = 1
        oModel.AddElement(oLoad)
        Return oLoad
    End Function

    <Fact>
    Public Sub CantileverGivesPL3Over3EIReactionAndMomentTimesUlsFactor()
        Dim oCode = NewCode(DesignCode.NationalAnnexes.General, DesignCode.ReliabilityClasses.RC2, 0)
        Dim oModel = NewModel()
        Dim L As Double = 4, P As Double = 10000
        Dim oBeam = AddBeam(oModel, 0, 0, L)
        Dim oSupport = AddSupport(oModel, oBeam.StartNode, 0, 1, 2, 3, 4, 5)
        AddTipLoad(oModel, oBeam.EndNode, P)

        ' An empty string from RunLinearAnalysis is taken as a run without an error message.
        Assert.Equal("", oCode.RunLinearAnalysis(oModel, False))
        Assert.Equal(clsLoadCombination.CombinationTypes.ULS, oCode.LoadCombinations(0).CombinationType)
        ' 1.35 is the ULS factor for this permanent case under the general annex at RC2. The
        ' Finland RC3 test gets 1.485 = 1.35 · 1.1.
        Dim f As Double = 1.35
        ' Tip deflection: 1.35 · 10000 · 4³ / 1.26e7 = 0.0685714 m downward, checked to 9
        ' decimals.
        Assert.Equal(-f * P * L ^ 3 / (3 * E * Iy), oBeam.EndNode.GetDofDeformation(2, 0), 9)
        ' Vertical reaction 1.35 · 10000 = 13500 N; the fixed-end moment below is 13500 · 4 =
        ' 54000 N·m. Abs keeps the check independent of the sign convention for moments.
        Assert.Equal(f * P, oSupport.GetReactionForce(2, 0), 6)
        Assert.Equal(f * P * L, Math.Abs(oSupport.GetReactionForce(4, 0)), 6)
        ' Moment point 0 lies at the start node, where the clamp is, so the member result must
        ' match the support moment.
        Assert.Equal(f * P * L, Math.Abs(oBeam.Results(0).MomentPoints(0).Vector.j), 6)
        ' the characteristic SLS combination carries factor 1
        Dim nSls = oCode.LoadCombinations.FindIndex(Function(c) c.CombinationType = clsLoadCombination.CombinationTypes.SLSCharacteristic)
        ' The combination is found by type, not by position, so the test does not depend on where
        ' the characteristic SLS combination sits in the list.
        Assert.Equal(P, oSupport.GetReactionForce(2, nSls), 6)
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub UniformLoadGivesQL2Over8AtMidSpan(bFixedEndsWithMomentReleases As Boolean)
        Dim oCode = NewCode(DesignCode.NationalAnnexes.General, DesignCode.ReliabilityClasses.RC2, 0)
        Dim oModel = NewModel()
        Dim L As Double = 6, q As Double = 2000
        Dim oBeam = AddBeam(oModel, 0, 0, L)
        ' Both layouts are simply supported in bending. Fixed ends with the last two DOFs released
        ' at both beam ends give pinned ends. The other layout leaves DOF 0 free at the end node
        ' so the beam is not held axially at both ends.
        If bFixedEndsWithMomentReleases Then
            AddSupport(oModel, oBeam.StartNode, 0, 1, 2, 3, 4, 5)
            AddSupport(oModel, oBeam.EndNode, 0, 1, 2, 3, 4, 5)
            oBeam.StartRelease = New clsRelease(False, False, False, False, True, True)
            oBeam.EndRelease = New clsRelease(False, False, False, False, True, True)
        Else
            AddSupport(oModel, oBeam.StartNode, 0, 1, 2, 3)
            AddSupport(oModel, oBeam.EndNode, 1, 2, 3)
        End If
        ' Equal start and end values make the trapezoid uniform. Because the coordinate system is
        ' World, -q acts in global -Z.
        Dim oLoad As New clsContinuousTrapezoidalLoad With {.TargetMember = oBeam, .ZLoadStart = -q, .ZLoadEnd = -q, .LoadCaseNr = 1}
        oLoad.CoordinateSystem = clsLoad.LoadCoordinateSystems.World
        oModel.AddElement(oLoad)

        Assert.Equal("", oCode.RunLinearAnalysis(oModel, False))
        Dim oMoments = oBeam.Results(0).MomentPoints
        ' At point 14 (3 m): 1.35 · 2000 · 6² / 8 = 12150 N·m, checked to 4 decimals.
        Assert.Equal(1.35 * q * L ^ 2 / 8, Math.Abs(oMoments(14).Vector.j), 4)
        ' Both layouts must give zero moment at the pinned ends, points 0 and 28.
        Assert.Equal(0.0, oMoments(0).Vector.j, 4)
        Assert.Equal(0.0, oMoments(28).Vector.j, 4)
    End Sub

    <Fact>
    Public Sub TwoSeparateStructuresBothGetResults()
        Dim oCode = NewCode(DesignCode.NationalAnnexes.General, DesignCode.ReliabilityClasses.RC2, 0)
        Dim oModel = NewModel()
        Dim oBeams As New List(Of clsBeam)
        ' The beams at y = 0 and y = 10 share no node, so the model holds two unconnected
        ' structures and both must be solved.
        For Each y As Double In {0.0, 10.0}
            Dim oBeam = AddBeam(oModel, 0, y, 3)
            AddSupport(oModel, oBeam.StartNode, 0, 1, 2, 3, 4, 5)
            AddTipLoad(oModel, oBeam.EndNode, 5000)
            oBeams.Add(oBeam)
        Next
        Assert.Equal("", oCode.RunLinearAnalysis(oModel, False))
        For Each oBeam In oBeams
            ' For L = 3, L³ = 27, so each tip deflects by 1.35 · 5000 · 27 / 1.26e7 ≈ 0.014464 m.
            Assert.Equal(-1.35 * 5000 * 27 / (3 * E * Iy), oBeam.EndNode.GetDofDeformation(2, 0), 9)
        Next
    End Sub

    ' A support built on a node is drawn there: its marker and the four sides of its symbol.
    <Fact>
    Public Sub SupportBuiltOnANodeIsDrawnAtTheNode()
        Dim oSupport As New clsSupport(New clsNode(2, 3, 4), "Support 1", New clsRelease(clsRelease.ReleaseType.Fixed))
        Dim aObjects() As clsGDIDrawObject = Nothing
        ' aObjects starts as Nothing and is filled by the call; the count returned is five.
        Assert.Equal(5, oSupport.AddGDIDrawObjects(aObjects, 0))
        Dim oMarker As clsPoint3D = aObjects(0).Points(0)
        Assert.Equal({2.0, 3.0, 4.0}, {oMarker.x, oMarker.y, oMarker.z})
    End Sub

    <Fact>
    Public Sub MissingSectionTakesTypeAndShapeFromTheDefaultSection()
        Dim szReplacedBy As String = ""
        ' "CHS 1x1" is not in the database, so the constructor falls back to a default section and
        ' writes its type and name, joined by "; ", into szReplacedBy.
        Dim oSection As New clsSection(frmSectionDatabase.MaterialTypes.Steel, "Circular Hollow Sections", "CHS 1x1", szReplacedBy)
        Dim oDefault As New clsSection(frmSectionDatabase.MaterialTypes.Steel, "IPE", "IPE 200")
        Assert.Equal("IPE; IPE 200", szReplacedBy)
        Assert.Equal(oDefault.SectionType, oSection.SectionType)
        Assert.Equal(oDefault.Shape.Segments.Count, oSection.Shape.Segments.Count)
    End Sub

    <Fact>
    Public Sub RebuildingACopiedConcreteMembersBarsLeavesTheOriginalsBars()
        Dim oMember As New clsUIConcreteMember With {.TreeNode = New clsUITreeNodeMember}
        oMember.Section = New clsSection(frmSectionDatabase.MaterialTypes.Concrete, "Rectangular", "300x500")
        oMember.UpdateRebarTable()
        ' ToArray takes a snapshot, so aBefore stays fixed even if the original's list changes
        ' later.
        Dim aBefore() As Double = oMember.MainRebarDiameters.ToArray()
        ' Changing the clone and rebuilding its bar table must leave the original's list equal to
        ' the snapshot. That can only hold if the clone does not share that list with the
        ' original.
        Dim oCopy As clsUIConcreteMember = oMember.Clone()
        oCopy.BottomCornerDiameter = 25
        oCopy.UpdateRebarTable()
        Assert.Equal(aBefore, oMember.MainRebarDiameters)
    End Sub

    <Fact>
    Public Sub RebuildingACopiedFootingsBarsLeavesTheOriginalsBars()
        Dim oFooting As New clsUIColumnFooting With {.TreeNode = New clsUITreeNodeColumnFooting}
        oFooting.UpdateRebarTable()
        Dim aBefore() As Double = oFooting.SlabXRebarY.ToArray()
        ' The same check as for concrete members, here with a width change on the copy's footing
        ' slab.
        Dim oCopy As clsUIColumnFooting = oFooting.Clone()
        oCopy.Width = 2.4
        oCopy.UpdateRebarTable()
        Assert.Equal(aBefore, oFooting.SlabXRebarY)
    End Sub

    <Fact>
    Public Sub RefreshLoadCombinationsBuildsEurocodeFactorsForPermanentAndImposed()
        ' Finland, RC3: KFI = 1.1; dead load and imposed load category A (psi 0.7 / 0.5 / 0.3)
        Dim oCode = NewCode(DesignCode.NationalAnnexes.Finland, DesignCode.ReliabilityClasses.RC3, 0, 1)
        Assert.Equal({True, True}, oCode.LoadsInUse.Take(2).ToArray())
        Assert.DoesNotContain(True, oCode.LoadsInUse.Skip(2))
        ' type names as frmCombinations shows them (ToString of an enum with aliases)
        Dim aExpected As Object(,) = {{"ULS", 1.485, 0.0}, {"ULS", 1.265, 1.65}, {"ULS", 0.9, 1.65}, {"SLSCharacteristic", 1.0, 1.0}, {"SLSFrequent", 1.0, 0.5}, {"SLSQuasiPermanent", 1.0, 0.3}, {"Characteristic", 1.0, 0.0}, {"Characteristic", 0.0, 1.0}}
        Assert.Equal(aExpected.GetLength(0), oCode.LoadCombinations.Count)
        For i As Integer = 0 To aExpected.GetLength(0) - 1
            Dim oComb = oCode.LoadCombinations(i)
            Assert.Equal(i + 1, oComb.Nr)
            Assert.Equal(aExpected(i, 0), oComb.CombinationType.ToString)
            ' Every combination lists a factor for every load case, and unused cases stay at 0.
            Assert.Equal(oCode.LoadCases.Count, oComb.LoadCaseFactors.Count)
            Assert.Equal(CDbl(aExpected(i, 1)), oComb.LoadCaseFactors(0).Factor, 9)
            Assert.Equal(CDbl(aExpected(i, 2)), oComb.LoadCaseFactors(1).Factor, 9)
            Assert.Equal(oCode.LoadCases(1).Nr, oComb.LoadCaseFactors(1).LoadCaseNr)
            Assert.All(oComb.LoadCaseFactors.Skip(2), Sub(x) Assert.Equal(0.0, x.Factor))
        Next
        ' Leading case 0 marks the combinations without a leading variable case: permanent-only
        ' ULS and quasi-permanent SLS. The imposed case leads with number 2.
        Assert.Equal({0, 2, 2, 2, 2, 0, 1, 2}, oCode.LoadCombinations.Select(Function(c) c.LeadingCaseNr).ToArray())
        Assert.Equal("Finland", oCode.NationalAnnex.ToString)
    End Sub

    ''' <summary>
    ''' The lower-case key "re" finds S355's Re parameter, so the lookup does not depend on case.
    ''' </summary>
    <Fact>
    Public Sub MaterialParameterDescriptionIsItsText()
        ' Materials.txt describes S355's Re as "Yield strength".
        Assert.Equal("Yield strength", New clsMaterial(clsMaterial.MaterialTypes.Steel, "S355").GetDescriptionValue("re"))
    End Sub
End Class

' Section and material dialogs.
Public Class JalmeTraSectionFormTests
    ' A new name that begins an existing one ("Tube 10" beside "Tube 100") is a new section.
    <Fact>
    Public Sub AddSectionSavesANameThatPrefixesAnExistingOne()
        Dim sFile As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(sFile, {"[User Circular Hollow Sections]", "Tube 100 = 1,2"})
        Using oForm As New frmAddSection
            ' The False result goes with "Tube 10" being written as a new entry, which the next
            ' assertion checks, rather than being mistaken for the existing "Tube 100".
            Assert.False(oForm.WriteSectiontoFile(sFile, "User Circular Hollow Sections", "Tube 10", "Tube 10 = 3,4"))
        End Using
        Assert.Contains("Tube 10 = 3,4", IO.File.ReadAllLines(sFile))
    End Sub

    ' A cold-formed RHS added with the dialog is read back with its plastic modulus.
    <Fact>
    Public Sub AddedColdFormedRhsHasItsFullPlasticModulus()
        WithUserSteelSection(frmAddSection.AvailableSectionSubTypesSteel.ColdformedRHS, "RHS 300x200x5",
            Sub()
                ' The text boxes give millimetres. With h 0.3, w 0.2 and t 0.005 m: 0.2 · 0.09 −
                ' 0.19 · 0.29² = 0.018 − 0.015979 = 0.002021, and dividing by 4 gives 0.00050525
                ' m³.
                Dim oSection As New clsSection(frmSectionDatabase.MaterialTypes.Steel, "RHS, ColdFormed", "RHS 300x200x5", "")
                ' Wpl,y = (w h^2 - (w - 2t)(h - 2t)^2) / 4 = 5.0525e-4 m3 for the wall's straight parts.
                Assert.Equal(0.00050525, oSection.WplY, 9)
            End Sub, "TextBox_RHS_h", "300", "TextBox_RHS_w", "200", "TextBox_RHS_r", "5", "TextBox_RHS_tw", "5")
    End Sub
End Class
