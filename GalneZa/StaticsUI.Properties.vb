' Builds structural model objects (nodes, members, supports, loads, column footings and truss
' joints) from the points or objects picked in the graphics view and from values held in the
' add-dialogs, and registers them in DataModel. A typical add runs in this order. BeginSnap locks
' the project tree and the shown properties panel while picking is in progress. An Add…WithSnap
' method then reads oGDIView.FinishedSnapRequests and calls EndSnap. It takes an undo snapshot
' with SaveUndoModel before changing anything, builds the object and its tree node, and adds the
' object to DataModel. Finally it selects the new object where it does so, calls
' UpdateModel(False) and resets the view's snap requests. GetNextName gives new objects a default
' name that does not collide with existing names. RefreshResultsTabs and BeginSnap move themselves
' onto the control's UI thread when called from another thread.
Imports PririTix
Imports JalmeTra
Imports ZenneVan
Imports BrimevioFileIO

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region "Public Declarations"
#End Region
#Region "Private Declarations"
#End Region
#Region "Controls"
#End Region
#Region "Results Calling Methods"
    'Calls each of the result modules and tells them to update their information
    Public Sub RefreshResultsTabs()
        ' Or evaluates all four InvokeRequired checks. If any result control needs marshalling,
        ' the same method is re-run on the UI thread through Invoke, which blocks until that call
        ' finishes, and this call then returns without doing the work itself.
        If oResultsNode.InvokeRequired Or oResultsMember.InvokeRequired _
            Or oResultsFooting.InvokeRequired Or oResultsSupport.InvokeRequired Then
            Dim d As New RefreshResultsTabDelegate(AddressOf RefreshResultsTabs)
            Me.Invoke(d)
            Exit Sub
        End If
        ' Only the second tab page of TabControl_Element and only its first child control are
        ' looked at. The child is refreshed according to its runtime type, and an empty tab page
        ' means nothing is refreshed.
        Dim oTabPage As TabPage = Me.TabControl_Element.TabPages(1)
        If oTabPage.Controls.Count > 0 Then
            Dim Control As Object = oTabPage.Controls(0)
            If TypeOf Control Is ResultsMember Then CType(Control, ResultsMember).UpdateControl()
            If TypeOf Control Is ResultsNode Then CType(Control, ResultsNode).UpdateControl()
            If TypeOf Control Is ResultsSupport Then CType(Control, ResultsSupport).UpdateControl()
            If TypeOf Control Is ResultsFooting Then CType(Control, ResultsFooting).UpdateControl()
        End If
    End Sub
#End Region

