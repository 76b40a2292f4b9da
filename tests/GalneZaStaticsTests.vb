Imports Xunit
Imports GalneZa
Imports JalmeTra
Imports ZenneVan

Public Class GalneZaStaticsTests
    ' Column (0,0,0)-(0,0,3), beam (0,0,3)-(4,0,3), fixed support at the column base, 10 kN in X at the column top.
    Private Shared Function BuildFrame() As StaticsUI
        ' The frame's members are indexed in drawing order: 0 is the column and 1 is the beam.
        Dim oUI = NewStatics()
        Dim oAddMember = Dialog(oUI, "ofrmAddMember")
        Click(oAddMember, "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0), New clsPoint3D(0, 0, 3))
        Click(oAddMember, "Button_Draw")
        ' The beam starts at the column top (0,0,3), so the two members share that point.
        Snap(oUI, New clsPoint3D(0, 0, 3), New clsPoint3D(4, 0, 3))
        Dim oAddSupport = Dialog(oUI, "ofrmAddSupport")
        Click(oAddSupport, "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0))
        Dim oAddForce = Dialog(oUI, "ofrmAddForceOnMember")
        CType(Member(oAddForce, "TextBox_Fx"), TextBox).Text = "10"
        ' RadioButtonEnd puts the force at the member's end, which is the column top at 3 m. The
        ' saved-model test reads this back as Position 3.0.
        CType(Member(oAddForce, "RadioButtonEnd"), RadioButton).Checked = True
        Click(oAddForce, "Button_OK")
        ' Picking along member 0 puts the force on the column.
        Snap(oUI, MemberLine(oUI, oUI.DataModel.MemberList(0)))
        Return oUI
    End Function

    ' Every member (all have self weight on) carries exactly one self-weight load.
    Private Shared Sub AssertEachMemberHasItsSelfWeight(ByVal oUI As StaticsUI)
        ' Self-weight loads are picked out by type from all the model's loads.
        Dim aSelfWeights = oUI.DataModel.LoadList.OfType(Of clsUISelfWeight)().ToList()
        ' Assert.Single per member makes a missing self weight and a doubled one both fail.
        Assert.All(oUI.DataModel.MemberList, Sub(m) Assert.Single(aSelfWeights, Function(l) l.Member Is m))
    End Sub

    ' Runs oTest with "WI 300x200" added under "I, Welded" by the section picker's "+" (frmAddSection
    ' defaults), then puts the user's steel section file back as it was.
    Private Shared Sub WithWeldedI(ByVal oTest As Action(Of frmSectionDatabase))
        ' The file name is joined by plain concatenation, so the folder string is taken to end
        ' with a separator.
        Dim sFile As String = BrimevioFileIO.clsPaths.GetUserRoamingApplicationDataFolder() & "UserSteelSections.txt"
        ' The file's bytes are kept before the picker adds a section, and are written back in
        ' Finally whatever the test did.
        Dim aKept As Byte() = IO.File.ReadAllBytes(sFile)
        ' The Steel material type decides which section groups the picker lists.
        Dim oPicker As New frmSectionDatabase With {.oLanguage = Language(), .MaterialType = frmSectionDatabase.MaterialTypes.Steel}
        Dim oTimer = WhenShown(Of frmAddSection)(Sub(oAdd)
                                                     CType(Member(oAdd, "ComboBox_SubType"), ComboBox).SelectedIndex = frmAddSection.AvailableSectionSubTypesSteel.WeldedIBeam
                                                     CType(Member(oAdd, "TextBox_SectionName"), TextBox).Text = "WI 300x200"
                                                     Click(oAdd, "btnOK")
                                                 End Sub)
        Try
            ' Show is modeless, so the test thread goes on to press "+" while the picker is open.
            oPicker.Show()
            Click(oPicker, "Button_SectionPlus")
            oTest(oPicker)
        Finally
            oTimer.Dispose()
            oPicker.Close()
            ' The file is restored after the picker closes, so the added section does not stay in
            ' the user's data.
            IO.File.WriteAllBytes(sFile, aKept)
        End Try
    End Sub

    <Fact>
    Public Sub FrameFromAddDialogsGivesHandCalculatedReactionAndMoment()
        Dim oUI = BuildFrame()
        ' Two members confirm that both draws went through before the analysis runs.
        Assert.Equal(2, oUI.DataModel.MemberList.Count)
        ' The selected column is the element whose result and design tabs are checked below.
        oUI.SelectObject(oUI.DataModel.MemberList(0).TreeNode, False)
        Click(oUI, "ToolStripButton_RunAnalysis")
        Assert.True(oUI.oGDIView.ResultsAreValid)
        ' The selected column gets its results and design tabs, each holding its panel.
        Dim oTabs As TabControl = Member(oUI, "TabControl_Element")
        ' More than two tabs means results and design pages were added for the column.
        Assert.True(oTabs.TabPages.Count > 2)
        Assert.All(oTabs.TabPages.Cast(Of TabPage), Sub(p) Assert.Single(p.Controls))

        ' Characteristic SLS: the dead case (load and self weight) with factor 1.
        Dim iComb As Integer = oUI.DesignCode.LoadCombinations.FindIndex(Function(c) c.CombinationType = clsLoadCombination.CombinationTypes.SLSCharacteristic)
        Dim oColumn As clsUIMember = oUI.DataModel.MemberList(0)
        ' Self weight per metre is gravity times section area times density, divided by 1000 to
        ' give the kN/m marked on the line.
        Dim w As Double = 9.81 * oColumn.Section.Area * oColumn.Material.Rho / 1000 ' kN/m
        Dim oSupport As clsSupport = oUI.oModel.GetElement(oUI.DataModel.SupportList(0).Name, "clsSupport")
        Dim aReaction As Double() = oSupport.Reactions(iComb)
        ' Reactions are divided by 1000 to give kN. Index 0, the X reaction, must balance the 10
        ' kN load.
        Assert.Equal(10.0, Math.Abs(aReaction(0)) / 1000, 2)
        ' Index 2 is the vertical reaction: the 3 m column plus the 4 m beam of the same section
        ' and material weigh 7 × w.
        Assert.Equal(7 * w, Math.Abs(aReaction(2)) / 1000, 2)
        ' Index 4 is the moment about Y: 10 kN at 3 m gives 30 kNm, plus the beam's weight 4w
        ' acting at its midpoint 2 m out. With w = 0.5 that is 30 + 4 = 34 kNm.
        Assert.Equal(10 * 3 + w * 4 * 2, Math.Abs(aReaction(4)) / 1000, 2)

        ' The column's moment at its base carries the same 30 kNm + beam self weight.
        Dim oBeam As clsBeam = oUI.oModel.GetElement(oColumn.Name, "clsBeamSteel")
        ' MomentPoints(0) is the first result point, at the column's start node, which is its
        ' base.
        Dim v = oBeam.Results(iComb).MomentPoints(0).Vector
        ' The largest absolute component is taken, so the check holds whichever local axis carries
        ' the bending.
        Dim dMax = Math.Max(Math.Abs(v.i), Math.Max(Math.Abs(v.j), Math.Abs(v.k)))
        Assert.Equal(10 * 3 + w * 4 * 2, dMax / 1000, 2)
    End Sub

    <Fact>
    Public Sub SavedModelOpensInNewStaticsWithItsValues()
        Dim oUI = BuildFrame()
        ' A uniform -2 kN/m on the beam and a footing under the support, drying time 90 days.
        Dim oAddLoad = Dialog(oUI, "ofrmAddContinuousTrapezoidalLoad")
        ' Only the start intensity is typed. The reopened load's end intensity is expected to be
        ' -2 as well, so the load is uniform.
        CType(Member(oAddLoad, "TextBox_FzStart"), TextBox).Text = "-2"
        Click(oAddLoad, "Button_OK")
        Snap(oUI, MemberLine(oUI, oUI.DataModel.MemberList(1)))
        Dim oAddFooting = Dialog(oUI, "ofrmAddColumnFooting")
        Click(oAddFooting, "btnOK")
        ' The footing snap is given a clsDrawSupport that carries only the support's Id.
        Snap(oUI, New clsDrawSupport With {.Id = oUI.DataModel.SupportList(0).Id})
        ' Drying time and pier rebar diameter are set on the data model after the footing exists,
        ' so the save has to carry them.
        oUI.DataModel.ColumnFootingList(0).DryingTime = 90
        oUI.DataModel.ColumnFootingList(0).PierShearRebarDiameter = 10
        oUI.DesignCode.NationalAnnex = DesignCode.NationalAnnexes.Finland
        ' UpdateCodeData applies the national annex change before the file is written.
        oUI.UpdateCodeData()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".brimevio")
        Try
            oUI.SaveFile(sFile)
            ' A second new UI opens the file, so every value checked comes from the file and not
            ' from the first UI's memory.
            Dim oOpened = NewStatics()
            oOpened.OpenFile(sFile)
            Assert.Equal(DesignCode.NationalAnnexes.Finland, oOpened.DesignCode.NationalAnnex)
            With oOpened.DataModel
                Assert.Equal(2, .MemberList.Count)
                ' The node count is compared with the source model rather than with a fixed
                ' number.
                Assert.Equal(oUI.DataModel.NodeList.Count, .NodeList.Count)
                Assert.Equal(3.0, .MemberList(0).Lenght, 6)
                Assert.Equal(4.0, .MemberList(1).Lenght, 6)
                Assert.Equal(oUI.DataModel.MemberList(1).Section.Name, .MemberList(1).Section.Name)
                ' TX and RY are sampled to show the fixed support kept its fixities, and z 0 puts
                ' it at the column base.
                Assert.True(.SupportList(0).TX And .SupportList(0).RY)
                Assert.Equal(0.0, .SupportList(0).Node.z, 6)
                Dim oForce As clsUIForceOnMember = .LoadList.Find(Function(l) TypeOf l Is clsUIForceOnMember)
                Assert.Equal(10.0, oForce.FX, 6)
                ' 3.0 is the column's end, where RadioButtonEnd placed the force.
                Assert.Equal(3.0, oForce.Position, 6)
                Assert.Equal(clsLoad.LoadCoordinateSystems.World, oForce.CoordinateSystem)
                ' Assert.Same requires the reopened load to point at the reopened member object
                ' itself.
                Assert.Same(.MemberList(0), oForce.Member)
                ' Self weights are also continuous trapezoidal loads, so they are excluded to find
                ' the typed load.
                Dim oLine As clsUIContinuousTrapezoidalLoad = .LoadList.Find(Function(l) TypeOf l Is clsUIContinuousTrapezoidalLoad AndAlso Not TypeOf l Is clsUISelfWeight)
                Assert.Equal(-2.0, oLine.ZDirectionEnd, 6)
                Assert.Same(.MemberList(1), oLine.Member)
                ' The footing must link back to the reopened support instance.
                Assert.Same(.SupportList(0), .ColumnFootingList(0).Support)
                Assert.Equal(10.0, .ColumnFootingList(0).PierShearRebarDiameter)
            End With
            ' The footing's drying time reaches the analysis model.
            Dim oFooting = oOpened.oModel.Elements.OfType(Of clsColumnFooting)().Single()
            Assert.Equal(90.0, oFooting.DryingTime)
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub DxfWithTwoLinesImportsTwoMembersOfTheirLengths()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dxf")
        ' There are two LINEs: (0,0,0)-(3000,0,0) and (3000,0,0)-(3000,4000,0). In metres they are
        ' 3 and 4 long and share an end.
        IO.File.WriteAllLines(sFile, {"0", "SECTION", "2", "ENTITIES",
            "0", "LINE", "8", "0", "10", "0", "20", "0", "30", "0", "11", "3000", "21", "0", "31", "0",
            "0", "LINE", "8", "0", "10", "3000", "20", "0", "30", "0", "11", "3000", "21", "4000", "31", "0",
            "0", "ENDSEC", "0", "EOF"})
        Dim oUI = NewStatics()
        ' The import dialog is modal: fill it in (file, millimetres, timber) and press OK once it is up.
        Dim oTimer = WhenShown(Of frmImportModel)(Sub(oForm)
                                                     CType(Member(oForm, "TextBox_File"), TextBox).Text = sFile
                                                     ' Units stay at the dialog's default. The expected 3
                                                     ' and 4 m lengths show that the coordinates are read
                                                     ' as millimetres.
                                                     CType(Member(oForm, "ComboBox_TypeOfMembers"), ComboBox).SelectedIndex = frmAddMember.MemberTypes.Timber
                                                     Click(oForm, "Button_OK")
                                                 End Sub)
        Try
            Click(oUI, "ReadDXFToolStripMenuItem")
            ' Lengths are rounded to six places and sorted, so float noise and import order do not
            ' affect the comparison.
            Dim aLengths As Double() = oUI.DataModel.MemberList.Select(Function(m) CDbl(Math.Round(m.Lenght, 6))).OrderBy(Function(d) d).ToArray()
            Assert.Equal(New Double() {3.0, 4.0}, aLengths)
            Assert.All(oUI.DataModel.MemberList, Sub(m) Assert.Equal(clsMaterial.MaterialTypes.Timber, m.Material.MaterialType))
            ' Imported members must get their self weights just as drawn ones do.
            AssertEachMemberHasItsSelfWeight(oUI)
        Finally
            oTimer.Dispose()
            IO.File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub DeletingAMemberRemovesItsLoadAndTrussJoint()
        Dim oUI = BuildFrame()
        ' Joint at the column top: the beam as chord, the column as vertical.
        Dim oAddJoint = TrussJointDialog(oUI)
        ' In BuildFrame the joint is at the column top, with the beam as chord and the column as
        ' vertical.
        Click(oAddJoint, "ButtonAddJoint")
        Assert.Single(oUI.DataModel.JointList)

        oUI.SelectObject(oUI.DataModel.MemberList(0).TreeNode, False)
        ' Deleting the column must also remove the joint that uses it and the 10 kN force on it.
        ' The beam stays.
        oUI.DeleteSelectedObjects()
        Assert.Single(oUI.DataModel.MemberList)
        Assert.Empty(oUI.DataModel.JointList)
        Assert.Empty(oUI.DataModel.LoadList.OfType(Of clsUIForceOnMember)())
    End Sub

    <Fact>
    Public Sub CopyMoveTranslatesSelectionAndUndoRestoresIt()
        Dim oUI = BuildFrame()
        Dim oBeam As clsUIMember = oUI.DataModel.MemberList(1)
        oUI.SelectObject(oBeam.TreeNode, False)
        ' The dialog takes the current selection as the objects it will copy or move.
        Click(oUI, "CopyMoveToolStripMenuItem")
        Dim oCopyMove As frmCopyMove = Member(oUI, "ofrmCopyMove")
        Assert.True(oCopyMove.Visible)
        Assert.Same(oBeam, oCopyMove.UIObjectsToCopyMove.Single())

        ' Move by two picked points (0, 2, 0 apart): both beam nodes move, the column follows its top.
        Click(oCopyMove, "Button_TranslateMethod1")
        ' Method 1 moves by the difference of two picks: (4,0,3) to (4,2,3) gives (0,2,0).
        Snap(oUI, New clsPoint3D(4, 0, 3), New clsPoint3D(4, 2, 3))
        Assert.Equal(2.0, oBeam.StartNode.y, 6)
        Assert.Equal(2.0, oBeam.EndNode.y, 6)
        ' The column's top is shared with the beam's start, so it moves to (0,2,3) while its base
        ' stays put. Its length becomes √(3² + 2²) = √13 ≈ 3.606.
        Assert.Equal(Math.Sqrt(9 + 4), oUI.DataModel.MemberList(0).Lenght, 6)

        Click(oUI, "UndoToolStripMenuItem")
        ' The beam is read again from the list instead of using oBeam. The selection and the
        ' dialog check below use this object.
        Dim oRestored = oUI.DataModel.MemberList(1)
        Assert.Equal(0.0, oRestored.StartNode.y, 6)
        Assert.Equal(0.0, oRestored.EndNode.y, 6)
        Assert.Equal(3.0, oUI.DataModel.MemberList(0).Lenght, 6)

        ' Copy twice along X: two more beams at x + 5 and x + 10.
        oUI.SelectObject(oRestored.TreeNode, False)
        ' Selecting again must update the list of objects in the already open dialog.
        Assert.Same(oRestored, oCopyMove.UIObjectsToCopyMove.Single())
        CType(Member(oCopyMove, "CheckBoxCopy"), CheckBox).Checked = True
        ' Index 1 is read as two repetitions, so copies are made at +5 and +10.
        CType(Member(oCopyMove, "ComboBoxRepetitons"), ComboBox).SelectedIndex = 1
        CType(Member(oCopyMove, "TranslateMethod3dX"), TextBox).Text = "5"
        CType(Member(oCopyMove, "TranslateMethod3dY"), TextBox).Text = "0"
        ' With Copy ticked, the original stays and two copies are added: 2 + 2 = 4 members.
        Click(oCopyMove, "Button_TranslateMethod3")
        Assert.Equal(4, oUI.DataModel.MemberList.Count)
        ' The second copy starts at the beam's start x 0 + 10 = 10.
        Assert.Equal(10.0, oUI.DataModel.MemberList(3).StartNode.x, 6)
    End Sub

    <Fact>
    Public Sub MirrorOnThreeCollinearPointsLeavesTheSelectionInPlace()
        Dim oUI = BuildFrame()
        Dim oBeam As clsUIMember = oUI.DataModel.MemberList(1)
        oUI.SelectObject(oBeam.TreeNode, False)
        Click(oUI, "CopyMoveToolStripMenuItem")
        Dim oCopyMove As frmCopyMove = Member(oUI, "ofrmCopyMove")
        CType(Member(oCopyMove, "TabControl_Methods"), TabControl).SelectedTab = Member(oCopyMove, "TabPage_Symmetry")
        ' Points on one line span no plane: along the beam with the middle one last, and on a
        ' slanted line through the column top whose unit vectors cross to a rounding-size normal.
        Click(oCopyMove, "Button_SymmetryMethod2")
        ' Three points on the beam's own line (y 0, z 3) span no plane, so nothing may move.
        Snap(oUI, New clsPoint3D(0, 0, 3), New clsPoint3D(4, 0, 3), New clsPoint3D(2, 0, 3))
        Click(oCopyMove, "Button_SymmetryMethod2")
        ' Each point steps (0.2, 0.1, 0.3) from the column top, so all three lie on one line.
        Snap(oUI, New clsPoint3D(0, 0, 3), New clsPoint3D(0.2, 0.1, 3.3), New clsPoint3D(0.4, 0.2, 3.6))
        ' The column is still 3 m long, and the beam's end is still at x 4, y 0.
        Assert.Equal(3.0, oUI.DataModel.MemberList(0).Lenght, 6)
        Assert.Equal(4.0, oBeam.EndNode.x, 6)
        Assert.Equal(0.0, oBeam.EndNode.y, 6)
    End Sub

    <Fact>
    Public Sub MemberEndSnappedToANodeTakesThatNode()
        Dim oUI = BuildFrame()
        Dim oBeam As clsUIMember = oUI.DataModel.MemberList(1)
        ' The beam's start moved onto the column base: it becomes a 5 m brace.
        oUI.szSnapModifyItem = oBeam.Name & ";startnode"
        ' A finished snap request at the origin is queued directly in place of a user pick.
        oUI.oGDIView.FinishedSnapRequests.Add(New PririTix.clsSnapRequest With {.SelectedPoint = New clsPoint3D(0, 0, 0)})
        oUI.SetNewMemberNode()
        ' Assert.Same requires the beam to take the column's own start node, not a new node at the
        ' same point.
        Assert.Same(oUI.DataModel.MemberList(0).StartNode, oBeam.StartNode)
        ' From (0,0,0) to (4,0,3) the length is √(16 + 9) = 5.
        Assert.Equal(5.0, oBeam.Lenght, 6)
    End Sub

    ' Opens the copy/move dialog on its trim tab with the frame's beam (member 2) selected.
    Private Shared Function TrimTabOfTheBeam(ByVal oUI As StaticsUI) As frmCopyMove
        oUI.SelectObject(oUI.DataModel.MemberList(1).TreeNode, False)
        Click(oUI, "CopyMoveToolStripMenuItem")
        Dim oCopyMove As frmCopyMove = Member(oUI, "ofrmCopyMove")
        CType(Member(oCopyMove, "TabControl_Methods"), TabControl).SelectedTab = Member(oCopyMove, "TabPage_Trim")
        Return oCopyMove
    End Function

    <Fact>
    Public Sub TrimSplitsTheBeamAndEachPieceHasItsSelfWeight()
        Dim oUI = BuildFrame()
        Dim oCopyMove As frmCopyMove = TrimTabOfTheBeam(oUI)
        ' Split members at the form's default distance, 1 m from the beam's start.
        Click(oCopyMove, "Button_TrimMethod1")
        Assert.Equal(3, oUI.DataModel.MemberList.Count)
        AssertEachMemberHasItsSelfWeight(oUI)
    End Sub

    <Fact>
    Public Sub TrimByDivisionCutsEachBeamIntoThatManyPieces()
        Dim oUI = BuildFrame()
        Dim oCopyMove As frmCopyMove = TrimTabOfTheBeam(oUI)
        ' Division mode cuts the selection into a given number of equal pieces.
        CType(Member(oCopyMove, "TrimMethod1RBDivision"), RadioButton).Checked = True
        ' One division leaves the 4 m beam whole.
        CType(Member(oCopyMove, "TrimMethod1TextBoxDiv"), TextBox).Text = "1"
        Click(oCopyMove, "Button_TrimMethod1")
        ' One division gives a single piece, so the count stays at two.
        Assert.Equal(2, oUI.DataModel.MemberList.Count)
        ' Ten divisions give ten 0.4 m pieces, though 0.4 added up ten times falls short of 4.
        CType(Member(oCopyMove, "TrimMethod1TextBoxDiv"), TextBox).Text = "10"
        Click(oCopyMove, "Button_TrimMethod1")
        Assert.Equal(11, oUI.DataModel.MemberList.Count)
        ' Skip(1) leaves out the column at index 0. Every other member must be 4 / 10 = 0.4 m.
        Assert.All(oUI.DataModel.MemberList.Skip(1), Sub(m) Assert.Equal(0.4, m.Lenght, 6))
    End Sub

    <Fact>
    Public Sub RemovingAUserSectionLeavesThePickerWorkingAndTheSectionGone()
        NewStatics() ' puts the user section files in place, as the program's start does
        WithWeldedI(Sub(oPicker)
                        Dim oTree As TreeView = Member(oPicker, "TreeView_Sections")
                        ' The group is found by its text among the tree's top-level nodes.
                        Dim oGroup = oTree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "I, Welded")
                        oTree.SelectedNode = oGroup.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "WI 300x200")
                        Click(oPicker, "Button_SectionMinus")
                        ' Refresh forces a repaint with the section gone, before the checks run.
                        oPicker.Refresh()
                        Assert.True(oPicker.Visible)
                        ' The "I, Welded" group is found again by text and must have no child
                        ' nodes left.
                        Assert.Empty(oTree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "I, Welded").Nodes)
                        Assert.Equal("", oPicker.SelectedSection)
                    End Sub)
    End Sub

    <Fact>
    Public Sub WeldedISteelColumnDesignsWithoutTorsionMessages()
        Dim oUI = BuildFrame()
        WithWeldedI(Sub(oPicker)
                        Dim oColumn As clsUIMember = oUI.DataModel.MemberList(0)
                        ' The column's section is set directly to the welded I, which exists only
                        ' while WithWeldedI keeps it in the user file.
                        oColumn.Section = New clsSection(frmSectionDatabase.MaterialTypes.Steel, "I, Welded", "WI 300x200")
                        oUI.SelectObject(oColumn.TreeNode, False)
                        ' No message mentioning torsion may appear while the analysis runs.
                        Assert.Equal(0, MessageBoxesDuring(Sub() Click(oUI, "ToolStripButton_RunAnalysis"), "torsion"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ChangingTheLanguageRetitlesTheTrapezoidalLoadDialog()
        Dim oUI = NewStatics()
        Dim oFinnish As New LanguageDataBase With {.LanguageUI = LanguageDataBase.LanguageSelectionUI.Finnish}
        ' InitializeArray fills the Finnish lines before the UI uses them.
        oFinnish.InitializeArray()
        oUI.oLanguage = oFinnish
        ' UpdateLanguage must retitle dialogs that have already been created.
        oUI.UpdateLanguage()
        Assert.Equal(oFinnish.GiveLine(708), CType(Member(oUI, "ofrmAddContinuousTrapezoidalLoad"), Form).Text)
    End Sub

    <Fact>
    Public Sub DeselectingOneOfTwoMembersShowsTheResultsOfTheOtherOne()
        Dim oUI = BuildFrame()
        Click(oUI, "ToolStripButton_RunAnalysis")
        Dim oColumn As clsUIMember = oUI.DataModel.MemberList(0)
        Dim oBeam As clsUIMember = oUI.DataModel.MemberList(1)
        oUI.SelectObject(oColumn.TreeNode, False)
        ' Passing True adds the beam to the selection, so both members are selected.
        oUI.SelectObject(oBeam.TreeNode, True)
        oUI.SelectObject(oBeam.TreeNode, True) ' deselects the beam, the column stays selected
        Dim oResults As ResultsMember = Member(oUI, "oResultsMember")
        ' The results panel must follow the member that is still selected.
        Assert.Equal(oColumn.Name, oResults.ModelObject.Name)
    End Sub

    <Fact>
    Public Sub LoadMeasuredFromTheMemberEndStartsAtTheEndNode()
        Dim oUI = BuildFrame()
        Dim oAddLoad = Dialog(oUI, "ofrmAddContinuousTrapezoidalLoad")
        CType(Member(oAddLoad, "TextBox_FzStart"), TextBox).Text = "-2"
        Click(oAddLoad, "Button_OK")
        Snap(oUI, MemberLine(oUI, oUI.DataModel.MemberList(1)))
        ' As a saved model gives it: the whole beam, positions measured from its end (4, 0, 3).
        Dim oLine As clsUIContinuousTrapezoidalLoad = oUI.DataModel.LoadList.Find(Function(l) TypeOf l Is clsUIContinuousTrapezoidalLoad AndAlso Not TypeOf l Is clsUISelfWeight)
        ' With Finish, positions are measured from the member's end node.
        oLine.PositionFrom = clsMember.MemberEnds.Finish
        oUI.UpdateModel(False)
        Dim oLoad = oUI.oModel.Elements.OfType(Of clsContinuousTrapezoidalLoad)().Single(Function(l) l.Id = oLine.Id)
        ' The load's start maps to the beam's end at x 4, and its end maps to the start at x 0.
        Assert.Equal(4.0, oLoad.StartNode.x, 6)
        Assert.Equal(0.0, oLoad.EndNode.x, 6)
    End Sub

    ' A 3 m concrete member from the origin to oEnd, fixed at the origin, under its self weight and
    ' 5 kN/m across it, after the analysis.
    Private Shared Function LoadedConcreteCantilever(ByVal oEnd As clsPoint3D) As StaticsUI
        Dim oUI = NewStatics()
        Dim oAddMember = Dialog(oUI, "ofrmAddMember")
        ' Concrete is selected by its enum value used as the item index.
        CType(Member(oAddMember, "ComboBox_MemberType"), ComboBox).SelectedIndex = frmAddMember.MemberTypes.Concrete
        Click(oAddMember, "Button_Draw")
        ' An end of (0,0,3) makes an upright column, and (3,0,0) makes a horizontal beam.
        Snap(oUI, New clsPoint3D(0, 0, 0), oEnd)
        Dim oAddSupport = Dialog(oUI, "ofrmAddSupport")
        Click(oAddSupport, "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0))
        Dim oAddLoad = Dialog(oUI, "ofrmAddContinuousTrapezoidalLoad")
        CType(Member(oAddLoad, "TextBox_FzStart"), TextBox).Text = "-5"
        Click(oAddLoad, "Button_OK")
        Snap(oUI, MemberLine(oUI, oUI.DataModel.MemberList(0)))
        ' The analysis is run so that Results exist for the callers to read.
        Click(oUI, "ToolStripButton_RunAnalysis")
        Return oUI
    End Function

    <Fact>
    Public Sub ConcreteColumnGetsOneShearFactorPerResultPoint()
        Dim oColumn = LoadedConcreteCantilever(New clsPoint3D(0, 0, 3)).oModel.Elements.OfType(Of clsBeamConcrete)().Single()
        ' There must be one shear factor for each moment point of the first result.
        Assert.Equal(oColumn.Results(0).MomentPoints.Count, oColumn.ShearReinforcementFactor.Count)
    End Sub

    <Fact>
    Public Sub ConcreteBeamShearFactorsComeFromTheLargestForcesOfAllResults()
        Dim oUI = LoadedConcreteCantilever(New clsPoint3D(3, 0, 0))
        Dim oBeam = oUI.oModel.Elements.OfType(Of clsBeamConcrete)().Single()
        ' Links at 100 mm may widen where the shear is low. A last result with no forces (a
        ' combination leaving the beam unloaded) changes no point's largest forces, so no factor.
        oBeam.ShearRebarDivision = 100
        ' The rebar distributions are recomputed from every result now held by the beam.
        oUI.CalculateBeamRebarDistributions()
        Dim aFactors = oBeam.ShearReinforcementFactor.ToList()
        ' At least one point must get a factor above 1, where the shear is low enough to widen the
        ' 100 mm links.
        Assert.Contains(aFactors, Function(f) f > 1)
        Dim oUnloaded As New clsBeamResults
        For Each oPoint In oBeam.Results(0).MomentPoints
            ' The unloaded result uses the same positions as the first one, so the points line up.
            oUnloaded.MomentPoints.Add(New clsResultVector(oPoint.Position, New clsVector3D(0, 0, 0)))
            oUnloaded.ForcePoints.Add(New clsResultVector(oPoint.Position, New clsVector3D(0, 0, 0)))
        Next
        oBeam.Results.Add(oUnloaded)
        oUI.CalculateBeamRebarDistributions()
        ' The lists must match in value and order once the zero result is added.
        Assert.Equal(aFactors, oBeam.ShearReinforcementFactor)
    End Sub

    <Fact>
    Public Sub MomentFinderTakesTheMomentClosestToMidspan()
        ' A point load at midspan (triangle, 100 at 0.5) with unevenly spaced result points:
        ' the point at 0.49 is the closest to midspan, the one at 0.6 only the second closest.
        Dim oBeam As New clsBeam With {.StartNode = New clsNode(0, 0, 0), .EndNode = New clsNode(1, 0, 0)}
        Dim oResult As New clsBeamResults
        For Each x In {0.0, 0.1, 0.2, 0.3, 0.49, 0.6, 1.0}
            ' The values follow a triangle peaking at 100 at x 0.5. At 0.49 the value is 100 × (1
            ' − 0.02) = 98, and at 0.6 it is 80.
            oResult.MomentPoints.Add(New clsResultVector(x, New clsVector3D(0, 100 * (1 - 2 * Math.Abs(x - 0.5)), 0)))
        Next
        oBeam.Results.Add(oResult)
        Dim oFinder As New MomentFinder With {.Beam = oBeam}
        ' CalculateDistributions classifies the moment shape of the beam's results.
        oFinder.CalculateDistributions(False)
        Assert.Equal(3, oFinder.MyDistributionTypes(0)) ' 3 = triangle
    End Sub

    <Fact>
    Public Sub UndoAfterTwoNewMembersRemovesOnlyTheSecond()
        Dim oUI = NewStatics()
        Dim oAddMember = Dialog(oUI, "ofrmAddMember")
        Click(oAddMember, "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0), New clsPoint3D(0, 0, 3))
        Click(oAddMember, "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 3), New clsPoint3D(4, 0, 3))
        ' One undo must remove only the 4 m beam, leaving the 3 m column.
        Click(oUI, "UndoToolStripMenuItem")
        Assert.Equal(3.0, oUI.DataModel.MemberList.Single().Lenght, 6)
        ' Redo must bring the beam back, giving two members again.
        Click(oUI, "RedoToolStripMenuItem")
        Assert.Equal(2, oUI.DataModel.MemberList.Count)
    End Sub
End Class
