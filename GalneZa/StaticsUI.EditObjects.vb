' Holds the model-editing actions of the statics control: re-attaching a member end to a snapped
' point, building a combined design report, generating self-weight loads, deleting selected
' objects with their dependants, and translating objects from two snapped points. Snap-driven
' actions read the points from the tail of oGDIView.FinishedSnapRequests, then reset the snap
' state and finish through UpdateModel or TransformObjects. Methods that change the model call
' SaveUndoModel before their first change so the edit can be undone. Deletion and self-weight
' refresh first collect ids and then remove them through DataModel, so the lists being scanned are
' not changed while they are enumerated.
Imports ZenneVan
Imports JalmeTra
Imports PririTix
Imports Steel
Imports concrete
Imports Timber
Imports BrimevioFileIO
Imports System.IO

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Reattaches one end of an existing member to the point picked by the last snap, reusing a
    ''' node already at that point or creating a new one there.
    ''' </summary>
    Public Sub SetNewMemberNode()
        EndSnap()
        Dim StartNode As clsUINode

        Dim oSnapList As List(Of clsSnapRequest)
        Dim oPoint As clsPoint3D

        ' Only the last finished snap request is read, so the list must hold at least one entry;
        ' an empty list throws on the index.
        oSnapList = oGDIView.FinishedSnapRequests
        oPoint = oSnapList(oSnapList.Count - 1).SelectedPoint
        StartNode = GetNodeWithPoint(oPoint)
        If StartNode Is Nothing Then
            '   Item is not a node
            StartNode = CreateNode(oPoint)
        End If
        ' szSnapModifyItem carries "memberName;end", for example "M3;EndNode"; the part before the
        ' semicolon picks the member and the part after picks which end to move, compared
        ' case-insensitively.
        Dim szTextSplit() As String = szSnapModifyItem.Split(";")
        Dim szMemberNode As String = szTextSplit(0)
        Dim szNode As String = szTextSplit(1)
        ' The undo snapshot is taken after a node may already have been created by CreateNode, so
        ' that node is part of the saved state.
        SaveUndoModel()
        Dim oTreeNode_Members As TreeNode
        Dim oTreeNode As clsUITreeNodeMember
        ' The member tree nodes hang under the project explorer entry keyed by memberNode; the
        ' first child whose object name matches is changed and the search stops.
        oTreeNode_Members = TreeView_ProjectExplorer.Nodes(memberNode)
        For Each oTreeNode In oTreeNode_Members.Nodes
            With oTreeNode
                If oTreeNode.UIObject.Name = szMemberNode Then
                    ' An end text other than "startnode" or "endnode" matches no case, so the
                    ' member is left as it was while the view is still reset and refreshed.
                    Select Case szNode.ToLower
                        Case "startnode"
                            oTreeNode.UIObject.StartNode = StartNode
                        Case "endnode"
                            oTreeNode.UIObject.EndNode = StartNode
                    End Select
                    Exit For
                End If
            End With
        Next
        ' Clears the used snap requests and returns the viewer to object selection so the next
        ' click selects instead of snapping.
        oGDIView.ResetSnapRequests()
        UpdateModel(False)
        oGDIView.ViewerState = View3D.ViewerStates.ObjectSelect
        oGDIView.Refresh()
    End Sub

    Private Sub tabcontrolView_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oTab As TabControl = sender
        ' Only the model tab needs a repaint when the tab control is clicked; other tabs are
        ' ignored.
        Select Case oTab.SelectedTab.Name
            Case "TabPage_Model"
                oGDIView.Refresh()
        End Select
    End Sub

    Private Sub ToolStripComboBox_LoadCombinations_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    ''' <summary>
    ''' Designs every concrete, steel and timber beam in oModel.Elements, then joins each member's
    ''' HTML report into one file shown in a report window.
    ''' </summary>
    Private Sub DetailedDesignReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oListOfMembers As New ArrayList
        Dim oObject = Nothing
        ' Elements of any other type are left out of the report; if none of the three beam types
        ' is present the method returns before a progress bar is shown.
        For Each oObject In oModel.Elements
            Select Case True
                Case TypeOf oObject Is clsBeamConcrete
                    oListOfMembers.Add(oObject)
                Case TypeOf oObject Is clsBeamSteel
                    oListOfMembers.Add(oObject)
                Case TypeOf oObject Is clsBeamTimber
                    oListOfMembers.Add(oObject)
            End Select
        Next
        If oListOfMembers.Count = 0 Then
            Return
        End If
        Dim oProgressbar As New frmProgressBar
        oMainForm.AddOwnedForm(oProgressbar)
        oProgressbar.MinValue = 0
        ' The bar's range is the number of beams, and it advances by one per beam whatever its
        ' material.
        oProgressbar.MaxValue = oListOfMembers.Count
        oProgressbar.Show()
        Dim iProgress As Integer = 0

        '   Where will the final document be stored
        Dim sOutputReportLocation = clsPaths.GetTempPath
        Dim oListOfOutputHTMLs As List(Of String)
        oListOfOutputHTMLs = New List(Of String)
        ' Each run gets its own folder name from a new GUID appended to the temp path, so repeated
        ' reports do not mix files; the same location is passed to every member designer.
        sOutputReportLocation += System.Guid.NewGuid.ToString
        '   Design the member
        Application.DoEvents()
        ' The three blocks are parallel: each wraps the beam in its material designer with the
        ' current DesignCode, the matching UI member looked up by Id, the analysis model and the
        ' material library, designs it with reporting on, and records the report file it produced.
        For i = 0 To (oListOfMembers.Count - 1)
            If TypeOf (oListOfMembers.Item(i)) Is clsBeamSteel Then
                Dim oMember As clsBeamSteel
                oMember = oListOfMembers(i)
                Dim oSteelMember As New Steel.SteelMember(oMember, DesignCode, sOutputReportLocation)
                oSteelMember.oUIMember = DataModel.getMemberWithId(oMember.Id)
                oSteelMember.oModel = oModel
                oSteelMember.LDB = oLDBSteel
                oSteelMember.Design(True)
                oListOfOutputHTMLs.Add(oSteelMember.ReportPath)
            End If
            If TypeOf (oListOfMembers.Item(i)) Is clsBeamConcrete Then
                Dim oMember As clsBeamConcrete
                oMember = oListOfMembers(i)
                Dim oConcreteMember As New concrete.ConcreteMember(oMember, DesignCode, sOutputReportLocation)
                oConcreteMember.oUIMember = DataModel.getMemberWithId(oMember.Id)
                oConcreteMember.oModel = oModel
                oConcreteMember.LDB = oLDBConcrete
                oConcreteMember.Design(True)
                oListOfOutputHTMLs.Add(oConcreteMember.ReportPath)
            End If
            If TypeOf (oListOfMembers.Item(i)) Is clsBeamTimber Then
                Dim oMember As clsBeamTimber
                oMember = oListOfMembers(i)
                Dim oTimberMember As New Timber.TimberMember(oMember, DesignCode, sOutputReportLocation)
                oTimberMember.oUIMember = DataModel.getMemberWithId(oMember.Id)
                oTimberMember.oModel = oModel
                oTimberMember.LDB = oLDBTimber
                oTimberMember.Design(True)
                oListOfOutputHTMLs.Add(oTimberMember.ReportPath)
            End If
            iProgress += 1
            oProgressbar.CurrentValue = iProgress
            Application.DoEvents()
        Next

        ' The combined file gets a second GUID as its name inside the output location, with a
        ' backslash added when the location does not already end in one.
        Dim sReportName = sOutputReportLocation
        If sReportName.EndsWith("\") = False Then
            sReportName += "\"
        End If
        sReportName += System.Guid.NewGuid.ToString
        sReportName += ".html"
        ' Opens the combined document; the per-member reports are then appended raw, so any html
        ' or body tags they contain end up inside this outer body.
        Using oStreamReader As New StreamWriter(sReportName)
            oStreamReader.WriteLine("<html>")
            oStreamReader.WriteLine("<body>")
        End Using

        For Each sReport In oListOfOutputHTMLs
            Dim sText As String = ""
            Using oStreamReader As New StreamReader(sReport)
                sText = oStreamReader.ReadToEnd
            End Using

            ' Appending in a separate writer per report keeps only one report's text in memory at
            ' a time.
            Using oStreamWriter As New StreamWriter(sReportName, True)
                oStreamWriter.Write(sText)
            End Using
            Application.DoEvents()
        Next

        ' Closes the outer body and html tags after all member reports have been appended.
        Using oStreamReader As New StreamWriter(sReportName, True)
            oStreamReader.WriteLine("</body>")
            oStreamReader.WriteLine("</html>")
        End Using
        oProgressbar.Close()
        oProgressbar = Nothing
        ' The report window is modal, so the method returns only after the user closes it.
        Dim ofrmReportView As New frmReport
        ofrmReportView.HTMLFile = sReportName
        ofrmReportView.ShowDialog()
    End Sub

    ''' <summary>
    ''' Marks every member to receive a self-weight load on the next UpdateSelfWeights call.
    ''' </summary>
    Private Sub AddSelfWeightFlagsToAllmembers()
        For Each oMember In DataModel.MemberList
            oMember.AddSelfWeights = True
        Next
    End Sub

    ''' <summary>
    ''' Clears the self-weight flag on every member; existing self-weight loads stay until
    ''' UpdateSelfWeights or RemoveSelfWeights runs.
    ''' </summary>
    Private Sub RemoveSelfWeightFlagsToAllmembers()
        For Each oMember In DataModel.MemberList
            oMember.AddSelfWeights = False
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the self-weight loads from scratch: all existing self-weight loads are removed
    ''' first, so repeated calls do not stack duplicate loads, then one uniform load is added per
    ''' flagged member.
    ''' </summary>
    Public Sub UpdateSelfWeights()
        RemoveSelfWeights()
        Dim dAccelerationX, dAccelerationY, dAccelerationZ As Double
        dAccelerationX = 0
        dAccelerationY = 0
        ' Gravity acts along negative Z only; the unit direction is scaled by 9.81 below.
        dAccelerationZ = -1
        Dim dGravity As Double
        dGravity = 9.81

        dAccelerationX *= dGravity
        dAccelerationY *= dGravity
        dAccelerationZ *= dGravity

        For Each oMember In DataModel.MemberList
            If oMember.AddSelfWeights Then
                Dim oNode As New clsUITreeNodeContinuousTrapezoidalLoad
                Dim oLoad As New clsUISelfWeight

                Dim dArea = oMember.Section.Area
                Dim drho = oMember.Material.Rho

                ' Load intensity is acceleration times section area times density divided by 1000;
                ' with area 0.01 and Rho 7850 the Z value is -9.81 × 0.01 × 7850 / 1000 =
                ' -0.770085, while X and Y are 0.
                oLoad.XDirectionStart = dAccelerationX * dArea * drho / 1000
                oLoad.YDirectionStart = dAccelerationY * dArea * drho / 1000
                oLoad.ZDirectionStart = dAccelerationZ * dArea * drho / 1000
                ' End values equal the start values, so the trapezoidal load is uniform along the
                ' member.
                oLoad.XDirectionEnd = dAccelerationX * dArea * drho / 1000
                oLoad.YDirectionEnd = dAccelerationY * dArea * drho / 1000
                oLoad.ZDirectionEnd = dAccelerationZ * dArea * drho / 1000

                ' The load and its tree node point at each other so selection in the tree can
                ' reach the load object.
                oLoad.TreeNode = oNode
                oLoad.Name = GetNextName(oLoad)
                oLoad.Member = oMember
                ' Self weights are always put into the first load case of the design code.
                oLoad.LoadCase = DesignCode.GetLoadCases(0)
                oNode.Text = oLoad.Name
                oNode.UIObject = oLoad
                oNode.ImageKey = "SelfWeight_24.png"
                oNode.SelectedImageKey = "SelfWeight_24.png"

                DataModel.addLoad(oLoad)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every selected object by category, and with each one the objects that depend on it,
    ''' so no load, footing, support or joint is left pointing at something removed.
    ''' </summary>
    Public Sub DeleteSelectedObjects()
        ' The undo snapshot is taken before anything is removed, so the whole deletion undoes as
        ' one step.
        SaveUndoModel()
        Dim aLoadIds As New List(Of Long)
        ' Tree nodes are held as Object, so UIObject is resolved at run time; each category below
        ' scans the same selection again.
        For Each oNode As Object In SelectedNodes.SelectedTreeNodes
            If TypeOf (oNode.UIObject) Is clsUILoad Then
                Dim oLoad As clsUILoad = oNode.UIObject
                aLoadIds.Add(oLoad.Id)
            End If
        Next
        For Each iLoad As Long In aLoadIds
            DataModel.removeLoad(iLoad)
        Next

        '
        '   Delete Footings
        '
        Dim aColumFootingIds As New List(Of Long)
        ' Footings selected on their own are removed before supports, since a footing refers to
        ' its support.
        For Each oNode As Object In SelectedNodes.SelectedTreeNodes
            If TypeOf (oNode.UIObject) Is clsUIColumnFooting Then
                Dim oColumnFooting As clsUIColumnFooting = oNode.UIObject
                aColumFootingIds.Add(oColumnFooting.Id)
            End If
        Next
        For Each iColumnFooting As Long In aColumFootingIds
            DataModel.removeColumnFooting(iColumnFooting)
        Next

        '   Delete Supports
        '
        Dim aSupportIds As New List(Of Long)
        For Each oNode As Object In SelectedNodes.SelectedTreeNodes
            If TypeOf (oNode.UIObject) Is clsUISupport Then
                Dim oObject As clsUISupport = oNode.UIObject
                '   remove the footings associated with the supports
                Dim aFootingIDs = New List(Of Long)
                ' Footings are matched to the support by reference, not by Id.
                For Each oFooting As clsUIColumnFooting In DataModel.ColumnFootingList
                    If ReferenceEquals(oFooting.Support, oObject) Then
                        aFootingIDs.Add(oFooting.Id)
                    End If
                Next
                For Each iFooting As Long In aFootingIDs
                    DataModel.removeColumnFooting(iFooting)
                Next

                aSupportIds.Add(oObject.Id)
            End If
        Next
        '   Now remove the supports
        For Each iSupport As Long In aSupportIds
            DataModel.removeSupport(iSupport)
        Next

        '
        '   Delete Joints
        '
        Dim aJointids As New List(Of Long)
        ' Joints are removed before members so no joint is left referring to a deleted member.
        For Each oNode As Object In SelectedNodes.SelectedTreeNodes
            If TypeOf (oNode.UIObject) Is clsUIJoint Then
                Dim oObject As clsUIJoint = oNode.UIObject
                aJointids.Add(oObject.Id)
            End If
        Next
        For Each iJoint As Long In aJointids
            DataModel.removeJoint(iJoint)
        Next
        '
        '   Delete Members
        '
        Dim aMemberIds As New List(Of Long)
        For Each oNode As Object In SelectedNodes.SelectedTreeNodes
            If TypeOf (oNode.UIObject) Is clsUIMember Then
                '   Accumulate all the ids of the loads to be removed
                Dim aLoadIds1 As List(Of Long) = New List(Of Long)
                Dim aLoadIds2 As List(Of Long) = New List(Of Long)

                '    Check if this is a chord, to find the diaglonals and the vertical attached
                For Each oJoint As clsUIJoint In DataModel.JointList
                    If TypeOf oJoint Is clsUITrussJoint Then
                        Dim bRemove As Boolean = False
                        Dim oTJoint As clsUITrussJoint = oJoint
                        If ReferenceEquals(oTJoint.Chord, oNode.UIobject) Then
                            bRemove = True
                        End If
                        If ReferenceEquals(oTJoint.Diagonal1, oNode.UIobject) Then
                            bRemove = True
                        End If
                        If ReferenceEquals(oTJoint.Diagonal2, oNode.UIobject) Then
                            bRemove = True
                        End If
                        If ReferenceEquals(oTJoint.Vertical3, oNode.UIobject) Then
                            bRemove = True
                        End If
                        If ReferenceEquals(oTJoint.Vertical4, oNode.UIobject) Then
                            bRemove = True
                        End If
                        If bRemove Then
                            aLoadIds2.Add(oTJoint.Id)
                        End If
                    End If
                Next
                For Each iLoad As Long In aLoadIds2
                    DataModel.removeJoint(iLoad)
                Next

                '   Delete Continuous Loads attached to this member
                For Each oLoad As clsUILoad In DataModel.LoadList
                    If TypeOf oLoad Is clsUIContinuousTrapezoidalLoad Then
                        Dim oContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad = oLoad
                        If ReferenceEquals(oContinuousTrapezoidalLoad.Member, oNode.UIObject) Then
                            aLoadIds1.Add(oContinuousTrapezoidalLoad.Id)
                        End If
                    End If
                    If TypeOf oLoad Is clsUIForceOnMember Then
                        Dim oContinuousTrapezoidalLoad As clsUIForceOnMember = oLoad
                        If ReferenceEquals(oContinuousTrapezoidalLoad.Member, oNode.UIObject) Then
                            aLoadIds1.Add(oContinuousTrapezoidalLoad.Id)
                        End If
                    End If
                Next
                For Each iLoad As Long In aLoadIds1
                    DataModel.removeLoad(iLoad)
                Next

                Dim oMember As clsUIMember = oNode.UIObject
                aMemberIds.Add(oMember.Id)
            End If
        Next
        '   remove the members with selected nodes that are about to be removed
        For Each iMember As Long In aMemberIds
            DataModel.removeMember(iMember)
        Next
        '
        '   Delete Nodes
        '
        Dim aNodeIds As New List(Of Long)
        ' Removing a node cascades to every member that starts or ends at it, those members'
        ' loads, and every support on the node together with its footings.
        For Each oNode As Object In SelectedNodes.SelectedTreeNodes
            If TypeOf (oNode.UIObject) Is clsUINode Then
                Dim oObject As clsUINode = oNode.UIObject
                Dim aNodeMemberIds = New List(Of Long)
                '   Delete all the members attached to this node
                For Each oMember As clsUIMember In DataModel.MemberList
                    ' Members are matched to the node by reference, while supports below are
                    ' matched by node Id.
                    If ReferenceEquals(oMember.StartNode, oObject) Or ReferenceEquals(oMember.EndNode, oObject) Then
                        '   remove all the members with the selected node
                        Dim aMemberLoadIds As New List(Of Long)
                        For Each oLoad As clsUILoad In DataModel.LoadList
                            If TypeOf oLoad Is clsUIContinuousTrapezoidalLoad Then
                                Dim oContinuousTrapezoidalLoad As clsUIContinuousTrapezoidalLoad = oLoad
                                If ReferenceEquals(oContinuousTrapezoidalLoad.Member, oMember) Then
                                    aMemberLoadIds.Add(oContinuousTrapezoidalLoad.Id)
                                End If
                            End If
                            '
                            If TypeOf oLoad Is clsUIForceOnMember Then
                                Dim oForceOnMember As clsUIForceOnMember = oLoad
                                If ReferenceEquals(oForceOnMember.Member, oMember) Then
                                    aMemberLoadIds.Add(oForceOnMember.Id)
                                End If
                            End If
                        Next
                        '   remove all loads attached to this member
                        For Each iLoad As Long In aMemberLoadIds
                            DataModel.removeLoad(iLoad)
                        Next

                        aNodeMemberIds.Add(oMember.Id)
                    End If
                Next
                '   remove the members with selected nodes that are about to be removed
                For Each iMember As Long In aNodeMemberIds
                    DataModel.removeMember(iMember)
                Next

                '   Delete footings with the selected node
                Dim aSupportsIds As New List(Of Long)
                For Each oSupport As clsUISupport In DataModel.SupportList
                    If oSupport.Node.Id = oObject.Id Then
                        '   remove all the column footings last
                        Dim aFootingIDs As New List(Of Long)
                        For Each oColFooting As clsUIColumnFooting In DataModel.ColumnFootingList
                            If ReferenceEquals(oColFooting.Support, oSupport) Then
                                aFootingIDs.Add(oColFooting.Id)
                            End If
                        Next
                        For Each iFooting As Long In aFootingIDs
                            DataModel.removeColumnFooting(iFooting)
                        Next

                        aSupportsIds.Add(oSupport.Id)
                    End If
                Next
                '   now remove all support with selected nodes
                For Each iSupport As Long In aSupportsIds
                    DataModel.removeSupport(iSupport)
                Next
                aNodeIds.Add(oObject.Id)
            End If

            '   Now, finally, remove all the nodes
            For Each iNode As Long In aNodeIds
                DataModel.removeNode(iNode)
            Next
        Next

        ' Rebuilds the model and view once after all removals instead of after each one.
        UpdateModel(False)
    End Sub

    ''' <summary>
    ''' Removes every self-weight load from the model; ids are collected first so DataModel.LoadList
    ''' is not changed while it is enumerated.
    ''' </summary>
    Private Sub RemoveSelfWeights()
        Dim aLoadIds As New List(Of Long)
        For Each oLoad In DataModel.LoadList
            If TypeOf (oLoad) Is clsUISelfWeight Then
                Dim oSelfWeight As clsUISelfWeight
                oSelfWeight = oLoad
                aLoadIds.Add(oSelfWeight.Id)
            End If
        Next
        For Each iLoad In aLoadIds
            DataModel.removeLoad(iLoad)
        Next
    End Sub

    ''' <summary>
    ''' Moves the selected objects by the vector from the second-to-last snapped point to the last
    ''' one.
    ''' </summary>
    Public Sub TranslateObjectsMethod1()
        ' Returns when no snap has finished; otherwise the list must hold at least two requests,
        ' because the two last entries are read without a count check.
        If oGDIView.FinishedSnapRequests Is Nothing Then
            Return
        End If

        Dim oSnapList As List(Of clsSnapRequest)
        Dim oStartPoint, oEndPoint As clsPoint3D

        oSnapList = oGDIView.FinishedSnapRequests
        ' Or evaluates both sides, so both indexed reads happen; a missing point cancels the move
        ' and clears snapping.
        If oSnapList(oSnapList.Count - 1) Is Nothing Or oSnapList(oSnapList.Count - 2) Is Nothing Then
            oGDIView.ResetSnapRequests()
            EndSnap()
            Return
        End If

        oStartPoint = oSnapList(oSnapList.Count - 2).SelectedPoint
        oEndPoint = oSnapList(oSnapList.Count - 1).SelectedPoint

        ' Snap state is cleared before the move, so the view is back to normal even when the
        ' points coincide and nothing moves.
        EndSnap()
        oGDIView.ResetSnapRequests()

        ' Two identical points give a zero translation, so the transform is skipped.
        If oEndPoint.x = oStartPoint.x And _
            oEndPoint.y = oStartPoint.y And _
            oEndPoint.z = oStartPoint.z Then
            Return
        End If

        Dim oDelta As New clsPoint3D
        ' Example: start (1, 2, 0) and end (4, 6, 0) give a delta of (3, 4, 0), which becomes the
        ' translation part of the 4×4 matrix.
        oDelta.x = oEndPoint.x - oStartPoint.x
        oDelta.y = oEndPoint.y - oStartPoint.y
        oDelta.z = oEndPoint.z - oStartPoint.z
        ' The 4×4 array allocated here is replaced by the matrix GetTranslationMatrix4 returns.
        Dim a(,) As Double = New Double(3, 3) {}

        a = clsMatrixTools.GetTranslationMatrix4(oDelta)

        TransformObjects(a)

        Return
    End Sub

    ''' <summary>
    ''' Moves the selected objects along the direction between the last two snapped points by the
    ''' distance typed in the copy/move form, so the picked points set only the direction.
    ''' </summary>
    Public Sub TranslateObjectsMethod2()
        If oGDIView.FinishedSnapRequests Is Nothing Then
            Return
        End If

        Dim oSnapList As List(Of clsSnapRequest)
        Dim dDistance As Double
        Dim oStartPoint, oEndPoint As clsPoint3D

        oSnapList = oGDIView.FinishedSnapRequests

        If oSnapList(oSnapList.Count - 1) Is Nothing Or oSnapList(oSnapList.Count - 2) Is Nothing Then
            oGDIView.ResetSnapRequests()
            EndSnap()
            Return
        End If


        oStartPoint = oSnapList(oSnapList.Count - 2).SelectedPoint
        oEndPoint = oSnapList(oSnapList.Count - 1).SelectedPoint

        EndSnap()
        oGDIView.ResetSnapRequests()

        ' Coincident points give no direction to normalize, so the method returns before using
        ' them.
        If oEndPoint.x = oStartPoint.x And _
            oEndPoint.y = oStartPoint.y And _
            oEndPoint.z = oStartPoint.z Then
            Return
        End If

        ' A distance that converts to zero would move nothing, so the method returns without
        ' transforming.
        If clsTextConversion.StringToDouble(ofrmCopyMove.TranslateMethod2TestBox.Text) = 0 Then
            Return
        End If

        ' Example: start (0, 0, 0) and end (3, 4, 0) give direction (3, 4, 0); normalized it is
        ' (0.6, 0.8, 0), and with a typed distance of 10 the translation is (6, 8, 0).
        Dim oDelta As New clsVector3D
        oDelta.i = oEndPoint.x - oStartPoint.x
        oDelta.j = oEndPoint.y - oStartPoint.y
        oDelta.k = oEndPoint.z - oStartPoint.z

        dDistance = clsTextConversion.StringToDouble(ofrmCopyMove.TranslateMethod2TestBox.Text)
        oDelta.Normalize()
        Dim oVector As clsVector3D
        oVector = clsMatrixTools.VectorMultiply(oDelta, dDistance)
        Dim a(,) As Double = New Double(3, 3) {}

        ' The scaled vector becomes the translation part of a 4×4 matrix, applied to the selection
        ' the same way as in TranslateObjectsMethod1.
        a = clsMatrixTools.GetTranslationMatrix4(oVector)

        TransformObjects(a)
        Return
    End Sub

End Class