#Region "Frequently Used Stuff"
    ''' <summary>
    ''' The node is named and positioned before it is added to DataModel, so GetNextName compares
    ''' only against nodes that already exist. The returned node is already in DataModel. This
    ''' method neither takes an undo snapshot nor refreshes the model; its callers do both.
    ''' </summary>
    Public Function CreateNode(ByVal oPoint As clsPoint3D) As clsUINode
        'main core creation of node

        'tree node
        Dim oTreeNodeNode As New clsUITreeNodeNode

        'object
        Dim oUINode As New clsUINode
        oUINode.TreeNode = oTreeNodeNode
        ' The name is taken while the new node is still outside NodeList, so the node can never
        ' collide with its own name.
        oUINode.Name = GetNextName(oUINode)
        ' Coordinates are copied one by one from the point, so later changes to oPoint do not move
        ' the node.
        oUINode.x = oPoint.x
        oUINode.y = oPoint.y
        oUINode.z = oPoint.z

        'set node names
        oTreeNodeNode.Text = oUINode.Name
        oTreeNodeNode.UIObject = oUINode
        ' The tree node uses the same image key for its normal and selected states, as every tree
        ' node built in this class does.
        oTreeNodeNode.ImageKey = "Node24.png"
        oTreeNodeNode.SelectedImageKey = "Node24.png"

        'add node
        DataModel.addNode(oUINode)

        Return oUINode
    End Function

    ''' <summary>
    ''' Picks a localized prefix from the object's runtime type. It then searches for the smallest
    ''' counter from 1 upward whose prefix plus counter is not already a name in the matching
    ''' DataModel list. Example: with nodes named prefix1, prefix2 and prefix4, the counter moves
    ''' 1→2→3, and 3 matches nothing, so the result is prefix3. An object of none of the handled
    ''' types gets an empty string.
    ''' </summary>
    Public Function GetNextName(ByVal oUIObject As clsUIObject) As String
        Dim iCurrentCounter As Integer = 1
        Dim szObjectName As String = ""

        ' A clsUIMember that is none of the three listed subclasses keeps an empty prefix, so its
        ' name is just the counter, such as "1".
        If TypeOf oUIObject Is clsUIMember Then
            If TypeOf oUIObject Is clsUISteelMember Then szObjectName = oLanguage.GiveLine(1128) & " "
            If TypeOf oUIObject Is clsUITimberMember Then szObjectName = oLanguage.GiveLine(1129) & " "
            If TypeOf oUIObject Is clsUIConcreteMember Then szObjectName = oLanguage.GiveLine(1130) & " "
            Dim bChanged As Boolean
            ' After each increment the whole list is scanned again from the start. The list is
            ' unordered, so an entry matching the new counter may sit before the position where
            ' the last match was found. In the worst case this costs one full pass per existing
            ' collision.
            Do
                bChanged = False
                For Each omember In DataModel.MemberList
                    If omember.Name = szObjectName & CStr(iCurrentCounter) Then
                        iCurrentCounter += 1
                        bChanged = True
                        Exit For
                    End If
                Next
            Loop While bChanged
            Return szObjectName & CStr(iCurrentCounter)
        ElseIf TypeOf oUIObject Is clsUISupport Then
            szObjectName = oLanguage.GiveLine(1131) & " "
            Dim bChanged As Boolean
            Do
                bChanged = False
                For Each oSupport In DataModel.SupportList
                    If oSupport.Name = szObjectName & CStr(iCurrentCounter) Then
                        iCurrentCounter += 1
                        bChanged = True
                        Exit For
                    End If
                Next
            Loop While bChanged
            Return szObjectName & CStr(iCurrentCounter)
        ElseIf TypeOf oUIObject Is clsUILoad Then
            If TypeOf oUIObject Is clsUIContinuousTrapezoidalLoad Then szObjectName = oLanguage.GiveLine(1132) & " "
            If TypeOf oUIObject Is clsUIForceOnMember Then szObjectName = oLanguage.GiveLine(1135) & " "
            If TypeOf oUIObject Is clsUISelfWeight Then szObjectName = oLanguage.GiveLine(1136) & " "
            Dim bChanged As Boolean
            Do
                bChanged = False
                For Each oload In DataModel.LoadList
                    If oload.Name = szObjectName & CStr(iCurrentCounter) Then
                        iCurrentCounter += 1
                        bChanged = True
                        Exit For
                    End If
                Next
            Loop While bChanged
            Return szObjectName & CStr(iCurrentCounter)
        ElseIf TypeOf oUIObject Is clsUIColumnFooting Then
            szObjectName = oLanguage.GiveLine(1137) & " "
            Dim bChanged As Boolean
            Do
                bChanged = False
                For Each oColumnFooting In DataModel.ColumnFootingList
                    If oColumnFooting.Name = szObjectName & CStr(iCurrentCounter) Then
                        iCurrentCounter += 1
                        bChanged = True
                        Exit For
                    End If
                Next
            Loop While bChanged
            Return szObjectName & CStr(iCurrentCounter)
        ElseIf TypeOf oUIObject Is clsUIJoint Then
            ' Unlike the other branches, no space is added after the joint prefix, so the counter
            ' follows the text directly.
            szObjectName = oLanguage.GiveLine(957)
            Dim bChanged As Boolean
            Do
                bChanged = False
                For Each oJoint In DataModel.JointList
                    If oJoint.Name = szObjectName & CStr(iCurrentCounter) Then
                        iCurrentCounter += 1
                        bChanged = True
                        Exit For
                    End If
                Next
            Loop While bChanged
            Return szObjectName & CStr(iCurrentCounter)
        ElseIf TypeOf oUIObject Is clsUINode Then
            szObjectName = oLanguage.GiveLine(1138) & " "
            Dim bChanged As Boolean
            Do
                bChanged = False
                For Each onode In DataModel.NodeList
                    If onode.Name = szObjectName & CStr(iCurrentCounter) Then
                        iCurrentCounter += 1
                        bChanged = True
                        Exit For
                    End If
                Next
            Loop While bChanged
            Return szObjectName & CStr(iCurrentCounter)
        Else
            Return ""
        End If

    End Function
