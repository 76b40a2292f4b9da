Imports System.Reflection
Imports Xunit
Imports GalneZa
Imports JalmeTra
Imports ZenneVan

' Edits in the statics tab's Properties panels and add dialogs, as a user makes them.
Public Class GalneZaPropertiesTests
    ' Beam (0,0,0)-(4,0,0) with a fixed support drawn at each end, named "Left" and "Right" in the dialog.
    Private Shared Function BeamOnTwoSupports() As StaticsUI
        Dim oUI = NewStatics()
        Dim oAddMember = Dialog(oUI, "ofrmAddMember")
        ' Button_Draw arms a pick, and the next two snapped points become the ends of member 0,
        ' which is 4 m long along x.
        Click(oAddMember, "Button_Draw")
        Snap(oUI, New clsPoint3D(0, 0, 0), New clsPoint3D(4, 0, 0))
        Dim oAddSupport = Dialog(oUI, "ofrmAddSupport")
        ' Each anonymous pair keeps a typed name next to the x of the end it is drawn at. The name
        ' box is filled before Draw is pressed, so Left is created first and Right second, in list
        ' order.
        For Each oEnd In {New With {.Name = "Left", .X = 0.0}, New With {.Name = "Right", .X = 4.0}}
            CType(Member(oAddSupport, "TextBox_Name"), TextBox).Text = oEnd.Name
            Click(oAddSupport, "Button_Draw")
            Snap(oUI, New clsPoint3D(oEnd.X, 0, 0))
        Next
        Return oUI
    End Function

    ' BeamOnTwoSupports with a 3 m post of eType drawn up from the beam's right end: member 2 in the
    ' truss joint dialog's lists, the beam member 1.
    Private Shared Function BeamAndPost(Optional ByVal eType As frmAddMember.MemberTypes = frmAddMember.MemberTypes.Steel) As StaticsUI
        Dim oUI = BeamOnTwoSupports()
        Dim oAddMember = Dialog(oUI, "ofrmAddMember")
        ' SelectedIndex is set straight from the enum value, so the combo's item order is taken to
        ' follow MemberTypes.
        CType(Member(oAddMember, "ComboBox_MemberType"), ComboBox).SelectedIndex = eType
        Click(oAddMember, "Button_Draw")
        ' The start point (4,0,0) lands on the beam's right end, so the post stands on that point.
        ' Its top is 3 m up in z.
        Snap(oUI, New clsPoint3D(4, 0, 0), New clsPoint3D(4, 0, 3))
        Return oUI
    End Function

    ' Selects all of aObjects as ctrl-clicks in the tree do and returns the Properties panel shown.
    Private Shared Function SelectAll(ByVal oUI As StaticsUI, ByVal aObjects As IEnumerable(Of clsUIObject)) As Control
        For Each oObject In aObjects
            ' The first object replaces the selection (False) and each later one is added to it
            ' (True). First() enumerates aObjects again on every pass, so the sequence must yield
            ' the same first object each time.
            oUI.SelectObject(oObject.TreeNode, oObject IsNot aObjects.First())
        Next
        ' The panel is read as the first control of the Properties tab page once the last
        ' selection has set it.
        Return CType(Member(oUI, "TabPage_Properties"), TabPage).Controls(0)
    End Function

    ' Focus leaving a box, as a tab through it does.
    Private Shared Sub LeaveBox(ByVal oBox As Control)
        ' OnLeave is protected, so it is reached by reflection. Invoking it raises Leave as a tab
        ' would, without the form needing real focus.
        GetType(Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oBox, {EventArgs.Empty})
        ' DoEvents runs queued window messages, so work posted by the leave handling is done
        ' before the caller asserts.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub DrawnSupportsKeepTheTypedNames()
        Dim oUI = BeamOnTwoSupports()
        ' Names are compared in list order, so the supports must appear in the order they were
        ' drawn.
        Assert.Equal({"Left", "Right"}, oUI.DataModel.SupportList.Select(Function(s) s.Name))
    End Sub

    <Fact>
    Public Sub TickingOneReleaseBoxOfTwoSupportsKeepsTheirOtherFixities()
        Dim oUI = BeamOnTwoSupports()
        ' Both supports are selected together, which must bring up the shared support panel.
        Dim oPanel = SelectAll(oUI, oUI.DataModel.SupportList)
        Assert.IsType(Of PropertiesSupport)(oPanel)
        ' Only the UX box is ticked. Afterwards each support must still have all six fixities set
        ' (TX, TY, TZ, RX, RY, RZ), so the boxes left alone are not written onto either support.
        CType(Member(oPanel, "CheckBox_UX"), CheckBox).Checked = True
        Assert.All(oUI.DataModel.SupportList, Sub(s) Assert.True(s.TX And s.TY And s.TZ And s.RX And s.RY And s.RZ))
    End Sub

    <Fact>
    Public Sub TabbingThroughBlankForceBoxesKeepsEachSelectedLoadsValues()
        Dim oUI = BeamOnTwoSupports()
        Dim oAddForce = Dialog(oUI, "ofrmAddForceOnMember")
        ' Two midspan forces on the beam are added in this order, Fx -5 and then Fx -7.
        For Each dFx In {-5.0, -7.0}
            CType(Member(oAddForce, "TextBox_Fx"), TextBox).Text = dFx.ToString()
            CType(Member(oAddForce, "RadioButtonMid"), RadioButton).Checked = True
            Click(oAddForce, "Button_OK")
            ' The force is placed by picking along member 0, the beam.
            Snap(oUI, MemberLine(oUI, oUI.DataModel.MemberList(0)))
        Next
        Dim aLoads = oUI.DataModel.LoadList.OfType(Of clsUIForceOnMember)().ToList()
        Dim oPanel = SelectAll(oUI, aLoads)
        Assert.IsType(Of PropertiesForceOnMember)(oPanel)
        ' With two loads selected, the Name and Fx boxes show no common value. Leaving them blank
        ' must not write an empty name or a zero force into either load.
        For Each sBox In {"TextBox_Name", "TextBox_Fx"}
            LeaveBox(Member(oPanel, sBox))
        Next
        ' The FX values are read in LoadList order, which is the order the forces were added.
        Assert.Equal({-5.0, -7.0}, aLoads.Select(Function(l) l.FX))
        Assert.DoesNotContain(aLoads, Function(l) l.Name = "")
    End Sub

    <Fact>
    Public Sub FootingNarrowerThanItsPierIsRefused()
        Dim oUI = BeamOnTwoSupports()
        Dim oAddFooting = Dialog(oUI, "ofrmAddColumnFooting")
        ' A 0.1 wide footing is narrower than its pier. Pressing OK must show exactly one message
        ' box.
        CType(Member(oAddFooting, "TextBox_Width"), TextBox).Text = "0.1"
        Assert.Equal(1, MessageBoxesDuring(Sub() Click(oAddFooting, "btnOK")))
        ' No snap request means the dialog never went on to ask for a support to be picked.
        Assert.Empty(oUI.oGDIView.SnapRequests)
    End Sub

    <Fact>
    Public Sub FootingNarrowedInThePanelBelowItsPierIsRefusedWithAMessage()
        Dim oUI = BeamOnTwoSupports()
        ' The default footing is accepted, then placed by snapping to the first support, which is
        ' looked up in the analysis model by its name and the type "clsSupport".
        Click(Dialog(oUI, "ofrmAddColumnFooting"), "btnOK")
        Snap(oUI, oUI.oModel.GetElement(oUI.DataModel.SupportList(0).Name, "clsSupport"))
        Dim oFooting = oUI.DataModel.ColumnFootingList(0)
        ' The width is kept before the edit, so the check can show it was left unchanged.
        Dim dWidth As Double = oFooting.Width
        Dim oBox As TextBox = Member(SelectAll(oUI, {oFooting}), "TextBox_Width")
        oBox.Text = "0.1"
        ' The refusal comes when focus leaves the box, not while typing: one message box is shown,
        ' and Width keeps its earlier value.
        Assert.Equal(1, MessageBoxesDuring(Sub() LeaveBox(oBox)))
        Assert.Equal(dWidth, oFooting.Width)
    End Sub

    <Fact>
    Public Sub DrawingAMemberKeepsTheChordPickedInTheTrussJointDialog()
        Dim oUI = BeamAndPost()
        ' Joint at the post foot: the post as chord, the beam as vertical.
        Dim oAddJoint = TrussJointDialog(oUI)
        ' A member drawn while the dialog is open refreshes its lists.
        Click(Dialog(oUI, "ofrmAddMember"), "Button_Draw")
        ' The new member starts at the post's top (4,0,3) and runs 4 m along x.
        Snap(oUI, New clsPoint3D(4, 0, 3), New clsPoint3D(8, 0, 3))
        Click(oAddJoint, "ButtonAddJoint")
        ' The chord must still be the post (MemberList(1)) after the lists are refreshed with the
        ' third member.
        Assert.Same(oUI.DataModel.MemberList(1), oUI.DataModel.JointList.OfType(Of clsUITrussJoint)().Single().Chord)
    End Sub

    <Fact>
    Public Sub TrussJointDialogShownAgainListsOnlyTheMembersLeft()
        Dim oUI = BeamAndPost()
        ' The menu item shows the dialog that the UI holds in ofrmAddTrussJoint. The same instance
        ' is used again when the item is clicked later.
        Click(oUI, "AddTrussJointToolStripMenuItem")
        Dim oAddJoint As Form = Member(oUI, "ofrmAddTrussJoint")
        ' Index 2 is a valid pick only while the chord list holds at least three entries, which it
        ' does with both the beam and the post present.
        CType(Member(oAddJoint, "ComboBoxchord"), ComboBox).SelectedIndex = 2
        ' The dialog is hidden, not closed, so showing it again reuses this form and its old
        ' items.
        oAddJoint.Hide()
        ' The post is deleted while the dialog is hidden, then the dialog is shown again.
        oUI.SelectObject(oUI.DataModel.MemberList(1).TreeNode, False)
        ' Deleting the selected post leaves only the beam in the model.
        oUI.DeleteSelectedObjects()
        Click(oUI, "AddTrussJointToolStripMenuItem")
        ' The chord list must be rebuilt when the dialog is shown, dropping from three entries to
        ' two.
        Assert.Equal(2, CType(Member(oAddJoint, "ComboBoxchord"), ComboBox).Items.Count)
    End Sub

    <Fact>
    Public Sub TrussJointWithATimberChordIsRefusedAndTheProgramGoesOn()
        ' Only the post is timber. The beam keeps BeamOnTwoSupports' default member type.
        Dim oUI = BeamAndPost(frmAddMember.MemberTypes.Timber)
        ' The timber post as chord, the steel beam as vertical.
        Dim oAddJoint = TrussJointDialog(oUI)
        ' The click must refuse the joint without an exception escaping, so the test reaches the
        ' check that no joint exists.
        Click(oAddJoint, "ButtonAddJoint")
        Assert.Empty(oUI.DataModel.JointList)
    End Sub

    <Fact>
    Public Sub DxfOffsetWithADecimalCommaMovesTheImportedMemberByThatMuch()
        ' A unique temp name keeps repeated or parallel runs from sharing a file.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dxf")
        ' This is a minimal DXF: one ENTITIES section with one LINE on layer "0". Group codes
        ' 10/20/30 give its start (0,0,0) and 11/21/31 give its end (3000,0,0).
        IO.File.WriteAllLines(sFile, {"0", "SECTION", "2", "ENTITIES",
            "0", "LINE", "8", "0", "10", "0", "20", "0", "30", "0", "11", "3000", "21", "0", "31", "0",
            "0", "ENDSEC", "0", "EOF"})
        Dim oUI = NewStatics()
        ' The import dialog is modal: fill it in (file, x offset 1,5 m) and press OK once it is up.
        Dim oTimer = WhenShown(Of frmImportModel)(Sub(oForm)
                                                     CType(Member(oForm, "TextBox_File"), TextBox).Text = sFile
                                                     ' "1,5" is written with a decimal comma and must be
                                                     ' read as 1.5 m along x.
                                                     CType(Member(oForm, "TextBox_x"), TextBox).Text = "1,5"
                                                     Click(oForm, "Button_OK")
                                                 End Sub)
        Try
            Click(oUI, "ReadDXFToolStripMenuItem")
            Dim oMember = oUI.DataModel.MemberList.Single()
            ' 3000 read as millimetres gives a 3 m line. Offset by 1.5, its ends land at x 1.5 and
            ' 1.5 + 3 = 4.5, checked to six decimals.
            Assert.Equal(1.5, oMember.StartNode.x, 6)
            Assert.Equal(4.5, oMember.EndNode.x, 6)
        Finally
            ' The timer is disposed and the file deleted even when an assert fails.
            oTimer.Dispose()
            IO.File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub OneUndoAfterANameEnteredInThePanelBringsTheOldNameBack()
        Dim oUI = BeamOnTwoSupports()
        ' The Properties panel's name box is "TextBoxName", unlike the add dialogs'
        ' "TextBox_Name".
        Dim oBox As TextBox = Member(SelectAll(oUI, {oUI.DataModel.SupportList(0)}), "TextBoxName")
        oBox.Text = "Pinned"
        ' OnKeyDown with Enter commits the typed name as a keypress would. It is called by
        ' reflection because it is protected.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oBox, {New KeyEventArgs(Keys.Enter)})
        ' A single undo must restore "Left", so committing the name has to be recorded as one undo
        ' step.
        Click(oUI, "UndoToolStripMenuItem")
        Assert.Equal({"Left", "Right"}, oUI.DataModel.SupportList.Select(Function(s) s.Name))
    End Sub
End Class
