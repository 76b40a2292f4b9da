Imports Xunit
Imports GalneZa
Imports JalmeTra
Imports ZenneVan

''' <summary>
''' UI tests that build a small analysed frame with the same add dialogs and snaps a user makes,
''' then check what the design tabs, the report tool, the standalone truss joint module and several
''' parameter panels show and keep. AnalysedFrame is the shared starting point, and every test that
''' needs a model builds its own StaticsUI. Where a modal window opens, a WhenShown callback is
''' registered before the click, and the callback reads the window and closes it. Expected ratios
''' come from designing the same model element directly, then formatting the result as the tab does.
''' </summary>
Public Class GalneZaDesignTests
    ' A steel column (0,0,0)-(0,0,3) on a fixed support with a column footing, a timber beam
    ' (0,0,3)-(3,0,3) and a concrete beam (0,0,3)-(0,3,3), 10 kN in X at the column top; analysed.
    ' oColumnSection, when given, is the column's section as the dialog's Select button sets it.
    Private Shared Function AnalysedFrame(Optional ByVal oColumnSection As clsSection = Nothing) As StaticsUI
        Dim oUI = NewStatics()
        Dim oAddMember = Dialog(oUI, "ofrmAddMember")
        ' Set before any Draw click, so it is in place when the column, the first member, is
        ' drawn.
        If oColumnSection IsNot Nothing Then CType(oAddMember, frmAddMember).SelectedSection = oColumnSection
        Dim oType As ComboBox = Member(oAddMember, "ComboBox_MemberType")
        Dim aEnds As clsPoint3D() = {New clsPoint3D(0, 0, 0), New clsPoint3D(3, 0, 3), New clsPoint3D(0, 3, 3)}
        ' iType is both the member-type index and the index into aEnds. For 0 the combo box is
        ' left as the dialog opens, and 1 and 2 switch it before the timber and concrete beams are
        ' drawn.
        For iType As Integer = 0 To 2
            If iType > 0 Then oType.SelectedIndex = iType
            Click(oAddMember, "Button_Draw")
            ' The column runs from the origin up to (0,0,3). Both beams start at that top point
            ' and end at aEnds(1) or aEnds(2), so all three members meet there.
            If iType = 0 Then Snap(oUI, aEnds(0), New clsPoint3D(0, 0, 3)) Else Snap(oUI, New clsPoint3D(0, 0, 3), aEnds(iType))
        Next
        Dim oAddSupport = Dialog(oUI, "ofrmAddSupport")
        Click(oAddSupport, "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0))
        Dim oAddFooting = Dialog(oUI, "ofrmAddColumnFooting")
        Click(oAddFooting, "btnOK")
        ' The footing is snapped onto the model element of the first support, which is looked up
        ' by that support's name and the clsSupport type.
        Snap(oUI, oUI.oModel.GetElement(oUI.DataModel.SupportList(0).Name, "clsSupport"))
        Dim oAddForce = Dialog(oUI, "ofrmAddForceOnMember")
        CType(Member(oAddForce, "TextBox_Fx"), TextBox).Text = "10"
        ' RadioButtonEnd puts the 10 kN force at the member's end. The column was drawn upward
        ' from the origin, so its end is the top.
        CType(Member(oAddForce, "RadioButtonEnd"), RadioButton).Checked = True
        Click(oAddForce, "Button_OK")
        Snap(oUI, MemberLine(oUI, oUI.DataModel.MemberList(0)))
        Click(oUI, "ToolStripButton_RunAnalysis")
        ' Every test built on this frame needs valid results, so a failed analysis stops here and
        ' not in a later assertion.
        Assert.True(oUI.ResultsAreValid)
        Return oUI
    End Function

    ' What the design tab shows as the highest ratio, e.g. "87 %".
    Private Shared Function ShownRatio(ByVal oControl As Control) As String
        ' Find searches the nested controls, and the first match is taken.
        Return oControl.Controls.Find("Label_MaxRatio", True)(0).Text
    End Function

    Private Shared Function Percent(ByVal dUR As Double) As String
        ' Rounds to a whole percent, for example 0.874 gives "87 %", so callers compare strings
        ' that match only to that rounding.
        Return String.Format("{0:0}", 100 * dUR) & " %"
    End Function

    ' The Reports button opens the modal report tool: oRead reads it once it is up, then it is closed.
    Private Shared Sub OpenReportTool(ByVal oUI As StaticsUI, ByVal oRead As Action(Of frmReportTool))
        ' Registered before the click because the click on the modal tool returns only once the
        ' window is closed.
        Dim oTimer = WhenShown(Of frmReportTool)(Sub(oTool)
                                                    oRead(oTool)
                                                    oTool.Close()
                                                End Sub)
        Try
            Click(oUI, "ToolStripButton_Report")
        Finally
            ' Disposed in Finally, so the watcher is stopped even when the click throws.
            oTimer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DesignTabsOfSelectedElementsShowTheirRatios()
        Dim oUI = AnalysedFrame()
        ' GetTempPath ends with a separator, as FoundationTests checks, so plain concatenation
        ' gives a fresh report folder inside it.
        Dim sFolder As String = BrimevioFileIO.clsPaths.GetTempPath & Guid.NewGuid.ToString

        ' Steel column.
        Dim oUISteel As clsUIMember = oUI.DataModel.MemberList(0)
        ' Selecting the tree node is what fills the steel design tab. An enabled ratio group is
        ' the opposite of what WithoutLicenceTheRatioGroupStaysDisabled expects.
        oUI.SelectObject(oUISteel.TreeNode, False)
        Dim oSteelControl As SteelMemberDesignControl = Member(oUI, "oSteelMemberDesignControl")
        Assert.True(CType(oSteelControl.Controls.Find("GroupBox_Ratio", True)(0), GroupBox).Enabled)
        ' An independent SteelMember over the same analysed element gives the expected ratio.
        ' oUIMember, oModel and LDB are set before Design so it sees the same settings and model
        ' as the tab.
        Dim oSteel As New Steel.SteelMember(oUI.oModel.GetElement(oUISteel.Name, "clsBeamSteel"), oUI.DesignCode, sFolder)
        oSteel.oUIMember = oUISteel
        oSteel.oModel = oUI.oModel
        oSteel.LDB = oUI.oLDBSteel
        oSteel.Design(False)
        Assert.True(oSteel.UR > 0)
        ' The comparison goes through Percent, so it holds only to the whole percent shown, not to
        ' full precision.
        Assert.Equal(Percent(oSteel.UR), ShownRatio(oSteelControl))

        ' Timber beam.
        Dim oUITimber As clsUIMember = oUI.DataModel.MemberList(1)
        oUI.SelectObject(oUITimber.TreeNode, False)
        Dim oTimberControl As TimberMemberDesignControl = Member(oUI, "oTimberMemberDesignControl")
        Dim oTimber As New Timber.TimberMember(oUI.oModel.GetElement(oUITimber.Name, "clsBeamTimber"), oUI.DesignCode, sFolder)
        oTimber.oUIMember = oUITimber
        oTimber.oModel = oUI.oModel
        oTimber.LDB = oUI.oLDBTimber
        oTimber.Design(False)
        Assert.True(oTimber.UR > 0)
        Assert.Equal(Percent(oTimber.UR), ShownRatio(oTimberControl))

        ' Concrete beam.
        Dim oUIConcrete As clsUIMember = oUI.DataModel.MemberList(2)
        oUI.SelectObject(oUIConcrete.TreeNode, False)
        Dim oConcreteControl As ConcreteMemberDesignControl = Member(oUI, "oConcreteMemberDesignControl")
        Dim oConcrete As New concrete.ConcreteMember(oUI.oModel.GetElement(oUIConcrete.Name, "clsBeamConcrete"), oUI.DesignCode, sFolder)
        oConcrete.oUIMember = oUIConcrete
        oConcrete.oModel = oUI.oModel
        oConcrete.LDB = oUI.oLDBConcrete
        oConcrete.Design(False)
        Assert.True(oConcrete.UR > 0)
        Assert.Equal(Percent(oConcrete.UR), ShownRatio(oConcreteControl))

        ' Column footing.
        Dim oUIFooting As clsUIColumnFooting = oUI.DataModel.ColumnFootingList(0)
        oUI.SelectObject(oUIFooting.TreeNode, False)
        ' The footing gets both its own and the concrete language database, and no oUIMember or
        ' oModel is set for it before Design.
        Dim oFooting As New ColumnFooting.ColumnFooting(oUI.oModel.GetElement(oUIFooting.Name, "clsColumnFooting"), oUI.DesignCode, sFolder)
        oFooting.LDB = oUI.oLDBFooting
        oFooting.LDBConcrete = oUI.oLDBConcrete
        oFooting.Design(False)
        Assert.True(oFooting.UR > 0)
        Assert.Equal(Percent(oFooting.UR), ShownRatio(oUI.oColumnFootingDesignControl))
    End Sub

    <Fact>
    Public Sub WithoutLicenceTheRatioGroupStaysDisabled()
        Dim oUI = AnalysedFrame()
        ' Cleared before the column is selected, so the tab is filled in the unlicensed state.
        oUI.License = False
        oUI.SelectObject(oUI.DataModel.MemberList(0).TreeNode, False)
        Assert.False(CType(oUI.oSteelMemberDesignControl.Controls.Find("GroupBox_Ratio", True)(0), GroupBox).Enabled)
    End Sub

    <Fact>
    Public Sub ReportToolWritesSummaryAndMaterialListOfTheMembers()
        Dim oUI = AnalysedFrame()
        ' aRatios maps each report entry's key to its Ratio. aMisplaced collects pages outside the
        ' report folder and image links with no file beside their page, so one Assert.Empty
        ' reports every such case together.
        Dim sSummary As String = Nothing, sMaterials As String = Nothing, aRatios As New Dictionary(Of String, Double)
        Dim aPages As New List(Of String), aMisplaced As New List(Of String)
        OpenReportTool(oUI, Sub(oTool)
                                sSummary = IO.File.ReadAllText(oTool.SummaryReportFile)
                                sMaterials = IO.File.ReadAllText(oTool.MaterialListFile)
                                ' ReportFiles is read as a non-generic IDictionary, so Key, Value
                                ' and Ratio are late bound.
                                For Each oPair In CType(Member(oTool, "ReportFiles"), IDictionary)
                                    aRatios.Add(oPair.Key, oPair.Value.Ratio)
                                Next
                                ' Each page should lie in the report folder and find the graphs it links beside it.
                                aPages.AddRange({oTool.SummaryReportFile, oTool.MaterialListFile, oTool.DetailedReportFile, oTool.SimpleReportFile})
                                aPages.AddRange(oTool.StaticsReportFiles.Values)
                                For Each sPage In aPages
                                    If IO.Path.GetDirectoryName(sPage) <> oTool.ReportFolder Then aMisplaced.Add(sPage)
                                    ' The pattern captures only single-quoted src values with no
                                    ' slash, that is, images expected next to the page. Other link
                                    ' forms are not checked.
                                    For Each oLink As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(sPage), "<img src='([^'/]+)'")
                                        If Not IO.File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(sPage), oLink.Groups(1).Value)) Then aMisplaced.Add(oLink.Value)
                                    Next
                                Next
                            End Sub)
        Assert.NotNull(sSummary)
        For Each oUIMember As clsUIMember In oUI.DataModel.MemberList
            Assert.Contains(oUIMember.Name, sSummary)
            Assert.Contains(oUIMember.Name, aRatios.Keys)
            ' The summary must show each member's ratio to two decimals, the same value the report
            ' tool holds for it.
            Assert.Contains(String.Format("{0:0.00}", aRatios(oUIMember.Name)), sSummary)
            Assert.Contains(oUIMember.Material.Name, sMaterials)
        Next
        Assert.Contains(oUI.DataModel.ColumnFootingList(0).Name, sSummary)
        ' Four fixed pages plus one statics page for each member and footing: 4 + 3 + 1 = 8 for
        ' this frame.
        Assert.Equal(4 + oUI.DataModel.MemberList.Count + oUI.DataModel.ColumnFootingList.Count, aPages.Count)
        Assert.Empty(aMisplaced)
        ' The footing, 3 x 2 x 0.4 m with a 0.6 x 0.6 x 0.6 m pier of C25/30 (2500 kg/m3): 2.616 m3, 6540 kg.
        Assert.Contains("<td>6540</td>", sMaterials)
    End Sub

    <Fact>
    Public Sub RhsColumnDesignsAndTheReportToolOpens()
        Dim oUI As StaticsUI = Nothing, oColumn As clsUIMember = Nothing, sReport As String = Nothing
        ' A check that knows no cold-formed hollow section warns in a message box: count and answer them.
        Dim nBoxes As Integer = MessageBoxesDuring(Sub()
                                                       oUI = AnalysedFrame(New clsSection(frmSectionDatabase.MaterialTypes.Steel, "Ruukki Rectangular Hollow Sections", "RHS 150x100x5", ""))
                                                       oColumn = oUI.DataModel.MemberList(0)
                                                       ' The design tab designs the selected column.
                                                       oUI.SelectObject(oColumn.TreeNode, False)
                                                       ' The report tool opens with the column's report, which classifies the RHS walls.
                                                       OpenReportTool(oUI, Sub(oTool) sReport = IO.File.ReadAllText(CType(Member(oTool, "ReportFiles"), IDictionary)(oColumn.Name).ReportPath))
                                                   End Sub)
        Assert.Equal("RHS 150x100x5", oColumn.Section.Name)
        Assert.Contains(oUI.oLDBSteel.GiveLine(256), sReport)
        Assert.Equal(0, nBoxes)
    End Sub

    <Fact>
    Public Sub TrussJointModuleCalculatesSavesAndOpensTheSameJoint()
        ' As frmMain.CreateNewTrussJoint builds the module.
        Dim oHost As New Form With {.Width = 1200, .Height = 800}
        ' NewModule is called twice. Clearing the host's controls first makes the second module
        ' replace the first, so OpenFile works on a fresh form and not on the one that saved.
        Dim NewModule = Function() As DesignModule
                            Dim oModule As New DesignModule
                            oModule.oLanguage = Language()
                            oModule.oMainform = oHost
                            oModule.DesignCode = New DesignCode
                            oModule.DesignUI = New TrussJointDesignForm
                            oModule.License = True
                            oHost.Controls.Clear()
                            oHost.Controls.Add(oModule)
                            oModule.Dock = DockStyle.Fill
                            ' Lets pending window messages run, so the docked module is set up
                            ' before its joint is read.
                            Application.DoEvents()
                            Return oModule
                        End Function
        oHost.Show()
        Dim oFirst = NewModule()
        Dim oForm As TrussJointDesignForm = oFirst.DesignUI
        ' The default joint already has a positive ratio before any input.
        Assert.True(oForm.oJoint.UR > 0)

        ' A gap of 30 mm and a 5 mm weld change the joint; the ratio follows.
        CType(Member(oForm, "TextBoxGap"), TextBox).Text = "30"
        CType(Member(oForm, "TextBoxWelda"), TextBox).Text = "5"
        ' Read after DoEvents, so dUR and dURWeld belong to the edited gap and weld.
        Application.DoEvents()
        Dim dUR As Double = oForm.oJoint.UR
        Dim dURWeld As Double = oForm.oJoint.URWeld1

        ' A unique temp name with the module's extension. It is deleted in Finally whether or not
        ' the round trip succeeds.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".brimevio")
        Try
            oForm.SaveFile(sFile)
            Dim oSecond = NewModule()
            Dim oOpened As TrussJointDesignForm = oSecond.DesignUI
            oOpened.OpenFile(sFile)
            ' The opened joint must give back the typed 30 and 5, the chord section and both
            ' ratios to six decimals, so a reload recalculates to the same result.
            Assert.Equal(30.0, oOpened.oJoint.g, 6)
            Assert.Equal(5.0, oOpened.oJoint.a, 6)
            Assert.Equal(oForm.oJoint.Chord.Section.Name, oOpened.oJoint.Chord.Section.Name)
            Assert.Equal(dUR, oOpened.oJoint.UR, 6)
            Assert.Equal(dURWeld, oOpened.oJoint.URWeld1, 6)

            ' The toolbar's Report button shows the joint's report file in a modal window.
            Dim sReport As String = Nothing
            ' Registered before the click, since the report window is modal and the click returns
            ' only after it closes.
            Dim oTimer = WhenShown(Of DesignModuleReport)(Sub(oOpen)
                                                             sReport = oOpen.oReportControl.HTMLFile
                                                             oOpen.Close()
                                                         End Sub)
            Click(oSecond, "ToolStripButton_Report")
            oTimer.Dispose()
            Assert.True(IO.File.Exists(sReport))
            Assert.Contains(oOpened.oJoint.Name, IO.File.ReadAllText(sReport))
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ' The standalone truss joint module as frmMain.CreateNewTrussJoint builds it, shown in a host window.
    Private Shared Function NewTrussJointForm() As TrussJointDesignForm
        ' A single module per test, so the host is not cleared as it is in
        ' TrussJointModuleCalculatesSavesAndOpensTheSameJoint.
        Dim oHost As New Form With {.Width = 1200, .Height = 800}
        Dim oModule As New DesignModule With {.oLanguage = Language(), .oMainform = oHost, .DesignCode = New DesignCode, .DesignUI = New TrussJointDesignForm, .License = True}
        oHost.Controls.Add(oModule)
        oModule.Dock = DockStyle.Fill
        oHost.Show()
        Application.DoEvents()
        Return oModule.DesignUI
    End Function

    <Fact>
    Public Sub ShowingAMemberAfterAnotherKeepsItsManualBucklingLength()
        Dim oUI = AnalysedFrame()
        ' A second steel column (3,0,0)-(3,0,3).
        Dim oAddMember = Dialog(oUI, "ofrmAddMember")
        CType(Member(oAddMember, "ComboBox_MemberType"), ComboBox).SelectedIndex = frmAddMember.MemberTypes.Steel
        Click(oAddMember, "Button_Draw")
        Snap(oUI, New clsPoint3D(3, 0, 0), New clsPoint3D(3, 0, 3))
        ' MemberList(3) is the new column, drawn after the three members from AnalysedFrame.
        Dim oFirst As clsUIMember = oUI.DataModel.MemberList(0), oSecond As clsUIMember = oUI.DataModel.MemberList(3)
        Dim oStability = Member(oUI, "oSteelMemberStabilityParameters")
        ' The first column gets a manual Y length of 3 m, the second the factor 0.7.
        oUI.SelectObject(oFirst.TreeNode, False)
        CType(Member(oStability, "CheckBox_ManY"), CheckBox).Checked = True
        CType(Member(oStability, "TextBox_ManLenghtY"), TextBox).Text = "3"
        oUI.SelectObject(oSecond.TreeNode, False)
        CType(Member(oStability, "BYLenghtN07"), RadioButton).Checked = True
        oUI.SelectObject(oFirst.TreeNode, False)
        Assert.True(oFirst.UseManualBucklingLenghtY)
        Assert.Equal(3.0, oFirst.ManualBucklingLenghtY, 6)
    End Sub

    <Fact>
    Public Sub TickingManualLateralBucklingWithAnEmptyLengthBox()
        Dim oUI = AnalysedFrame()
        Dim oColumn As clsUIMember = oUI.DataModel.MemberList(0)
        oUI.SelectObject(oColumn.TreeNode, False)
        Dim oLTB = Member(oUI, "oSteelMemberLateralBucklingParameters")
        Dim oManual As CheckBox = Member(oLTB, "CheckBox_ManLTBUpper")
        oManual.Checked = True
        CType(Member(oLTB, "LTBUManual"), TextBox).Text = ""
        ' Unticking and ticking again with an empty length box must leave the manual option on for
        ' the column.
        oManual.Checked = False
        oManual.Checked = True
        Assert.True(oColumn.UseManualLTBUpper)
    End Sub

    <Fact>
    Public Sub RebarMaterialsAreListedOnceAfterShowingTheBeamAgain()
        Dim oUI = AnalysedFrame()
        Dim oBeam As clsUIMember = oUI.DataModel.MemberList(2)
        ' Showing the beam, another member, then the beam again fills the parameter panel twice.
        ' The rebar list must not keep the first fill's entries.
        oUI.SelectObject(oBeam.TreeNode, False)
        oUI.SelectObject(oUI.DataModel.MemberList(0).TreeNode, False)
        oUI.SelectObject(oBeam.TreeNode, False)
        Dim oRebar As ComboBox = Member(Member(oUI, "oConcreteMemberDesignParameters"), "ComboBox_RebarMaterial")
        ' The expected count is the number of available rebar materials, so any duplicate entry
        ' pushes the item count above it.
        Assert.Equal(clsMaterial.GetAvailableMaterials(clsMaterial.MaterialTypes.Rebar).Length, oRebar.Items.Count)
    End Sub

    <Fact>
    Public Sub OverlapWithAnEmptyOverlapFieldIsStillAnOverlap()
        Dim oForm = NewTrussJointForm()
        ' The overlap box is emptied before the overlap option is chosen, and the test still
        ' expects g below zero afterwards.
        CType(Member(oForm, "TextBoxOverlap"), TextBox).Text = ""
        CType(Member(oForm, "RadioButtonOverlap"), RadioButton).Checked = True
        Assert.True(oForm.oJoint.g < 0)
    End Sub

    <Fact>
    Public Sub TrussJointResultsNameTheVerticals()
        Dim oForm = NewTrussJointForm()
        ' Both labels read the same language line, followed by 3 and 4.
        Assert.Equal(oForm.oLanguage.GiveLine(743) & " 3", CType(Member(oForm, "LabelDiagonal3"), Label).Text)
        Assert.Equal(oForm.oLanguage.GiveLine(743) & " 4", CType(Member(oForm, "LabelDiagonal4"), Label).Text)
    End Sub

    <Fact>
    Public Sub FootingRebarMaterialsAreListedOnceAfterShowingTheFootingAgain()
        Dim oUI = AnalysedFrame()
        Dim oFooting As clsUIColumnFooting = oUI.DataModel.ColumnFootingList(0)
        oUI.SelectObject(oFooting.TreeNode, False)
        oUI.SelectObject(oUI.DataModel.MemberList(0).TreeNode, False)
        oUI.SelectObject(oFooting.TreeNode, False)
        Dim oRebar As ComboBox = Member(Member(oUI, "oColumnFootingDesignParameters"), "ComboBox_RebarMaterial")
        ' Counted against MaterialTypes.Reinforcing, not the Rebar type used for the concrete
        ' beam's list.
        Assert.Equal(clsMaterial.GetAvailableMaterials(clsMaterial.MaterialTypes.Reinforcing).Length, oRebar.Items.Count)
    End Sub

    ' The report tool's member grid under Finnish headers: Simple or Full on the All row ticks that box on
    ' each beam and clears its other one.
    <Fact>
    Public Sub SimpleOrFullOnTheAllRowClearsTheOtherBoxOfEachBeamInFinnish()
        Dim oUI = NewStatics()
        oUI.oLanguage = New LanguageDataBase With {.LanguageUI = LanguageDataBase.LanguageSelectionUI.Finnish}
        ' The language array is initialised before Format, so the grid is built under Finnish
        ' headers.
        oUI.oLanguage.InitializeArray()
        Dim oTable As New ReportTable With {.oUIControl = oUI, .License = True}
        oTable.Format()
        ' Row 0 is the All row and row 1 is beam B1.
        oTable.AddBeam("All", 0)
        oTable.AddBeam("B1", 0.5)
        Dim oGrid As DataGridView = Member(oTable, "DataGridView_Beams")
        ' Columns are found by name, not by header text, so these lookups hold whatever the
        ' language.
        Dim iSimple As Integer = oGrid.Columns("Column_Simple").Index, iFull As Integer = oGrid.Columns("Column_Full").Index
        ' Ticking a box raises CellContentClick as a click on it does.
        Dim Tick = Sub(iColumn As Integer, iRow As Integer) GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oGrid, {New DataGridViewCellEventArgs(iColumn, iRow)})
        ' B1 starts with Full ticked. Simple on All must move it to Simple, and Full on All moves
        ' it back, clearing the other box each time.
        Tick(iFull, 1)
        Tick(iSimple, 0)
        Assert.True(CBool(oGrid.Item(iSimple, 1).Value))
        Assert.False(CBool(oGrid.Item(iFull, 1).Value))
        Tick(iFull, 0)
        Assert.False(CBool(oGrid.Item(iSimple, 1).Value))
        Assert.True(CBool(oGrid.Item(iFull, 1).Value))
    End Sub
End Class