#End Region


    ''' <summary>
    ''' Removes from DataModel every continuous load whose member has the given name. Matching is by
    ''' name, so loads on any member carrying that name are removed.
    ''' </summary>
    Private Sub RemoveConnectingContinuousLoad(ByVal szMemberName As String)
        'If the user has selected a member that was previously connected to a trapezoidal load and
        'now the trapezoidal load is no longer applicable, then this member will automatically delete
        'this load from the tree

        Dim oSelectedContinuousLoad As TreeNode = New TreeNode
        Dim loadArray As List(Of clsUILoad) = DataModel.LoadList
        Dim i As Integer = 0
        ' The index stays put after a removal, so when the list shrinks, the entry that moves into
        ' slot i is examined next. The index advances only past entries that are kept.
        While i < loadArray.Count
            If TypeOf loadArray(i) Is clsUIContinuousLoad Then
                ' The assignment narrows clsUILoad to clsUIContinuousLoad. It succeeds because the
                ' TypeOf test above has already confirmed the runtime type.
                Dim oLoad As clsUIContinuousLoad = loadArray(i)
                If oLoad.Member.Name = szMemberName Then
                    DataModel.removeLoad(oLoad.Id)
                Else
                    i += 1
                End If
            Else
                i += 1
            End If
        End While
        loadArray = Nothing
    End Sub


    ''' <summary>
    ''' The context-menu remove command hands the whole deletion to DeleteSelectedObjects.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DeleteSelectedObjects()
    End Sub

    Private Sub AddToolStripMenuItem_AddMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Uses the first finished snap request as the picked point and attaches the support to the
    ''' node found at that point. The name and the three translation and three rotation settings
    ''' come from ofrmAddSupport, whose UX, UY and UZ values go into TX, TY and TZ.
    ''' </summary>
    Public Sub AddSupportWithSnap()
        ' EndSnap runs first, so the tree and properties panels are enabled again before the new
        ' support is selected.
        EndSnap()
        'retrieve snaps (one is the node snap)
        Dim oSnap As clsSnapRequest = oGDIView.FinishedSnapRequests(0)
        Dim oPoint As clsPoint3D = oSnap.SelectedPoint

        'retrieve snapped node object
        Dim oClickedNode As clsUINode = GetNodeWithPoint(oPoint)

        'Save current model
        Dim oSupport As New clsUISupport
        ' The undo snapshot is taken before addSupport, so an undo returns the model as it was
        ' before the support existed.
        SaveUndoModel()


        'set tree node
        Dim oTreeNodeSupport As New clsUITreeNodeSupport
        oSupport.TreeNode = oTreeNodeSupport
        oSupport.Name = ofrmAddSupport.Name
        oSupport.Node = oClickedNode
        oSupport.TX = ofrmAddSupport.UX
        oSupport.TY = ofrmAddSupport.UY
        oSupport.TZ = ofrmAddSupport.UZ
        oSupport.RX = ofrmAddSupport.RX
        oSupport.RY = ofrmAddSupport.RY
        oSupport.RZ = ofrmAddSupport.RZ

        'add support to treenode
        oTreeNodeSupport.Text = oSupport.Name
        oTreeNodeSupport.UIObject = oSupport
        oTreeNodeSupport.ImageKey = "Supports_24.png"
        oTreeNodeSupport.SelectedImageKey = "Supports_24.png"

        'Add support
        DataModel.addSupport(oSupport)
        ' The new support is selected before UpdateModel(False) redraws, and the snap requests are
        ' reset only at the very end.
        SelectObject(oTreeNodeSupport, False)
        UpdateModel(False)
        oGDIView.ResetSnapRequests()

    End Sub

    ''' <summary>
    ''' The first finished snap request must hold a member line. Its model member's Id is used to
    ''' fetch the member object from DataModel, so the load refers to DataModel's member rather than
    ''' to the drawing's element.
    ''' </summary>
    Public Sub AddContinuousTrapezoidalLoadWithSnap()
        EndSnap()

        'retrieve snaps (one is the node snap)
        Dim oGDILine As clsMemberLine = oGDIView.FinishedSnapRequests(0).SelectedObject
        Dim oMemberEnd As eMemberEnd = oGDIView.FinishedSnapRequests(0).SelectedMemberEnd

        Dim oGDIMemberLength As Double = oGDILine.Points(0).DistanceTo(oGDILine.Points(1))

        'update the member load list
        Dim oUIContinuousTrapezoidalLoad As New clsUIContinuousTrapezoidalLoad

        'save current model

        SaveUndoModel()

        'set tree node
        Dim oTreeNodeContinuousTrapezoidalLoad As New clsUITreeNodeContinuousTrapezoidalLoad
        oUIContinuousTrapezoidalLoad.TreeNode = oTreeNodeContinuousTrapezoidalLoad
        oUIContinuousTrapezoidalLoad.Name = ofrmAddContinuousTrapezoidalLoad.LoadName
        Dim oModelMember As clsMember = oGDILine.ModelElementReference

        ' The CType to clsModelObject exposes the Id that DataModel uses to look up members.
        oUIContinuousTrapezoidalLoad.Member = DataModel.getMemberWithId(CType(oModelMember, clsModelObject).Id)
        oUIContinuousTrapezoidalLoad.XDirectionStart = ofrmAddContinuousTrapezoidalLoad.FxStart
        oUIContinuousTrapezoidalLoad.YDirectionStart = ofrmAddContinuousTrapezoidalLoad.FyStart
        oUIContinuousTrapezoidalLoad.ZDirectionStart = ofrmAddContinuousTrapezoidalLoad.FzStart
        oUIContinuousTrapezoidalLoad.XDirectionEnd = ofrmAddContinuousTrapezoidalLoad.FxEnd
        oUIContinuousTrapezoidalLoad.YDirectionEnd = ofrmAddContinuousTrapezoidalLoad.FyEnd
        oUIContinuousTrapezoidalLoad.ZDirectionEnd = ofrmAddContinuousTrapezoidalLoad.FzEnd
        ' The dialog's load-case value is turned into a load-case object through
        ' DesignCode.GetLoadCases.
        oUIContinuousTrapezoidalLoad.LoadCase = DesignCode.GetLoadCases(ofrmAddContinuousTrapezoidalLoad.LoadCase)
        oUIContinuousTrapezoidalLoad.StartPosition = ofrmAddContinuousTrapezoidalLoad.PositionStart
        oUIContinuousTrapezoidalLoad.EndPosition = ofrmAddContinuousTrapezoidalLoad.PositionEnd
        ' Start and end positions are always taken from the member's start end here.
        oUIContinuousTrapezoidalLoad.PositionFrom = clsMember.MemberEnds.Start
        oUIContinuousTrapezoidalLoad.CoordinateSystem = ofrmAddContinuousTrapezoidalLoad.CoordinateSystem
        oUIContinuousTrapezoidalLoad.FullLenght = ofrmAddContinuousTrapezoidalLoad.FullLenght
        oUIContinuousTrapezoidalLoad.IsProjectedLoad = ofrmAddContinuousTrapezoidalLoad.Projected

        'add load to treenode
        oTreeNodeContinuousTrapezoidalLoad.Text = oUIContinuousTrapezoidalLoad.Name
        oTreeNodeContinuousTrapezoidalLoad.UIObject = oUIContinuousTrapezoidalLoad
        oTreeNodeContinuousTrapezoidalLoad.ImageKey = "ContinuousTrapezoidalLoad_24.png"
        oTreeNodeContinuousTrapezoidalLoad.SelectedImageKey = "ContinuousTrapezoidalLoad_24.png"

        'Add load
        Me.DataModel.addLoad(oUIContinuousTrapezoidalLoad)


        'set as selected window
        SelectObject(oTreeNodeContinuousTrapezoidalLoad, False)
        UpdateModel(False)
        oGDIView.ResetSnapRequests()

    End Sub

    ''' <summary>
    ''' Builds a point force or moment on the picked member. Force and moment components, the
    ''' coordinate system, the load case and the name all come from ofrmAddForceOnMember.
    ''' </summary>
    Public Sub AddForceOnMemberWithSnap()
        EndSnap()
        'retrieve snaps (one is the node snap)
        Dim oGDILine As clsMemberLine = oGDIView.FinishedSnapRequests(0).SelectedObject
        Dim oMemberEnd As eMemberEnd = oGDIView.FinishedSnapRequests(0).SelectedMemberEnd

        'update the member load list
        Dim oUIForceOnMember As New clsUIForceOnMember

        'save current model
        SaveUndoModel()


        'set tree node
        Dim oTreeNodeForceOnMember As New clsUITreeNodeForceOnMember
        oUIForceOnMember.TreeNode = oTreeNodeForceOnMember

        Dim oModelMember As clsMember = oGDILine.ModelElementReference

        oUIForceOnMember.Member = DataModel.getMemberWithId(CType(oModelMember, clsModelObject).Id)
        oUIForceOnMember.FX = ofrmAddForceOnMember.Fx
        oUIForceOnMember.FY = ofrmAddForceOnMember.Fy
        oUIForceOnMember.FZ = ofrmAddForceOnMember.Fz
        oUIForceOnMember.MX = ofrmAddForceOnMember.Mx
        oUIForceOnMember.MY = ofrmAddForceOnMember.My
        oUIForceOnMember.MZ = ofrmAddForceOnMember.Mz
        oUIForceOnMember.CoordinateSystem = ofrmAddForceOnMember.CoordinateSystem

        ' The four radio-button checks are independent, and a later match would override an
        ' earlier one. Example: on a member of Length 6.0, Start gives 0, Mid gives 3.0, End gives
        ' 6.0, and Position takes the dialog's value as it is. If no button is checked, Position
        ' keeps its initial value.
        If ofrmAddForceOnMember.RadioButtonPosition.Checked Then oUIForceOnMember.Position = ofrmAddForceOnMember.Position
        If ofrmAddForceOnMember.RadioButtonStart.Checked Then oUIForceOnMember.Position = 0
        If ofrmAddForceOnMember.RadioButtonEnd.Checked Then oUIForceOnMember.Position = oModelMember.Length
        If ofrmAddForceOnMember.RadioButtonMid.Checked Then oUIForceOnMember.Position = oModelMember.Length * 0.5
        ' PositionFrom 0 measures Position from the start of the member.
        oUIForceOnMember.PositionFrom = 0

        oUIForceOnMember.LoadCase = DesignCode.GetLoadCases(ofrmAddForceOnMember.LoadCase)
        oUIForceOnMember.Name = ofrmAddForceOnMember.LoadName

        'add load to treenode
        oTreeNodeForceOnMember.Text = oUIForceOnMember.Name
        oTreeNodeForceOnMember.UIObject = oUIForceOnMember
        oTreeNodeForceOnMember.ImageKey = "ForceOnMember_24.png"
        oTreeNodeForceOnMember.SelectedImageKey = "ForceOnMember_24.png"

        'Add load
        Me.DataModel.addLoad(oUIForceOnMember)

        'set as selected window
        SelectObject(oTreeNodeForceOnMember, False)
        UpdateModel(False)
        oGDIView.ResetSnapRequests()
    End Sub

    ''' <summary>
    ''' The last two finished snap requests are the member's two ends, so at least two must exist.
    ''' With fewer, indexing Count - 2 throws.
    ''' </summary>
    Public Sub AddMemberWithSnaps()
        Dim Snaps As List(Of clsSnapRequest) = oGDIView.FinishedSnapRequests
        Dim oPoint1 As clsPoint3D = Snaps(Snaps.Count - 2).SelectedPoint
        Dim oPoint2 As clsPoint3D = Snaps(Snaps.Count - 1).SelectedPoint
        ' Rejects a zero-length member. If every coordinate difference is within
        ' GeometryTolerance, picking ends and the method returns without an undo snapshot and
        ' without resetting the snap requests. Example: with a tolerance of 0.001, the points
        ' (0,0,0) and (0.0005,0,0) are rejected.
        If Math.Abs(oPoint1.x - oPoint2.x) <= DesignCode.GeometryTolerance And _
            Math.Abs(oPoint1.y - oPoint2.y) <= DesignCode.GeometryTolerance And _
            Math.Abs(oPoint1.z - oPoint2.z) <= DesignCode.GeometryTolerance Then
            EndSnap()
            Exit Sub
        End If

        ' The snapshot is taken before any end node is created, so undo also removes nodes that
        ' were created just for this member.
        SaveUndoModel()

        ' An existing node at an end point is reused. Otherwise CreateNode makes a new node and
        ' already adds it to DataModel.
        Dim oNode1 As clsUINode = GetNodeWithPoint(oPoint1)
        If oNode1 Is Nothing Then oNode1 = CreateNode(oPoint1)

        Dim oNode2 As clsUINode = GetNodeWithPoint(oPoint2)
        If oNode2 Is Nothing Then oNode2 = CreateNode(oPoint2)
        Dim oTreeNodeMember As New clsUITreeNodeMember()
        Dim szName As String = ofrmAddMember.Name
        ' The dialog's Gamma becomes the member's RotationAngle whatever the member type.
        Dim dGamma As Double = ofrmAddMember.Gamma

        'Timber Member
        '--------------------------------------------------------------------------------------

        If ofrmAddMember.MemberType = frmAddMember.MemberTypes.Timber Then
            'new clsmember
            Dim oUITimberMember As New clsUITimberMember

            'Add member to tree node
            oUITimberMember.TreeNode = oTreeNodeMember

            'Add the member's properties
            oUITimberMember.Name = szName
            ' AddSelfWeights is set to True here, and UpdateSelfWeights runs once the member is in
            ' DataModel.
            oUITimberMember.AddSelfWeights = True
            oUITimberMember.RotationAngle = dGamma

            'set material
            oUITimberMember.Material = ofrmAddMember.SelectedMaterial

            'set section
            oUITimberMember.Section = ofrmAddMember.SelectedSection

            'set startnode, endnode
            oUITimberMember.StartNode = oNode1
            ' All three member types share the same tree node, name and end nodes prepared above.
            ' Only the member class and its extra settings differ.
            oUITimberMember.EndNode = oNode2


            Dim v As String = ""
            Dim u As String = ""
            For Each oSegment As clsSegment In oUITimberMember.Section.Shape.Segments
                v += oSegment.StartPoint.x & "; "
                u += oSegment.StartPoint.y & "; "
            Next


            'Now add the beam to the tree node
            oTreeNodeMember.Text = oUITimberMember.Name
            oTreeNodeMember.UIObject = oUITimberMember
            oTreeNodeMember.ImageKey = "Members_24.png"
            oTreeNodeMember.SelectedImageKey = "Members_24.png"
            Me.DataModel.addMember(oUITimberMember)
            SelectObject(oTreeNodeMember, False)
        End If

        'Steel Member
        '--------------------------------------------------------------------------------------
        If ofrmAddMember.MemberType = frmAddMember.MemberTypes.Steel Then

            'Steel member
            '--------------------------------------------------------------------------------------
            'new clsmember
            Dim oUISteelMember As New clsUISteelMember

            'Add member to tree node
            oUISteelMember.TreeNode = oTreeNodeMember

            'Add the member's properties
            oUISteelMember.Name = szName
            oUISteelMember.AddSelfWeights = True
            oUISteelMember.RotationAngle = dGamma

            'set material
            oUISteelMember.Material = ofrmAddMember.SelectedMaterial

            'set section
            oUISteelMember.Section = ofrmAddMember.SelectedSection

            'set startnode, endnode
            oUISteelMember.StartNode = oNode1
            oUISteelMember.EndNode = oNode2


            Dim v As String = ""
            Dim u As String = ""
            For Each oSegment As clsSegment In oUISteelMember.Section.Shape.Segments
                v += oSegment.StartPoint.x & "; "
                u += oSegment.StartPoint.y & "; "
            Next


            'Now add the beam to the tree node
            oTreeNodeMember.Text = oUISteelMember.Name
            oTreeNodeMember.UIObject = oUISteelMember
            oTreeNodeMember.ImageKey = "Members_24.png"
            oTreeNodeMember.SelectedImageKey = "Members_24.png"
            Me.DataModel.addMember(oUISteelMember)
            SelectObject(oTreeNodeMember, False)
        End If


        'Concrete Member
        '--------------------------------------------------------------------------------------
        If ofrmAddMember.MemberType = frmAddMember.MemberTypes.Concrete Then

            'Concrete member
            '--------------------------------------------------------------------------------------
            'new clsmember
            Dim oUIConcreteMember As New clsUIConcreteMember
            oUIConcreteMember.TreeNode = oTreeNodeMember
            oUIConcreteMember.Name = szName
            oUIConcreteMember.RotationAngle = dGamma
            oUIConcreteMember.Material = ofrmAddMember.SelectedMaterial
            oUIConcreteMember.Section = ofrmAddMember.SelectedSection
            oUIConcreteMember.StartNode = oNode1
            oUIConcreteMember.EndNode = oNode2

            'add reinforcement
            oUIConcreteMember.RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.Rebar, "A500HW")
            oUIConcreteMember.AddSelfWeights = True
            oUIConcreteMember.UpdateRebarTable()

            Dim v As String = ""
            Dim u As String = ""
            For Each oSegment As clsSegment In oUIConcreteMember.Section.Shape.Segments
                v += oSegment.StartPoint.x & "; "
                u += oSegment.StartPoint.y & "; "
            Next

            'set a vector of north for the column so the reinforcement knows when to turn to show the north 'face' when viewing the member from the north
            Dim oVector As New clsVector3D(oPoint2.x - oPoint1.x, oPoint2.y - oPoint1.y, 0, False)


            'Now add the beam to the tree node
            oTreeNodeMember.Text = oUIConcreteMember.Name
            oTreeNodeMember.UIObject = oUIConcreteMember
            oTreeNodeMember.ImageKey = "Members_24.png"
            oTreeNodeMember.SelectedImageKey = "Members_24.png"
            Me.DataModel.addMember(oUIConcreteMember)
            SelectObject(oTreeNodeMember, False)
        End If


        ' Picking is ended and the snap requests are reset after any of the member branches.
        ' UpdateSelfWeights then runs with the new member already in DataModel, before
        ' UpdateModel(False) refreshes the view.
        EndSnap()
        oGDIView.ResetSnapRequests()

        UpdateSelfWeights()
        UpdateModel(False)
    End Sub

    ''' <summary>
    ''' Does nothing when a node already exists at the point, so the undo snapshot and the refresh
    ''' happen only when a node is really created. It does not touch the snap state.
    ''' </summary>
    Public Sub addNodeWithPoint(ByVal oPoint As clsPoint3D)
        If GetNodeWithPoint(oPoint) Is Nothing Then
            SaveUndoModel()
            CreateNode(oPoint)
            UpdateModel(False)
        End If
    End Sub

    ''' <summary>
    ''' Reads its point from the first finished snap request, which therefore must exist when this
    ''' runs.
    ''' </summary>
    Public Sub AddNodeWithSnaps()

        'retrieve snaps (one is the node snap)
        Dim oPoint As clsPoint3D = oGDIView.FinishedSnapRequests(0).SelectedPoint

        ' When a node already exists at the snapped point, the model is left as it is; the snap
        ' state is still ended and reset.
        If GetNodeWithPoint(oPoint) Is Nothing Then

            'save model
            SaveUndoModel()

            'create the node
            CreateNode(oPoint)
            ' Both branches end picking and reset the snap requests. Only the branch that created
            ' a node refreshes the model.
            EndSnap()
            oGDIView.ResetSnapRequests()

            'update
            UpdateModel(False)
        Else
            EndSnap()
            oGDIView.ResetSnapRequests()
        End If

    End Sub

    ''' <summary>
    ''' The last finished snap request must have picked a support. Its id is read late-bound and
    ''' used to fetch the support object from DataModel.
    ''' </summary>
    Public Sub AddColumnFootingWithSnaps()

        'retrieve the support
        Dim iSnaps As List(Of clsSnapRequest) = oGDIView.FinishedSnapRequests
        Dim iSupportId As Integer = iSnaps(iSnaps.Count - 1).SelectedObject.id
        Dim oSupport As clsUISupport = DataModel.getSupportWithId(iSupportId)

        ' Picking is ended before the undo snapshot is taken. The snap requests are reset only
        ' after the model update at the end.
        EndSnap()

        SaveUndoModel()

        'CREATE CONCRETE COLUMN FOOTING
        Dim oTreeNodeColumnFooting As New clsUITreeNodeColumnFooting
        Dim oColumnFooting As New clsUIColumnFooting
        oColumnFooting.TreeNode = oTreeNodeColumnFooting
        oColumnFooting.Name = ofrmAddColumnFooting.FootingName
        oColumnFooting.Support = oSupport
        ' All footing and pier dimensions, the offsets, the rotation and the concrete material
        ' come from ofrmAddColumnFooting.
        oColumnFooting.Lenght = ofrmAddColumnFooting.l
        oColumnFooting.Width = ofrmAddColumnFooting.w
        oColumnFooting.Height = ofrmAddColumnFooting.h
        oColumnFooting.X = ofrmAddColumnFooting.X
        oColumnFooting.Y = ofrmAddColumnFooting.Y
        oColumnFooting.PierLenght = ofrmAddColumnFooting.lP
        oColumnFooting.PierWidth = ofrmAddColumnFooting.wP
        oColumnFooting.Thickness = ofrmAddColumnFooting.t
        oColumnFooting.Rotation = ofrmAddColumnFooting.Rotation
        oColumnFooting.Material = ofrmAddColumnFooting.Material
        ' As for concrete members, the rebar material uses the fixed grade string. The rebar table
        ' is rebuilt only after the dimensions and both materials are set.
        oColumnFooting.RebarMaterial = New clsMaterial(clsMaterial.MaterialTypes.Rebar, "A500HW")
        oColumnFooting.UpdateRebarTable()

        oTreeNodeColumnFooting.Text = oColumnFooting.Name
        oTreeNodeColumnFooting.UIObject = oColumnFooting
        oTreeNodeColumnFooting.Text = oColumnFooting.Name
        oTreeNodeColumnFooting.UIObject = oColumnFooting
        oTreeNodeColumnFooting.ImageKey = "Footing24.png"
        oTreeNodeColumnFooting.SelectedImageKey = "Footing24.png"

        DataModel.addColumnFooting(oColumnFooting)

        UpdateModel(False)
        oGDIView.ResetSnapRequests()

    End Sub

    ''' <summary>
    ''' Takes every value from ofrmAddTrussJoint and none from snap requests. It neither ends
    ''' picking nor selects the new joint.
    ''' </summary>
    Public Sub AddTrussJoint()
        SaveUndoModel()

        Dim oTreeNodeTrussJoint As New clsUITreeNodeJoint

        Dim oTrussJoint As New clsUITrussJoint
        oTrussJoint.Chord = ofrmAddTrussJoint.Chord
        oTrussJoint.Diagonal1 = ofrmAddTrussJoint.Diagonal1
        oTrussJoint.Diagonal2 = ofrmAddTrussJoint.Diagonal2
        oTrussJoint.Vertical3 = ofrmAddTrussJoint.Vertical3
        oTrussJoint.Vertical4 = ofrmAddTrussJoint.Vertical4
        ' SetJointNode runs only after the chord, both diagonals and both verticals have been
        ' assigned.
        oTrussJoint.SetJointNode()
        oTrussJoint.TreeNode = oTreeNodeTrussJoint
        oTrussJoint.Name = ofrmAddTrussJoint.JointName
        oTrussJoint.Gap = ofrmAddTrussJoint.Gap
        oTrussJoint.Welda = ofrmAddTrussJoint.Welda

        'set tree node name
        oTreeNodeTrussJoint.Text = ofrmAddTrussJoint.JointName

        'set related uiobject in treenode
        oTreeNodeTrussJoint.UIObject = oTrussJoint

        'set tree node icon of Trusss
        oTreeNodeTrussJoint.ImageKey = "Joint_24.png"
        oTreeNodeTrussJoint.SelectedImageKey = "Joint_24.png"

        'add joint
        DataModel.addJoint(oTrussJoint)

        'update model
        UpdateModel(False)
    End Sub

    Private Sub ProcessMemberSplitting(ByVal oAddedMember As clsUIMember)


        For Each oMember In DataModel.MemberList


            Dim p1 As New clsPoint3D
            Dim p2 As New clsPoint3D

            p1.x = oMember.StartNode.x
            p1.y = oMember.StartNode.y
            p1.z = oMember.StartNode.z
            p2.x = oMember.EndNode.x
            p2.y = oMember.EndNode.y
            p2.z = oMember.EndNode.z

        Next
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the dialog closes. The Add… methods read their values later from the
    ''' same dialog instance.
    ''' </summary>
    Private Sub RequestAddNewMember()
        ofrmAddMember.ShowDialog()
    End Sub

    Private Sub RequestAddTrussJoint()
        ofrmAddTrussJoint.ShowDialog()
    End Sub


    Private Sub RequestAddNewColumnFooting()
        ofrmAddColumnFooting.ShowDialog()
    End Sub

    ''' <summary>
    ''' Marshals itself to the UI thread with an empty argument array, then disables the project
    ''' tree.
    ''' </summary>
    Public Sub BeginSnap()
        '
        'this method disables interactions until the snap request is completed
        '
        If TreeView_ProjectExplorer.InvokeRequired Then
            Dim d As New BeginSnapDelegate(AddressOf BeginSnap)
            Me.Invoke(d, New Object() {})
            Exit Sub
        End If

        TreeView_ProjectExplorer.Enabled = False

        ' Only the properties panel shown as the first control of TabPage_Properties is disabled,
        ' matched by its runtime type. When the tab is empty, only the tree is disabled.
        If TabPage_Properties.Controls.Count > 0 Then
            If TypeOf TabPage_Properties.Controls(0) Is PropertiesMember Then oPropertiesMember.Enabled = False
            If TypeOf TabPage_Properties.Controls(0) Is PropertiesNode Then oPropertiesNode.Enabled = False
            If TypeOf TabPage_Properties.Controls(0) Is PropertiesSupport Then oPropertiesSupport.Enabled = False
            If TypeOf TabPage_Properties.Controls(0) Is PropertiesTrapezoidalLoad Then oPropertiesTrapezoidalLoad.Enabled = False
            If TypeOf TabPage_Properties.Controls(0) Is PropertiesForceOnMember Then oPropertiesForceOnMember.Enabled = False
            If TypeOf TabPage_Properties.Controls(0) Is PropertiesColumnFooting Then oPropertiesColumnFooting.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Re-enables the tree and all six properties panels without checking which one BeginSnap
    ''' disabled.
    ''' </summary>
    Public Sub EndSnap()
        TreeView_ProjectExplorer.Enabled = True

        oPropertiesMember.Enabled = True
        oPropertiesNode.Enabled = True
        oPropertiesSupport.Enabled = True
        oPropertiesTrapezoidalLoad.Enabled = True
        oPropertiesForceOnMember.Enabled = True
        oPropertiesColumnFooting.Enabled = True
    End Sub

End Class
