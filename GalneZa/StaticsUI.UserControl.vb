' Copies or moves selected model objects through a transformation matrix, and builds the statics
' HTML report. CopyMove puts the selection into ofrmCopyMove and shows it. TransformObjects then
' reads that selection and the form's options. When copying, the per-type Copy functions find or
' create nodes at the transformed points through GetNodeWithPoint and CreateNode, then add clones
' to DataModel. When moving, each distinct node goes through MoveNode, which merges it into any
' other node already at its target. The report handler writes the statics report, gathers the beam
' reports and hands all files to a report dialog.
Imports ZenneVan
Imports JalmeTra
Imports BrimevioSections
Imports PririTix
Imports BrimevioTreeView
Imports BrimevioFileIO
Imports System.Math
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.ComponentModel.Design
Imports System.Security.Permissions
Imports System.Runtime.InteropServices

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region "declarations"

#End Region

#Region "Copy/Move"
    ''' <summary>
    ''' Applies TotalMatrix to the objects in ofrmCopyMove.UIObjectsToCopyMove. The copy checkbox
    ''' selects between adding transformed clones and moving existing nodes. Either way it ends by
    ''' updating self-weights and the model.
    ''' </summary>
    Sub TransformObjects(ByVal TotalMatrix(,) As Double)
        Dim i As Integer
        Dim p1, p2 As clsPoint3D

        ' The undo snapshot is taken before anything is created or moved, so it holds the model as
        ' it was before this transform.
        SaveUndoModel()

        Dim oUIObjectsToCopy As New List(Of clsUIObject)
        Dim oNewCopiedObjects As New List(Of clsUIObject)

        If ofrmCopyMove.CheckBoxCopy.Checked = True Then
            oUIObjectsToCopy.AddRange(ofrmCopyMove.UIObjectsToCopyMove)

            ' Runs SelectedIndex + 1 times, so index 0 makes one copy and index 2 makes three. If
            ' nothing is selected (-1), no copy is made.
            For i = 0 To ofrmCopyMove.ComboBoxRepetitons.SelectedIndex
                Dim oUIForces As New List(Of clsUIContinuousTrapezoidalLoad)
                Dim oUIForcesOnMembers As New List(Of clsUIForceOnMember)

                WaitCopy = False

                p1 = New clsPoint3D
                p2 = New clsPoint3D

                ' Collects this repetition's results; they become the sources for the next
                ' repetition.
                oNewCopiedObjects.Clear()
                ' Structural objects are copied before forces, so the second pass can attach each
                ' copied force to a member that already exists.
                For Each oUIObject As clsUIObject In oUIObjectsToCopy 'First we copy members and nodes
                    If TypeOf oUIObject Is clsUISteelMember Then
                        Dim oMember As clsUIMember = oUIObject
                        Dim oPMember As clsUISteelMember = oUIObject

                        ' Both member ends are transformed and the clone is linked to nodes at
                        ' those points. Existing nodes there are reused rather than duplicated.
                        p1 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oMember.StartNode.x, oMember.StartNode.y, oMember.StartNode.z)
                        p2 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oMember.EndNode.x, oMember.EndNode.y, oMember.EndNode.z)
                        oNewCopiedObjects.Add(CopySteelMember(p1, p2, oPMember))

                        oNewCopiedObjects.Add(Nothing)
                    ElseIf TypeOf oUIObject Is clsUIConcreteMember Then
                        Dim oMember As clsUIMember = oUIObject
                        Dim oPMember As clsUIConcreteMember = oUIObject

                        p1 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oMember.StartNode.x, oMember.StartNode.y, oMember.StartNode.z)
                        p2 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oMember.EndNode.x, oMember.EndNode.y, oMember.EndNode.z)
                        oNewCopiedObjects.Add(CopyConcreteMember(p1, p2, oPMember))
                    ElseIf TypeOf oUIObject Is clsUITimberMember Then
                        Dim oMember As clsUIMember = oUIObject
                        Dim oPMember As clsUITimberMember = oUIObject

                        p1 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oMember.StartNode.x, oMember.StartNode.y, oMember.StartNode.z)
                        p2 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oMember.EndNode.x, oMember.EndNode.y, oMember.EndNode.z)
                        oNewCopiedObjects.Add(CopyTimberMember(p1, p2, oPMember))

                    ElseIf TypeOf oUIObject Is clsUINode Then
                        Dim oPNode As clsUINode = oUIObject

                        ' A node copy is skipped (Nothing) when a node already occupies the
                        ' transformed point.
                        p1 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oPNode.x, oPNode.y, oPNode.z)
                        oNewCopiedObjects.Add(CopyNode(p1, oPNode))

                    ElseIf TypeOf oUIObject Is clsUISupport Then
                        Dim oPSupport As clsUISupport = oUIObject

                        p1 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oPSupport.Node.x, oPSupport.Node.y, oPSupport.Node.z)
                        oNewCopiedObjects.Add(CopySupport(p1, oPSupport))

                    ElseIf TypeOf oUIObject Is clsUIColumnFooting Then
                        Dim oPFooting As clsUIColumnFooting = oUIObject

                        ' A footing is placed by its support's node, so only that one point is
                        ' transformed.
                        p1 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oPFooting.Support.Node.x, oPFooting.Support.Node.y, oPFooting.Support.Node.z)
                        oNewCopiedObjects.Add(CopyColumnFooting(p1, oPFooting))
                    End If
                Next

                ' Second pass: forces on members are matched against the member list, which now
                ' includes the members copied in the first pass.
                For Each oUIObject As clsUIObject In oUIObjectsToCopy
                    If TypeOf oUIObject Is clsUIForceOnMember Then
                        Dim oPForce As clsUIForceOnMember = oUIObject

                        p1 = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oPForce.Node.x, oPForce.Node.y, oPForce.Node.z)
                        oNewCopiedObjects.Add(CopyForceOnMember(p1, oPForce))
                    End If
                Next

                'Repeat copy -> prepare next conditions:
                oUIObjectsToCopy.Clear()
                ' Each repetition transforms the previous repetition's copies, not the originals.
                ' A translation of 5 in x with three repetitions gives copies at +5, +10 and +15.
                ' Refused copies are stored as Nothing, fail every TypeOf test and are skipped.
                oUIObjectsToCopy.AddRange(oNewCopiedObjects)
            Next
        End If

        ' Move mode changes node coordinates only. Members and supports follow because they
        ' reference those nodes.
        If ofrmCopyMove.CheckBoxCopy.Checked = False Then
            Dim p As New clsPoint3D
            Dim oSelectedPointList As New List(Of clsUINode)
            Dim oCopiedPointsList As New List(Of clsUINode)

            ' Builds a list of distinct nodes first. A node shared by two selected members is then
            ' transformed once, not twice.
            For Each oUIObject As clsUIObject In ofrmCopyMove.UIObjectsToCopyMove
                oCopiedPointsList.Clear()
                WaitCopy = False

                ' A member contributes both end nodes; the member object itself is not moved.
                If TypeOf oUIObject Is clsUIMember Then
                    Dim oMember As clsUIMember = oUIObject
                    If oSelectedPointList.Contains(oMember.StartNode) = False Then
                        oSelectedPointList.Add(oMember.StartNode)
                    End If
                    If oSelectedPointList.Contains(oMember.EndNode) = False Then
                        oSelectedPointList.Add(oMember.EndNode)
                    End If
                ElseIf TypeOf oUIObject Is clsUINode Then
                    Dim oNode As clsUINode = oUIObject
                    If oSelectedPointList.Contains(oNode) = False Then
                        oSelectedPointList.Add(oNode)
                    End If

                ElseIf TypeOf oUIObject Is clsUISupport Then
                    Dim oSupport As clsUISupport = oUIObject
                    If oSelectedPointList.Contains(oSupport.Node) = False Then
                        oSelectedPointList.Add(oSupport.Node)
                    End If
                End If
            Next
            ' Each collected node is moved once to its transformed point. MoveNode may merge it
            ' into a node already at that point.
            For Each oNode As clsUINode In oSelectedPointList
                p = clsMatrixTools.TransformPointWithMatrix4(TotalMatrix, oNode.x, oNode.y, oNode.z)
                MoveNode(p, oNode)
            Next
        End If

        ' Self-weights are refreshed after the geometry has changed, then the model is updated.
        UpdateSelfWeights()
        UpdateModel(False)
    End Sub

    ''' <summary>
    ''' Clones a steel member onto nodes at p1 and p2, creating the nodes where none exist. It
    ''' returns Nothing if a member already joins those two nodes in either direction. In that case
    ''' nodes created here stay in the model.
    ''' </summary>
    Private Function CopySteelMember(ByVal p1 As clsPoint3D, ByVal p2 As clsPoint3D, ByVal oOriginalMember As clsUISteelMember) As clsUISteelMember
        Dim oNewMember As clsUISteelMember = oOriginalMember.Clone
        Dim oNewStartNode As New clsUINode
        Dim oNewEndNode As New clsUINode

        ' GetNodeWithPoint decides between reusing and creating a node; the New clsUINode from the
        ' declaration is always replaced.
        If GetNodeWithPoint(p1) Is Nothing Then
            oNewStartNode = CreateNode(p1)
        Else
            oNewStartNode = GetNodeWithPoint(p1)
        End If
        If GetNodeWithPoint(p2) Is Nothing Then
            oNewEndNode = CreateNode(p2)
        Else
            oNewEndNode = GetNodeWithPoint(p2)
        End If

        For Each oExMember As clsUIMember In DataModel.MemberList
            ' Checks both orientations, so a copy landing reversed on an existing member (start on
            ' its end, end on its start) is also refused.
            If (ReferenceEquals(oExMember.StartNode, oNewStartNode) And ReferenceEquals(oExMember.EndNode, oNewEndNode)) Or (ReferenceEquals(oExMember.StartNode, oNewEndNode) And ReferenceEquals(oExMember.EndNode, oNewStartNode)) Then
                Return Nothing
            End If
        Next

        oNewMember.StartNode = oNewStartNode
        oNewMember.EndNode = oNewEndNode
        ' The clone gets a fresh name, and its tree node label is kept in sync with it.
        oNewMember.Name = GetNextName(oNewMember)
        oNewMember.TreeNode.Text = oNewMember.Name

        DataModel.addMember(oNewMember)

        Return oNewMember
    End Function
    ''' <summary>
    ''' Same find-or-create and duplicate-member rule as CopySteelMember, for timber members.
    ''' </summary>
    Private Function CopyTimberMember(ByVal p1 As clsPoint3D, ByVal p2 As clsPoint3D, ByVal oOriginalMember As clsUITimberMember) As clsUITimberMember
        Dim oNewMember As clsUITimberMember = oOriginalMember.Clone
        Dim oNewStartNode As New clsUINode
        Dim oNewEndNode As New clsUINode

        If GetNodeWithPoint(p1) Is Nothing Then
            oNewStartNode = CreateNode(p1)
        Else
            oNewStartNode = GetNodeWithPoint(p1)
        End If
        If GetNodeWithPoint(p2) Is Nothing Then
            oNewEndNode = CreateNode(p2)
        Else
            oNewEndNode = GetNodeWithPoint(p2)
        End If

        For Each oExMember As clsUIMember In DataModel.MemberList
            If (ReferenceEquals(oExMember.StartNode, oNewStartNode) And ReferenceEquals(oExMember.EndNode, oNewEndNode)) Or (ReferenceEquals(oExMember.StartNode, oNewEndNode) And ReferenceEquals(oExMember.EndNode, oNewStartNode)) Then
                Return Nothing
            End If
        Next

        oNewMember.StartNode = oNewStartNode
        oNewMember.EndNode = oNewEndNode
        oNewMember.Name = GetNextName(oNewMember)
        oNewMember.TreeNode.Text = oNewMember.Name

        DataModel.addMember(oNewMember)

        Return oNewMember
    End Function
    ''' <summary>
    ''' Same find-or-create and duplicate-member rule as CopySteelMember, for concrete members.
    ''' </summary>
    Private Function CopyConcreteMember(ByVal p1 As clsPoint3D, ByVal p2 As clsPoint3D, ByVal oOriginalMember As clsUIConcreteMember) As clsUIConcreteMember
        Dim oNewMember As clsUIConcreteMember = oOriginalMember.Clone
        Dim oNewStartNode As New clsUINode
        Dim oNewEndNode As New clsUINode

        If GetNodeWithPoint(p1) Is Nothing Then
            oNewStartNode = CreateNode(p1)
        Else
            oNewStartNode = GetNodeWithPoint(p1)
        End If
        If GetNodeWithPoint(p2) Is Nothing Then
            oNewEndNode = CreateNode(p2)
        Else
            oNewEndNode = GetNodeWithPoint(p2)
        End If

        For Each oExMember As clsUIMember In DataModel.MemberList
            If (ReferenceEquals(oExMember.StartNode, oNewStartNode) And ReferenceEquals(oExMember.EndNode, oNewEndNode)) Or (ReferenceEquals(oExMember.StartNode, oNewEndNode) And ReferenceEquals(oExMember.EndNode, oNewStartNode)) Then
                Return Nothing
            End If
        Next

        oNewMember.StartNode = oNewStartNode
        oNewMember.EndNode = oNewEndNode
        oNewMember.Name = GetNextName(oNewMember)
        oNewMember.TreeNode.Text = oNewMember.Name

        DataModel.addMember(oNewMember)

        Return oNewMember
    End Function
    ''' <summary>
    ''' Creates a bare node at p1 only when the point is free. Otherwise it returns Nothing, so two
    ''' nodes never share a point through copying. The original node's data is not carried over.
    ''' </summary>
    Private Function CopyNode(ByVal p1 As clsPoint3D, ByVal oOriginalNode As clsUINode) As clsUINode
        Dim oNodesTreeNode As TreeNode = TreeView_ProjectExplorer.Nodes.Item(nodeNode)
        Dim oNewTreeNode As New clsUITreeNodeNode
        Dim oCopiedNode As clsUINode

        If GetNodeWithPoint(p1) Is Nothing Then
            oCopiedNode = CreateNode(p1)
        Else
            Return Nothing
        End If

        Return oCopiedNode
    End Function
    ''' <summary>
    ''' Clones a support with its own tree node and a new name, then places it on a found or created
    ''' node at p1. It returns Nothing when that node already has a support, keeping at most one
    ''' support per node through copying.
    ''' </summary>
    Private Function CopySupport(ByVal p1 As clsPoint3D, ByVal oOriginalSupport As clsUISupport) As clsUISupport
        Dim oNewTreeNode As New clsUITreeNodeSupport
        Dim oCopiedSupport As clsUISupport
        Dim oOriginalNode As clsUINode = oOriginalSupport.Node

        oCopiedSupport = oOriginalSupport.Clone

        oCopiedSupport.TreeNode = oNewTreeNode
        oCopiedSupport.Name = GetNextName(oCopiedSupport)

        oNewTreeNode.Text = oCopiedSupport.Name
        oNewTreeNode.UIObject = oCopiedSupport
        oNewTreeNode.ImageKey = "Supports_24.png"
        oNewTreeNode.SelectedImageKey = "Supports_24.png"

        Dim oNewNode As New clsUINode

        If GetNodeWithPoint(p1) Is Nothing Then
            oNewNode = CreateNode(p1)
        Else
            oNewNode = GetNodeWithPoint(p1)
            ' Only a reused node can already carry a support; a freshly created node skips this
            ' check.
            If Not GetSupportWithNode(oNewNode) Is Nothing Then
                Return Nothing
            End If
        End If

        oCopiedSupport.Node = oNewNode

        DataModel.addSupport(oCopiedSupport)

        Return oCopiedSupport
    End Function
    ''' <summary>
    ''' Clones a force and writes p1 into the clone's Node coordinates. It then attaches the force
    ''' to the first member, other than the original's member, that p1 projects onto.
    ''' ProjectPointToLine returning -1 means no hit. With no hit, the clone keeps the member it was
    ''' cloned with.
    ''' </summary>
    Private Function CopyForceOnMember(ByVal p1 As clsPoint3D, ByVal oOriginalForce As clsUIForceOnMember) As clsUIForceOnMember
        Dim oCopiedForce As clsUIForceOnMember
        oCopiedForce = oOriginalForce.Clone
        Dim PossibleMember As clsUIMember = Nothing

        oCopiedForce.Node.x = p1.x
        oCopiedForce.Node.y = p1.y
        oCopiedForce.Node.z = p1.z

        For Each oMember As clsUIMember In DataModel.MemberList
            If clsMath.ProjectPointToLine(oMember.StartNode.x, oMember.StartNode.y, oMember.StartNode.z, oMember.EndNode.x, oMember.EndNode.y, oMember.EndNode.z, p1) <> -1 Then
                If Not oMember Is oOriginalForce.Member Then
                    PossibleMember = oMember
                    oCopiedForce.Member = PossibleMember
                    Exit For
                End If
            End If
        Next

        ' The force is always added, whether or not a new member was found.
        oCopiedForce.Name = GetNextName(oCopiedForce)
        oCopiedForce.TreeNode.Text = oCopiedForce.Name
        DataModel.addLoad(oCopiedForce)
        Return oCopiedForce
    End Function
    ''' <summary>
    ''' Clones a footing and gives it a support at p1. An existing support on that node is reused.
    ''' Otherwise a new support is created with the original support's six TX..RZ flags. Unlike the
    ''' other copy functions, it never returns Nothing.
    ''' </summary>
    Private Function CopyColumnFooting(ByVal p1 As clsPoint3D, ByVal oOriginalFooting As clsUIColumnFooting) As clsUIColumnFooting
        Dim oSupportsTreeNode As TreeNode = TreeView_ProjectExplorer.Nodes.Item(memberNode)
        Dim oNewFooting As clsUIColumnFooting = oOriginalFooting.Clone

        oNewFooting.Name = GetNextName(oNewFooting)
        oNewFooting.TreeNode.Text = oNewFooting.Name

        Dim oNewNode As clsUINode
        Dim oOriginalNode As clsUINode = oOriginalFooting.Support.Node

        If GetNodeWithPoint(p1) Is Nothing Then
            oNewNode = CreateNode(p1)
            Dim oNewSupport As clsUISupport
            oNewSupport = CreateSupport(GetNextName(oNewSupport), oNewNode, oOriginalFooting.Support.TX, oOriginalFooting.Support.TY, oOriginalFooting.Support.TZ, oOriginalFooting.Support.RX, oOriginalFooting.Support.RY, oOriginalFooting.Support.RZ)
            oNewFooting.Support = oNewSupport
        Else
            oNewNode = GetNodeWithPoint(p1)
            If GetSupportWithNode(oNewNode) Is Nothing Then
                Dim oNewSupport As clsUISupport
                oNewSupport = CreateSupport(GetNextName(oNewSupport), oNewNode, oOriginalFooting.Support.TX, oOriginalFooting.Support.TY, oOriginalFooting.Support.TZ, oOriginalFooting.Support.RX, oOriginalFooting.Support.RY, oOriginalFooting.Support.RZ)
                oNewFooting.Support = oNewSupport
            Else
                oNewFooting.Support = GetSupportWithNode(oNewNode)
            End If
        End If

        DataModel.addColumnFooting(oNewFooting)

        Return oNewFooting
    End Function

    ''' <summary>
    ''' Builds a support with its own tree node and icon, sets the node and the six
    ''' translation/rotation flags, and registers it in DataModel before returning it.
    ''' </summary>
    Private Function CreateSupport(ByVal Name As String, ByVal oNode As clsUINode, ByVal TX As Boolean, ByVal TY As Boolean, ByVal TZ As Boolean, ByVal RX As Boolean, ByVal RY As Boolean, ByVal RZ As Boolean) As clsUISupport
        Dim oNewTreeNode As New clsUITreeNodeSupport
        Dim oNewSupport As New clsUISupport

        oNewSupport.TreeNode = oNewTreeNode
        oNewSupport.Name = Name
        oNewSupport.Node = oNode
        oNewSupport.TX = TX
        oNewSupport.TY = TY
        oNewSupport.TZ = TZ
        oNewSupport.RX = RX
        oNewSupport.RY = RY
        oNewSupport.RZ = RZ

        oNewTreeNode.Text = oNewSupport.Name
        oNewTreeNode.UIObject = oNewSupport
        oNewTreeNode.ImageKey = "Supports_24.png"
        oNewTreeNode.SelectedImageKey = "Supports_24.png"

        DataModel.addSupport(oNewSupport)

        Return oNewSupport
    End Function
    ''' <summary>
    ''' Clones a continuous trapezoidal load, gives it its own tree node and name, attaches it to
    ''' oUIMember and adds it to the model's loads.
    ''' </summary>
    Private Sub CopyContinuousTrapezoidalLoad(ByVal oUIMember As clsUIMember, ByVal oOriginalLoad As clsUIContinuousTrapezoidalLoad)
        Dim oLoadsTreeNode As TreeNode = TreeView_ProjectExplorer.Nodes.Item(supportNode)

        Dim oNewTreeNode As New clsUITreeNodeContinuousTrapezoidalLoad
        Dim oCopiedLoad As clsUIContinuousTrapezoidalLoad = oOriginalLoad.Clone

        oCopiedLoad.TreeNode = oNewTreeNode
        oCopiedLoad.Name = GetNextName(oCopiedLoad)
        oNewTreeNode.Text = oCopiedLoad.Name
        oNewTreeNode.UIObject = oCopiedLoad
        oNewTreeNode.ImageKey = "ContinuousTrapezoidalLoad_24.png"
        oNewTreeNode.SelectedImageKey = "ContinuousTrapezoidalLoad_24.png"

        oCopiedLoad.Member = oUIMember

        DataModel.addLoad(oCopiedLoad)
    End Sub

    ''' <summary>
    ''' Moves oNode to p1. If a different node already sits at p1, the two are merged: oNode takes
    ''' that node's members, and its supports and their footings are deleted. Does nothing when
    ''' oNode is Nothing.
    ''' </summary>
    Sub MoveNode(ByVal p1 As clsPoint3D, ByVal oNode As clsUINode)
        If Not oNode Is Nothing Then
            'Find to see if at that position a node already exists:
            Dim oTempNode As clsUINode = GetNodeWithPoint(p1)
            ' The node's own position is not a collision, so finding itself is treated as no node
            ' there.
            If ReferenceEquals(oTempNode, oNode) Then
                oTempNode = Nothing
            End If

            oNode.x = p1.x
            oNode.y = p1.y
            oNode.z = p1.z

            If Not oTempNode Is Nothing Then
                ' Redirects every member end that pointed at the displaced node onto oNode.
                For Each oMember As clsUIMember In DataModel.MemberList
                    If ReferenceEquals(oMember.StartNode, oTempNode) Then
                        oMember.StartNode = oNode
                    End If
                    If ReferenceEquals(oMember.EndNode, oTempNode) Then
                        oMember.EndNode = oNode
                    End If
                Next

                ' Ids are collected and removed after the loops, because removing from DataModel
                ' lists while enumerating them would break the For Each.
                Dim oSupportsToRemove As New List(Of Long)
                For Each oSupport As clsUISupport In DataModel.SupportList
                    If ReferenceEquals(oSupport.Node, oTempNode) Then
                        oSupportsToRemove.Add(oSupport.Id)

                        Dim oFootingsToRemove As New List(Of Long)
                        For Each oFooting As clsUIColumnFooting In DataModel.ColumnFootingList
                            ' Footings standing on a removed support are removed too, so none is
                            ' left pointing at a deleted support.
                            If ReferenceEquals(oSupport, oFooting.Support) Then
                                oFootingsToRemove.Add(oFooting.Id)
                            End If
                        Next
                        For Each oFooting As Long In oFootingsToRemove
                            DataModel.removeColumnFooting(oFooting)
                        Next
                    End If
                Next
                For Each oSupportId As Long In oSupportsToRemove
                    DataModel.removeSupport(oSupportId)
                Next

                ' The displaced node is removed only after no member or support still references
                ' it.
                DataModel.removeNode(oTempNode.Id)


                Dim oMembersToRemove, oLoadsToRemove As New List(Of Long)
                For Each oMember As clsUIMember In DataModel.MemberList
                    ' A member whose two ends now share one node had joined oNode and the
                    ' displaced node. After the merge it has zero length, so it is deleted along
                    ' with its continuous loads and forces.
                    If ReferenceEquals(oMember.StartNode, oMember.EndNode) Then
                        'Remove attached loads:
                        For Each oLoad As clsUILoad In DataModel.LoadList
                            If TypeOf oLoad Is clsUIContinuousLoad Then
                                Dim oContinuousLoad As clsUIContinuousLoad = oLoad
                                If ReferenceEquals(oContinuousLoad.Member, oMember) Then
                                    oLoadsToRemove.Add(oContinuousLoad.Id)
                                End If
                            End If
                            If TypeOf oLoad Is clsUIForceOnMember Then
                                Dim oForceOnMember As clsUIForceOnMember = oLoad
                                If ReferenceEquals(oForceOnMember.Member, oMember) Then
                                    oLoadsToRemove.Add(oForceOnMember.Id)
                                End If
                            End If
                        Next
                        'Remove member:
                        oMembersToRemove.Add(oMember.Id)
                    End If
                Next
                For Each oMemberId As Long In oMembersToRemove
                    ' Members are removed before their collected loads; both lists were filled in
                    ' the pass above.
                    DataModel.removeMember(oMemberId)
                Next
                For Each oLoadId As Long In oLoadsToRemove
                    DataModel.removeLoad(oLoadId)
                Next
            Else
                oNode.x = p1.x
                oNode.y = p1.y
                oNode.z = p1.z
            End If
        End If
    End Sub

    Private Sub CopyMoveToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMoveToolStripMenuItem.Click
        CopyMove()
    End Sub
    ''' <summary>
    ''' Opens the copy/move form only if it is not already showing. Otherwise a second call would
    ''' replace the list the open form is working on.
    ''' </summary>
    Sub CopyMove()
        If ofrmCopyMove.Visible = False Then
            Dim oUIObjectsToCopy As New List(Of clsUIObject)
            ' The entries are typed Object, so UIObject is read late-bound. Entries without a UI
            ' object, and work planes, are left out of the copy/move list.
            For Each oTreeNode As Object In SelectedNodes.SelectedTreeNodes
                If Not oTreeNode.UIObject Is Nothing Then
                    If Not TypeOf oTreeNode.UIObject Is clsWorkPlane Then
                        oUIObjectsToCopy.Add(oTreeNode.UIObject)
                    End If
                End If
            Next

            ofrmCopyMove.UIObjectsToCopyMove = oUIObjectsToCopy
            ' Show is modeless, so the user can keep working in the main view while the form is
            ' open.
            ofrmCopyMove.Show()
        End If
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DeleteSelectedObjects()
    End Sub

    ''' <summary>
    ''' The Delete key in the project tree deletes the current selection, the same as the Delete
    ''' menu item.
    ''' </summary>
    Private Sub TreeView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView_ProjectExplorer.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteSelectedObjects()
        End If
    End Sub
#End Region

#Region "report tool"
    ''' <summary>
    ''' Writes the statics HTML report to the report folder and returns its path. The file name is
    ''' GUID + "_statics.html", so each model gets its own file.
    ''' </summary>
    Private Function MakeStaticsReport() As String
        Dim sResourcesPath As String = clsPaths.GetResourcesPath()

        ' Ensures a trailing backslash so the relative "Report\report.css" is appended as a
        ' subfolder, not glued to the last folder name.
        If Not sResourcesPath.EndsWith("\") Then
            sResourcesPath += "\"
        End If

        Dim strCSSLink As String = "file:///" & sResourcesPath & "Report\report.css"
        strCSSLink = strCSSLink.Replace("\", "/")
        strCSSLink = strCSSLink.Replace(" ", "%20")

        Dim strTempFolder As String = System.IO.Path.GetTempPath

        'HTML file with geometry and loads:
        Dim sFileName As String = _sReportFolder + IO.Path.DirectorySeparatorChar & GUID + "_statics.html"
        CreateStaticsReport(sFileName, strCSSLink)

        Return sFileName
    End Function

    ''' <summary>
    ''' Fills a report dialog with the statics report, the per-beam reports, and detailed and simple
    ''' combined versions of them, then shows it modally.
    ''' </summary>
    Private Sub ReportToolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmReportTool As New frmReportTool(oModel)
        frmReportTool.GUID = GUID
        frmReportTool.DesignCode = DesignCode
        Dim oFiles As New Dictionary(Of String, ReportInformation)
        frmReportTool.ReportFolder = _sReportFolder
        frmReportTool.StaticsReportFile = MakeStaticsReport()
        oFiles = MakeBeamReports(_sReportFolder)
        ' The detailed and simple combined files are built from oFiles before AddHTMLTags is
        ' applied to it.
        frmReportTool.DetailedReportFile = CombineHtmlFiles(_sReportFolder, oFiles, True)
        frmReportTool.SimpleReportFile = CombineHtmlFiles(_sReportFolder, oFiles, False)
        AddHTMLTags(oFiles)
        frmReportTool.ReportFiles = oFiles
        frmReportTool.License = License
        ' The dialog is shown only when at least one beam report was produced. It is disposed in
        ' both cases, so the form's resources are released even when it is never shown.
        If oFiles.Count <> 0 Then
            frmReportTool.ShowDialog(Me)
        End If
        frmReportTool.Dispose()
        frmReportTool = Nothing
    End Sub
#End Region

End Class
